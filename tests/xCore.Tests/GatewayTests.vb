Imports System.Data
Imports xCore.xGateway
Imports xCore.xGateway.Transaction

''' <summary>Gateway requests posted to the local replacement gateway, and the gateway replies.</summary>
Public Class GatewayTests

    Private Shared Function NewRequest(Optional Key As String = "test-key") As Request
        Return New Request(New RequestSettings(Key, "4.5.9", "xCore.Tests", "1.0"))
    End Function

    ' The sale half is the example of README.md ("Using the xCore library"), as it stands there.
    <Fact>
    Public Sub SaleAndRefund_AreApprovedByTheGateway()
        Using Gateway As New Stubs.Gateway.GatewayServer()                  ' local replacement gateway, free port
            xCore.My.MySettings.Default.xGatewayURL_X1 = Gateway.BaseUrl    ' host address setting

            Dim Sale As New Transaction.Request(New RequestSettings("demo-key", "4.5.9", "Demo", "1.0"))
            Sale.xCommand = "cc:sale"
            Sale.xAmount = 12.5D
            Sale.xCardNum = "4111111111111111"
            Sale.SetExpirationDate(12, 2030, True)
            Sale.xInvoice = "INV-1"

            Dim Reply As Transaction.Response = Sale.Process(eHost.X1)
            Console.WriteLine(Reply.FormattedResponse())                    ' Approved (100000001)
            Console.WriteLine(Reply.xAuthCode & " " & Reply.xMaskedCardNumber) ' 000001 4xxxxxxxxxxx1111

            Assert.Equal("Approved (100000001)", Reply.FormattedResponse())
            Assert.Equal("000001 4xxxxxxxxxxx1111", Reply.xAuthCode & " " & Reply.xMaskedCardNumber)

            Dim RefundReply As Response = NewRequest().QuickRefund(CInt(Reply.xRefNum), 5D)
            Assert.True(RefundReply.Approved(), RefundReply.FormattedResponse())
        End Using
    End Sub

    <Fact>
    Public Sub MissingKey_GivesErrorWithoutPosting()
        Using Gateway As New Stubs.Gateway.GatewayServer()
            Global.xCore.My.MySettings.Default.xGatewayURL_X1 = Gateway.BaseUrl
            Dim Sale As Request = NewRequest("")
            Sale.xCommand = "cc:sale"
            Sale.xAmount = 1D
            Sale.xToken = "token"

            Dim Reply As Response = Sale.Process(eHost.X1)

            Assert.Equal("Error: Required: xKey", Reply.FormattedResponse().Trim())
            Assert.False(Reply.Approved())
        End Using
    End Sub

    <Theory>
    <InlineData("cc:sale", 10, "", "", 0, "Card Number and Expiration Date Required")>
    <InlineData("cc:sale", 0, "4111111111111111", "1299", 0, "Amount must be greater than 0")>
    <InlineData("cc:refund", 5, "", "", 0, "xRefNum required")>
    <InlineData("", 5, "", "", 0, "xCommand required")>
    Public Sub Validation_RejectsIncompleteRequests(Command As String, Amount As Decimal, CardNum As String, Exp As String, RefNum As Long, Expected As String)
        Dim Req As Request = NewRequest()
        Req.xCommand = Command
        Req.xAmount = Amount
        Req.xCardNum = CardNum
        Req.xExp = Exp
        Req.xRefNum = RefNum

        Dim Reply As Response = Req.Process(eHost.X1)

        Assert.Equal("E", Reply.xResult)
        Assert.Equal(Expected, Reply.xError)
    End Sub

    <Fact>
    Public Sub HostX1_UsesTheX1Address()
        Global.xCore.My.MySettings.Default.xGatewayURL_X1 = "http://127.0.0.1:1/x1/"
        Global.xCore.My.MySettings.Default.xGatewayURL_X2 = "http://127.0.0.1:1/x2/"
        Assert.Equal("http://127.0.0.1:1/x1/gateway", modGateway.URL_Gateway(eHost.X1))
        Assert.Equal("http://127.0.0.1:1/x2/gateway", modGateway.URL_Gateway(eHost.X2))
    End Sub

    <Theory>
    <InlineData("xResult=A&xStatus=approved&xRefNum=12&xFoo=1", True, "approved (12)")>
    <InlineData("xResult=D&xStatus=Declined&xError=Amount+Over+Limit&xRefNum=13", False, "Declined: Amount Over Limit (13)")>
    Public Sub Reply_IsParsed(Reply As String, Approved As Boolean, Formatted As String)
        Dim Parsed As New Response(New xCore.solvodexDictionary(Reply))

        Assert.Equal(Approved, Parsed.Approved())
        Assert.Equal(Formatted, Parsed.FormattedResponse())
        If Approved Then Assert.Equal("1", Parsed.AdditionalParameters("xFoo"))
    End Sub

    <Fact>
    Public Sub Signature_SavesToABareFileName()
        Dim FileName As String = "signature-" & Guid.NewGuid().ToString("N") & ".png"
        Dim Reply As New Response(New xCore.solvodexDictionary("xResult=A&xSignature=" & Web.HttpUtility.UrlEncode(Convert.ToBase64String(New Byte() {1, 2, 3}))))
        Try
            Reply.xSignature_Save(FileName)
            Assert.Equal(New Byte() {1, 2, 3}, IO.File.ReadAllBytes(FileName))
        Finally
            IO.File.Delete(FileName)
        End Try
    End Sub

    <Fact>
    Public Sub ReportData_ConvertsToCsvAndXml()
        Dim Reply As New Report.Response(New xCore.solvodexDictionary("xResult=A&xStatus=Approved&xReportData=" & Web.HttpUtility.UrlEncode("[{""a"":1,""b"":""x,y""}]")))

        Assert.Equal("a,b" & vbCrLf & "1,""x,y""", Reply.xReportData_CSV)
        Assert.Equal("<Rows><Table><a>1</a><b>x,y</b></Table></Rows>", Reply.xReportData_XDocument.ToString(Xml.Linq.SaveOptions.DisableFormatting))
    End Sub

    <Theory>
    <InlineData("1E0300", True, xEMV.EnumCVM.Signature)>
    <InlineData("020302", False, xEMV.EnumCVM.VerifiedByPin)>
    Public Sub Cvm_FromTag9F34_SetsSignatureRequired(Tag9F34 As String, SignatureRequired As Boolean, Expected As xEMV.EnumCVM)
        Dim Req As Request = NewRequest()
        Req.xTag9F34 = Tag9F34
        Dim Reply As New Response()

        Reply.SetCVM(Req, True, False)

        Assert.Equal(Expected, Reply.CVM)
        Assert.Equal(SignatureRequired, Reply.xSignatureRequired)
    End Sub
End Class
