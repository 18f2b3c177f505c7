Imports System.Collections.Specialized
Imports System.Globalization
Imports System.Reflection
Imports System.Runtime.CompilerServices
Imports System.Text
Imports Newtonsoft.Json

''' <summary>
''' Extension helpers used across the library. String positions in xLeft/xRight/xMid follow the
''' VB Left/Right/Mid rules (1-based, Nothing reads as "").
''' </summary>
Public Module solvodexExtensions

#Region "String"

    <Extension>
    Public Function xLeft(Text As String, Length As Integer) As String
        Return Strings.Left(Text, Length)
    End Function

    <Extension>
    Public Function xRight(Text As String, Length As Integer) As String
        Return Strings.Right(Text, Length)
    End Function

    <Extension>
    Public Function xMid(Text As String, Start As Integer) As String
        Return Strings.Mid(Nz(Text, ""), Start)
    End Function

    <Extension>
    Public Function xMid(Text As String, Start As Integer, Length As Integer) As String
        Return Strings.Mid(Nz(Text, ""), Start, Length)
    End Function

    ''' <summary>Replaces the first occurrence only, ignoring case.</summary>
    <Extension>
    Public Function xReplaceFirst(Text As String, Find As String, Replacement As String) As String
        Dim Index As Integer = Text.IndexOf(Find, StringComparison.OrdinalIgnoreCase)
        If Index < 0 Then Return Text
        Return Text.Substring(0, Index) & Replacement & Text.Substring(Index + Find.Length)
    End Function

    <Extension>
    Public Function [In](Of T)(Value As T, ParamArray Items() As T) As Boolean
        Return Items IsNot Nothing AndAlso Items.Contains(Value)
    End Function

    <Extension>
    Public Function NotIn(Of T)(Value As T, ParamArray Items() As T) As Boolean
        Return Not [In](Value, Items)
    End Function

    ''' <summary>True when Item is not one of Items, as in {a, b}.NotIn(x).</summary>
    <Extension>
    Public Function NotIn(Of T)(Items() As T, Item As T) As Boolean
        Return Not [In](Item, Items)
    End Function

    ''' <summary>True for "", blank, any zero amount ("0", "0.00") and "false".</summary>
    <Extension>
    Public Function IsEmptyZeroFalse(Text As String) As Boolean
        Dim Value As String = Nz(Text, "").Trim()
        If Value = "" OrElse Value.Equals("false", StringComparison.OrdinalIgnoreCase) Then Return True
        Dim Amount As Decimal
        Return Decimal.TryParse(Value, NumberStyles.Float, CultureInfo.InvariantCulture, Amount) AndAlso Amount = 0D
    End Function

    <Extension>
    Public Function ContainsNonNumeric(Text As String) As Boolean
        Return Nz(Text, "").Any(Function(C) C < "0"c OrElse C > "9"c)
    End Function

    <Extension>
    Public Function IsNullOrEmpty(Text As String) As Boolean
        Return String.IsNullOrEmpty(Text)
    End Function

    <Extension>
    Public Function IsNullOrWhiteSpace(Text As String) As Boolean
        Return String.IsNullOrWhiteSpace(Text)
    End Function

    <Extension>
    Public Function RemoveNonNumerics(Text As String, KeepDecimalPoint As Boolean) As String
        Return New String(Nz(Text, "").Where(Function(C) (C >= "0"c AndAlso C <= "9"c) OrElse (KeepDecimalPoint AndAlso C = "."c)).ToArray())
    End Function

    ''' <summary>Rotates letters by Places (13 gives ROT13); other characters are kept.</summary>
    Public Function Rot(Text As String, Places As Integer) As String
        If Text Is Nothing Then Return Nothing
        Dim Result As New StringBuilder(Text.Length)
        For Each C As Char In Text
            If C >= "a"c AndAlso C <= "z"c Then
                Result.Append(ChrW(AscW("a"c) + (AscW(C) - AscW("a"c) + Places Mod 26 + 26) Mod 26))
            ElseIf C >= "A"c AndAlso C <= "Z"c Then
                Result.Append(ChrW(AscW("A"c) + (AscW(C) - AscW("A"c) + Places Mod 26 + 26) Mod 26))
            Else
                Result.Append(C)
            End If
        Next
        Return Result.ToString()
    End Function

    <Extension>
    Public Function ToJoin(Values As String(), Delimiter As String) As String
        Return String.Join(Delimiter, Values)
    End Function

    <Extension>
    Public Function ToJoin_(Values As List(Of String), Optional Delimiter As String = "") As String
        Return String.Join(Delimiter, Values)
    End Function

    <Extension>
    Public Function ToEnumItem(Of T As Structure)(Text As String) As T
        Return xEnum.ConvertFrom(Of T)(Text)
    End Function

