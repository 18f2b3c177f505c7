' Builds and sends one payment-gateway transaction request and turns the reply into a Response.
' Constructors copy identity values from settings or a dictionary, and the Quick helpers fill in a
' command type plus one or two values before calling Process. Process validates per command type,
' converts the properties into a dictionary, posts it to the host, and treats an exception or an
' empty reply as a failed connection that it then tries to recover. For Ebtw_Sale, call
' SetBalanceData before Process so that stored balance values can fill gaps. Option Compare Text
' makes the = and <> string comparisons in this file case-insensitive.
Option Compare Text

Imports xCore.xGateway.EBT
Imports xCore.xGateway.xEMV
Imports System.IO

Namespace xGateway.Transaction
    ''' <summary>
    ''' Each instance carries a single command: the Quick methods throw if a command or their target
    ''' values are already set, so a fresh instance is needed for each quick call.
    ''' </summary>
    Public Class Request
        Inherits xGatewayBase

        ''' <summary>
        ''' Decimal's Nothing is 0, so wherever the code tests xAmount against Nothing, an amount of
        ''' zero counts as unset.
        ''' </summary>
        Public Property xAmount() As Decimal
        ''' <summary>
        ''' Long's Nothing is 0, so a reference number of 0 fails every "xRefNum required" check in
        ''' Validate. The Quick methods pass Integer values, which widen into this property.
        ''' </summary>
        Public Property xRefNum() As Long

        ''' Default Blank = 0 
        ''' 0=Disabled 
        ''' 1=Enabled 
        ''' 100=Default Enabled
        ''' 200=Override - Verbosity Strict
        ''' 201=Override - Verbosity Normal
        ''' 204=Override - AVS Only Strict
        ''' 205=Override - AVS Only Normal - State AVS Only
        ''' 206=Override - DSA Startup Enabled
        ''' 208=Override - Enabled Alt 8
        Public Property xGatewayCVV() As String

        ''' Default Blank = 0 
        ''' 0=Disabled 
        ''' 1=Enabled 
        ''' 100=Default Enabled
        ''' 200=Override - Verbosity Strict
        ''' 201=Override - Verbosity Normal
        ''' 204=Override - AVS Only Strict
        ''' 205=Override - AVS Only Normal - State AVS Only
        ''' 206=Override - DSA Startup Enabled
        ''' 208=Override - Enabled Alt 8
        Public Property xGatewayAVS() As String

        ''' Default Blank = 0 
        ''' 0=Disabled 
        ''' 1=Enabled 
        ''' 100=Default Enabled
        ''' 200=Override - Verbosity Strict
        ''' 201=Override - Verbosity Normal
        ''' 204=Override - AVS Only Strict
        ''' 205=Override - AVS Only Normal - State AVS Only
        ''' 206=Override - DSA Startup Enabled
        ''' 208=Override - Enabled Alt 8
        Public Property xGatewayResponseResult() As String

        ''' xResponse3DSecure
        ''' 0=Disabled 
        ''' 1=Enabled 
        ''' Default Blank = 0 
        Public Property xResponse3DSecure() As String

        ''' Used in Refund commands - Value from gateway's response to when the original charge was processed
        Public Property xGatewayRefNum() As String

        Public Property xGiftPIN() As String
        Public Property xGiftSetID() As String
        Public Property xGiftLocationID() As String
        Public Property xGiftRewardExp() As String

        ''' 1 = Alternate, 2 = Rewards, 3 = Promotional
        Public Property xGiftCardIndicator() As String

        Public Property xIdentityVerified() As Boolean = False 'Returns True or False, if authorization was issued or not. Can be used to specify that a check has approved.

        ''' Unique Sequence Number stamped on every authorization request
        Public Property xSequenceNumber() As Integer = 0

        ''' Tracks multiple requests in a series
        Public Property xIndex() As Integer = 0

        ''' <summary>
        ''' The DBA fields default to empty strings rather than Nothing, so the empty-string tests
        ''' used elsewhere in the class work on them without null checks.
        ''' </summary>
        Public Property xDBA() As String = ""

        Public Property xDBAStreet() As String = ""

        Public Property xDBACity() As String = ""

        Public Property xDBAState() As String = ""

        Public Property xDBAZip() As String = ""

        Public Property xDBACountry() As String = ""

        Public Property xDBAEmail() As String = ""

        ''' <summary>
        ''' Code that still uses this property gets a compiler warning pointing to xDBA. Nothing in
        ''' this class copies the value between the two properties.
        ''' </summary>
        <Obsolete("Use xDBA")> _
        Public Property xMerchName() As String = ""

        Public Property xURL() As String = ""
        ''' <summary>
        ''' The health-care and transit amounts are Decimals defaulting to 0, and Validate applies
        ''' no checks to them.
        ''' </summary>
        Public Property xHealthcareAmount() As Decimal
        Public Property xRxAmount() As Decimal
        Public Property xCopayAmount() As Decimal
        Public Property xClinicalAmount() As Decimal
        Public Property xDentalAmount() As Decimal
        Public Property xVisionAmount() As Decimal
        Public Property xTransitAmount() As Decimal

        ''' <summary>
        ''' Unlike the other amounts, the shipping amount is held as a String and goes into the
        ''' request exactly as set.
        ''' </summary>
        Public Property xShipAmount() As String = ""

        Public Property xUploadName() As String = ""

        Public Property xDeviceAuthURL() As String = ""

        Public Property xDeviceData() As String = ""

        Public Property xDeviceDataType() As String = ""

        ''' <summary>
        ''' UpdateItems takes its data and format as parameters and does not read xData or
        ''' xSerializationType.
        ''' </summary>
        Public Property xData() As String = ""

        Public Property xSerializationType() As String = ""

        ''' <summary>
        ''' Process invokes this callback in its Finally block with this request and the final
        ''' Response, on both success and error paths. Any exception the callback throws is logged
        ''' and swallowed.
        ''' </summary>
        Public OnTransactionComplete As OnTransactionComplete

        Public Property xLoadParamID() As String = ""

        ''' <summary>
        ''' Used Internally with xGateway 1.0 to denote contactless transactions - Only needed for EMV terminals which do not have this information available (ex. 9720)
        ''' </summary>
        ''' <value></value>
        ''' <returns></returns>
        ''' <remarks></remarks>
        Public Property xContactless() As Boolean = False

        Public Property xSendToFraud() As Boolean = False

        Public Property xReturnMatchStatusOnly() As Boolean = False

        ''' <summary>
        ''' Used on xGatewayOnline
        ''' </summary>
        Public Property xExternalAccountID() As Integer

        ''' <summary>
        ''' Null until SetBalanceData is called. Process reads it only for Ebtw_Sale, and only to
        ''' fill request keys that are still empty.
        ''' </summary>
        Private MyTempStore As TempStore

