' Wraps WebClient downloads, uploads and form POSTs with logging and a single DNS fallback. Each
' public call builds a lambda that gets a per-thread cached client from MyWebClient and sends to
' the URL chosen by DetermineURL. If the first attempt fails because the host name could not be
' resolved and an AlternateIP was given, the same lambda runs again. That retry swaps the host in
' the URL for the IP and sends the original name in the Host header via DetermineHost. Clients are
' xWebClient instances, whose constructor applies TryConfigureTls12 and which set timeout,
' keep-alive and protocol version on every request. Each public method logs entry, exit and, on
' failure, the exception and URL before rethrowing.
Option Compare Text

Imports System.IO
Imports System.Net
Imports System.Text
Imports System.Collections.Concurrent
Imports Newtonsoft.Json
Imports System.Net.Sockets

Public Module xWeb
    ''' <summary>
    ''' Downloads the requested resource as a System.String. The resource to download is specified as a System.String containing the URI.
    ''' </summary>
    ''' <param name="Address">A System.String containing the URI.</param>
    ''' <returns>Returns a System.String containing the requested resource</returns>
    ''' <exception cref="WebException">
    ''' The URI formed by combining BaseAddress and address is invalid.
    ''' -or- An error occurred while downloading the resource.
    ''' </exception>
    Public Function DownloadString(ByVal Address As String, Optional UserAgent As String = "", Optional Timeout As Integer = 60000, Optional CacheControl As String = "", Optional Library As String = "", Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As String
        Try
            Logger.Log("Enter")
            ' The lambda takes the fallback flag so the same call can be repeated against the
            ' IP-based URL. Because MyWebClient keys clients by Host as well, the fallback attempt
            ' uses a different cached client than the first.
            Dim Download = Function(UseAlternate As Boolean) MyWebClient(Timeout, "", UserAgent, CacheControl, DetermineHost(Address, AlternateIP, UseAlternate)).DownloadString(DetermineURL(Address, AlternateIP, UseAlternate))
            Try
                ' The first attempt honours the caller's UseAlternateIP, so a caller can go
                ' straight to the IP.
                Return Download(UseAlternateIP)
            Catch ex As System.Net.WebException
                ' The Catch above takes only WebException, so other failures skip the fallback and
                ' go to the outer handler. The retry happens at most once, and only when an IP was
                ' given, the first try used the name, and the message reports a name-resolution
                ' failure; every other case rethrows unchanged.
                If AlternateIP = "" Then Throw
                If UseAlternateIP Then Throw 'second time through
                ' Lowercasing the message makes the prefix check case-independent; the prefix
                ' itself is already lowercase.
                If Not ex.Message.ToLower.StartsWith("the remote name could not be resolved:") Then Throw
                Logger.Log("DNS Error: " & ex.Message)
                Logger.Log("DNS Fallback to IP: " & AlternateIP)
                ' A failure of this second attempt is not retried; it propagates to the outer
                ' Catch, which logs it with the original Address.
                Return Download(True)
            End Try
        Catch ex As Exception
            ' Throw without an argument keeps the original stack trace; the Finally still logs
            ' Exit afterwards.
            Logger.LogException_LogOnly(ex)
            Logger.Log("URL: " & Address)
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Same single DNS fallback as DownloadString, returning the raw body bytes. Here the inner
    ''' Catch takes any Exception, so non-web errors also reach the message check and are rethrown
    ''' unless the message matches.
    ''' </summary>
    Public Function DownloadData(ByVal Address As String, Optional UserAgent As String = "", Optional Timeout As Integer = 60000, Optional CacheControl As String = "", Optional Library As String = "", Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As Byte()
        Try
            Logger.Log("Enter")
            Dim Download = Function(UseAlternate As Boolean) MyWebClient(Timeout, "", UserAgent, CacheControl, DetermineHost(Address, AlternateIP, UseAlternate)).DownloadData(DetermineURL(Address, AlternateIP, UseAlternate))
            Try
                Return Download(UseAlternateIP)
            Catch ex As Exception
                If AlternateIP = "" Then Throw
                If UseAlternateIP Then Throw 'second time through
                If Not ex.Message.ToLower.StartsWith("the remote name could not be resolved:") Then Throw
                Logger.Log("DNS Error: " & ex.Message)
                Logger.Log("DNS Fallback to IP: " & AlternateIP)
                Return Download(True)
            End Try
        Catch ex As Exception
            Logger.LogException_LogOnly(ex)
            Logger.Log("URL: " & Address)
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Writes the response to FileName. The default timeout is 120000 ms, twice the other
    ''' downloads. No user agent or cache header is set, so these requests share a client keyed with
    ''' empty header values.
    ''' </summary>
    Public Sub DownloadFile(ByVal Address As String, ByVal FileName As String, Optional Timeout As Integer = 120000, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False)
        Try
            Logger.Log("Enter")
            Dim Download = Sub(UseAlternate As Boolean) MyWebClient(Timeout, "", "", "", DetermineHost(Address, AlternateIP, UseAlternate)).DownloadFile(DetermineURL(Address, AlternateIP, UseAlternate), FileName)
            Try
                Download(UseAlternateIP)
            Catch ex As Exception
                If AlternateIP = "" Then Throw
                If UseAlternateIP Then Throw 'second time through
                If Not ex.Message.ToLower.StartsWith("the remote name could not be resolved:") Then Throw
                Logger.Log("DNS Error: " & ex.Message)
                Logger.Log("DNS Fallback to IP: " & AlternateIP)
                Download(True)
            End Try
        Catch ex As Exception
            Logger.LogException_LogOnly(ex)
            Logger.Log("URL: " & Address)
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the body of the error response carried by a WebException as text. The stream and
    ''' reader are disposed on every path, and on failure the value returned by LogException_LogOnly
    ''' is thrown.
    ''' </summary>
    Private Function GetResponseString(ByVal WebEx As WebException) As String
        Try
            Logger.Log("Enter")
            Using str = WebEx.Response.GetResponseStream
                Using str2 = New StreamReader(str)
                    Return str2.ReadToEnd
                End Using
            End Using
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex)
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Sends the form collection with WebClient's default method (POST), using the same one-retry
    ''' name-resolution fallback as the downloads.
    ''' </summary>
    Public Function UploadValues(ByVal Address As String, ByVal Data As System.Collections.Specialized.NameValueCollection, Optional Timeout As Integer = 60000, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As Byte()
        Try
            Logger.Log("Enter")
            Dim Upload = Function(UseAlternate As Boolean) MyWebClient(Timeout, "", "", "", DetermineHost(Address, AlternateIP, UseAlternate)).UploadValues(DetermineURL(Address, AlternateIP, UseAlternate), Data)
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

    ''' <summary>
    ''' Overload that lets the caller choose the HTTP method, such as "PUT"; otherwise identical to
    ''' the overload above.
    ''' </summary>
    Public Function UploadValues(ByVal Address As String, ByVal Method As String, ByVal Data As System.Collections.Specialized.NameValueCollection, Optional Timeout As Integer = 60000, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As Byte()
        Try
            Logger.Log("Enter")
            Dim Upload = Function(UseAlternate As Boolean) MyWebClient(Timeout, "", "", "", DetermineHost(Address, AlternateIP, UseAlternate)).UploadValues(DetermineURL(Address, AlternateIP, UseAlternate), Method, Data)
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

    ''' <summary>
    ''' Short form of POST: no caller-supplied client, default Library, and empty, zero or false
    ''' values dropped before sending.
    ''' </summary>
    Public Function POST_Core(ByVal Data As solvodexDictionary, ByVal Address As String, Optional Timeout As Integer = 45000, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As solvodexDictionary
        Return POST(Data, Address, Timeout, , Nothing, True, AlternateIP, UseAlternateIP)
    End Function

    ''' <summary>
    ''' Posts a solvodexDictionary as form fields and parses the reply back into a
    ''' solvodexDictionary. A supplied Client is used as it is, with its headers and timeout
    ''' untouched. When Client is Nothing, a cached client from MyWebClient is used.
    ''' </summary>
    Public Function POST(ByRef Data As solvodexDictionary, ByVal Address As String, Optional Timeout As Integer = 45000, Optional ByVal Library As String = "", Optional ByRef Client As xWebClient = Nothing, Optional ByVal Remove_EmptyZeroFalse_Values As Boolean = True, Optional ByVal AlternateIP As String = "", Optional UseAlternateIP As Boolean = False) As solvodexDictionary
        Try
            Logger.Log("Enter")
            ' A supplied client is never reconfigured here, so it cannot carry the Host header the
            ' IP-based URL needs. This combination is therefore refused before any request is
            ' sent.
            If UseAlternateIP AndAlso Client IsNot Nothing Then Throw New Exception("cannot use Alternate IP with provided web client")
            ' The request is built from a copy filtered by Remove_EmptyZeroFalse_Values, so Data
            ' itself is not changed. The Using disposes the copy on every exit, including after
            ' the Return inside it.
            Using POSTData_ As solvodexDictionary = Data.ToCopy(Remove_EmptyZeroFalse_Values)
                Dim POSTData As System.Collections.Specialized.NameValueCollection = POSTData_.ToNameValueCollection
                ' If picks the supplied client when present. The URL still goes through
                ' DetermineURL, which leaves it unchanged unless the fallback flag is set.
                Dim Upload = Function(ByRef LocalClient As xWebClient, UseAlternate As Boolean) If(LocalClient Is Nothing, MyWebClient(Timeout, "", "", "", DetermineHost(Address, AlternateIP, UseAlternate)), LocalClient).UploadValues(DetermineURL(Address, AlternateIP, UseAlternate), "POST", POSTData)
                Dim ResponseBytes As Byte()
                Try
                    ResponseBytes = Upload(Client, UseAlternateIP)
                Catch ex As Exception
                    If AlternateIP = "" Then Throw
                    If UseAlternateIP Then Throw 'second time through
                    If Client IsNot Nothing Then Throw 'a provided client cannot carry the Host header
                    If Not ex.Message.ToLower.StartsWith("the remote name could not be resolved:") Then Throw
                    Logger.Log("DNS Error: " & ex.Message)
                    Logger.Log("DNS Fallback to IP: " & AlternateIP)
                    ResponseBytes = Upload(Client, True)
                End Try
                ' Wipe runs only after an upload has returned and before parsing; if both upload
                ' attempts throw, this line is skipped.
                POSTData.Wipe
                Try
                    ' The reply must parse as a solvodexDictionary. If it does not, the raw bytes
                    ' are logged as text before the error is rethrown.
                    Return New solvodexDictionary(ResponseBytes)
                Catch ex As Exception
                    Logger.LogException_LogOnly(ex)
                    Logger.Log("Bytes: " & ResponseBytes.GetString)
                    Throw
                End Try
            End Using
        Catch ex As Exception
            Logger.LogException_LogOnly(ex)
            Logger.Log("URL: " & Address)
            Throw
        Finally
            Logger.Log("Exit")
        End Try
    End Function

    ''' <summary>
    ''' Returns URL unchanged unless an alternate IP is both given and requested. Otherwise the
    ''' first occurrence of the URL's host name is replaced by AlternateIP, keeping scheme, port and
    ''' path. An unparsable URL makes the Uri constructor throw, which is logged and rethrown.
    ''' </summary>
    Private Function DetermineURL(ByVal URL As String, ByVal AlternateIP As String, ByVal UseAlternateIP As Boolean) As String
        Try
            If AlternateIP = "" Then Return URL
            If Not UseAlternateIP Then Return URL
            Return URL.xReplaceFirst(New Uri(URL).Host, AlternateIP)
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex)
        End Try
    End Function

    ''' <summary>
    ''' Works under the same two conditions as DetermineURL. It returns the host name to send as the
    ''' Host header when the URL was rewritten to the IP, and "" otherwise, which MyWebClient treats
    ''' as "leave the header alone".
    ''' </summary>
    Private Function DetermineHost(ByVal URL As String, ByVal AlternateIP As String, ByVal UseAlternateIP As Boolean) As String
        Try
            If AlternateIP = "" Then Return ""
            If Not UseAlternateIP Then Return ""
            Return New Uri(URL).Host
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a client cached per thread and per combination of settings, so threads never share
    ''' an instance through this property. Non-empty header values are written on each call; since
    ''' they are part of the key, this repeats the values the cached client already holds.
    ''' </summary>
    Private ReadOnly Property MyWebClient(ByVal Timeout As Integer, ByVal ContentType As String, ByVal UserAgent As String, ByVal CacheControl As String, ByVal Host As String) As xWebClient
        Get
            ' Static local that lives for the process and gains one entry per new thread and
            ' settings combination; this code never removes entries.
            Static MyClients As New ConcurrentDictionary(Of String, xWebClient)
            ' Each part is wrapped in brackets before joining. For example, thread 7 and timeout
            ' 60000 contribute "[7]" and "[60000]", and each empty header contributes "[]", so
            ' settings cannot run together into the same key.
            Dim ClientID As String = {System.Threading.Thread.CurrentThread.ManagedThreadId.ToString, Timeout.ToString, ContentType, UserAgent, CacheControl, Host}.ToList.ConvertAll(Of String)(Function(x) String.Format("[{0}]", x)).ToJoin_()
            Dim MyClient As xWebClient = Nothing
            ' Only the current thread uses keys holding its own thread id, so lookup-then-add does
            ' not compete with other threads for a key. The update function would simply store the
            ' new client.
            If Not MyClients.TryGetValue(ClientID, MyClient) Then
                Logger.Log("MyClients.Count: " & MyClients.Count)
                Logger.Log("Adding New Client: " & ClientID)
                MyClient = New xWebClient(Timeout)
                Call MyClients.AddOrUpdate(ClientID, MyClient, Function(Key As String, OldValue As xWebClient) CType(MyClient, xWebClient))
            End If
            If ContentType <> "" Then MyClient.Headers.Item(HttpRequestHeader.ContentType) = ContentType
            If UserAgent <> "" Then MyClient.Headers.Item(HttpRequestHeader.UserAgent) = UserAgent
            If CacheControl <> "" Then MyClient.Headers.Item(HttpRequestHeader.CacheControl) = CacheControl
            If Host <> "" Then MyClient.Headers.Item(HttpRequestHeader.Host) = Host
            ' Given the per-thread key, this is the same instance that MyClient refers to.
            Return MyClients.Item(ClientID)
        End Get
    End Property

    ''' <summary>
    ''' Builds a fresh, uncached client with the same header rules as MyWebClient, so each call gets
    ''' its own instance.
    ''' </summary>
    Private ReadOnly Property MyWebClientAsync(ByVal Timeout As Integer, ByVal ContentType As String, ByVal UserAgent As String, ByVal CacheControl As String, ByVal Host As String) As xWebClient
        Get
            Dim Client As New xWebClient(Timeout)
            If ContentType <> "" Then Client.Headers.Item(HttpRequestHeader.ContentType) = ContentType
            If UserAgent <> "" Then Client.Headers.Item(HttpRequestHeader.UserAgent) = UserAgent
            If CacheControl <> "" Then Client.Headers.Item(HttpRequestHeader.CacheControl) = CacheControl
            If Host <> "" Then Client.Headers.Item(HttpRequestHeader.Host) = Host
            Return Client
        End Get
    End Property

    ''' <summary>
    ''' Sets ServicePointManager.SecurityProtocol process-wide and reports whether TLS 1.2 ended up
    ''' enabled. The Static TlsConfigured keeps its value across calls. Once it is downgraded to
    ''' Tls, every later call, including each xWebClient construction, reapplies Tls instead of
    ''' trying Tls12.
    ''' </summary>
    Public Function TryConfigureTls12() As Boolean
        Try
            'Config TLS, defaulting to most secure setting
            Static TlsConfigured As SecurityProtocolType = SecurityProtocolType.Tls12
            Try
                System.Net.ServicePointManager.SecurityProtocol = TlsConfigured
                'Downgrade in the event of really ancient OS version (6.0 and below)
                If (System.Net.ServicePointManager.SecurityProtocol And System.Net.SecurityProtocolType.Tls12) = System.Net.SecurityProtocolType.Tls12 AndAlso {PlatformID.Unix, PlatformID.MacOSX}.NotIn(System.Environment.OSVersion.Platform) Then
                    ' Major plus Minor/10 folds the version into one number: 6.0 gives 6.0 and
                    ' downgrades, while 6.1 gives 6.1 and keeps TLS 1.2.
                    If (Environment.OSVersion.Version.Major + Environment.OSVersion.Version.Minor / 10) <= 6.0 Then
                        Logger.Log($"Detected OS Version <= 6.0 ({Environment.OSVersion.VersionString})")
                        TlsConfigured = System.Net.SecurityProtocolType.Tls
                        System.Net.ServicePointManager.SecurityProtocol = TlsConfigured
                    End If
                End If
            Catch ex As Exception
                Logger.LogException_LogOnly(ex)
                ' If assigning TLS 1.2 throws, the same downgrade to Tls is stored and applied.
                TlsConfigured = SecurityProtocolType.Tls
                System.Net.ServicePointManager.SecurityProtocol = TlsConfigured
            End Try
            Logger.Log("SecurityProtocol: " & System.Net.ServicePointManager.SecurityProtocol.ToString)
            ' True only when the Tls12 flag is present in the final value, so after a downgrade
            ' this returns False.
            Return (System.Net.ServicePointManager.SecurityProtocol And System.Net.SecurityProtocolType.Tls12) = System.Net.SecurityProtocolType.Tls12
        Catch ex As Exception
            Throw Logger.LogException_LogOnly(ex)
        End Try
    End Function

    ''' <summary>
    ''' WebClient subclass that carries a fixed timeout and keep-alive choice into each request it
    ''' creates and records the status code of the last response obtained without an exception.
    ''' </summary>
    Public Class xWebClient
        Inherits WebClient

        ''' <summary>
        ''' Off by default, which also makes requests use HTTP/1.0.
        ''' </summary>
        Public KeepAlive As Boolean = False
        ''' <summary>
        ''' Zero means unset, because GetWebRequest copies this to the request only when it is
        ''' nonzero.
        ''' </summary>
        Public ContentLength As Long
        Dim MyTimeout As Integer

        Public StatusCode As HttpStatusCode

        ''' <summary>
        ''' Each construction reapplies the TLS setting and clears the process-wide default proxy.
        ''' Any WebRequest created afterwards without its own proxy connects directly.
        ''' </summary>
        Public Sub New(ByVal Timeout As Integer)
            MyTimeout = Timeout
            TryConfigureTls12()
            WebRequest.DefaultWebProxy = Nothing
        End Sub

        ''' <summary>
        ''' Lets WebClient build the HttpWebRequest, logs its headers, then overrides timeout,
        ''' keep-alive, protocol version and redirect handling. The cast requires an http or https
        ''' address.
        ''' </summary>
        Protected Overrides Function GetWebRequest(ByVal Address As System.Uri) As System.Net.WebRequest
            Dim request As HttpWebRequest = CType(MyBase.GetWebRequest(Address), HttpWebRequest)
            For i = 0 To request.Headers.Count - 1
                Logger.Log(F("[Header {0}] {1}: {2}", {i, request.Headers.Keys(i), request.Headers(i)}))
            Next
            ' Comparing a Long with Nothing compares it with 0, so the length is applied only when
            ' nonzero.
            If ContentLength <> Nothing Then request.ContentLength = ContentLength
            request.Timeout = MyTimeout
            request.KeepAlive = KeepAlive
            ' HTTP/1.1 is used only with keep-alive; otherwise HTTP/1.0 is requested.
            If KeepAlive Then
                request.ProtocolVersion = HttpVersion.Version11
            Else
                request.ProtocolVersion = HttpVersion.Version10
            End If
            request.AllowAutoRedirect = True

            Logger.Log(F("Timeout: {0}, KA: {1}, PV: {2}", {request.Timeout, request.KeepAlive, request.ProtocolVersion}))
            Return request
        End Function

        ''' <summary>
        ''' StatusCode is set only when the base call returns. When it throws, for example on an
        ''' error status, StatusCode keeps its previous value.
        ''' </summary>
        Protected Overrides Function GetWebResponse(ByVal Request As System.Net.WebRequest) As System.Net.WebResponse
            Try
                Dim response As HttpWebResponse = CType(MyBase.GetWebResponse(Request), HttpWebResponse)
                StatusCode = response.StatusCode
                Return response
            Catch ex As Exception
                Throw ex
            End Try
        End Function

    End Class

End Module
