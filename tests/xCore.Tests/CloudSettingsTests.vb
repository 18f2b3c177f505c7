Imports System.IO
Imports System.Net
Imports System.Net.Sockets
Imports xCore.xAPI.xPECloudSettings

''' <summary>The cloud settings client posting JSON (xWeb.UploadString) and reading the reply.</summary>
Public Class CloudSettingsTests

    Private Shared Function FreePort() As Integer
        Dim Probe As New TcpListener(IPAddress.Loopback, 0)
        Probe.Start()
        Dim Port As Integer = CType(Probe.LocalEndpoint, IPEndPoint).Port
        Probe.Stop()
        Return Port
    End Function

    <Fact>
    Public Sub LoadSettings_PostsJsonAndReadsTheReply()
        Dim Port As Integer = FreePort()
        Using Server As New HttpListener
            Server.Prefixes.Add("http://127.0.0.1:" & Port & "/")
            Server.Start()
            Global.xCore.My.MySettings.Default.xGatewayURL_API = "http://127.0.0.1:" & Port & "/api/"
            Dim Received As String = "", ReceivedPath As String = ""
            Dim Answer = Threading.Tasks.Task.Run(Sub()
                                                      Dim Context As HttpListenerContext = Server.GetContext()
                                                      ReceivedPath = Context.Request.Url.AbsolutePath
                                                      Using Reader As New StreamReader(Context.Request.InputStream)
                                                          Received = Reader.ReadToEnd()
                                                      End Using
                                                      Dim Reply As Byte() = Text.Encoding.UTF8.GetBytes("{""xResult"":""S"",""xStatus"":""Success"",""xError"":"""",""xResultData"":{""PrinterName"":""Front""}}")
                                                      Context.Response.ContentType = "application/json"
                                                      Context.Response.OutputStream.Write(Reply, 0, Reply.Length)
                                                      Context.Response.Close()
                                                  End Sub)

            Dim Result As LoadSettingsResponse = New PaymentEngineCloudSettingClient().LoadSettings(New LoadSettingsRequest With {.xKey = "k", .Name = "till1"})

            Assert.True(Answer.Wait(10000))
            Assert.Equal("/api/pesettings/load", ReceivedPath)
            Assert.Contains("""Name"":""till1""", Received)
            Assert.Equal("S", Result.xResult)
            Assert.Equal("Front", Result.xResultData("printername"))
        End Using
    End Sub

    <Fact>
    Public Sub NoServer_GivesErrorReply()
        Global.xCore.My.MySettings.Default.xGatewayURL_API = "http://127.0.0.1:" & FreePort() & "/api/"

        Dim Result As ListSettingsResponse = New PaymentEngineCloudSettingClient().ListSettings(New ListSettingsRequest With {.xKey = "k"})

        Assert.Equal("E", Result.xResult)
        Assert.Equal("Error", Result.xStatus)
        Assert.NotEqual("", Result.xError)
    End Sub
End Class