#Region "Constructors"
        ''' <summary>
        ''' The debugger steps over these constructors rather than into them.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()>
        Public Sub New()
            modLogger.Logger.Log("New Transaction.Request")

            ' Refuses to construct when the current culture formats 1.2 without a period (for
            ' example as "1,2"), so decimal values are never written with a comma separator.
            If Not Nz(1.2D, "").Contains(".") Then Throw New Exception("Please change the Region Decimal Symbol to a Period")

            ' The machine and user names are captured once here, at construction, not at send
            ' time.
            xComputerName = solvodexCore.ComputerName()
            xUserName = solvodexCore.Username()

        End Sub

        ''' <summary>
        ''' Chains to the default constructor first, so the culture check and name capture still
        ''' run. It then copies the four identity values that Validate requires.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()>
        Public Sub New(ByVal Settings As RequestSettings)
            Me.New()
            With Settings
                xKey = .xKey
                xVersion = .xVersion
                xSoftwareName = .xSoftwareName
                xSoftwareVersion = .xSoftwareVersion
            End With
        End Sub

        ''' <summary>
        ''' After the default constructor runs, the dictionary's entries are mapped onto this
        ''' instance's properties, with AdditionalParameters passed along to the mapping.
        ''' </summary>
        <System.Diagnostics.DebuggerStepThrough()>
        Public Sub New(ByVal FullRequest As solvodexDictionary)
            Me.New()
            FullRequest.ToClass(Of Request)(Me, AdditionalParameters, solvodexDictionary.EnumListTypes.Properties)
        End Sub
#End Region

#Region "QuickCommands"
        ''' <summary>
        ''' Guard failures here are logged and rethrown to the caller. Failures inside Process come
        ''' back as a Response instead, because Process catches its own exceptions.
        ''' </summary>
        Public Function QuickCapture(ByVal RefNum As Integer) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                ' Because 0 is Nothing for a Long, this only rejects an instance whose reference
                ' number is already non-zero.
                If Me.xRefNum <> Nothing Then Throw New Exception("Property Already Set: Refnum")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_Capture
                Me.xRefNum = RefNum

                ' Uses the default host "" and the 45000 ms timeout of the string overload.
                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function

        ''' <summary>
        ''' Token-based credit: with a token set, Validate skips both the card-number check and the
        ''' amount-greater-than-zero check for CC_Credit.
        ''' </summary>
        Public Function QuickCredit(ByVal Amount As Decimal, ByVal Token As String) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                ' An amount of 0 passes this guard, since it equals Nothing for Decimal.
                If Me.xAmount <> Nothing Then Throw New Exception("Property Already Set: Amount")
                If Me.xToken <> "" Then Throw New Exception("Property Already Set: Token")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_Credit
                Me.xAmount = Amount
                Me.xToken = Token

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' Same flow as QuickCredit. Because a token is supplied, Validate for CC_Sale will not
        ''' reject a zero or negative amount.
        ''' </summary>
        Public Function QuickSale(ByVal Amount As Decimal, ByVal Token As String) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                If Me.xAmount <> Nothing Then Throw New Exception("Property Already Set: Amount")
                If Me.xToken <> "" Then Throw New Exception("Property Already Set: Token")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_Sale
                Me.xAmount = Amount
                Me.xToken = Token

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' Validate only requires a non-zero reference number for CC_Void, so that is the only
        ''' input needed.
        ''' </summary>
        Public Function QuickVoid(ByVal RefNum As Integer) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                If Me.xRefNum <> Nothing Then Throw New Exception("Property Already Set: Refnum")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_Void
                Me.xRefNum = RefNum

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' For CC_Refund, Validate checks only the reference number, so an Amount of 0 or below is
        ''' sent as given.
        ''' </summary>
        Public Function QuickRefund(ByVal RefNum As Integer, ByVal Amount As Decimal) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                If Me.xRefNum <> Nothing Then Throw New Exception("Property Already Set: Refnum")
                If Me.xAmount <> Nothing Then Throw New Exception("Property Already Set: Amount")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_Refund
                Me.xRefNum = RefNum
                Me.xAmount = Amount

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' Same pattern as QuickVoid, with the command type set to CC_VoidRefund.
        ''' </summary>
        Public Function QuickVoidRefund(ByVal RefNum As Integer) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                If Me.xRefNum <> Nothing Then Throw New Exception("Property Already Set: Refnum")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_VoidRefund
                Me.xRefNum = RefNum

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
        ''' <summary>
        ''' Same pattern as QuickVoid, with the command type set to CC_VoidRelease.
        ''' </summary>
        Public Function QuickVoidRelease(ByVal RefNum As Integer) As Response
            Try
                modLogger.Logger.Log("Enter")

                If Me.xCommand <> "" Then Throw New Exception("Property Already Set: Command")
                If Me.xRefNum <> Nothing Then Throw New Exception("Property Already Set: Refnum")

                'Set Properties
                Me.xCommandType = EnumCommandType.CC_VoidRelease
                Me.xRefNum = RefNum

                Return Me.Process()
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function
#End Region

        ''' <summary>
        ''' Converts the host text with Host_eHost and delegates to the eHost overload. Because that
        ''' overload catches its own errors, this catch mostly sees conversion failures.
        ''' </summary>
        Public Function Process(Optional ByVal Host As String = "", Optional ByVal Timeout As Integer = 45000) As Response
            Try
                modLogger.Logger.Log("Enter")

                Return Process(Host_eHost(Host), Timeout)
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Function

        ''' <summary>
        ''' Ordering matters: validation first, then building the dictionary, then merging stored
        ''' data, then posting, then recovery, then the callback. Validate can change properties
        ''' (the fraud hash and PIN) that the dictionary must reflect.
        ''' </summary>
        Public Function Process(ByVal Host As eHost, Optional ByVal Timeout As Integer = 45000) As Response
            ' Starts at the enum's default value. It becomes FailedToConnect only when the POST
            ' throws or the reply is empty, and only that value triggers recovery.
            Dim xInternalDecision As EnumHostDecision
            ' The outer catch replaces this with an exception-based Response, so the Finally
            ' callback receives that Response on validation failures.
            Dim objResponse As Response = Nothing

            Try 'Log Exception Only
                modLogger.Logger.Log("Enter")
                ' A validation failure throws to the outer catch, which returns a Response built
                ' from the exception instead of throwing.
                Validate()
                ' Built after Validate, so any hash computed there is included and the cleared
                ' security PIN is sent empty.
                Dim dictRequest As New solvodexDictionary(Me, solvodexDictionary.EnumListTypes.Properties) 'Convert into prepared dictionary for submission
                ' Only the outgoing copy changes. For example, "1.0" is sent as "1.0 (IS:
                ' 2.17.2008.2708)", while the xSoftwareVersion property keeps "1.0".
                dictRequest("xSoftwareVersion") = solvodexCore.F("{0} (IS: {1})", dictRequest("xSoftwareVersion"), "2.17.2008.2708")

                ' Stored values fill only keys that are empty in the request, so anything the
                ' caller set explicitly wins over the balance data.
                If MyTempStore IsNot Nothing AndAlso xCommandType.In(EnumCommandType.Ebtw_Sale) Then
                    For Each info In MyTempStore.ToDictionary
                        If dictRequest.TryGetValue(info.Key) = "" Then
                            Logger.Log("Using: " & info.Key)
                            dictRequest(info.Key) = info.Value
                        End If
                    Next
                End If

                ' Taken before the POST and handed to the recovery routine as the moment the
                ' attempt began.
                Dim TimeStart As Date = NowLambda()

                modLogger.Logger.Log("Start")
                Try
                    ' A thrown POST does not escape: its exception becomes the Response and the
                    ' attempt is marked as failed to connect.
                    objResponse = New Response(POST(dictRequest, URL_Gateway(Host), Timeout, "", Nothing, True, "", False))
                Catch ex As Exception
                    modLogger.Logger.LogException_LogOnly(ex, "")
                    objResponse = New Response(ex)
                    xInternalDecision = EnumHostDecision.FailedToConnect
                End Try

                modLogger.Logger.Log("End")
                modLogger.Logger.Log("Response: " & objResponse.FormattedResponse())

                'Check that result returned something
                If objResponse.xRefNum = "" AndAlso objResponse.xResult = "" AndAlso objResponse.xStatus = "" Then
                    modLogger.Logger.Log("Empty Response: " & objResponse.ToURLEncoded())
                    xInternalDecision = EnumHostDecision.FailedToConnect
                End If

                'No Response - Check if transaction processed using webservice
                If xInternalDecision = EnumHostDecision.FailedToConnect Then
                    Try
                        objResponse = RequestFailedToConnect_Recovery(Me, objResponse, TimeStart, Host, Nothing)
                    Catch ex As Exception
                        modLogger.Logger.LogException_LogOnly(ex, "")
                    End Try
                End If

                Return objResponse
            Catch ex As Exception
                modLogger.Logger.LogException_LogOnly(ex, "")
                ' Every error, including validation failures, is returned as a Response built by
                ' ExceptionResponse rather than rethrown.
                objResponse = New Response(ExceptionResponse(ex))
                Return objResponse
            Finally
                Try
                    ' Runs after either return path. Guarding it keeps a faulty callback from
                    ' replacing the Response already being returned.
                    If OnTransactionComplete IsNot Nothing Then OnTransactionComplete.Invoke(Me, objResponse)
                Catch ex As Exception
                    modLogger.Logger.LogException_LogOnly(ex, "")
                End Try
                modLogger.Logger.Log("Exit")
            End Try


        End Function

        ''' <summary>
        ''' Builds the first day of the given month. For example, Month 7 gives the 1st of July, and
        ''' xExp becomes "07" followed by the last two digits of the year.
        ''' </summary>
        Public Sub SetExpirationDate(ByVal Month As Integer, ByVal Year As Integer, ByVal Validate As Boolean)
            Dim ExpDate As Date = DateSerial(Year, Month, 1)
            If Validate Then
                ' Compares against the first of the following month, so a card that expires in the
                ' current month still passes. In the example above it fails from the 1st of
                ' August.
                If NowLambda() > ExpDate.AddMonths(1) Then Throw New Exception("Expiration Date Must Be In Future")
            End If
            xExp = ExpDate.ToString("MMyy")
        End Sub

        ''' <summary>
        ''' Stores the reference for Process to use later, so it must be called before Process to
        ''' have any effect.
        ''' </summary>
        Public Sub SetBalanceData(ByVal Data As TempStore)
            Try
                modLogger.Logger.Log("Enter")
                MyTempStore = Data
            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Sub

