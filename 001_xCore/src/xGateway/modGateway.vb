' Builds gateway endpoint addresses and shared helpers for the gateway clients. Each URL_ function
' appends a fixed or formatted path to URL. URL picks a base address from My.Settings by eHost
' and, on the v4.0 framework, falls back to an alternate base when TryConfigureTls12 fails;
' Host_eHost turns host text into the eHost that URL expects. ExceptionResponse and
' RequestFailedToConnect_Recovery both yield results whose one-letter xResult matches the first
' letter of an xStatus_ constant, and the recovery path polls a transaction report to learn what
' happened to a request whose connection failed. LineItems_Add and LineItems_Remove keep numbered
' line-item keys in AdditionalParameters in step, and the AVS and batch helpers normalise response
' codes.
Option Compare Text

Namespace xGateway

  ' Note: When updating any of these please be sure to update T/xCore/Framework/xData.vb as well.
  Public Module modGateway

    ' X1, W5, W8, B1, CDN
    ' The addresses in use come from My.Settings (My/Settings.settings); these two are unused.
    Private Const xGatewayURL_B1_GB As String = "https://b1.secondary.example/"
    Private Const xGatewayURL_STG1_59433 As String = "https://stg1.gateway.example:59433/"

    ''' <summary>Gets the transaction status.</summary>
    Public Function ExceptionResponse(ByVal Ex As Exception) As solvodexDictionary
      ' Option Compare Text makes every = and Select Case string test in this module
      ' case-insensitive, so "DAILY", "yyy" or "a" match as their other-case forms do.
      Try
        ' The Exit log sits in Finally, so every Enter is paired with an Exit even when an
        ' exception is rethrown.
        modLogger.Logger.Log("Enter")

        Dim Result As New solvodexDictionary

        ' Set Result   = Declined if a Declined Exception is thrown otherwise Error.
        ' Set Status   = Declined if a Declined Exception is thrown otherwise Error.
        ' Set Error    = Exception Message.
        If (Ex.GetType Is GetType(Exception_Declined)) Then
          ' xResult is the first letter of xStatus, the same rule the recovery path uses when it
          ' rebuilds a response from a report row.
          Result.Add("xResult", "D")
          Result.Add("xStatus", xStatus_Declined)
        Else
          Result.Add("xResult", "E")
          Result.Add("xStatus", xStatus_Error)
        End If
        Result.Add("xError", Ex.Message)

        Return Result

      Catch CaughtEx As Exception
        Throw modLogger.Logger.LogException_LogOnly(CaughtEx, "")
      Finally
        modLogger.Logger.Log("Exit")
      End Try
    End Function

    ''' <summary>Gets the pax web service URL.</summary>
    Public Function URL_Pax(ByVal WebServer As eHost, ByVal URLType As String) As String
      ' The URLType is formatted into the path, so URL_Pax(host, "Foo") returns the host's base
      ' address followed by "ws/transact.asmx/Foo".
      Return URL(WebServer, F("ws/transact.asmx/{0}", URLType))
    End Function
    ''' <summary>Gets the sps web service URL.</summary>
    Public Function URL_SPS(ByVal WebServer As eHost, ByVal URLType As String) As String
      Return URL(WebServer, F("sps.apl/{0}", URLType))
    End Function
    ''' <summary>Gets the converge web service URL.</summary>
    Public Function URL_Converge(ByVal WebServer As eHost, ByVal URLType As String) As String
      Return URL(WebServer, F("virtualmerchant/{0}", URLType))
    End Function
    ''' <summary>Gets the gate web service URL.</summary>
    Public Function URL_Gate(ByVal WebServer As eHost) As String
      Return URL(WebServer, "gate")
    End Function
    ''' <summary>Gets the web service URL.</summary>
    Public Function URL_RL(ByVal WebServer As eHost) As String
      Return URL(WebServer, "rl")
    End Function
    ''' <summary>Gets the web service URL.</summary>
    Public Function URL_Authorize(ByVal WebServer As eHost) As String
      Return URL(WebServer, "authorize")
    End Function
    ''' <summary>Gets the web service URL.</summary>
    Public Function URL_Gateway(ByVal WebServer As eHost) As String
      Return URL(WebServer, "gateway")
    End Function
    Public Function URL_Gateway_TLS1() As String
      Select Case DataEnvironment
        ' With only a Case Else, this returns the OB1 base plus "gateway" whatever DataEnvironment
        ' holds. It skips URL and its TLS check, and gives the address URL falls back to for X1
        ' when TLS 1.2 setup fails.
        Case Else : Return My.Settings.xGatewayURL_OB1_59433 & "gateway"
      End Select
    End Function
    ''' <summary>Gets the Settle web service URL.</summary>
    Public Function URL_Settle(ByVal WebServer As eHost) As String
      Return URL(WebServer, "settle")
    End Function
    ''' <summary>Gets the GatewayA web service URL.</summary>
    Public Function URL_GatewayAdmin(ByVal WebServer As eHost) As String
      Return URL(WebServer, "gatewaya")
    End Function
    ''' <summary>Gets the EngineA web service URL.</summary>
    Public Function URL_EngineAdmin(ByVal WebServer As eHost) As String
      Return URL(WebServer, "enginea")
    End Function
    ''' <summary>Gets the Reporting web service URL.</summary>
    Public Function URL_Report(ByVal WebServer As eHost) As String
      Return URL(WebServer, "report")
    End Function
    ''' <summary>Gets the Status web service URL.</summary>
    Public Function URL_Status(ByVal WebServer As eHost) As String
      Return URL(WebServer, "status")
    End Function
    ''' <summary>Gets the Data web service URL.</summary>
    Public Function URL_Data(ByVal WebServer As eHost) As String
      Return URL(WebServer, "data")
    End Function
    ''' <summary>Gets the Version web service URL.</summary>
    Public Function URL_Version(ByVal WebServer As eHost) As String
      Return URL(WebServer, "version")
    End Function
    ''' <summary>Gets the Executecrons web service URL.</summary>
    Public Function URL_ExecuteCrons(ByVal WebServer As eHost) As String
      Return URL(WebServer, "executecrons")
    End Function
    ''' <summary>Gets the EmailResponseSummary web service URL.</summary>
    Public Function URL_EmailResponsesSummary(ByVal WebServer As eHost, ByVal Interval As String) As String
      ' Because of Option Compare Text, "Daily" matches here too, and any unrecognised interval,
      ' including an empty one, falls through to the hourly path.
      If (Interval = "daily") Then
        Return URL(WebServer, "email/responsesummary/daily")
      ElseIf (Interval = "hourlynew") Then
        Return URL(WebServer, "logdata/enginesummary/60")
      Else
        Return URL(WebServer, "email/responsesummary/hourly")
      End If
    End Function

    ''' <summary>Gets the web service URL.</summary>
    Public Function URL(ByVal WebServer As eHost, ByVal Path As String) As String
      ' Path is appended to the chosen base without a separator, so each base setting must carry
      ' its own trailing slash.
      Select Case WebServer
        Case eHost.X1
          ' On v4.0, AndAlso runs TryConfigureTls12 only when the framework matches; if it returns
          ' False, the same Path goes to the alternate base instead. On any other framework the
          ' check is skipped and the normal base is used.
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB1_59433 & Path
          Return My.Settings.xGatewayURL_X1 & Path
        Case eHost.X2
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB1_59433 & Path
          Return My.Settings.xGatewayURL_X2 & Path
        Case eHost.B1
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB2_59433 & Path
          Return My.Settings.xGatewayURL_B1 & Path
        ' W5 and W8 share the W8 base address.
        Case eHost.W5, eHost.W8
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB2_59433 & Path
          Return My.Settings.xGatewayURL_W8 & Path
        Case eHost.STG1
          ' STG1 still attempts TLS 1.2 setup but ignores the outcome, so it always uses its own
          ' base with no fallback.
          If (Framework() = "v4.0") Then TryConfigureTls12()
          Return My.Settings.xGatewayURL_STG1 & Path
        Case eHost.E2
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB2_59433 & Path
          Return My.Settings.xGatewayURL_E2 & Path
        Case eHost.W2
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB1_59433 & Path
          Return My.Settings.xGatewayURL_W2 & Path
        Case eHost.W2S
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB1_59433 & Path
          Return My.Settings.xGatewayURL_W2S & Path
        ' The API, DEV/TST, LB1 and X1_STANDBY hosts never run the framework or TLS check.
        Case eHost.API : Return My.Settings.xGatewayURL_API & Path
        Case eHost.DEV_API : Return My.Settings.xGatewayURL_DEV_API & Path
        Case eHost.TST_API : Return My.Settings.xGatewayURL_TST_API & Path
        Case eHost.CDN
          If (Framework() = "v4.0" AndAlso Not TryConfigureTls12()) Then Return My.Settings.xGatewayURL_OB_CDN & Path
          Return My.Settings.xGatewayURL_CDN & Path
        Case eHost.DEV_CDN : Return My.Settings.xGatewayURL_DEV_CDN & Path
        Case eHost.TST_CDN : Return My.Settings.xGatewayURL_TST_CDN & Path
        Case eHost.LB1 : Return My.Settings.xGatewayURL_LB1 & Path
        Case eHost.None
          ' None returns Path unchanged, so a caller can pass an already complete address.
          Return Path
        Case eHost.X1_STANDBY : Return My.Settings.xGatewayURL_X1_60443 & Path
        ' Any enum value without a case here, including a numeric value that Host_eHost parsed but
        ' that names no member, ends in this exception.
        Case Else : Throw New Exception("Host type not supported")
      End Select
    End Function

    ''' <summary>Gets the eHost corresponding to the given host name.</summary>
    Public Function Host_eHost(ByVal Host As String) As eHost
      ' Defaults to the X1 Gateway if EHost is not given or if the given host name does not match a valid EHost.
      Dim Result As New eHost
      ' TryParse ignores case and also accepts numeric text as the underlying value. Nothing,
      ' empty or unmatched text fails and yields X1.
      If [Enum].TryParse(Host, True, Result) = False Then Result = (eHost.X1)
      Return Result
    End Function

    ''' <summary>Returns true if the given value is a unix timestamp /one second granularity/.</summary>
    Public Function IsUNIXTimestamp(ByVal Value As String) As Boolean
      ' An empty value, which with Option Compare Text also covers Nothing, is rejected before any
      ' comparison.
      If (Value = "") Then Return False

      ' Allow only first four digits.
      Dim Timestamp As String = Nz(NzInt((System.DateTime.UtcNow - New DateTime(1970, 1, 1, 0, 0, 0, 0)).TotalSeconds, 0), "")
      ' A value must have the same digit count as the current seconds count, so a
      ' millisecond-precision value, three digits longer, fails here.
      If (Value.Length <> Timestamp.Length) Then Return False
      ' Only the leading four digits must agree, so any value close enough in time to share them
      ' passes. The function checks shape and rough range, not an exact time.
      If (Value.xLeft(4) <> Timestamp.xLeft(4)) Then Return False

      Return True
    End Function

    ''' <summary>Returns true if the given value is a tick.</summary>
    Public Function IsTick(ByVal Value As String) As Boolean
      If (Value = "") Then Return False

      ' The reference is the current tick count taken from NowLambda, not read from DateTime
      ' directly.
      Dim Timestamp As String = NowLambda.Ticks.ToString()
      If (Value.Length <> Timestamp.Length) Then Return False
      ' Five leading digits must match, with the same length, for the value to be treated as a
      ' tick.
      If (Value.xLeft(5) <> Timestamp.xLeft(5)) Then Return False

      Return True
    End Function

    ''' <summary>Called when a connection could not be established.</summary>
    Public Function RequestFailedToConnect_Recovery(ByVal Request As xCore.xGateway.Transaction.Request, ByVal Response As xCore.xGateway.Transaction.Response, ByVal TransactionDate As System.DateTime, ByVal Host As eHost, ByVal UpdateStatus As Action(Of String)) As xCore.xGateway.Transaction.Response
      Try
        modLogger.Logger.Log("Enter")

        ' Make sure we have a unique invoice to search by.
        If (Request.xInvoice = "") Then Throw New Exception("Requires Invoice")

        ' Check whether the original request should be recovered by exception.
        Select Case Request.xCommandType
          ' Balance and validation commands are refused outright, before any report request or
          ' wait.
          Case EnumCommandType.CC_Balance, EnumCommandType.OOS_Validate : Throw New Exception("Command excluded: " & Request.xCommand)
        End Select

        ' Validate the original request was approved, declined or error.
        Dim ReportRequest As New xCore.xGateway.Report.Request(New RequestSettings(Request.xKey, "4.5.4", Request.xSoftwareName, Request.xSoftwareVersion))
        ReportRequest.xCommandType = EnumCommandType.Report_Transactions
        ReportRequest.xInvoice = Request.xInvoice
        ReportRequest.xFields = "xRefNum,xCommand,xName,xMaskedCardNumber,xToken,xAmount,xEnteredDate,xResponseResult,xResponseAuthCode,xResponseError,xResponseAVSCode,xResponseCVVCode,xResponseBatch,xResponseEMVData"
        ' The search window runs from three minutes before the transaction time to three hours and
        ' seventeen minutes after it.
        ReportRequest.xBeginDate_Set(TransactionDate.AddMinutes(-3))
        ReportRequest.xEndDate_Set(TransactionDate.AddMinutes(17).AddHours(3))
        Dim ReportResponse As xCore.xGateway.Report.Response = Nothing
        ' Each attempt waits three times 2000 × attempt milliseconds before querying: 6 s on the
        ' first and 42 s on the seventh, 168 s in total across the seven attempts, on top of the
        ' report calls themselves.
        For RecoveryAttempt As Integer = 1 To 7
          Try
            ' The status text repeats with zero to three trailing dots across the three waits, so
            ' a caller's display shows progress during the sleeps.
            If (UpdateStatus IsNot Nothing) Then UpdateStatus.Invoke(F("Validating Transaction ({0})", RecoveryAttempt) & vbNewLine & vbNewLine & vbNewLine & vbNewLine)
            System.Threading.Thread.Sleep(2000 * RecoveryAttempt)
            If (UpdateStatus IsNot Nothing) Then UpdateStatus.Invoke(F("Validating Transaction ({0}).", RecoveryAttempt) & vbNewLine & vbNewLine & vbNewLine & vbNewLine)
            System.Threading.Thread.Sleep(2000 * RecoveryAttempt)
            If (UpdateStatus IsNot Nothing) Then UpdateStatus.Invoke(F("Validating Transaction ({0})..", RecoveryAttempt) & vbNewLine & vbNewLine & vbNewLine & vbNewLine)
            System.Threading.Thread.Sleep(2000 * RecoveryAttempt)
            If (UpdateStatus IsNot Nothing) Then UpdateStatus.Invoke(F("Validating Transaction ({0})...", RecoveryAttempt) & vbNewLine & vbNewLine & vbNewLine & vbNewLine)
            ReportResponse = ReportRequest.Process(Host, 20000)
            ' A report that is not approved, empty, has no rows or has only voided rows throws
            ' into the inner Catch. That exception is only logged, and the loop moves on to the
            ' next attempt.
            If (ReportResponse.Approved = False) Then Throw New Exception(ReportResponse.FormattedResponse)
            If (ReportResponse.xReportData = "") Then Throw New Exception("ReportData: ''")
            Dim DV As DataView = ReportResponse.xReportData.JsonToDataView(Nothing, Nothing)
            If (DV.Count = 0) Then Throw New Exception("Rows: 0")
            ' Only rows whose void field is 0 stay in the view.
            DV.RowFilter = N.xVoid & " = 0"
            If (DV.Count = 0) Then Throw New Exception("Rows (V): 0")
            ' Order by
            If (DV.Count > 1) Then DV.Sort = N.xEnteredDate & " DESC"
            ' The response is built from the chosen row, and its x fields are then filled from the
            ' row's xResponse columns.
            Dim TransactionResponse As New Transaction.Response(New solvodexDictionary(DV.Item(0)))
            TransactionResponse.xStatus = TransactionResponse.TryGetValue(N.xResponseResult)
            ' Taking the first letter of the status gives A for Approved, D for Declined, E for
            ' Error and S for Success. InProgress gives I, which is not accepted below.
            TransactionResponse.xResult = TransactionResponse.xStatus.xLeft(1)
            TransactionResponse.xError = TransactionResponse.TryGetValue(N.xResponseError)
            TransactionResponse.xAuthCode = TransactionResponse.TryGetValue(N.xResponseAuthCode)
            TransactionResponse.xAuthAmount = TransactionResponse.TryGetValue(N.xResponseAuthAmount)
            TransactionResponse.xAvsResultCode = TransactionResponse.TryGetValue(N.xResponseAVSCode)
            TransactionResponse.xCvvResultCode = TransactionResponse.TryGetValue(N.xResponseCVVCode)
            TransactionResponse.xEMVResponseData = TransactionResponse.TryGetValue(N.xResponseEMVData)
            Select Case TransactionResponse.xResult
              Case "A", "S", "D", "E"
                Logger.Log("Recovery Successful")
                Return TransactionResponse
              ' A "0" result, or any letter not listed, leaves the Select without returning, so
              ' the loop retries; after the seventh attempt the failure exception below is thrown.
              Case "0"
            End Select
          Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
          End Try
        Next
        Throw New Exception("Recovery Attempts Failed")
      Catch ex As Exception
        Throw modLogger.Logger.LogException_LogOnly(ex, "")
      Finally
        modLogger.Logger.Log("Exit")
      End Try
    End Function

    Friend Sub LineItems_Add(ByVal Request As xCore.xGateway.Transaction.Request, ByVal DV As DataView)
      Try
        modLogger.Logger.Log("Enter")

        ' Existing numbered keys are removed first, so an earlier, longer list of line items
        ' leaves no stale entries behind.
        LineItems_Remove(Request)
        For LineItemIndex As Integer = 0 To DV.Count - 1
          Dim Row As DataRowView = DV.Item(LineItemIndex)
          For Each Column As DataColumn In DV.Table.Columns
            ' Each key is the column name with the 1-based row number placed after its first
            ' character, so column xSku on the first row becomes x1Sku and on the tenth row
            ' x10Sku. Null cells go through Nz with an empty default.
            Request.AdditionalParameters.Add(Column.ColumnName.xLeft(1) & CStr(LineItemIndex + 1) & Column.ColumnName.xMid(2), Nz(DV.Item(LineItemIndex).Item(Column.ColumnName), ""))
          Next
        Next

      Catch ex As Exception
        Throw modLogger.Logger.LogException_LogOnly(ex, "")
      Finally
        modLogger.Logger.Log("Exit")
      End Try
    End Sub

    Friend Sub LineItems_Remove(ByVal Request As xCore.xGateway.Transaction.Request)
      Try
        modLogger.Logger.Log("Enter")

        ' With no parameters there is nothing to scan.
        If (Request.AdditionalParameters.Count = 0) Then Return

        ' Indices are walked from last to first, so a removal does not shift keys that have not
        ' yet been checked.
        For FieldIndex As Integer = Request.AdditionalParameters.Keys.Count - 1 To 0 Step -1
          ' A key is treated as a line item when it starts with "x" and its second character is a
          ' digit, which matches every key LineItems_Add builds, including rows ten and above.
          ' StartsWith is case-sensitive here, unlike the = comparisons.
          If (Request.AdditionalParameters.Keys(FieldIndex).StartsWith("x") AndAlso IsNumeric_0to9(Request.AdditionalParameters.Keys(FieldIndex).xMid(2, 1))) Then Request.AdditionalParameters.RemoveIfExists(Request.AdditionalParameters.Keys(FieldIndex))
        Next

      Catch ex As Exception
        Throw modLogger.Logger.LogException_LogOnly(ex, "")
      Finally
        modLogger.Logger.Log("Exit")
      End Try
    End Sub

    ''' <summary>Gets the single digit AVS result code given the three digits.</summary>
    Public Function AVS_3to1(ByVal AVSResultCode As String) As String
      Select Case AVSResultCode
        Case "YYY", "YYA", "YYD" : Return "Y"
        Case "NYZ" : Return "Z"
        Case "YNA", "YNY" : Return "A"
        Case "NNN", "NN" : Return "N"
        Case "YYX" : Return "X"
        Case "NYW" : Return "W"
        Case "XXR", "U", "E" : Return "R"
        Case "XXS" : Return "S"
        Case "XXG", "C", "I" : Return "G"

        Case "YYG", "M" : Return "B"
        Case "GGG" : Return "D"
        Case "YGG" : Return "P"

        ' The mapping loses detail: YYD becomes Y, and AVS_1to3 then turns Y into YYY, not YYD.
        Case Else : Return AVSResultCode
      End Select
    End Function

    ''' <summary>Gets the three digit AVS result code given the single digit.</summary>
    Public Function AVS_1to3(ByVal AVSResultCode As String) As String
      ' Each listed letter maps to one canonical three-letter code; anything else, including a
      ' three-letter code, is returned as given.
      Select Case AVSResultCode
        Case "Y" : Return "YYY"
        Case "Z" : Return "NYZ"
        Case "A" : Return "YNA"
        Case "N" : Return "NNN"
        Case "X" : Return "YYX"
        Case "W" : Return "NYW"
        Case "R" : Return "XXR"
        Case "S" : Return "XXS"
        Case "G" : Return "XXG"

        Case "B" : Return "YYG"
        Case "D" : Return "GGG"
        Case "P" : Return "YGG"

        Case Else : Return AVSResultCode
      End Select
    End Function

    ''' <summary>Get the batch number</summary>
    Public Function GetBatchNumberFromCalculated(ByVal BatchNumber As String) As String
      ' This should take the calculated batch number modulo 100000 to get the real batch number.
      Dim BatchNumberInt As Integer
      ' Text that is not a 32-bit integer, including an empty value or a number beyond Integer
      ' range, is returned unchanged.
      If (Integer.TryParse(BatchNumber, BatchNumberInt) = False) Then Return BatchNumber

      ' The result keeps the last five digits, so 1200045 gives 45. A negative input keeps its
      ' sign, so -1200045 gives -45.
      Return Nz(BatchNumberInt Mod 100000, "")
    End Function

    ''' <summary>
    ''' ExceptionResponse and the recovery path take xResult from the first letter of these values,
    ''' so A, D, E and S are the result codes that recovery accepts.
    ''' </summary>
    Public Const xStatus_Approved As String = "Approved"
    Public Const xStatus_Declined As String = "Declined"
    Public Const xStatus_Error As String = "Error"
    Public Const xStatus_Success As String = "Success"
    Public Const xStatus_InProgress As String = "InProgress"

    ''' <summary>Exception thrown by Gateway for Transaction where Result = Decline.</summary>
    Public Class Exception_Declined : Inherits Exception
      ''' <summary>
      ''' The message becomes the xError text when ExceptionResponse turns this exception into a
      ''' Declined result.
      ''' </summary>
      Public Sub New(ByVal message As String)
        MyBase.New(message)
      End Sub
    End Class

  End Module

End Namespace
