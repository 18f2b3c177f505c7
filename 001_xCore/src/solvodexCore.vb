Option Compare Text

Imports System.Net
Imports System.Text
Imports System.Text.RegularExpressions
Imports System.IO
Imports System.Xml
Imports System.Threading
Imports Newtonsoft.Json.Linq

Partial Public Module solvodexCore


#Region "Constants"

    Public Const FormatDate24hr As String = "yyyy-MM-dd HH:mm:ss"
    ''' <summary>
    ''' The _FileSafe variants replace the space with an underscore and the colons with hyphens, so
    ''' formatted times can be used in file names.
    ''' </summary>
    Public Const FormatDate24hr_FileSafe As String = "yyyy-MM-dd_HH-mm-ss"

    Public Const FormatDate24hr_MS As String = "yyyy-MM-dd HH:mm:ss.fff"
    Public Const FormatDate24hr_MS_FileSafe As String = "yyyy-MM-dd_HH-mm-ss.fff"

    ''' <summary>
    ''' ffffff gives six fractional-second digits (microseconds), against three for the _MS formats.
    ''' </summary>
    Public Const FormatDate24hr_μS As String = "yyyy-MM-dd HH:mm:ss.ffffff"
    Public Const FormatDate24hr_μS_FileSafe As String = "yyyy-MM-dd_HH-mm-ss.ffffff"

    Public Const FormatDateOnly_FileSafe As String = "yyyy-MM-dd"
    Public Const FormatTimeOnly As String = "HH:mm:ss"

    Public Const FormatDateTimeNice_US As String = "MM/dd/yyyy h:mm tt"
    Public Const FormatDateTimeUserFriendly_US As String = "M/d/yyyy h:mm tt"

    Public Const CurrencyCode_USD As String = "840"

    Public Const BR As String = "<br />"

    Public Const NIS As String = "₪"
    Public Const USD As String = "$"
    Public Const CAD As String = "$"
    Public Const GBP As String = "£"
    Public Const EUR As String = "€"

    Public Const Shekel As String = NIS
    Public Const Dollars As String = USD

    ''' <summary>
    ''' 86400 is 24 × 60 × 60 seconds, and 604800 is 7 × 86400.
    ''' </summary>
    Public Const Seconds_Day As Integer = 86400
    Public Const Seconds_Week As Integer = 604800

#End Region