#End Region

#Region "Bytes and hex"

    <Extension>
    Public Function ToBytes_UTF8(Text As String) As Byte()
        Return Encoding.UTF8.GetBytes(Text)
    End Function

    <Extension>
    Public Function GetBytes(Text As String) As Byte()
        Return Encoding.UTF8.GetBytes(Text)
    End Function

    <Extension>
    Public Function GetString(Data As Byte(), Optional TextEncoding As Encoding = Nothing) As String
        Return If(TextEncoding, Encoding.UTF8).GetString(Data)
    End Function

    <Extension>
    Public Function Base64ToBytes(Text As String) As Byte()
        Return Convert.FromBase64String(Text)
    End Function

    <Extension>
    Public Function ToBase64String(Data As Byte()) As String
        Return Convert.ToBase64String(Data)
    End Function

    <Extension>
    Public Function ToHex(Value As Byte) As String
        Return Value.ToString("X2")
    End Function

    ''' <summary>Upper-case hex with no separators.</summary>
    <Extension>
    Public Function ToHex(Data As Byte()) As String
        Return String.Concat(Data.Select(Function(B) B.ToString("X2")))
    End Function

    <Extension>
    Public Function ToChrW(Value As Byte) As String
        Return ChrW(Value)
    End Function

    <Extension>
    Public Function RemoveHexWhitespace(Hex As String) As String
        Return New String(Hex.Where(Function(C) Not Char.IsWhiteSpace(C) AndAlso C <> "-"c).ToArray())
    End Function

    ''' <summary>Even-length hex text into bytes; False (Data Nothing) when it is not hex.</summary>
    <Extension>
    Public Function TryHexToBytes(Hex As String, ByRef Data As Byte()) As Boolean
        Data = Nothing
        If Hex Is Nothing OrElse Hex.Length Mod 2 <> 0 Then Return False
        Dim Result(Hex.Length \ 2 - 1) As Byte
        For I As Integer = 0 To Result.Length - 1
            If Not Byte.TryParse(Hex.Substring(I * 2, 2), NumberStyles.AllowHexSpecifier, CultureInfo.InvariantCulture, Result(I)) Then Return False
        Next
        Data = Result
        Return True
    End Function

    ''' <summary>"414243" gives "ABC". Throws on text that is not hex.</summary>
    <Extension>
    Public Function HexToAscii(Hex As String) As String
        Dim Data As Byte() = Nothing
        If Not Hex.TryHexToBytes(Data) Then Throw New FormatException("Invalid Hex")
        Return String.Concat(Data.Select(Function(B) ChrW(B)))
    End Function

#End Region

#Region "Collections"

    ''' <summary>Blanks every value, then empties the collection (used after posting card data).</summary>
    <Extension>
    Public Sub Wipe(Data As NameValueCollection)
        For Each Key As String In Data.AllKeys
            Data(Key) = ""
        Next
        Data.Clear()
    End Sub

    <Extension>
    Public Function ToDictionary(Source As IymwDictionary) As solvodexDictionary
        Return New solvodexDictionary(Source)
    End Function

    <Extension>
    Public Function ToURLEncoded(Source As IymwDictionary) As String
        Return Source.ToDictionary().ToString()
    End Function

    ''' <summary>The member's value, or the key from AdditionalParameters; "" when absent.</summary>
    <Extension>
    Public Function TryGetValue(Source As IymwDictionary, Key As String) As String
        Dim Value As String = Source.ToDictionary().TryGetValue(Key)
        If Value = "" AndAlso Source.AdditionalParameters IsNot Nothing Then Value = Source.AdditionalParameters.TryGetValue(Key)
        Return Value
    End Function

    ''' <summary>
    ''' Copies public fields (Properties False) or writable properties (True) of the same name and
    ''' type from Source to Destination.
    ''' </summary>
    Public Function ToClass(Of T)(Source As Object, Destination As T, Properties As Boolean) As T
        Dim Flags As BindingFlags = BindingFlags.Instance Or BindingFlags.Public
        If Properties Then
            For Each Prop As PropertyInfo In Source.GetType().GetProperties(Flags)
                Dim Target As PropertyInfo = Destination.GetType().GetProperty(Prop.Name, Flags)
                If Target IsNot Nothing AndAlso Target.CanWrite AndAlso Prop.CanRead AndAlso Prop.GetIndexParameters().Length = 0 AndAlso Target.PropertyType Is Prop.PropertyType Then
                    Target.SetValue(Destination, Prop.GetValue(Source, Nothing), Nothing)
                End If
            Next
        Else
            For Each Field As FieldInfo In Source.GetType().GetFields(Flags)
                Dim Target As FieldInfo = Destination.GetType().GetField(Field.Name, Flags)
                If Target IsNot Nothing AndAlso Not Target.IsInitOnly AndAlso Target.FieldType Is Field.FieldType Then
                    Target.SetValue(Destination, Field.GetValue(Source))
                End If
            Next
        End If
        Return Destination
    End Function

#End Region

#Region "Attributes"

    <Extension>
    Public Function IsNonSerialized(Member As MemberInfo) As Boolean
        Return Attribute.IsDefined(Member, GetType(xNonSerialized))
    End Function

    <Extension>
    Public Function IsEnumAsString(Member As MemberInfo) As Boolean
        Return Attribute.IsDefined(Member, GetType(xEnumAsString))
    End Function

    <Extension>
    Public Function IsEnumAsInt(Member As MemberInfo) As Boolean
        Return Attribute.IsDefined(Member, GetType(xEnumAsInt))
    End Function

#End Region

#Region "JSON / CSV / XML"

    ''' <summary>JSON of any object. DateFormat, when not "", sets the date format.</summary>
    Public Function ToJSON(Value As Object, DateFormat As String) As String
        Dim Settings As New JsonSerializerSettings
        If DateFormat <> "" Then Settings.DateFormatString = DateFormat
        Return JsonConvert.SerializeObject(Value, Settings)
    End Function

    ''' <summary>Rows as an array of objects, e.g. [{"a":1}].</summary>
    <Extension>
    Public Function ToJSON(Table As DataTable, DateFormat As String) As String
        Return ToJSON(CObj(Table), DateFormat)
    End Function

    <Extension>
    Public Function ToJSON(Request As xAPI.IApiRequest, DateFormat As String) As String
        Return ToJSON(CObj(Request), DateFormat)
    End Function

    <Extension>
    Public Function DeserializeJSON(Of T)(Json As String) As T
        Return JsonConvert.DeserializeObject(Of T)(Json)
    End Function

    <Extension>
    Public Function JsonToDataTable(Json As String, Optional TableName As String = Nothing, Optional Settings As JsonSerializerSettings = Nothing) As DataTable
        Dim Table As DataTable = JsonConvert.DeserializeObject(Of DataTable)(Json, Settings)
        If Table Is Nothing Then Table = New DataTable
        If TableName <> "" Then Table.TableName = TableName
        Return Table
    End Function

    <Extension>
    Public Function JsonToDataView(Json As String, Optional TableName As String = Nothing, Optional Settings As JsonSerializerSettings = Nothing) As DataView
        Return New DataView(Json.JsonToDataTable(TableName, Settings))
    End Function

    ''' <summary>
    ''' Wraps a bare JSON array so it converts to XML: [..] becomes {"Root":{"Element":[..]}}.
    ''' Anything else is returned unchanged.
    ''' </summary>
    <Extension>
    Public Function JsonFix(Json As String, RootName As String, ElementName As String) As String
        If Nz(Json, "").TrimStart().StartsWith("[") Then
            Return "{" & JsonConvert.ToString(RootName) & ":{" & JsonConvert.ToString(ElementName) & ":" & Json & "}}"
        End If
        Return Json
    End Function

    ''' <summary>With RootName "" the JSON must be an object with a single property.</summary>
    <Extension>
    Public Function JsonToXDocument(Json As String, RootName As String) As XDocument
        Return JsonConvert.DeserializeXNode(Json, If(RootName = "", Nothing, RootName))
    End Function

    ''' <summary>CSV with CRLF between lines and no trailing newline; fields quoted when needed.</summary>
    <Extension>
    Public Function ToCSV(Table As DataTable, IncludeHeader As Boolean) As String
        Dim Quote = Function(Value As String) If(Value.IndexOfAny({","c, """"c, ControlChars.Cr, ControlChars.Lf}) >= 0, """" & Value.Replace("""", """""") & """", Value)
        Dim Lines As New List(Of String)
        If IncludeHeader Then Lines.Add(String.Join(",", Table.Columns.Cast(Of DataColumn)().Select(Function(C) Quote(C.ColumnName))))
        For Each Row As DataRow In Table.Rows
            Lines.Add(String.Join(",", Row.ItemArray.Select(Function(V) Quote(Nz(V, "")))))
        Next
        Return String.Join(vbCrLf, Lines)
    End Function

#End Region

End Module
