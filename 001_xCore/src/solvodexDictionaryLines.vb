Imports System.Drawing
Imports System.Drawing.Printing
Imports System.IO
Imports System.Text

''' <summary>
''' Lines of receipt text, each a left and a right part (right-aligned) or one centred text, in
''' named sections. ToString lays them out Width characters wide, one line each.
''' </summary>
Public Class solvodexDictionaryLines
    Public Class Line
        Public Left As String
        Public Right As String
        Public Centered As Boolean
        Public Section As String
    End Class

    Public ReadOnly Lines As New List(Of Line)
    Public Width As Integer = 40

    Public ReadOnly Property Count As Integer
        Get
            Return Lines.Count
        End Get
    End Property

    Public Sub AddLine(ByVal Left As String, ByVal Right As String, ByVal Centered As Boolean)
        Lines.Add(New Line With {.Left = solvodexCore.Nz(Left, ""), .Right = solvodexCore.Nz(Right, ""), .Centered = Centered, .Section = ""})
    End Sub

    ''' <summary>Appends the lines of Source; a Section other than "" is set on each.</summary>
    Public Sub Add(ByVal Source As solvodexDictionaryLines, ByVal Section As String)
        If Source Is Nothing Then Return
        For Each Item As Line In Source.Lines
            Lines.Add(New Line With {.Left = Item.Left, .Right = Item.Right, .Centered = Item.Centered, .Section = If(Section <> "", Section, Item.Section)})
        Next
    End Sub

    ''' <summary>Text as printed; the base class prints it unchanged.</summary>
    Protected Overridable Function Translate(ByVal Text As String) As String
        Return Text
    End Function

    Public Overrides Function ToString() As String
        Dim Result As New List(Of String)
        For Each Item As Line In Lines
            Dim Left As String = If(Item.Left = "", "", Translate(Item.Left))
            Dim Right As String = If(Item.Right = "", "", Translate(Item.Right))
            If Item.Centered Then
                Dim Text As String = (Left & If(Right <> "", " " & Right, "")).Trim()
                Result.Add(New String(" "c, Math.Max(0, (Width - Text.Length) \ 2)) & Text)
            ElseIf Right = "" Then
                Result.Add(Left)
            Else
                Result.Add(Left & New String(" "c, Math.Max(1, Width - Left.Length - Right.Length)) & Right)
            End If
        Next
        Return String.Join(vbCrLf, Result)
    End Function
End Class

''' <summary>
''' Receipt lines sent to a printer. A printer name that is a file path (rooted, or ending in
''' ".txt") gets the text appended to that file; any other name is printed with
''' System.Drawing.Printing ("" or "Default" = the default printer).
''' </summary>
Public Class solvodexDictionaryPrint
    Inherits solvodexDictionaryLines

    Public PrinterName As String
    Public PrintFont As Font
    Private Language As xGateway.Receipt.EnumLanguage
    Private Localizer As Func(Of String, xGateway.Receipt.EnumLanguage, String)

    Public Sub New(ByVal PrinterName As String, ByVal PrintFont As Font)
        Me.PrinterName = solvodexCore.Nz(PrinterName, "")
        Me.PrintFont = PrintFont
    End Sub

    ''' <summary>Every text is passed through Localizer for Language when it is printed.</summary>
    Public Sub Localization(ByVal Language As xGateway.Receipt.EnumLanguage, ByVal Localizer As Func(Of String, xGateway.Receipt.EnumLanguage, String))
        Me.Language = Language
        Me.Localizer = Localizer
    End Sub

    Protected Overrides Function Translate(ByVal Text As String) As String
        If Localizer Is Nothing Then Return Text
        Return Localizer(Text, Language)
    End Function

    Public Sub Print()
        Dim Text As String = ToString()
        If Path.IsPathRooted(PrinterName) OrElse PrinterName.EndsWith(".txt", StringComparison.OrdinalIgnoreCase) Then
            File.AppendAllText(PrinterName, Text & vbCrLf & vbCrLf, Encoding.UTF8)
            Return
        End If

        Dim Remaining As New Queue(Of String)(Text.Split({vbCrLf}, StringSplitOptions.None))
        Using Document As New PrintDocument
            If PrinterName <> "" AndAlso PrinterName <> "Default" Then Document.PrinterSettings.PrinterName = PrinterName
            Using Font As Font = If(PrintFont IsNot Nothing, CType(PrintFont.Clone(), Font), New Font(FontFamily.GenericMonospace, 9))
                AddHandler Document.PrintPage, Sub(sender As Object, e As PrintPageEventArgs)
                                                   Dim Y As Single = e.MarginBounds.Top
                                                   Dim LineHeight As Single = Font.GetHeight(e.Graphics)
                                                   While Remaining.Count > 0 AndAlso Y + LineHeight <= e.MarginBounds.Bottom
                                                       e.Graphics.DrawString(Remaining.Dequeue(), Font, Brushes.Black, e.MarginBounds.Left, Y)
                                                       Y += LineHeight
                                                   End While
                                                   e.HasMorePages = Remaining.Count > 0
                                               End Sub
                Document.Print()
            End Using
        End Using
    End Sub
End Class