#Region "Overloads"

    ''' <summary>
    ''' ApplicationTitle is the InputBox title fallback in solvodexInputBox. IsWebsite makes the
    ''' prompt functions throw instead of showing a window. MyApplicationInfo supplies
    ''' ApplicationVersion, ApplicationDirectoryPath and ApplicationProductName.
    ''' </summary>
    Public ApplicationTitle As String = "",
           IsWebsite As Boolean = False,
           MyApplicationInfo As New xApplicationInfo

    Public Const IsDevEnvironment As Boolean = False
    Public DataEnvironment As EnumDataEnvironment

    Public Const Framework_v40 As String = "v4.0", Framework_v45 As String = "v4.5", Framework_v46 As String = "v4.6",
                 NetStandard_v20 As String = "NETSTANDARD2_0"

    Public Enum EnumDataEnvironment
        Unknown
        DEV
        STG
        PRD
        TST
        CAB
        QA
    End Enum

#End Region

#Region "Embedded object properties"

    ''' <summary>
    ''' This is evaluated once when the module starts. "11/24/81" parses only when the current
    ''' culture reads the month first, because 24 is not a valid month, so True means month/day
    ''' order. The parsed date goes into a throwaway New Date.
    ''' </summary>
    Public IsAmericanDateSystem As Boolean = Date.TryParse("11/24/81", New Date)

    ''' <summary>
    ''' Tri-state flag. NzBool(EnumBoolean) maps NotSet and False to False, and True to True.
    ''' </summary>
    Public Enum EnumBoolean
        NotSet
        [True]
        [False]
    End Enum

    Public Enum EnumYesNo
        Yes
        No
    End Enum

#End Region

#Region "xENUM Helper object"
    Public Structure MaskedGiftCard
        Public StartLength As Integer
        Public MaskStart As Integer
        Public MaskEnd As Integer
        Public EndLength As Integer
    End Structure

#End Region

#Region "Debug"

    ''' <summary>
    ''' Because these are marked Conditional("DEBUG"), calls to these empty methods are dropped from
    ''' callers built without the DEBUG symbol, including the evaluation of their arguments.
    ''' </summary>
    <Conditional("DEBUG")>
    Public Sub WriteF(format As String, ParamArray args() As Object)
    End Sub

    <Conditional("DEBUG")>
    Public Sub PrintF(format As String, ParamArray args() As Object)
    End Sub

#End Region

#Region "Text"

    ''' <summary>
    ''' String.Contains is ordinal and case-sensitive, and Option Compare Text does not affect it.
    ''' An empty Strings list returns False, while an empty entry matches any Text.
    ''' </summary>
    Public Function ContainsStrings(Text As String, ParamArray Strings() As String) As Boolean
        For Each Item As String In Strings
            If Text.Contains(Item) Then Return True
        Next
        Return False
    End Function

    <DebuggerStepThrough>
    Public Function IIfNotNull(Prefix As String, Value As Object, Optional Suffix As String = "") As String
        Dim Result As String = Nz(Value, "")
        If Result <> "" Then
            Result = Prefix & Result & Suffix
        End If
        Return Result
    End Function

    <DebuggerStepThrough>
    Public Function IIfNotZero(Prefix As String, Value As Object, Optional Suffix As String = "") As String
        Dim Result As String = Nz(Value, "")
        If Result <> "0" Then
            Result = Prefix & Result & Suffix
        Else
            Result = ""
        End If
        Return Result
    End Function

#End Region

#Region "Nz"

    ''' <summary>
    ''' Reads the named column from the row view. The DataRowView indexer throws for a column name
    ''' the view does not contain.
    ''' </summary>
    Public Function Nz(Value As DataRowView, Field As String, Optional NullValue As String = "") As String
        Return Nz(Value(Field), NullValue)
    End Function

    <DebuggerStepThrough>
    Public Function NzDate(Value As Object, Optional NullValue As Date = Nothing) As Date
        If Value Is Nothing Then Return NullValue

        If Value.GetType().Name = "MySqlDateTime" Then
            Value = Nz(Value, "")
        End If

        If Nz(Value, "") = "" Then
            Return NullValue
        ElseIf Nz(Value, "").In(New String() {"0000-00-00 00:00:00", "0000-00-00", "0/0/0000 12:00:00 AM", "0/0/0000"}) Then
            Return NullValue
        ElseIf CDate(Value) = Date.MinValue Then
            Return NullValue
        Else
            Return CDate(Value)
        End If
    End Function

    <DebuggerStepThrough>
    Public Function NzInt(Value As Object, Optional NullValue As Integer = 0) As Integer
        Return CInt(NzValidateNumber(Value, NullValue.ToString()))
    End Function

    <DebuggerStepThrough>
    Public Function NzShort(Value As Object, Optional NullValue As Short = 0) As Short
        Return CShort(NzValidateNumber(Value, NullValue.ToString()))
    End Function

    <DebuggerStepThrough>
    Public Function NzLng(Value As Object, Optional NullValue As Long = 0) As Long
        Return CLng(NzValidateNumber(Value, NullValue.ToString()))
    End Function

    <DebuggerStepThrough>
    Public Function NzDec(Value As Object, Optional NullValue As Decimal = 0D) As Decimal
        Return CDec(NzValidateNumber(Value, NullValue.ToString()))
    End Function

    <DebuggerStepThrough>
    Public Function NzDec_Round(Value As Object, Decimals As Integer, Optional NullValue As Decimal = 0D, Optional MidpointRounding As MidpointRounding = System.MidpointRounding.ToEven) As Decimal
        ' The default ToEven rounding sends halves to the even digit: 2.345 at 2 decimals gives
        ' 2.34, while MidpointRounding.AwayFromZero gives 2.35.
        Return Math.Round(CDec(NzValidateNumber(Value, NullValue.ToString())), Decimals, MidpointRounding)
    End Function

    <DebuggerStepThrough>
    Public Function NzDec_RoundUp(Value As Object, Decimals As Integer, Optional NullValue As Decimal = 0D) As Decimal
        Dim Amount As Decimal = CDec(NzValidateNumber(Value, NullValue.ToString()))
        Amount = Amount * CInt("1" & New String("0"c, Decimals))
        Amount = Math.Ceiling(Amount) / CInt("1" & New String("0"c, Decimals))
        Return Amount
    End Function

    <DebuggerStepThrough>
    Public Function NzDec_RoundDown(Value As Object, Decimals As Integer, Optional NullValue As Decimal = 0D) As Decimal
        Dim Amount As Decimal = CDec(NzValidateNumber(Value, NullValue.ToString()))
        Amount = Amount * CInt("1" & New String("0"c, Decimals))
        Amount = Math.Floor(Amount) / CInt("1" & New String("0"c, Decimals))
        Return Amount
    End Function

    <DebuggerStepThrough>
    Public Function NzBool(Value As Object, Optional Yes_True As Boolean = False) As Boolean
        If Value Is Nothing Then Return False

        If Value.GetType().ToString() = "System.Boolean" Then
            Return CBool(Value)
        Else
            Dim Text As String = Nz(Value, "").ToLower()
            If Text = "1" OrElse Text = "true" Then
                Return True
            ElseIf Text = "yes" Then
                Return Yes_True
            Else
                Return False
            End If
        End If
    End Function

    Public Function NzBool(Value As EnumBoolean) As Boolean
        If Value = EnumBoolean.NotSet Then
            Return False
        Else
            ' Value.ToString() gives "True" or "False", which the Object overload lowercases and
            ' accepts.
            Return NzBool(Value.ToString(), False)
        End If
    End Function

#End Region

#Region "Validation"

    Public Function IsEnum(InputType As Type) As Boolean
        ' AndAlso binds tighter than OrElse. So this matches a real Enum type, or a type whose
        ' full name starts with "solvodex." and contains "+enum", where "+" marks a nested type in
        ' Type.ToString(). Lowercasing makes both name tests case-insensitive.
        Return InputType.BaseType Is GetType([Enum]) OrElse InputType.ToString().ToLower().StartsWith("solvodex.") AndAlso InputType.ToString().ToLower().Contains("+enum")
    End Function

    Public Function IsAlphaNumeric(Text As String) As Boolean
        ' Requires at least one character, and all characters must be ASCII letters, digits or
        ' underscore; "" returns False.
        If Regex.Match(Text, "^[a-zA-Z0-9_]+$", RegexOptions.Singleline).Success Then
            Return True
        Else
            Return False
        End If
    End Function

    Public Function IsAlphaNumericSpecialChar(Text As String) As Boolean
        ' Accepts code points 0x21 to 0xA0 plus the space, so tabs and line breaks fail. ""
        ' returns True because the pattern uses *.
        If Regex.Match(Text, "^[\x21-\xA0 ]*$", RegexOptions.Singleline).Success Then
            Return True
        Else
            Return False
        End If
    End Function

#End Region

#Region "Formatting"

    Public Function GetFirstLine(Text As String) As String
        ' Returns everything before the first CR or LF, so text that starts with a line break
        ' gives "".
        Return Regex.Match(Text, "^[^\r\n]*").Value
    End Function

    Public Function NormalizeCrLf(Text As String) As String
        ' Every break style first becomes LF, one pass collapses pairs of LFs, and then all LFs
        ' become CRLF: a, CRLF, CRLF, b becomes a, CRLF, b. A single pass only halves runs, so
        ' three breaks in a row come out as two.
        Return Text.Replace(vbCrLf, vbLf).Replace(vbCr, vbLf).Replace(vbLf & vbLf, vbLf).Replace(vbLf, vbCrLf)
    End Function

    Public Function FormatAmount(Amount As String) As String
        ' Treats the input as a count of hundredths: "1234" becomes 12.34 and then "12.34", and
        ' NzDec's fallback of 0 gives "0.00". The decimal separator follows the current culture.
        Return (NzDec(Amount, 0D) / 100D).ToString("0.00")
    End Function

    Public Function ProperCase(Text As String) As String
        Dim RegexSt As New Regex("(?<Number>\d)St", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
        Dim ReplaceSt As String = "${Number}st"
        Dim RegexNd As New Regex("(?<Number>\d)Nd", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
        Dim ReplaceNd As String = "${Number}nd"
        Dim RegexRd As New Regex("(?<Number>\d)Rd", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
        Dim ReplaceRd As String = "${Number}rd"
        Dim RegexTh As New Regex("(?<Number>\d)Th", RegexOptions.IgnoreCase Or RegexOptions.Compiled)
        Dim ReplaceTh As String = "${Number}th"

        ' ToTitleCase capitalizes the letter after a digit, so "1st avenue" becomes "1St Avenue".
        ' The four regexes lower the ordinal suffix again, giving "1st Avenue".
        Text = Thread.CurrentThread.CurrentCulture.TextInfo.ToTitleCase(Text)
        Text = RegexSt.Replace(Text, ReplaceSt)
        Text = RegexNd.Replace(Text, ReplaceNd)
        Text = RegexRd.Replace(Text, ReplaceRd)
        Text = RegexTh.Replace(Text, ReplaceTh)
        Return Text
    End Function

    ''' <summary>
    ''' Re-emits the XML node by node through an indenting writer: elements with their attributes,
    ''' text, comments, the declaration, processing instructions and end tags. Other node types,
    ''' whitespace among them, are not copied, so the writer's own indentation replaces the original
    ''' layout. Empty elements produce no EndElement node, so they are closed right after their
    ''' attributes.
    ''' </summary>
    Public Function XMLToReadableString(XML As String, Optional ParseDtd As Boolean = False) As String
        Dim Output As New StringBuilder
        Dim ReaderSettings As New XmlReaderSettings
        ' These settings parse a DTD without resolving external resources, and they apply only
        ' when ParseDtd is True. Otherwise the default reader settings are used, and those reject
        ' a DTD with an exception.
        ReaderSettings.DtdProcessing = DtdProcessing.Parse
        ReaderSettings.XmlResolver = Nothing

        Using Reader As XmlReader = XmlReader.Create(New StringReader(XML), If(ParseDtd, ReaderSettings, Nothing))
            Dim WriterSettings As New XmlWriterSettings
            WriterSettings.Indent = True
            Using Writer As XmlWriter = XmlWriter.Create(Output, WriterSettings)
                While Reader.Read()
                    Select Case Reader.NodeType
                        Case XmlNodeType.Element
                            Dim IsEmpty As Boolean = Reader.IsEmptyElement
                            Writer.WriteStartElement(Reader.Prefix, Reader.LocalName, Reader.NamespaceURI)
                            Writer.WriteAttributes(Reader, True)
                            If IsEmpty Then Writer.WriteEndElement()
                        Case XmlNodeType.Text
                            Writer.WriteString(Reader.Value)
                        Case XmlNodeType.XmlDeclaration, XmlNodeType.ProcessingInstruction
                            Writer.WriteProcessingInstruction(Reader.Name, Reader.Value)
                        Case XmlNodeType.Comment
                            Writer.WriteComment(Reader.Value)
                        Case XmlNodeType.EndElement
                            Writer.WriteFullEndElement()
                    End Select
                End While
            End Using
        End Using

        Return Output.ToString()
    End Function

    Public Function TryXMLToReadableString(XML As String) As String
        ' After logging, returns the input unchanged when it is not well-formed XML or contains a
        ' DTD.
        Try
            Return XMLToReadableString(XML, False)
        Catch ex As Exception
            Logger.LogException_LogOnly(ex, "")
            Return XML
        End Try
    End Function

    Public Function JoinDelimiter(Delimiter As String, ParamArray Values() As String) As String
        ' Empty strings are left out before the values reach ToJoin, so (",", "a", "", "b") passes
        ' only "a" and "b".
        Dim Items As New List(Of String)
        For Each Value As String In Values
            If Value <> "" Then Items.Add(Value)
        Next
        Return Items.ToArray().ToJoin(Delimiter)
    End Function

    Public Function JoinDelimiter(Delimiter As String, ParamArray Values() As Integer) As String
        ' Unlike the string overload, this one drops no value: every integer, zero included, is
        ' passed on.
        Dim Items As New List(Of String)
        For Each Value As Integer In Values
            Items.Add(Nz(Value, ""))
        Next
        Return Items.ToArray().ToJoin(Delimiter)
    End Function

#End Region

#Region "Bin"

    Public Function Bin_EBT() As Dictionary(Of String, Integer)
        ' Because this is a Static local, the table is built on the first call and the same
        ' Dictionary instance is returned every time. A change made by one caller is seen by every
        ' later caller.
        Static Bins As New Dictionary(Of String, Integer) From {
            {"987654", 16}, {"507695", 16}, {"507680", 16}, {"610093", 16}, {"507706", 16}, {"507719", 16},
            {"507696", 16}, {"507699", 16}, {"507681", 16}, {"600890", 18}, {"507707", 16}, {"507713", 16},
            {"508139", 16}, {"508148", 16}, {"507698", 16}, {"627485", 19}, {"507692", 16}, {"601453", 16},
            {"507704", 16}, {"601413", 16}, {"507709", 16}, {"504476", 16}, {"600875", 18}, {"600528", 16},
            {"507703", 19}, {"507711", 16}, {"610423", 16}, {"507683", 16}, {"507718", 16}, {"507714", 16},
            {"508161", 16}, {"508132", 16}, {"507716", 16}, {"610434", 16}, {"586616", 16}, {"507715", 16},
            {"507701", 16}, {"600486", 19}, {"507700", 16}, {"508147", 16}, {"507693", 16}, {"600760", 19},
            {"507682", 16}, {"610470", 16}, {"507702", 16}, {"610098", 19}, {"601036", 16}, {"622044", 16},
            {"507721", 16}, {"507705", 16}, {"507710", 16}, {"507708", 16}, {"507720", 16}, {"800003", 16},
            {"610348", 16}, {"610350", 16}, {"610392", 16}, {"610296", 16}, {"505349", 16}}
        Return Bins
    End Function

