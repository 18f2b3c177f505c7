Option Compare Text

Imports System.Text

Partial Public Module xWeb
    ''' <summary>
    ''' Posts Data (UTF-8) with the given content type and returns the reply text. Same DNS
    ''' fallback to AlternateIP as UploadValues; a new client is used for each call.
    ''' </summary>
    Public Function UploadString(ByVal Address As String, ByVal Data As String, ByVal ContentType As String, Optional Timeout As Integer = 60000, Optional KeepAlive As Boolean = False, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As String
        Try
            Logger.Log("Enter")
            Dim Upload = Function(UseAlternate As Boolean)
                             Dim Client As xWebClient = MyWebClientAsync(Timeout, ContentType, "", "", DetermineHost(Address, AlternateIP, UseAlternate))
                             Client.KeepAlive = KeepAlive
                             Client.Encoding = Encoding.UTF8
                             Return Client.UploadString(DetermineURL(Address, AlternateIP, UseAlternate), "POST", Data)
                         End Function
            Try
                Return Upload(UseAlternateIP)
            Catch ex As Exception
                If AlternateIP = "" Then Throw
                If UseAlternateIP Then Throw 'second time through
                If Not ex.Message.ToLower.StartsWith("the remote name could not be resolved:") Then Throw
                Logger.Log("DNS Error: " & ex.Message)
                Logger.Log("DNS Fallback to IP: " & AlternateIP)
                Return Upload(True)
            End Try
        Catch ex As Exception
            Logger.LogException_LogOnly(ex)
            Logger.Log("URL: " & Address)
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Function
End Module
