' Holds one gateway transaction result as mostly string fields, filled by mapping a byte payload,
' a dictionary, another Response or an exception onto the instance through ToClass. Option Compare
' Text makes the = and <> string tests in this class case-insensitive, which affects Approved and
' the entry-mode checks. The Set* helpers fill a field only while it is still empty or zero, so
' values already mapped from the gateway reply win over values derived afterward from the Request.
' Receipt sections live in line collections excluded from serialization and are rendered on demand
' by read-only string properties.
Option Compare Text

Imports xCore.xGateway.TransactionHelper

Namespace xGateway.Transaction
Public Class Response
    Implements IymwDictionary

    ''' <summary>
    ''' Passed along with Me to ToClass in SetExceptionResponse, so the exception mapping runs with
    ''' this instance's own parameter dictionary.
    ''' </summary>
    Public Property AdditionalParameters As solvodexDictionary = New solvodexDictionary Implements IymwDictionary_Core.AdditionalParameters
    Public Property ListType As solvodexDictionary.EnumListTypes = solvodexDictionary.EnumListTypes.Properties Implements IymwDictionary.ListType

    ''' <summary>
    ''' When set through xStatus_Set this is the first letter of xStatus, e.g. "Declined" gives "D".
    ''' </summary>
    Public Property xResult As String = ""
    Public Property xStatus As String = ""
    Public Property xError As String = ""
    Public Property xErrorCode As String = ""
    Public Property xAuthCode As String = ""
    Public Property xCommand As String = ""
    Public Property xAuthAmount As String = ""
    Public Property xRefNum As String = ""
    Public Property xRefNumCurrent As String = ""
    Public Property xToken As String = ""
    Public Property xBatch As String = ""

    Public Property xMID As String = ""
    Public Property xTID As String = ""

    Public Property xAvsResult As String = ""
    Public Property xAvsResultCode As String = ""

    Public Property xPhoneVerificationResultCode As String = ""
    Public Property xPhoneVerificationResult As String = ""
    Public Property xEmailVerificationResultCode As String = ""
    Public Property xEmailVerificationResult As String = ""
    Public Property xNameVerificationResultCode As String = ""
    Public Property xNameVerificationResult As String = ""

    Public Property xCvvResult As String = ""
    Public Property xCvvResultCode As String = ""
    Public Property xMaskedCardNumber As String = ""
    Public Property xEncryptedPayload As String = ""
    Public Property xMaskedAccountNumber As String = ""
    Public Property xName As String = ""
    Public Property xRemainingBalance As String = ""
    Public Property xRemainingBalanceEBTFS As String = ""
    Public Property xRemainingBalanceEBTCB As String = ""
    Public Property xRemainingBalanceEBTW As String = ""
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_DataTable() As DataTable
        Get
            ' An empty string yields a new empty DataTable without calling the JSON parser; the
            ' DataView and CSV views below build on this table, so they are empty too.
            If xRemainingBalanceEBTW = "" Then
                Return New DataTable
            Else
                Return xRemainingBalanceEBTW.JsonToDataTable(Nothing, Nothing)
            End If
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_DataView() As DataView
        Get
            Return New DataView(xRemainingBalanceEBTW_DataTable)
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_JSON() As String
        Get
            ' The XDocument and XML views start from this adjusted JSON, while the DataTable and
            ' CSV views parse the raw string; every getter recomputes its result on each read and
            ' nothing is cached.
            Return xRemainingBalanceEBTW.JsonFix("Rows", "Table")
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_XDocument() As XDocument
        Get
            Return xRemainingBalanceEBTW_JSON.JsonToXDocument("")
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_XML() As String
        Get
            Return xRemainingBalanceEBTW_JSON.JsonToXDocument("").ToString
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xRemainingBalanceEBTW_CSV() As String
        Get
            Return xRemainingBalanceEBTW_DataTable.ToCSV(True)
        End Get
    End Property

    Public Property xPlatformName As String = ""
    Public Property xCardOnFile As Boolean = False
    Public Property xBenefitExpEBTW As String = ""

    Public Property xConvenienceFee As Decimal = 0
    Public Property xCashbackAmount As Decimal = 0
    Public Property xTip As Decimal = 0

    Public Property xSignature As String = ""
    Public Property xSignatureRequired As Boolean = False
    <Obsolete("Use xSignatureRequired")>
    <xNonSerialized()>
    Public ReadOnly Property xSignaturerRequired As Boolean
        Get
            ' The misspelled alias logs each read and then returns the same value as
            ' xSignatureRequired.
            modLogger.Logger.Log("Obsolete: Use xSignatureRequired")
            Return xSignatureRequired
        End Get
    End Property
    Public Property xActivationStatus As String = ""
    Public Property xIsDebit As Boolean = False
    Public Property xIsSwiped As Boolean = False
    Public Property xIsGift As Boolean = False
    Public Property xIsEMV As Boolean = False

    Public Property xExp As String = ""
    Public Property xInvoice As String = ""
    Public Property xInternalID As String = ""

    Public Property xEMVResponseData As String = ""

    Public Property xTransactionMode As String = ""
    Public Property xNextIndex As Integer = 0

    Public Property xResponseCode As String = ""
    Public Property xReportData As String = ""

    Public Property xCardType As String = ""
    Public Property xReceiptPrinted As Boolean = False

    Public Property xDeviceData As String = ""
    Public Property xDeviceDataType As String = ""

    'For EPX
    Public Property xEntryMethod As String = ""
    Public Property xIsUpdatedCard As Boolean = False
    Public Property xTestCase As String = ""
    Public Property xFraudStatus As Integer = 0

    'For JeraCore
    Public Property xCardSource As String = ""

    'For 3D Secure
    Public Property xECI As String = ""
    Public Property xCAVV As String = ""
    Public Property x3DSID As String = ""
    Public Property xACSUrl As String = ""
    Public Property xPAReq As String = ""
    Public Property x3DSEnrolled As String = ""
    Public Property xSignatureVerification As String = ""
    Public Property x3DSStatus As String = ""
    Public Property xAccuID As String = ""
    Public Property xPinPadURL As String = ""

    'For Canadian Debit (IOS)
    <xNonSerialized()>
    Public Property xCVM As String = ""
    ''' <summary>
    ''' xCVM is the stored value and is excluded from serialization; this enum view is serialized
    ''' instead, as the enum name. An empty xCVM reads as Unknown, and assigning Signature stores
    ''' "Signature" in xCVM.
    ''' </summary>
    <xEnumAsString()>
    Public Property CVM As xEMV.EnumCVM
        Get
            If xCVM = "" Then Return xEMV.EnumCVM.Unknown
            Return xCVM.ToEnumItem(Of xEMV.EnumCVM)
        End Get
        Set(value As xEMV.EnumCVM)
            xCVM = value.ToString
        End Set
    End Property

    ''' <summary>
    ''' The receipt line collections are excluded from serialization, so a dictionary round trip
    ''' does not carry them; the copy constructor assigns them separately.
    ''' </summary>
    <xNonSerialized()>
    Public Property _ReceiptHeader As New solvodexDictionaryLines
    <xNonSerialized()>
    Public ReadOnly Property xReceiptHeader As String
        Get
            Return _ReceiptHeader.ToString 'MerchantAddress
        End Get
    End Property
    <xNonSerialized()>
    Public Property _ReceiptBody1 As New solvodexDictionaryLines
    <xNonSerialized()>
    Public ReadOnly Property xReceiptBody1 As String
        Get
            Return _ReceiptBody1.ToString 'Payment Method
        End Get
    End Property
    <xNonSerialized()>
    Public Property _ReceiptBody2_CVM As New solvodexDictionaryLines
    <xNonSerialized()>
    Public ReadOnly Property xReceiptBody2_CVM As String
        Get
            Return _ReceiptBody2_CVM.ToString
        End Get
    End Property
    <xNonSerialized()>
    Public Property _ReceiptBody3 As New solvodexDictionaryLines
    <xNonSerialized()>
    Public ReadOnly Property xReceiptBody3 As String
        Get
            Return _ReceiptBody3.ToString
        End Get
    End Property
    <xNonSerialized()>
    Public Property _ReceiptFooter As New solvodexDictionaryLines
    <xNonSerialized()>
    Public ReadOnly Property xReceiptFooterMerchant As String
        Get
            ' The footer lines are copied into a fresh collection so the label is never added to
            ' _ReceiptFooter itself; an empty footer gives an empty string with no label.
            With New solvodexDictionaryLines
                .Add(_ReceiptFooter, "")
                If .Count <> 0 Then .AddLine("MERCHANT COPY", "", True)
                Return .ToString
            End With
        End Get
    End Property
    <xNonSerialized()>
    Public ReadOnly Property xReceiptFooterCustomer As String
        Get
            ' Same as the merchant footer except for the label line.
            With New solvodexDictionaryLines
                .Add(_ReceiptFooter, "")
                If .Count <> 0 Then .AddLine("CUSTOMER COPY", "", True)
                Return .ToString
            End With
        End Get
    End Property

    Public Sub New()
    End Sub
    ''' <summary>
    ''' The bytes are parsed into a dictionary first, then its entries are mapped onto this
    ''' instance's properties.
    ''' </summary>
    Public Sub New(Response As Byte())
        Dim dictionary As New solvodexDictionary(Response)
        dictionary.ToClass(Of Response)(Me)
    End Sub
    Public Sub New(Response As solvodexDictionary)
        Response.ToClass(Of Response)(Me)
    End Sub
    Public Sub New(Response As Response)
        ' The dictionary round trip copies the serializable properties; the receipt collections
        ' are then assigned directly from the source instance.
        Response.ToDictionary.ToClass(Of Response)(Me)
        _ReceiptHeader = Response._ReceiptHeader
        _ReceiptBody1 = Response._ReceiptBody1
        _ReceiptBody2_CVM = Response._ReceiptBody2_CVM
        _ReceiptBody3 = Response._ReceiptBody3
        _ReceiptFooter = Response._ReceiptFooter
    End Sub

    Public Sub New(ex As Exception)
        SetExceptionResponse(ex)
    End Sub
    ''' <summary>
    ''' Logs the message, then maps the dictionary built from the exception onto this instance. It
    ''' can also be called on an existing instance, where it overwrites whatever fields that
    ''' dictionary contains.
    ''' </summary>
    Public Sub SetExceptionResponse(ex As Exception)
        modLogger.Logger.Log(ex.Message)
        ExceptionResponse(ex).ToClass(Of Response)(Me, AdditionalParameters, solvodexDictionary.EnumListTypes.Properties)
    End Sub
    Public Sub xStatus_Set(Status As String)
        Try
            modLogger.Logger.Log("Enter")
            ' The check comes before any assignment, so an invalid status leaves xStatus and
            ' xResult unchanged. The exception is logged and rethrown through the value
            ' LogException_LogOnly returns.
            If Status.NotIn("Approved", "Success", "Declined", "Error") Then Throw New Exception("Invalid Status: " & Status)
            xStatus = Status
            xResult = xStatus.xLeft(1)
        Catch ex As Exception
            Throw modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Function FormattedResponse() As String
        ' Joins the status, then the error behind ": ", then the reference number inside
        ' parentheses with the current reference appended after ":", each optional part passed
        ' through IIfNotNull.
        Return F("{0}{1} {2}", xStatus, IIfNotNull(": ", xError, ""), IIfNotNull("(", xRefNum & IIfNotNull(":", xRefNumCurrent, ""), ")"))
    End Function
    Public Sub xSignature_Save(Location As String)
        Try
            modLogger.Logger.Log("Enter")
            ' Anything shorter than three characters is rejected before any folder or file is
            ' touched.
            If xSignature.Length < 3 Then Throw New Exception("Invalid Signature")
            Dim Folder As String = IO.Path.GetDirectoryName(Location)
            ' GetDirectoryName returns an empty string for a bare file name, and then the folder
            ' step is skipped so the file is written relative to the working directory.
            If Folder <> "" AndAlso IO.Directory.Exists(Folder) = False Then IO.Directory.CreateDirectory(Folder)
            Base64ToFile(xSignature, Location, True)
        Catch ex As Exception
            ' On any failure the whole signature string is logged before the exception is logged
            ' and rethrown.
            modLogger.Logger.Log("Error xSignature: " & xSignature)
            Throw modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub xSignature_Upload(xKey As String, xVersion As String, xSoftwareName As String, xSoftwareVersion As String, Optional Host As String = "")
        Try
            modLogger.Logger.Log("Enter")
            If xSignature.Length < 3 Then Throw New Exception("Invalid Signature")
            ' Builds a separate Trn_Signature request tied to this response's reference number and
            ' sends it; the signature is uploaded only if this call reports Approved.
            With New Request
                .xKey = xKey
                .xVersion = xVersion
                .xSoftwareName = xSoftwareName
                .xSoftwareVersion = xSoftwareVersion
                .xCommandType = xGateway.EnumCommandType.Trn_Signature
                ' xRefNum is stored as a string here but the request needs a Long, so it goes
                ' through NzLng with 0L as the fallback argument.
                .xRefNum = NzLng(xRefNum, 0L)
                .xSignature = xSignature
                Dim result = .Process(Host, 10000)
                If result.Approved = False Then
                    ' A rejected upload becomes an exception whose message is the reply's
                    ' FormattedResponse text.
                    Throw New Exception(result.FormattedResponse)
                End If
            End With
        Catch ex As Exception
            modLogger.Logger.Log("Error xSignature: " & xSignature)
            Throw modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Function Approved() As Boolean
        ' Under Option Compare Text, "APPROVED" or "success" also count; "Declined", "Error" and
        ' an empty status return False.
        Return (xStatus = "Approved" Or xStatus = "Success")
    End Function

    Public Sub SetCVM(Data As Request, IsEMV As Boolean, NegativeAmount As Boolean)
        ' A CVM already mapped from the reply is kept; only Unknown is derived here. For EMV it
        ' comes from tag 9F34 and stays Unknown when that tag is empty, and for anything else it
        ' becomes Signature.
        If CVM = xEMV.EnumCVM.Unknown Then
            If IsEMV = True Then
                'Use Canadian Debit Record
                If Data.xTag9F34 <> "" Then CVM = xEMV.xTag9F34ToCVM(Data.xTag9F34)
            Else
                CVM = xEMV.EnumCVM.Signature
            End If
        End If
        ' For a negative amount the mapping leaves only NoSignatureRequired, Unknown or
        ' VerifiedByPin, so the block below always clears xSignatureRequired. Example: a non-EMV
        ' swipe starts as Unknown, becomes Signature, then NoSignatureRequired, and no signature
        ' is required.
        If NegativeAmount = True Then
            Select Case CVM
                Case xEMV.EnumCVM.NotPerformed,
                     xEMV.EnumCVM.NoSignatureRequired,
                     xEMV.EnumCVM.PinVerificationFailed,
                     xEMV.EnumCVM.Signature
                    CVM = xEMV.EnumCVM.NoSignatureRequired
                Case xEMV.EnumCVM.Unknown
                    CVM = xEMV.EnumCVM.Unknown
                Case xEMV.EnumCVM.VerifiedByPin,
                     xEMV.EnumCVM.VerifiedByPinAndSignature
                    CVM = xEMV.EnumCVM.VerifiedByPin
                Case Else
                    CVM = xEMV.EnumCVM.NoSignatureRequired
            End Select
        End If
        modLogger.Logger.Log("CVM: " & CVM.ToString)
        ' Setting CVM above also rewrote xCVM, so the string field and this flag agree when the
        ' method ends.
        Select Case CVM
            Case xEMV.EnumCVM.Signature, xEMV.EnumCVM.VerifiedByPinAndSignature
                xSignatureRequired = True
            Case Else
                xSignatureRequired = False
        End Select
    End Sub
'------------------------------------------------------------------------------------------------
    Private Function IsAugustaKBEmv(Data As String) As Boolean
        'This card will always return:
        'DFEE0542084856008C
        'DFEE05420848560090
        'or 0x90
        'The length of an EMV tx is normally >30
        'A non-EMV tx would be < 30

        If Data.StartsWith("DFEE") AndAlso Data.Length > 30 Then Return True
        ' Reached when the data lacks the DFEE prefix or is 30 characters or fewer, as the short
        ' non-EMV records described above are.
        Return False
    End Function

    Private Function IsAugustaKBFallback(Data As String) As Boolean
        ' 9F390108DFEE2303070326
        If Data.StartsWith("9F39") AndAlso Data.Contains("DFEE23") Then Return True
        ' Both parts must hold: a 9F39 prefix and a DFEE23 sequence anywhere in the data.
        Return False
    End Function
'------------------------------------------------------------------------------------------------
    Public Sub SetTransactionMode(Data As Request, Response As Response)
        ' A mode already present on the given Response wins over anything derived from the
        ' request. Exceptions are only logged, so on failure xTransactionMode keeps its previous
        ' value.
        Try
            modLogger.Logger.Log("Enter")
            If Response.xTransactionMode <> "" Then
                xTransactionMode = Response.xTransactionMode
            Else
                ' Nz chooses between tag 9F39 and the POS entry mode, so the code table below is
                ' applied to whichever of the two it returns.
                Dim xEntryMode As String = Nz(Data.xTag9F39, Data.xPOSEntryMode)
                If xEntryMode = "" Then
                    ' Some platforms do not return any other fields to help populate transaction mode.
                    If Data.xMagstripe <> "" AndAlso Data.xTerminalEntryCapability = "04" Then
                        ' The "Fallback " prefix is added when the track's service code marks a
                        ' chip card, giving "Fallback Swipe"; otherwise the result is plain
                        ' "Swipe".
                        xTransactionMode = If(solvodexParse.solvodexParse.IsEMVServiceCode(Data.xMagstripe), "Fallback ", "") & "Swipe"
                    ElseIf IsAugustaKBEmv(Data.xMagstripe) Then
                        xTransactionMode = "Chip Read"
                    ElseIf IsAugustaKBFallback(Data.xMagstripe) Then
                        xTransactionMode = "Fallback Swipe"
                    ElseIf Data.xMagstripe <> "" Then
                        xTransactionMode = "Swipe"
                    ElseIf Data.xCardNum <> "" Then
                        xTransactionMode = "Keyed"
                    Else
                        xTransactionMode = "Unknown Entry Mode"
                    End If
                    'Options are: 01,02,05,80,90,91,07
                ElseIf xEntryMode = "01" Then               'EMV Unknown
                    xTransactionMode = "Keyed"
                ElseIf xEntryMode = "02" OrElse xEntryMode = "90" Then  'EMV Magstripe
                    ' Codes 02 and 90 use the same service-code test as the capability "04"
                    ' branch.
                    xTransactionMode = If(solvodexParse.solvodexParse.IsEMVServiceCode(Data.xMagstripe), "Fallback ", "") & "Swipe"
                ElseIf xEntryMode = "05" Then               'EMV Chipcard
                    xTransactionMode = "Chip Read"
                ElseIf xEntryMode = "07" Then               'EMV Contactless
                    xTransactionMode = "EMV Contactless"
                ElseIf xEntryMode = "80" Then               'EMV Fallback Magstripe
                    xTransactionMode = "Fallback Swipe"
                ElseIf xEntryMode = "91" Then               'EMV Magstripe Contactless
                    xTransactionMode = "MSD Contactless"
                Else
                    ' Unlisted codes keep their raw value in the text, e.g. "03" becomes "Unknown
                    ' Entry Mode (03)".
                    xTransactionMode = F("Unknown Entry Mode ({0})", Nz(Data.xTag9F39, Data.xPOSEntryMode))
                End If
            End If
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub SetMaskedCardNumber(Data As Request)
        Try
            modLogger.Logger.Log("Enter")
            ' A masked card or account number already mapped from the reply is never replaced by
            ' one built from the request.
            If xMaskedCardNumber <> "" Then Exit Sub
            If xMaskedAccountNumber <> "" Then Exit Sub
            ' A keyed card number is preferred over one parsed from the magstripe; with neither
            ' present the field stays empty.
            If Data.xCardNum <> "" Then
                xMaskedCardNumber = MaskedCCorAccountNumber(Data.xCardNum, True, False, False)
            ElseIf Data.xMagstripe <> "" Then
                xMaskedCardNumber = MaskedCCorAccountNumber(solvodexParse.solvodexParse.ParseCardNumber(Data.xMagstripe), True, False, False)
            End If
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub SetCommand(Command As String)
        Try
            modLogger.Logger.Log("Enter")
            ' The first non-empty command is kept, so later calls cannot overwrite a value that
            ' came from the reply.
            If xCommand <> "" Then Exit Sub
            xCommand = Command
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub SetAuthAmount(Amount As String)
        Try
            modLogger.Logger.Log("Enter")
            ' Only an empty string or exactly "0" counts as unset; "0.00" is a string that differs
            ' from "0", so it is kept.
            If xAuthAmount <> "" AndAlso xAuthAmount <> "0" Then Exit Sub
            xAuthAmount = Amount
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub SetConvenienceFee(ConvenienceFee As Decimal)
        Try
            modLogger.Logger.Log("Enter")
            ' A non-zero fee is kept; any value, including a negative one, replaces zero.
            If xConvenienceFee <> 0D Then Exit Sub
            xConvenienceFee = ConvenienceFee
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
    Public Sub SetTip(Tip As Decimal)
        Try
            modLogger.Logger.Log("Enter")
            ' Same rule as the convenience fee: the tip is written only while it is still zero,
            ' and like the other setters it logs errors without rethrowing.
            If xTip <> 0D Then Exit Sub
            xTip = Tip
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Sub
End Class
End Namespace