#End Region

#Region "Diagnostics"

    Public Function GetCurrentStackFrame(ex As Exception) As StackFrame
        ' The True argument asks StackTrace for file and line data. The first frame that has a
        ' file name is returned; otherwise frame 0 is used, and Nothing when the exception has no
        ' frames.
        Dim Trace As New StackTrace(ex, True)
        For I As Integer = 0 To Trace.FrameCount
            Dim Frame As StackFrame = Trace.GetFrame(I)
            If Frame IsNot Nothing AndAlso Frame.GetFileName() IsNot Nothing Then Return Frame
        Next

        If Trace.FrameCount > 0 Then
            Return Trace.GetFrame(0)
        Else
            Return Nothing
        End If
    End Function

    ''' <summary>
    ''' Frame 0 is this getter, so frame 1 is the member that read MethodName, and MethodName_Caller
    ''' reads frame 2, one level further out. A method the JIT inlines has no frame of its own,
    ''' which shifts these results.
    ''' </summary>
    Public ReadOnly Property MethodName(Optional CallerMemberName As String = Nothing) As String
        Get
            Return New StackTrace().GetFrame(1).GetMethod().Name
        End Get
    End Property

    Public ReadOnly Property MethodName_Caller As String
        Get
            Return New StackTrace().GetFrame(2).GetMethod().Name
        End Get
    End Property

    Public Function AppInfo() As String
        ' Builds five labelled lines through F, which receives the {CR} tokens as part of each
        ' format.
        Return F("Application: {0}{CR}", ApplicationProductName()) &
               F("Version: {0}{CR}", ApplicationVersion()) &
               F("Path: {0}{CR}", ApplicationDirectoryPath()) &
               F("ComputerName: {0}{CR}", ComputerName()) &
               F("UserName: {0}{CR}", Username())
    End Function

#End Region

#Region "HTML"

    Public Function RemoveHTMLEncoding(Text As String) As String
        Return WebUtility.HtmlDecode(Text)
    End Function

    Public Function HTMLEncode(Text As String) As String
        ' Spaces become &nbsp; only after HtmlEncode, so the inserted & is not encoded again. Line
        ' breaks are normalized first, so each CR, LF or CRLF ends up as one "</br>", with doubled
        ' breaks collapsed as in NormalizeCrLf.
        Return NormalizeCrLf(WebUtility.HtmlEncode(Text)).Replace(vbCrLf, "</br>").Replace(" ", "&nbsp;")
    End Function

#End Region

#Region "Files"

    Public Sub Base64ToFile(Base64 As String, FileName As String, Optional Overwrite As Boolean = True)
        ' With Overwrite False, FileMode.CreateNew turns an existing file into an IOException
        ' instead of replacing it. Invalid base64 makes Convert.FromBase64String throw a
        ' FormatException. Either error is logged, and the logger's returned exception is thrown.
        Try
            Logger.Log("Enter")
            Dim Data As Byte() = Convert.FromBase64String(Base64)
            Using FileOut As New FileStream(FileName, If(Overwrite, FileMode.Create, FileMode.CreateNew))
                FileOut.Write(Data, 0, Data.Length)
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Sub

#End Region

#Region "Framing"

    ''' <summary>
    ''' A frame for n payload bytes is n + 3 bytes: STX (2), the payload, ETX (3), then the LRC.
    ''' LRC(Framed, 1, 1) XORs everything between STX and the LRC slot, ETX included, so payload
    ''' {0x31} gives {2, 0x31, 3, 0x32}. An empty payload is returned unframed.
    ''' </summary>
    Public Function STX_ETX_LRC(Data As Byte()) As Byte()
        Dim UpperBound As Integer = Data.GetUpperBound(0)
        If UpperBound = -1 Then Return Data

        Dim Framed(UpperBound + 3) As Byte
        Framed(0) = 2
        For I As Integer = 0 To UpperBound
            Framed(I + 1) = Data(I)
        Next
        Framed(UpperBound + 2) = 3
        Framed(UpperBound + 3) = LRC(Framed, 1, 1)
        Return Framed
    End Function

    ''' <summary>
    ''' Same layout as STX_ETX_LRC but closed with ETB (23). IsSTX_ETX_LRC does not accept these
    ''' frames, because it expects 3 in the second-to-last byte.
    ''' </summary>
    Public Function STX_ETB_LRC(Data As Byte()) As Byte()
        Dim UpperBound As Integer = Data.GetUpperBound(0)
        If UpperBound = -1 Then Return Data

        Dim Framed(UpperBound + 3) As Byte
        Framed(0) = 2
        For I As Integer = 0 To UpperBound
            Framed(I + 1) = Data(I)
        Next
        Framed(UpperBound + 2) = 23
        Framed(UpperBound + 3) = LRC(Framed, 1, 1)
        Return Framed
    End Function

    Public Function IsSTX_ETX_LRC(Data As Byte()) As Boolean
        ' Four bytes is the smallest frame: STX, one payload byte, ETX and LRC. The checksum is
        ' recomputed over indices 1 to Length - 2, the same span STX_ETX_LRC covered, and compared
        ' with the last byte.
        If Data.Length < 4 Then
            Return False
        ElseIf Data(0) <> 2 Then
            Return False
        ElseIf Data(Data.Length - 2) <> 3 Then
            Return False
        ElseIf Data(Data.Length - 1) <> LRC(Data, 1, 1) Then
            Return False
        Else
            Return True
        End If
    End Function

    Public Function RemoveSTX_ETX_LRC(Data As Byte()) As Byte()
        ' Throws for anything IsSTX_ETX_LRC rejects, then copies indices 1 to Length - 3. For
        ' example, {2, 0x31, 3, 0x32} has upper bound 3, so Payload has one element, 0x31.
        If Not IsSTX_ETX_LRC(Data) Then Throw New Exception("Invalid Data Framing")

        Dim UpperBound As Integer = Data.GetUpperBound(0)
        Dim Payload(UpperBound - 3) As Byte
        For I As Integer = 0 To UpperBound - 3
            Payload(I) = Data(I + 1)
        Next
        Return Payload
    End Function

    ''' <summary>
    ''' XORs Data from LeftOffset through GetUpperBound(0) - RightOffset inclusive, so the defaults
    ''' skip the first and last byte. An empty range leaves 0.
    ''' </summary>
    Public Function LRC(Data As Byte(), Optional LeftOffset As Integer = 1, Optional RightOffset As Integer = 1) As Byte
        Dim Result As Byte = 0
        For I As Integer = LeftOffset To Data.GetUpperBound(0) - RightOffset
            Result = Result Xor Data(I)
        Next
        Return Result
    End Function

#End Region

#Region "Hashing"

    Public Function MD5(Text As String) As String
        ' Encoding.ASCII turns any non-ASCII character into '?' before hashing, so such strings
        ' hash as if they contained question marks.
        Return MD5(Encoding.ASCII.GetBytes(Text))
    End Function

    Public Function MD5(Data As Byte()) As String
        ' Each hash byte becomes two uppercase hex digits via "X2", giving 32 characters for MD5's
        ' 16 bytes. The StringBuilder size is only its starting capacity.
        Dim Hash As Byte() = System.Security.Cryptography.MD5.Create().ComputeHash(Data)
        Dim Result As New StringBuilder(Hash.Length)
        For I As Integer = 0 To Hash.Length - 1
            Result.Append(Hash(I).ToString("X2"))
        Next
        Return Result.ToString()
    End Function

    Public Function SHA1(FileName As String) As String
        ' Streams the whole file through SHA-1 and returns the hex text in lower case. A missing
        ' file makes File.OpenRead throw.
        Using FileIn As FileStream = File.OpenRead(FileName)
            FileIn.Position = 0
            Dim Hash As String = System.Security.Cryptography.SHA1.Create().ComputeHash(FileIn).ToHex().RemoveHexWhitespace()
            FileIn.Close()
            Return Hash.ToLower()
        End Using
    End Function

    Public Function SHA256(FileName As String) As String
        Using FileIn As FileStream = File.OpenRead(FileName)
            FileIn.Position = 0
            Dim Hash As String = System.Security.Cryptography.SHA256.Create().ComputeHash(FileIn).ToHex().RemoveHexWhitespace()
            FileIn.Close()
            Return Hash.ToLower()
        End Using
    End Function

    Public Function SHA256(Data As Byte()) As String
        ' Unlike the file overloads, this one applies no ToLower, so the letter case is whatever
        ' ToHex produces.
        Return System.Security.Cryptography.SHA256.Create().ComputeHash(Data).ToHex().RemoveHexWhitespace()
    End Function