#Region "Validation/Preparation"
        ''' <summary>
        ''' The four identity values are required for every command, before any command-specific
        ''' rule runs.
        ''' </summary>
        Protected Sub Validate()
            If xKey = "" Then Throw New Exception("Required: xKey")
            If xVersion = "" Then Throw New Exception("Required: xVersion")
            If xSoftwareName = "" Then Throw New Exception("Required: xSoftwareName")
            If xSoftwareVersion = "" Then Throw New Exception("Required: xSoftwareVersion")

            Select Case xCommandType
                Case EnumCommandType.None
                    Throw New Exception("xCommand required")

                Case EnumCommandType.CC_Sale, EnumCommandType.CC_AuthOnly, EnumCommandType.CC_PostAuth, EnumCommandType.CC_Credit
                    ' When an OOS identifier is present, the rest of this case is skipped,
                    ' including the amount check.
                    If Me.TryGetValue("xOOSIdentifier") <> Nothing Then
                        'OOS is in use and the additional details either CardNum OR Token will be returned.
                        Exit Select
                    End If
                    ' Card data is missing when there is no card number, or when an all-numeric
                    ' card number has no expiration. A card number containing any non-numeric
                    ' character needs no expiration. A magstripe, a token or an incremental
                    ' request can stand in for missing card data.
                    If xCardNum = "" OrElse (Not xCardNum.Trim.ContainsNonNumeric AndAlso xExp = "") Then
                        If xMagstripe = "" AndAlso xToken = "" AndAlso xIncremental = False Then
                            Throw New Exception("Card Number and Expiration Date Required")
                        End If
                    End If
                    ' With a token, any amount passes, including zero.
                    If xToken = "" AndAlso (xAmount <= 0) Then Throw New Exception("Amount must be greater than 0")
                Case EnumCommandType.Ebtfs_AuthOnly, EnumCommandType.Ebtfs_Sale, EnumCommandType.Ebtfs_Return, EnumCommandType.Ebtfs_Credit,
                     EnumCommandType.Ebtfs_Voucher, EnumCommandType.Ebtcb_AuthOnly, EnumCommandType.Ebtcb_Cash,
                     EnumCommandType.Ebtcb_Sale, EnumCommandType.Ebtw_AuthOnly, EnumCommandType.Ebtw_Capture, EnumCommandType.Ebtw_Voucher, EnumCommandType.EbtOnline_Initiate
                    ' And here does not short-circuit, which makes no difference for these plain
                    ' string comparisons.
                    If xCardNum = "" And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number Required")
                    If xAmount <= 0 Then Throw New Exception("Amount must be greater than 0")
                Case EnumCommandType.CC_Capture, EnumCommandType.CC_VoidRelease, EnumCommandType.CC_Void, EnumCommandType.CC_CreditVoid, _
                        EnumCommandType.CC_Refund, EnumCommandType.CC_VoidRefund, EnumCommandType.Check_Void, EnumCommandType.Ebtfs_Void,
                        EnumCommandType.Ebtcb_Void, EnumCommandType.Ebtw_Void, EnumCommandType.CC_Adjust, EnumCommandType.Check_Adjust, EnumCommandType.CC_Uncapture
                    ' Covers every follow-up command that acts on an earlier transaction: a
                    ' non-zero reference number is the only requirement.
                    If xRefNum = Nothing Then Throw New Exception("xRefNum required")

                Case EnumCommandType.CC_Save, EnumCommandType.CC_Balance
                    ' Accepts either a card number with an expiration, a magstripe, or a token.
                    If (xCardNum = "" Or xExp = "") And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number and Expiration Date Required")
                Case EnumCommandType.Ebtfs_Balance, EnumCommandType.Ebtcb_Balance, EnumCommandType.Ebtw_Balance
                    If xCardNum = "" And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number Required")
                Case EnumCommandType.Check_Sale, EnumCommandType.Check_Credit
                    ' Accepts routing and account together, or a token, or MICR data.
                    If (xRouting = "" Or xAccount = "") And xToken = "" And xMICR = "" Then Throw New Exception("Checking Account Info Required")
                    If xAmount <= 0 Then Throw New Exception("Amount must be greater than 0")
                Case EnumCommandType.Check_Save
                    If (xRouting = "" Or xAccount = "") And xToken = "" Then Throw New Exception("Checking Account Info Required")
                Case EnumCommandType.Fraud_Submit, EnumCommandType.Gift_Balance, EnumCommandType.CC_Authenticate3D
                    If xCardNum = "" And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number Required")
                Case EnumCommandType.Fraud_ReSubmit
                    If xRefNum = Nothing Then Throw New Exception("Refnum Required")
                Case EnumCommandType.Gift_Issue, EnumCommandType.Gift_Redeem
                    If xCardNum = "" And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number Required")
                    ' Rejects only zero. A negative amount passes here, unlike the cases that test
                    ' for less than or equal to 0.
                    If xAmount = Nothing Then Throw New Exception("Amount Required")
                Case EnumCommandType.Fraud_Adjust
                    ' Only for version 4.5.3, a missing hash is computed as MD5 of the lower-cased
                    ' command with underscores turned into colons, followed by the invoice, the
                    ' PIN and the amount as text. For example, "Fraud_Adjust" contributes
                    ' "fraud:adjust".
                    If Me.xVersion = "4.5.3" Then
                        If xSecurityPIN = "" And xHash = "" Then Throw New Exception("SecurityPIN/Hash Required")
                        If xHash = "" Then
                            xHash = MD5(Nz(xCommand, "").ToLower.Replace("_", ":") & xInvoice & xSecurityPIN & xAmount)
                        End If
                    End If

                    ' Cleared for every version, even when a hash was supplied, so the PIN never
                    ' goes into the dictionary built after Validate.
                    xSecurityPIN = ""

                Case EnumCommandType.Gift_Activate
                    If xCardNum = "" And xMagstripe = "" And xToken = "" Then Throw New Exception("Card Number Required")

                Case EnumCommandType.Trn_Signature
                    If xRefNum = Nothing Then Throw New Exception("Refnum Required")
                    If xSignature = "" Then Throw New Exception("Signature Required")


                Case EnumCommandType.Cash_Sale
                    If xAmount = Nothing Then Throw New Exception("Amount Required")

                Case EnumCommandType.Check_Refund
                    If xRefNum = Nothing Then Throw New Exception("Refnum Required")
                    If xAmount = Nothing Then Throw New Exception("Amount Required")

                Case EnumCommandType.Check_VoidRefund
                    If xRefNum = Nothing Then Throw New Exception("Refnum Required")

                Case EnumCommandType.Ebtw_Sale
                    ' Only the amount is checked for this command; card data is not required here.
                    If xAmount <= 0 Then Throw New Exception("Amount must be greater than 0")

                ' These commands pass validation with no further checks.
                Case EnumCommandType.CC_Settle, EnumCommandType.Report_Close, EnumCommandType.Report_CurDay,
                     EnumCommandType.Report_PrevDay, EnumCommandType.Report_ThirdDay, EnumCommandType.Fraud_Save,
                     EnumCommandType.Gift_AddCard, EnumCommandType.Gift_Deactivate,
                     EnumCommandType.Gift_Expire, EnumCommandType.EMV_CAPK, EnumCommandType.OOS_Validate,
                     EnumCommandType.EMV_AID, EnumCommandType.CC_Encrypt, EnumCommandType.Report_MerMCC,
                     EnumCommandType.Settle_Closed, EnumCommandType.Xfer_Out, EnumCommandType.Xfer_In,
                     EnumCommandType.Settle_GetUnsettledBatches, EnumCommandType.Settle_Batch, EnumCommandType.Report_GetUnsettledBatches,
                     EnumCommandType.Settle_ClearingFile, EnumCommandType.Settle_GetUnprocessedClearingFiles,
                     EnumCommandType.Settle_ProcessAckFile
                    'No action required

                Case Else
                    ' Any command type not listed above is rejected before anything is sent.
                    Throw New Exception("Command type not supported.")
            End Select
        End Sub
