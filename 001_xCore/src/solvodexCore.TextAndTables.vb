Option Compare Text

Imports System.IO
Imports System.Text
Imports Microsoft.VisualBasic.FileIO

Partial Public Module solvodexCore

#Region "Format"

    ''' <summary>String.Format, with the token {CR} turned into a new line first.</summary>
    Public Function F(Format As String, ParamArray Args() As Object) As String
        Return String.Format(Format.Replace("{CR}", vbCrLf), Args)
    End Function

#End Region

#Region "Nz"

    ''' <summary>Text of Value; Nothing, DBNull and "" give NullValue.</summary>
    <DebuggerStepThrough>
    Public Function Nz(Value As Object, Optional NullValue As String = "") As String
        If Value Is Nothing OrElse TypeOf Value Is DBNull Then Return NullValue
        Dim Text As String = Value.ToString()
        Return If(Text = "", NullValue, Text)
    End Function

    ''' <summary>The value's text when it is numeric, otherwise NullValue.</summary>
    <DebuggerStepThrough>
    Public Function NzValidateNumber(Value As Object, NullValue As String) As String
        Dim Text As String = Nz(Value, "").Trim()
        If Text <> "" AndAlso IsNumeric(Text) Then Return Text
        Return NullValue
    End Function

    ''' <summary>True when Text is not empty and holds only the digits 0 to 9.</summary>
    Public Function IsNumeric_0to9(Text As String) As Boolean
        Return Text <> "" AndAlso Text.All(Function(C) C >= "0"c AndAlso C <= "9"c)
    End Function

#End Region

#Region "HTML Tables"

    ''' <summary>
    ''' HTML table of the view. With ShowColumnList set only the columns in ColumnList are shown;
    ''' otherwise the columns in ColumnList are left out. MoneyFields are shown as 0.00.
    ''' </summary>
    Public Function DataViewToHTML(DV As DataView, ColumnList As String(), ShowColumnList As Boolean, MoneyFields As String(), TableWidth As String, FontFamily As String, FontColor As String, TableHeaderText As String, BorderStyle As String, AlignTable As String, TableHeaderColor As String, FirstRowColor As String, AdditionalTableStyles As String, AdditionalTableFormatting As String, IncludeColumnNames As Boolean, FontSize As String, CellPadding As String, FirstColumnBold As Boolean, FirstColumnNoWrap As Boolean) As String
        Dim Listed = Function(Name As String) ColumnList IsNot Nothing AndAlso ColumnList.Any(Function(C) String.Equals(C, Name, StringComparison.OrdinalIgnoreCase))
        Dim Columns As New List(Of DataColumn)
        For Each Column As DataColumn In DV.Table.Columns
            If ColumnList Is Nothing OrElse Listed(Column.ColumnName) = ShowColumnList Then Columns.Add(Column)
        Next

        Dim Styles As New List(Of String)
        If BorderStyle <> "" Then Styles.Add("border:" & BorderStyle)
        If FontFamily <> "" Then Styles.Add("font-family:" & FontFamily)
        If FontColor <> "" Then Styles.Add("color:" & FontColor)
        If FontSize <> "" Then Styles.Add("font-size:" & FontSize)
        If TableWidth <> "" Then Styles.Add("width:" & TableWidth)
        If AdditionalTableStyles <> "" Then Styles.Add(AdditionalTableStyles)

        Dim Html As New StringBuilder
        Html.AppendFormat("<table align=""{0}"" cellpadding=""{1}"" style=""{2}""{3}>", AlignTable, CellPadding, String.Join(";", Styles), IIfNotNull(" ", AdditionalTableFormatting, ""))
        If TableHeaderText <> "" Then
            Html.AppendFormat("<tr><th colspan=""{0}""{1}>{2}</th></tr>", Math.Max(Columns.Count, 1), IIfNotNull(" style=""background-color:", TableHeaderColor, """"), HTMLEncode(TableHeaderText))
        End If
        If IncludeColumnNames Then
            Html.AppendFormat("<tr{0}>", IIfNotNull(" style=""background-color:", FirstRowColor, """"))
            For Each Column As DataColumn In Columns
                Html.AppendFormat("<th>{0}</th>", HTMLEncode(Column.ColumnName))
            Next
            Html.Append("</tr>")
        End If
        For Each Row As DataRowView In DV
            Html.Append("<tr>")
            For I As Integer = 0 To Columns.Count - 1
                Dim Value As Object = Row(Columns(I).ColumnName)
                Dim Text As String = If(MoneyFields IsNot Nothing AndAlso MoneyFields.Contains(Columns(I).ColumnName, StringComparer.OrdinalIgnoreCase), NzDec(Value, 0D).ToString("0.00"), Nz(Value, ""))
                Dim Cell As String = HTMLEncode(Text)
                If I = 0 AndAlso FirstColumnBold Then Cell = "<b>" & Cell & "</b>"
                Html.AppendFormat("<td{0}>{1}</td>", If(I = 0 AndAlso FirstColumnNoWrap, " nowrap", ""), Cell)
            Next
            Html.Append("</tr>")
        Next
        Html.Append("</table>")
        Return Html.ToString()
    End Function

#End Region

#Region "CSV"

    ''' <summary>
    ''' Reads a comma-separated file. The first line gives the column names when FirstRowHeader is
    ''' set (else Column1, Column2...). Fields past the last column are joined back into it with
    ''' commas, so "Key,Value" files keep values that hold a comma.
    ''' </summary>
    Public Function CSVToDataTable(FileName As String, HasFieldsEnclosedInQuotes As Boolean, FirstRowHeader As Boolean) As DataTable
        Dim Table As New DataTable
        Using Parser As New TextFieldParser(FileName, Encoding.UTF8)
            Parser.TextFieldType = FieldType.Delimited
            Parser.SetDelimiters(",")
            Parser.HasFieldsEnclosedInQuotes = HasFieldsEnclosedInQuotes
            Parser.TrimWhiteSpace = False
            Dim First As Boolean = True
            While Not Parser.EndOfData
                Dim Fields As String() = Parser.ReadFields()
                If Fields Is Nothing Then Continue While
                If First Then
                    First = False
                    For I As Integer = 0 To Fields.Length - 1
                        Table.Columns.Add(If(FirstRowHeader, Fields(I), "Column" & (I + 1)), GetType(String))
                    Next
                    If FirstRowHeader Then Continue While
                End If
                Dim Values(Table.Columns.Count - 1) As Object
                For I As Integer = 0 To Math.Min(Fields.Length, Values.Length) - 1
                    Values(I) = Fields(I)
                Next
                If Fields.Length > Values.Length Then
                    Values(Values.Length - 1) = String.Join(",", Fields.Skip(Values.Length - 1))
                End If
                Table.Rows.Add(Values)
            End While
        End Using
        Return Table
    End Function

#End Region

End Module