#End Region

#Region "Masking"

    Public Function MaskedCCorAccountNumber(CCorAccount As String, ShowFirstDigit As Boolean, Optional ShowBin As Boolean = False, Optional ShowLastSix As Boolean = False) As String
        ' ShowStart and ShowEnd are the leading and trailing counts handed to xMask.MaskString.
        ' ShowStart is 0 by default, 1 with ShowFirstDigit, and 6 with ShowBin when the input has
        ' at least 13 characters, which overrides ShowFirstDigit. ShowEnd is 4, or 6 with
        ' ShowLastSix. So a 16-digit number with ShowBin passes (6, 4), while a 10-character
        ' account with ShowBin passes (0, 4).
        If CCorAccount = "" Then Return ""

        Dim ShowStart As Integer = 0
        If ShowFirstDigit Then ShowStart = 1
        If ShowBin AndAlso CCorAccount.Length >= 13 Then ShowStart = 6

        Dim ShowEnd As Integer = 4
        If ShowLastSix Then ShowEnd = 6

        Return xMask.MaskString(CCorAccount, ShowStart, ShowEnd)
    End Function

#End Region

#Region "Application"

    ''' <summary>
    ''' Framework, Configuration and IsMono return fixed values: Framework_v40, "Release" and False.
    ''' </summary>
    Public Function Framework() As String
        Return Framework_v40
    End Function

    Public Function Configuration() As String
        Return "Release"
    End Function

    Public Function IsMono() As Boolean
        Return False
    End Function

    Public Function ApplicationVersion() As String
        Return MyApplicationInfo.Version.ToString()
    End Function

    Public Function ApplicationDirectoryPath() As String
        Return MyApplicationInfo.DirectoryPath
    End Function

    <DebuggerStepThrough>
    Public Function ApplicationProductName() As String
        Return MyApplicationInfo.ProductName
    End Function

    Public Function ProgramDataPath(Folder As String, Optional Filename As String = "") As String
        ' Path.Combine omits a zero-length Filename, so the default gives just the folder under
        ' the all-users application data directory.
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.CommonApplicationData), Folder, Filename)
    End Function

    Public Function UserDataPath(Folder As String, Optional Filename As String = "", Optional AddClientName As Boolean = False) As String
        ' The prefix is added only when AddClientName is set and a Filename is given. IIfNotNull
        ' gives nothing when CLIENTNAME is unset; otherwise it gives the client name plus a dot,
        ' so client PC7 and "app.ini" give "PC7.app.ini".
        Dim Prefix As String = ""
        If AddClientName AndAlso Filename <> "" Then
            Prefix = IIfNotNull("", ClientName(), ".")
        End If
        Return Path.Combine(Environment.GetFolderPath(Environment.SpecialFolder.ApplicationData), Folder, Prefix & Filename)
    End Function

    Public Function ClientName() As String
        ' Environment.GetEnvironmentVariable returns Nothing when CLIENTNAME is not defined.
        ' Windows sets this variable in Remote Desktop sessions.
        Try
            Return Environment.GetEnvironmentVariable("CLIENTNAME")
        Catch ex As Exception
            Logger.LogException_LogOnly(ex, "")
            Return ""
        End Try
    End Function

    Public Function ComputerName() As String
        Return Environment.MachineName
    End Function

    Public Function ScreenWorkingArea() As Rectangle
        Return Screen.PrimaryScreen.WorkingArea
    End Function

    Public Function Username() As String
        Select Case Environment.OSVersion.Platform
            Case PlatformID.Unix, PlatformID.MacOSX
                Return solvodexExtensions.ToJoin(New String() {Environment.UserDomainName, Environment.UserName}, "\")
            Case Else
                Return System.Security.Principal.WindowsIdentity.GetCurrent().Name
        End Select
    End Function

    Public ReadOnly Property IsLambdaInstance As Boolean
        <DebuggerStepThrough>
        Get
            Try
                ' A Static initializer runs once, so the environment is read only on the first
                ' access. AWS Lambda sets AWS_LAMBDA_FUNCTION_MEMORY_SIZE for its functions.
                Static IsLambda As Boolean = Environment.GetEnvironmentVariables().Contains("AWS_LAMBDA_FUNCTION_MEMORY_SIZE")
                Return IsLambda
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            End Try
        End Get
    End Property

    Public ReadOnly Property IsGithubActions As Boolean
        <DebuggerStepThrough>
        Get
            Try
                ' Cached once like IsLambdaInstance. Under Option Compare Text the "true"
                ' comparison ignores case, so "TRUE" also counts.
                Static IsGithub As Boolean = Environment.GetEnvironmentVariable("GITHUB_ACTIONS") = "true"
                Return IsGithub
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            End Try
        End Get
    End Property

#End Region

#Region "Random"

    Public Function RandomNumber(Length As Integer) As String
        Dim Digits As String = "0123456789"
        ' The pause spaces out the time-seeded Random instances of back-to-back calls.
        ' Next(Length, Length) returns Length, so exactly Length digits are produced, each picked
        ' with Next(0, 10).
        Thread.Sleep(20)
        Dim Generator As New Random
        Dim Result As New StringBuilder
        For I As Integer = 1 To Generator.Next(Length, Length)
            Dim Index As Integer = Generator.Next(0, Digits.Length)
            Result.Append(Digits.Substring(Index, 1))
        Next
        Return Result.ToString()
    End Function

    Public Function RandomString(Length As Integer, Optional SpecialCharacters As Boolean = True) As String
        Dim Chars As String = "ABCDEFGHIJKLMNOPQRSTUVWXYZabcdefghijklmnopqrstuvwxyz0123456789"
        If SpecialCharacters Then
            Chars &= ";[]!@#$%&*()-_/*?<>\~"
        End If
        Thread.Sleep(20)
        ' Each character comes from four fresh random bytes read as a UInt32 and reduced modulo
        ' the alphabet size. The alphabet is 62 characters, or 83 with the special set, so index
        ' 61 is '9' in the plain alphabet.
        Dim Generator As New System.Security.Cryptography.RNGCryptoServiceProvider
        Dim Bytes(3) As Byte
        Dim Result As New StringBuilder
        For I As Integer = 1 To Length
            Generator.GetBytes(Bytes)
            Dim Index As Integer = CInt(BitConverter.ToUInt32(Bytes, 0) Mod CUInt(Chars.Length))
            Result.Append(Chars.Substring(Index, 1))
        Next
        Return Result.ToString()
    End Function

#End Region

#Region "Time"

    <DebuggerStepThrough>
    Public Function NowLambda() As Date
        ' Off Lambda this returns local time; on Lambda it returns Eastern time from NowEastern.
        If Not IsLambdaInstance Then
            Return Date.Now
        End If
        Return NowEastern()
    End Function

    Public Function NowEastern() As Date
        ' "Eastern Standard Time" is the Windows zone id. When it is not found, as on systems
        ' using IANA ids, "America/New_York" is tried instead. Both follow daylight saving, so the
        ' result is Eastern wall time, not a fixed UTC-5.
        Try
            Return TimeZoneInfo.ConvertTimeFromUtc(Date.UtcNow, TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time"))
        Catch ex As TimeZoneNotFoundException
            Return TimeZoneInfo.ConvertTimeFromUtc(Date.UtcNow, TimeZoneInfo.FindSystemTimeZoneById("America/New_York"))
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-id lookup as NowEastern. ConvertTimeFromUtc throws ArgumentException for a
    ''' UtcDate whose Kind is Local.
    ''' </summary>
    Public Function UtcToEastern(UtcDate As Date) As Date
        Try
            Return TimeZoneInfo.ConvertTimeFromUtc(UtcDate, TimeZoneInfo.FindSystemTimeZoneById("Eastern Standard Time"))
        Catch ex As TimeZoneNotFoundException
            Return TimeZoneInfo.ConvertTimeFromUtc(UtcDate, TimeZoneInfo.FindSystemTimeZoneById("America/New_York"))
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

#End Region

#Region "Tasks"

    Public Sub xThrowIfCancellationRequested(Token As CancellationToken)
        ' Throws Exception_Info rather than OperationCanceledException. Actions run by
        ' InvokeTimeout can call this with the token they receive.
        If Token.IsCancellationRequested Then
            Throw New Exception_Info("Cancellation Requested")
        End If
    End Sub

    Public Sub InvokeTimeout(A As Action(Of CancellationToken), Timeout As Integer)
        ' Each overload wraps the action in an unstarted Task that captures its arguments and the
        ' token of a new CancellationTokenSource. It then hands both to the Task overload, which
        ' starts the task.
        Dim CTS As New CancellationTokenSource
        Dim Token As CancellationToken = CTS.Token
        InvokeTimeout(New Task(Sub() A(Token), Token), Timeout, CTS)
    End Sub

    Public Sub InvokeTimeout(Of T)(A As Action(Of T, CancellationToken), Param As T, Timeout As Integer)
        Dim CTS As New CancellationTokenSource
        Dim Token As CancellationToken = CTS.Token
        InvokeTimeout(New Task(Sub() A(Param, Token), Token), Timeout, CTS)
    End Sub

    Public Sub InvokeTimeout(Of T1, T2)(A As Action(Of T1, T2, CancellationToken), Param1 As T1, Param2 As T2, Timeout As Integer)
        Dim CTS As New CancellationTokenSource
        Dim Token As CancellationToken = CTS.Token
        InvokeTimeout(New Task(Sub() A(Param1, Param2, Token), Token), Timeout, CTS)
    End Sub

    Public Sub InvokeTimeout(Of T1, T2, T3)(A As Action(Of T1, T2, T3, CancellationToken), Param1 As T1, Param2 As T2, Param3 As T3, Timeout As Integer)
        Dim CTS As New CancellationTokenSource
        Dim Token As CancellationToken = CTS.Token
        InvokeTimeout(New Task(Sub() A(Param1, Param2, Param3, Token), Token), Timeout, CTS)
    End Sub

    Public Sub InvokeTimeout(T As Task, Timeout As Integer, CTS As CancellationTokenSource)
        ' Waits up to Timeout milliseconds, and -1 waits forever. If the task has not finished,
        ' the token is cancelled and Exception_Info is thrown, but the task keeps running until
        ' the action itself checks the token. A task that faults in time makes Wait throw an
        ' AggregateException, which is logged and rethrown the same way.
        Try
            Logger.Log("Enter")
            T.Start()
            T.Wait(Timeout)
            If Not T.IsCompleted Then
                CTS.Cancel()
                Throw New Exception_Info(F("Operation timed out (I{0})", Timeout))
            End If
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Sub

#End Region

#Region "Web"

    Public Function GenerateShortUrl(URL As String, LongURL As String) As String
        ' Sends TargetUrl as a query string to URL & "ShortUrl/CreateLink?" and reads Result,
        ' Error and Link from the JSON reply. Any Result other than "A" (compared ignoring case
        ' under Option Compare Text) throws with the Error text. On success the link is URL & "s/"
        ' & Link, so URL needs its trailing slash.
        Try
            Logger.Log("Enter")
            Dim Params As New solvodexDictionary
            Params.Add("TargetUrl", LongURL)
            Dim Response As String = xWeb.DownloadString(URL & "ShortUrl/CreateLink?" & Params.ToString(), "", 60000, "", "", "", False)
            Logger.Log(Response)
            Dim ResponseJson As JObject = JObject.Parse(Response)
            If ResponseJson.SelectToken("Result").ToString() <> "A" Then
                Throw New Exception(ResponseJson.SelectToken("Error").ToString())
            End If
            Return URL & "s/" & ResponseJson.SelectToken("Link").ToString()
        Catch ex As Exception
            Throw Logger.LogException(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

#End Region

    Public Function CountCharacter(value As String, ch As Char) As Integer
        Return value.Count(Function(c) c = ch)
    End Function

    Public Function GetEnvironmentVariable_Required(VariableName As String) As String
        ' Logs only whether the variable is set, never its value. A missing variable comes back as
        ' Nothing, which VB compares equal to "", so missing and empty both throw "Required:
        ' <name>".
        Try
            Dim Value As String = Environment.GetEnvironmentVariable(VariableName)
            Logger.Log(String.Format("{0}: {1}", VariableName, If(Value = "", "(not set)", "(set)")))
            If Value = "" Then
                Throw New Exception(String.Format("Required: {0}", VariableName))
            End If
            Return Value
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

#Region "Images"

    Public Function ImageToBase64(FileName As String, ImageFormat As System.Drawing.Imaging.ImageFormat) As String
        Try
            Logger.Log("Enter")
            ' The file is checked first so that a missing file gets a clear message. The loaded
            ' image goes to the Image overload, which disposes it.
            xIO.FileExists_ThrowException(FileName, "File not found: {0}")
            Using Img As System.Drawing.Image = System.Drawing.Image.FromFile(FileName, True)
                Return ImageToBase64(Img, ImageFormat)
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    Public Function ImageToBase64(Image As System.Drawing.Image, ImageFormat As System.Drawing.Imaging.ImageFormat) As String
        ' This overload takes ownership: the image is disposed inside the Using here, so the
        ' caller must not use it afterwards. Save runs before ToArray, so the whole encoded image
        ' is in the buffer.
        Try
            Logger.Log("Enter")
            Using Buffer As New MemoryStream
                Using Img As System.Drawing.Image = Image
                    Img.Save(Buffer, ImageFormat)
                End Using
                Return Convert.ToBase64String(Buffer.ToArray())
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    Public Function ImageToBase64(Image As Byte(), ImageFormat As System.Drawing.Imaging.ImageFormat) As String
        Try
            Logger.Log("Enter")
            ' Image.FromStream needs its stream open for the image's lifetime. That holds here,
            ' because the Image overload saves and disposes the image before this Using closes
            ' Buffer.
            Using Buffer As New MemoryStream(Image)
                Return ImageToBase64(System.Drawing.Image.FromStream(Buffer), ImageFormat)
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    Public Function ImageToBase64(Image As Stream, ImageFormat As System.Drawing.Imaging.ImageFormat) As String
        Try
            Logger.Log("Enter")
            ' The caller's stream is read but not closed here. The image built from it is disposed
            ' by the Image overload.
            Return ImageToBase64(System.Drawing.Image.FromStream(Image), ImageFormat)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    Public Function Base64ToImage(Base64 As String) As System.Drawing.Image
        Try
            Logger.Log("Enter")
            ' Spaces are turned back into '+', because base64 that went through URL form decoding
            ' has its '+' characters as spaces. The MemoryStream stays open, as the returned image
            ' needs it for its lifetime, and the caller owns the image.
            Return System.Drawing.Image.FromStream(New MemoryStream(Convert.FromBase64String(Base64.Replace(" ", "+"))))
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Expects '^'-separated "x,y" points, where "~" or "0,65535" ends a stroke. The first pass
    ''' sizes the canvas to the largest X and Y, at least 100 each. The second pass collects points
    ''' and draws each stroke when its terminator arrives. For example,
    ''' "10,20^30,40^~^250,50^0,65535" gives a 251 × 101 bitmap with one line and one single-point
    ''' stroke.
    ''' </summary>
    Public Function PointsToBitmap(Points As String) As Bitmap
        Try
            Using DrawPen As New Pen(Color.Black, 2)
                Dim MaxX As Integer = 100
                Dim MaxY As Integer = 100

                For Each Entry As String In Points.Split("^"c)
                    If Entry <> "~" Then
                        Dim XY As String() = Entry.Split(","c)
                        If NzInt(XY(0), 0) > MaxX Then
                            MaxX = NzInt(XY(0), 0)
                        End If
                        ' A Y of 65535 belongs to the stroke terminator, so it is kept from
                        ' stretching the canvas.
                        If NzInt(XY(1), 0) > MaxY AndAlso NzInt(XY(1), 0) < 65535 Then
                            MaxY = NzInt(XY(1), 0)
                        End If
                    End If
                Next

                Dim Signature As New Bitmap(MaxX + 1, MaxY + 1)
                Using G As Graphics = Graphics.FromImage(Signature)
                    G.Clear(Color.White)

                    Dim Line As New List(Of Point)
                    For Each Entry As String In Points.Split("^"c)
                        Dim XY As String() = Entry.Split(","c)
                        ' Only a terminator draws, so points after the last terminator are not
                        ' drawn. An entry without a comma makes XY(1) throw, which is logged and
                        ' rethrown.
                        If Entry = "0,65535" OrElse Entry = "~" Then
                            If Line.Count <> 0 Then
                                ' DrawLines needs at least two points, so a lone tap gets a second
                                ' point one pixel down and right: (250,50) becomes a line to
                                ' (251,51).
                                If Line.Count = 1 Then
                                    Line.Add(New Point(Line(0).X + 1, Line(0).Y + 1))
                                End If
                                G.DrawLines(DrawPen, Line.ToArray())
                                Line.Clear()
                            End If
                        Else
                            Line.Add(New Point(NzInt(XY(0), 0), NzInt(XY(1), 0)))
                        End If
                    Next
                End Using

                ' The pen and Graphics are released here. The caller owns the returned bitmap and
                ' is responsible for disposing it.
                Return Signature
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        End Try
    End Function

    Public Sub SaveSignature(Response As xGateway.Transaction.Response, DestinationFolder As String)
        Try
            Logger.Log("Enter")
            ' Nothing is written unless both the signature and the folder are non-empty. The file
            ' is named after xRefNum with a .jpg extension. Errors are only logged, so a failed
            ' save never reaches the caller.
            If Response.xSignature <> "" AndAlso DestinationFolder <> "" Then
                If Not Directory.Exists(DestinationFolder) Then
                    Directory.CreateDirectory(DestinationFolder)
                End If
                Response.xSignature_Save(Path.Combine(DestinationFolder, Response.xRefNum & ".jpg"))
            End If
        Catch ex As Exception
            Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Sub