#End Region

#Region "LineItems"
        ''' <summary>
        ''' Option Compare Text lets "JSON" or "Xml" select the same branches. Any failure is logged
        ''' and rethrown, and no items are added.
        ''' </summary>
        Public Sub UpdateItems(ByVal SerializationType As String, ByVal Data As String)
            Try
                modLogger.Logger.Log("Enter")
                Dim objDT As New DataTable
                Select Case SerializationType
                    Case "json"
                        objDT = Data.DeserializeJSON(Of DataTable)()
                    Case "xml"
                        Dim objStringReader As New StringReader(Data)
                        Dim objDS As New DataSet
                        objDS.ReadXml(objStringReader)
                        ' Only the first table read from the XML is used. If the XML yields no
                        ' tables, this lookup throws.
                        objDT = objDS.Tables(0)
                    Case Else
                        Throw New Exception("LineItems: Unsupported Data Type")
                End Select

                ' List.Contains uses ordinal string equality regardless of Option Compare Text, so
                ' the remaining part of each column name must match these lower-case names
                ' exactly.
                Dim lstAllowedColumns As New List(Of String)
                lstAllowedColumns.AddRange(New String() {"description", "upc", "qty", "unit", "unitprice", "categorycode", "subcategory"})

                ' Each column name goes through xMid(2) before the lookup. A single unrecognised
                ' column rejects the whole set before anything is added.
                For Each objColumn As DataColumn In objDT.Columns
                    Dim AlphaWithoutFirstLetter As String = objColumn.ColumnName.xMid(2)
                    If lstAllowedColumns.Contains(AlphaWithoutFirstLetter) = False Then
                        Throw New Exception(F("LineItems: Invalid Column({0})", objColumn.ColumnName))
                    End If
                Next

                ' Items are added only after every column has passed the check.
                modGateway.LineItems_Add(Me, New DataView(objDT))

            Catch ex As Exception
                Throw modLogger.Logger.LogException_LogOnly(ex, "")
            Finally
                modLogger.Logger.Log("Exit")
            End Try
        End Sub

#End Region

    End Class
End Namespace
