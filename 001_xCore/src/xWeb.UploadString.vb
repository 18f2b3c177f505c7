Option Compare Text

Imports System.Net
Imports System.Text

Partial Public Module xWeb
    ''' <summary>
    ''' Posts Data (UTF-8) with the given content type and returns the reply text. A name that does
    ''' not resolve is tried once more against AlternateIP, as in UploadValues.
    ''' </summary>
    Public Function UploadString(ByVal Address As String, ByVal Data As String, ByVal ContentType As String, Timeout As Integer, KeepAlive As Boolean, ByVal AlternateIP As String, UseAlternateIP As Boolean) As String
        Try
            Logger.Log("Enter")
            Dim Client As xWebClient = MyWebClientAsync(Timeout, ContentType, "", "", DetermineHost(Address, AlternateIP, UseAlternateIP))
            Client.KeepAlive = KeepAlive
            Client.Encoding = Encoding.UTF8
            Return Client.UploadString(DetermineURL(Address, AlternateIP, UseAlternateIP), "POST", Data)
        Catch ex As WebException When AlternateIP <> "" AndAlso Not UseAlternateIP AndAlso ex.Message.ToLower.StartsWith("the remote name could not be resolved:")
            Logger.Log("DNS Fallback to IP: " & AlternateIP)
            Return UploadString(Address, Data, ContentType, Timeout, KeepAlive, AlternateIP, True)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex, "URL: " & Address)
        Finally
            Logger.Log("Exit")
        End Try
    End Function
End Module