#End Region

#Region "Prompts"

    Public Function solvodexDropDownBoxEx(Prompt As String, ComboBoxValues As String(), ShowCheckBox As Boolean, Optional SelectText As String = "Select", Optional CheckBoxText As String = "", Optional Title As String = "", Optional DefaultSelectedValue As String = "", Optional FormHeight As Integer = 150, Optional LabelHeight As Integer = 15, Optional TopMost As Boolean = False, Optional ShowMaximizeBox As Boolean = True, Optional ShowInTaskbar As Boolean = False, Optional FormWidth As Integer = 310) As String
        ' Under IsWebsite the prompt is raised as an exception instead of showing the form.
        If IsWebsite Then
            Throw New Exception("Drop Down Box Prompt: " & Prompt)
        End If
        Dim DropDown As New frmDropDownBox(TopMost, ShowMaximizeBox, ShowInTaskbar)
        DropDown.ShowDialog(Prompt, ComboBoxValues, ShowCheckBox, SelectText, CheckBoxText, Title, DefaultSelectedValue, FormHeight, LabelHeight, FormWidth)
        Return DropDown.ReturnValue
    End Function

    ''' <summary>
    ''' Shows the dictionary's keys as the choices and passes the chosen key to TryGetValue. This
    ''' overload always shows the maximize box and keeps the form out of the taskbar.
    ''' </summary>
    Public Function solvodexDropDownBoxEx(Prompt As String, ComboBoxKeyValuePairs As solvodexDictionary, ShowCheckBox As Boolean, Optional SelectText As String = "Select", Optional CheckBoxText As String = "", Optional Title As String = "", Optional DefaultSelectedValue As String = "", Optional FormHeight As Integer = 150, Optional LabelHeight As Integer = 15, Optional TopMost As Boolean = False, Optional FormWidth As Integer = 310) As String
        Dim Value As String = ""
        ' solvodexDictionary.TryGetValue(a, b) is its two-key lookup, not Dictionary's (key, ByRef value).
        Value = ComboBoxKeyValuePairs.TryGetValue(solvodexDropDownBoxEx(Prompt, ComboBoxKeyValuePairs.Keys.ToArray(), ShowCheckBox, SelectText, CheckBoxText, Title, DefaultSelectedValue, FormHeight, LabelHeight, TopMost, True, False, FormWidth))
        Return Nz(Value, "")
    End Function

    Public Function solvodexDropDownBoxEx_DefaultValue(Prompt As String, URLEncodedData As String, ShowCheckBox As Boolean, Optional SelectText As String = "Select", Optional CheckBoxText As String = "", Optional Title As String = "", Optional DefaultSelectedValue As String = "", Optional FormHeight As Integer = 150, Optional LabelHeight As Integer = 15, Optional TopMost As Boolean = False, Optional ShowInactive_Test As Boolean = False, Optional ErrorMessage_NoData As String = "Missing Data: {0}") As String
        ' Empty data throws ErrorMessage_NoData filled with the prompt minus its colons, so
        ' "Store:" gives "Missing Data: Store". Data without '=' becomes one Primary entry, so
        ' "123" is parsed as "Primary=123". A single entry is returned at once without a window,
        ' and two or more go to the dictionary overload.
        If URLEncodedData = "" Then
            Throw New Exception(F(ErrorMessage_NoData, Prompt.Replace(":", "").Trim()))
        End If
        If Not URLEncodedData.Contains("=") Then
            URLEncodedData = "Primary=" & URLEncodedData
        End If

        Dim Values As New solvodexDictionary(URLEncodedData)
        Select Case Values.Count
            Case 1
                Return Values.FirstOrDefault().Value
            Case Else
                Return solvodexDropDownBoxEx(Prompt, Values, ShowCheckBox, SelectText, CheckBoxText, Title, DefaultSelectedValue, FormHeight, LabelHeight, TopMost, 310)
        End Select
    End Function

    Public Function solvodexInputBoxNumeric(Prompt As String, Optional Title As String = "", Optional DefaultResponse As String = "", Optional ShowInvalidNumberMsgBox As Boolean = True) As Integer
        ' Returns 0 for an empty reply, for text IsNumeric_0to9 rejects, and for a number CInt
        ' cannot hold, such as "99999999999". So 0 also stands for a cancelled or rejected entry.
        Dim Response As String = solvodexInputBox(Prompt, Title, DefaultResponse, False)
        If Response = "" Then
            Return 0
        ElseIf Not IsNumeric_0to9(Response) Then
            If ShowInvalidNumberMsgBox Then
                Logger.MsgBox("Invalid Number.")
            End If
            Return 0
        Else
            Try
                Return CInt(Response)
            Catch ex As Exception
                If ShowInvalidNumberMsgBox Then
                    Logger.MsgBox("Invalid Number.")
                End If
                Return 0
            End Try
        End If
    End Function

    Public Function solvodexInputBoxDecimal(Prompt As String, Optional Title As String = "", Optional DefaultResponse As String = "", Optional MinAmount As Decimal = 0D, Optional MaxAmount As Decimal = 0D) As Decimal
        ' Repeats the prompt until it gets a valid amount or an empty reply, which returns 0. A
        ' failed attempt's message is joined above the prompt on the next round, e.g. "Invalid
        ' Amount (Minimum: 5)" over the original text. With Min and Max both 0, no range is
        ' checked. Otherwise MinAmount always applies and a MaxAmount of 0 means no upper limit,
        ' so Min 0 with Max 100 still rejects -1.
        Try
            Logger.Log("Enter")
            Dim ErrorMessage As String = ""
            Do
                Try
                    Dim Response As String = modInputBox.solvodexFormInputBox(solvodexExtensions.ToJoin(New String() {ErrorMessage, Prompt}, vbCrLf), Title, DefaultResponse, 360, True, False)
                    If Response = "" Then Return 0D

                    Dim Amount As Decimal
                    ' Decimal.TryParse uses the current culture, so the decimal and group
                    ' separators follow the user's settings.
                    If Not Decimal.TryParse(Response, Amount) Then
                        Throw New Exception("Invalid Decimal")
                    End If

                    If MinAmount = 0D AndAlso MaxAmount = 0D Then Return Amount

                    If Amount < MinAmount Then
                        Throw New Exception(F("Invalid Amount (Minimum: {0})", MinAmount))
                    End If
                    If MaxAmount <> 0D AndAlso Amount > MaxAmount Then
                        Throw New Exception(F("Invalid Amount (Maximum: {0})", MaxAmount))
                    End If
                    Return Amount
                Catch ex As Exception
                    Logger.LogException_LogOnly(ex, "")
                    ErrorMessage = ex.Message
                End Try
            Loop
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    Public Function solvodexInputBox(Prompt As String, Optional Title As String = "", Optional DefaultResponse As String = "", Optional InputRequired_ThrowException As Boolean = False) As String
        ' InputBox returns "" when cancelled, which InputRequired_ThrowException turns into "Input
        ' Required". Title goes through Nz with ApplicationTitle as its fallback.
        Try
            Logger.Log("Enter")
            If IsWebsite Then
                Throw New Exception("Input Box Prompt: " & Prompt)
            End If
            Dim Response As String = InputBox(Prompt, Nz(Title, ApplicationTitle), DefaultResponse)
            If InputRequired_ThrowException AndAlso Response = "" Then
                Throw New Exception("Input Required")
            End If
            Return Response
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

