Imports xCore.xGateway

''' <summary>The example shown in the README, run as it stands.</summary>
Public Class ReadmeExampleTests
    <Fact>
    Public Sub SaleThroughTheLocalGateway()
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
        End Using
    End Sub
End Class