#End Region

#Region "Unique ID"

    Public Function GetDailyUniqueID() As String
        ' Builds six digits of tenths of a second since midnight, followed by xRight(1) of the
        ' managed thread id. At 01:00:00.3 this gives 36003 tenths, formatted "036003". Two calls
        ' in the same tenth, on threads whose ids share that last character, return the same ID.
        Dim Current As Date = NowLambda()
        Dim Seconds As String = (Current.Subtract(Current.Date).TotalSeconds * 10).ToString("000000")
        Dim ThreadDigit As String = Thread.CurrentThread.ManagedThreadId.ToString().xRight(1)
        Return Seconds & ThreadDigit
    End Function

    ''' <summary>
    ''' The service name gets today's yyyyMMdd from NowLambda, so each day uses its own key. Up to
    ''' two requests are made. The last Length characters (via xRight) must parse as a Long, or the
    ''' method throws at once. A result of 0 triggers the one retry, and any other value is
    ''' zero-padded, so 42 with Length 6 gives "000042".
    ''' </summary>
    Public Function GetDailyUniqueID(Service As String, Length As Integer, URL As String) As String
        Try
            Logger.Log("Enter")
            For Attempt As Integer = 1 To 2
                Dim Result As String = GetServiceUniqueID(F("{0}_{1}", Service, NowLambda().ToString("yyyyMMdd")), URL)
                Logger.Log("Result: " & Result)
                Dim ID As Long
                If Not Long.TryParse(Result.xRight(Length), ID) Then
                    Throw New Exception("Unable to obtain ID (1)")
                End If
                Logger.Log("ID: " & ID)
                If ID <> 0 Then Return ID.ToString().PadLeft(Length, "0"c)
            Next
            Throw New Exception("Unable to obtain ID (2)")
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Uses the same two-attempt parse and padding as the daily overload, with the service name
    ''' sent unchanged.
    ''' </summary>
    Public Function GetServiceUniqueID(Service As String, Length As Integer, URL As String) As String
        Try
            Logger.Log("Enter")
            For Attempt As Integer = 1 To 2
                Dim Result As String = GetServiceUniqueID(Service, URL)
                Logger.Log("Result: " & Result)
                Dim ID As Long
                If Not Long.TryParse(Result.xRight(Length), ID) Then
                    Throw New Exception("Unable to obtain ID (1)")
                End If
                Logger.Log("ID: " & ID)
                If ID <> 0 Then Return ID.ToString().PadLeft(Length, "0"c)
            Next
            Throw New Exception("Unable to obtain ID (2)")
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Posts a JSON body built from a one-entry solvodexDictionary keyed Service, as text/plain
    ''' with 60000 as the timeout argument, and returns the raw reply.
    ''' </summary>
    Private Function GetServiceUniqueID(Service As String, URL As String) As String
        Try
            Logger.Log("Enter")
            Return xWeb.UploadString(URL, solvodexExtensions.ToJSON(New solvodexDictionary("Service", Service), ""), "text/plain", 60000, False, "", False)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

#End Region

#Region "Credentials"

    ''' <summary>
    ''' On first use the secret is read from temp.log in the temp folder, overwritten three times
    ''' with random text, deleted, and stored in DataPath through modEncryption.Encrypt_AES256.
    ''' Later calls only decrypt DataPath. Without DataPath or temp.log the method throws "Local
    ''' Credential Required".
    ''' </summary>
    Public Function GetLocalCredential(Prompt As String, Root As String, DataFile As String, SaltFile As String, Phrase As String) As String
        Try
            Logger.Log("Enter")
            If Not Directory.Exists(Root) Then
                Directory.CreateDirectory(Root)
            End If

            Dim DataPath As String = Path.Combine(Root, DataFile)
            Dim SaltPath As String = Path.Combine(Root, SaltFile)

            If Not xIO.FileExists(SaltPath) Then
                ' The salt is created once as 20 random characters and then reused. Replacing the
                ' salt file changes the key, so the key no longer matches the one used to write
                ' the data file.
                File.WriteAllText(SaltPath, RandomString(20, True))
            End If
            Dim Salt As String = File.ReadAllText(SaltPath)

            ' Missing placeholders are appended so the salt, computer name and user name always
            ' take part in the key: Phrase "k" becomes "k{0}{1}{2}". A data file therefore only
            ' matches the key for the same salt, machine and user.
            If Not Phrase.Contains("{0}") Then Phrase &= "{0}"
            If Not Phrase.Contains("{1}") Then Phrase &= "{1}"
            If Not Phrase.Contains("{2}") Then Phrase &= "{2}"

            Dim Key As String = F(Phrase, Salt, ComputerName(), Username())

            If Not xIO.FileExists(DataPath) Then
                Dim TempPath As String = Path.Combine(Path.GetTempPath(), "temp.log")
                Dim Credential As String = ""
                If xIO.FileExists(TempPath) Then
                    Credential = File.ReadAllText(TempPath)
                    File.WriteAllText(TempPath, RandomString(500, True))
                    File.WriteAllText(TempPath, RandomString(500, True))
                    File.WriteAllText(TempPath, RandomString(500, True))
                    xIO.DeleteFile(TempPath)
                Else
                    Throw New Exception("Local Credential Required")
                End If

                If Credential = "" Then
                    Throw New Exception("Invalid Input")
                End If

                File.WriteAllText(DataPath, modEncryption.Encrypt_AES256(Credential, Key))
            End If

            Return modEncryption.Decrypt_AES256(File.ReadAllText(DataPath), Key)
        Catch ex As Exception
            Logger.Log(Prompt)
            Throw Logger.LogException_LogOnly(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Function

#End Region

#Region "HTML Tables"

    Public Function GetSummaryTableHtml_GrayTheme(DT As DataTable, Optional TableHeaderText As String = "Summary", Optional MoneyFields As String() = Nothing, Optional ColumnList As String() = Nothing, Optional ShowColumnList As Boolean = False, Optional TableWidth As String = "") As String
        ' DT.DefaultView carries the table's current sort and row filter into the HTML.
        Return GetSummaryTableHtml_GrayTheme(DT.DefaultView, TableHeaderText, MoneyFields, ColumnList, ShowColumnList, TableWidth)
    End Function

    Public Function GetSummaryTableHtml_GrayTheme(DV As DataView, Optional TableHeaderText As String = "Summary", Optional MoneyFields As String() = Nothing, Optional ColumnList As String() = Nothing, Optional ShowColumnList As Boolean = False, Optional TableWidth As String = "") As String
        ' The positional arguments follow DataTableToHTML's order: border "solid 3px Silver", left
        ' alignment, a Gray header colour, a Silver first row, column names included, padding 5,
        ' and a first column that is neither bold nor wrapped.
        Return DataViewToHTML(DV, ColumnList, ShowColumnList, MoneyFields, TableWidth, "", "", TableHeaderText, "solid 3px Silver", "left", "Gray", "Silver", "", "", True, "", "5", False, True)
    End Function

    Public Function GetTableHtml_GrayTheme(DT As DataTable, Optional MoneyFields As String() = Nothing) As String
        Return GetTableHtml_GrayTheme(DT.DefaultView, MoneyFields)
    End Function

    Public Function GetTableHtml_GrayTheme(DV As DataView, Optional MoneyFields As String() = Nothing) As String
        ' Uses the same gray styling as the summary version, but with no header text and no column
        ' list.
        Return DataViewToHTML(DV, Nothing, False, MoneyFields, "", "", "", "", "solid 3px Silver", "left", "Gray", "Silver", "", "", True, "", "5", False, True)
    End Function

    Public Function DataTableToHTML(DT As DataTable, Optional ColumnList As String() = Nothing, Optional ShowColumnList As Boolean = False, Optional MoneyFields As String() = Nothing, Optional TableWidth As String = "", Optional FontFamily As String = "", Optional FontColor As String = "", Optional TableHeaderText As String = "", Optional BorderStyle As String = "", Optional AlignTable As String = "Left", Optional TableHeaderColor As String = "", Optional FirstRowColor As String = "", Optional AdditionalTableStyles As String = "", Optional AdditionalTableFormatting As String = "", Optional IncludeColumnNames As Boolean = True, Optional FontSize As String = "", Optional CellPadding As String = "5", Optional FirstColumnBold As Boolean = False, Optional FirstColumnNoWrap As Boolean = True) As String
        Return DataViewToHTML(DT.DefaultView, ColumnList, ShowColumnList, MoneyFields, TableWidth, FontFamily, FontColor, TableHeaderText, BorderStyle, AlignTable, TableHeaderColor, FirstRowColor, AdditionalTableStyles, AdditionalTableFormatting, IncludeColumnNames, FontSize, CellPadding, FirstColumnBold, FirstColumnNoWrap)
    End Function

#End Region

#Region "Settings"

    ''' <summary>
    ''' Settings are public fields, which FilterDefaultValues finds through GetFields.
    ''' Auto-properties keep private backing fields, so AdditionalParameters, ListType and
    ''' AvailableSettings never appear there; ToList appends the AdditionalParameters entries
    ''' separately.
    ''' </summary>
    Public Class SettingsBase
        Implements IymwDictionary

        Public Property AdditionalParameters As New solvodexDictionary Implements IymwDictionary_Core.AdditionalParameters
        Public Property ListType As solvodexDictionary.EnumListTypes = solvodexDictionary.EnumListTypes.Fields Implements IymwDictionary.ListType
        ''' <summary>
        ''' Holds keys read from the file by Update. FilterDefaultValues writes these even when they
        ''' equal the default, so settings already in the file keep their lines.
        ''' </summary>
        Public Property AvailableSettings As New HashSet(Of String)

        Public xKey As String = ""
        Public PrinterName As String = ""
        Public PrinterName2 As String = ""
        Public PrinterName_Reporting As String = ""
        Public DeviceName As String = ""
        Public DeviceComPort As String = ""
        Public DeviceBaud As String = ""
        Public DeviceParity As String = ""
        Public DeviceDataBits As String = ""
        Public DeviceIP As String = ""
        Public DevicePort As String = ""
        Public DevicePassword As String = ""
        Public Signature_Message2 As String = ""
        Public Signature_Message3 As String = ""
        Public Signature_Message4 As String = ""
        Public Signature_Message5 As String = ""
        Public EnableDeviceSwipe As Boolean
        Public Custom01Alias As String = ""
        Public Custom02Alias As String = ""
        Public ReceiptFormat As String = ""
        Public ShowMenuOther As Boolean = False
        Public ShowMenuOther_Save As Boolean = False
        Public ShowMenuOther_AuthOnly As Boolean = False
        Public ShowMenuOther_PostAuth As Boolean = False
        Public ShowMenuOther_BatchUpload As Boolean = False
        Public ShowMenuOther_BatchUpload_Check As Boolean = False
        Public ShowMenuOther_BatchUpload_CC As Boolean = False
        Public ShowMenuOther_BatchUpload_SFTP As Boolean = False
        Public ShowMenuOther_PC_BatchUpload As Boolean = False
        Public ShowMenuSettings As Boolean = True
        Public ShowMenuSettings_CustomerReceipt As Boolean = True
        Public ShowMenuSettings_MerchantReceipt As Boolean = True
        Public ShowMenuSettings_CustomerReceipt_ChangePrinter As Boolean = True
        Public ShowMenuSettings_MerchantReceipt_ChangePrinter As Boolean = True
        Public ShowMenuSettings_CustomerReceipt_TurnOnOff As Boolean = True
        Public ShowMenuSettings_MerchantReceipt_TurnOnOff As Boolean = True
        Public BatchUpload_CC_Internal As Boolean = False
        Public ShowMenuSupport As Boolean = True
        Public ShowMenuSupport_Void As Boolean = False
        Public ShowMenuGift As Boolean = False
        Public ShowMenuSearch As Boolean = True
        Public PromptForDebit As Boolean = False
        Public GiftRewardExp As Boolean = False
        Public RequireSignature As Boolean = False
        Public EnableDeviceSignature_MinAmount As Decimal = 0D
        Public RequireSignatureKeyed As Boolean = True
        Public RequireAVS As Boolean = True
        Public RequireCVV As Boolean = True
        Public RequireAVS_Zip As Boolean = False
        Public Debug As Boolean = False
        Public MID As String = ""
        Public FSA As Boolean = False
        Public SslLibrary As String = ""
        Public Merchant_DBA As String = ""
        Public Merchant_Phone As String = ""
        Public AllowDuplicate As Boolean = False
        Public ExitFormIfApproved As Boolean = False
        Public ExitFormIfNotApproved As Boolean = False
        Public ExitFormOnDeviceError As Boolean = False
        Public EnableKeyedEntry As Boolean = True
        Public EnableStoredAccount As Boolean = False
        Public EnableSilentMode As Boolean = False
        Public EnableMultipleKeys As Boolean = False
        Public EnableWelcomeScreen As Boolean = True
        Public EnableServiceFee As Boolean = False
        Public StoredAccount_Message As String = "Use {0} (ALT + &S)"
        Public RequireLastFourVerification As Boolean = False
        Public Receipt_Merchant_Disabled As Boolean = False
        Public Receipt_Customer_Disabled As Boolean = False
        Public Receipt_AuthOnly_Disabled As Boolean = False
        Public Logger_Path As String = ""
        Public PC_BatchUpload As String = ""
        Public FormHeight As Integer = 0
        Public FormWidth As Integer = 0
        Public FormTimeout As Integer = 0
        Public HideAdditionalInfo As Boolean = False
        Public ShowMenu As Boolean = True
        Public ShowMenuDebit As Boolean = False
        Public ShowMenuAllowDuplicate As Boolean = True
        Public ShowMenuInstallments As Boolean = False
        Public ShowKeyPad As Boolean = False
        Public ShowCenterScreen As Boolean = False
        Public RecognizeEBT As Boolean
        Public RequireSignatureDebit As Boolean = False
        Public RequireSignatureGift As Boolean = True
        Public RequireReportingPIN As Boolean = False
        Public CorpName As String = ""
        Public CorpNumber As String = ""
        Public ShowGiftMenu As Boolean = False
        Public SourceKey As String = ""

        Public Sub Load(FileName As String)
            Try
                Logger.Log("Enter")
                ' Reads the CSV's Key and Value columns into a dictionary, and ToClass(Of
                ' SettingsBase) sets this instance from it. An empty file throws before anything
                ' is set.
                Dim Settings As New DataView(CSVToDataTable(FileName, False, True))
                If Settings.Count = 0 Then
                    Throw New Exception("Settings: No data found")
                End If

                Dim Values As New solvodexDictionary(Settings, "Key", "Value")
                Values.ToClass(Of SettingsBase)(Me)

                If Logger_Path <> "" Then
                    ' Replaces the shared Logger, so the Exit entry in Finally and all later
                    ' logging go to the file pattern under Logger_Path.
                    Logger = New solvodexLogger(Path.Combine(Logger_Path, "${shortdate}.log"), Nothing, Nothing, Nothing)
                End If

                ' Alias keys are merged after the fields are loaded. SourceKey feeds xKey when it
                ' is set, CorpName and CorpNumber fill an empty Merchant_DBA and Merchant_Phone,
                ' and ShowGiftMenu also switches on ShowMenuGift.
                xKey = Nz(SourceKey, xKey)
                Merchant_DBA = Nz(Merchant_DBA, CorpName)
                Merchant_Phone = Nz(Merchant_Phone, CorpNumber)
                ShowMenuGift = ShowMenuGift Or ShowGiftMenu
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Sub

        Public Sub Save(FilePath As String, Optional RemoveDefaultValues As Boolean = True)
            Try
                Logger.Log("Enter")
                ' Writes the Key,Value header, replacing the file, and then appends the lines from
                ' ToList.
                File.WriteAllLines(FilePath, New String() {"Key,Value"})
                File.AppendAllLines(FilePath, ToList(RemoveDefaultValues, ","))
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Sub

        Public Sub Update(Filepath As String, Optional RemoveDefaultValues As Boolean = True)
            Try
                Logger.Log("Enter")
                Dim Lines As String() = File.ReadAllLines(Filepath)
                ' Starts at 1 to skip the header, and keeps the text before the first comma of
                ' each line as a key to preserve. AvailableSettings only grows across calls.
                For I As Integer = 1 To Lines.Length - 1
                    AvailableSettings.Add(Lines(I).Split(","c)(0))
                Next
                Save(Filepath, RemoveDefaultValues)
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Sub

        Public Function ToList(Optional RemoveDefaultValues As Boolean = False, Optional Delimiter As String = ",") As List(Of String)
            Try
                Logger.Log("Enter")
                Dim Lines As New List(Of String)
                ' Without RemoveDefaultValues, every value from solvodexExtensions.ToDictionary is
                ' listed. Either way, AdditionalParameters follow as extra Key,Value lines. Save
                ' passes True, while this method defaults to False.
                Dim Values As solvodexDictionary = If(RemoveDefaultValues, FilterDefaultValues(), solvodexExtensions.ToDictionary(Me))
                Lines.AddRange(Values.Select(Function(x) x.Key & Delimiter & x.Value))
                Lines.AddRange(AdditionalParameters.Select(Function(x) x.Key & Delimiter & x.Value))
                Return Lines
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function FilterDefaultValues() As solvodexDictionary
            Try
                Logger.Log("Enter")
                Dim Values As New solvodexDictionary
                ' A fresh instance of the runtime type supplies the defaults, so subclasses
                ' compare against their own initializers, and the type needs a parameterless
                ' constructor. Fields are compared as Nz text, and under Option Compare Text case
                ' is ignored. So RequireCVV set to False differs from its True default and is
                ' written, while Debug left False is omitted unless it is listed in
                ' AvailableSettings.
                Dim Defaults As Object = Activator.CreateInstance(Me.GetType())
                For Each Field As System.Reflection.FieldInfo In Me.GetType().GetFields()
                    If AvailableSettings.Contains(Field.Name) OrElse Nz(Field.GetValue(Me), "") <> Nz(Field.GetValue(Defaults), "") Then
                        Values.Add(Field.Name, Nz(Field.GetValue(Me), ""))
                    End If
                Next
                Return Values
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function ToClass(Destination As SettingsBase) As SettingsBase
            ' Copies this object's fields onto Destination, then applies AdditionalParameters to
            ' it, and returns the same Destination instance.
            solvodexExtensions.ToClass(Me, Destination, False)
            AdditionalParameters.ToClass(Of SettingsBase)(Destination)
            Return Destination
        End Function

        Public Sub GetGatewayURL()
        End Sub

    End Class

    ''' <summary>
    ''' Carries only the IymwDictionary members, with no setting fields of its own.
    ''' </summary>
    Public Class SettingsBaseV2
        Implements IymwDictionary

        Public Property AdditionalParameters As New solvodexDictionary Implements IymwDictionary_Core.AdditionalParameters
        Public Property ListType As solvodexDictionary.EnumListTypes = solvodexDictionary.EnumListTypes.Fields Implements IymwDictionary.ListType

    End Class

#End Region

End Module
