' Defines the response envelope that API calls return and the base clients that send JSON
' requests. ApiHttpClient.ProcessRequest serializes a request, posts it to the host with the
' configured timeout and alternate IP, and deserializes the reply into the caller's type.
' ApiClient.InternalErrorResponse builds a local error reply of the same shape.
Imports System.Web
Imports xCore.xGateway

Namespace xAPI
Public Class ApiResponse(Of T)
    Public xResult As String
    Public xRefNum As String
    Public ReadOnly xAssemblyVersion As String = "2.17.2008.2708"
    Public xStatus As String
    Public xError As String
    Public xResultData As T

    Public Sub New()
        ' The reference number is a GUID with its hyphens removed, lowercased and passed through
        ' xLeft(8). Logging it links a reply to its log lines.
        xRefNum = Guid.NewGuid().ToString().Replace("-", "").ToLower().xLeft(8)
        modLogger.Logger.Log("Response RefNum: " & xRefNum)
        xResult = "S"
        xStatus = "Success"
        xError = ""
    End Sub
    Public Sub New(Ex As Exception)
        ' Chaining to the default constructor means an error reply also gets, and logs, a
        ' reference number.
        Me.New()
        xResult = "E"
        xStatus = "Error"
        xError = Ex.Message
        modLogger.Logger.LogException_LogOnly(Ex, "")
    End Sub
    Public Sub New(ResultData As T)
        Me.New()
        xResult = "S"
        xStatus = "Success"
        xError = ""
        Me.xResultData = ResultData
    End Sub

    Public ReadOnly Property xFormattedResponse As String
        Get
            Return String.Format("{0}{1} {2}", xStatus, IIfNotNull(": ", xError, ""), IIfNotNull("(", xRefNum, ")"))
        End Get
    End Property
End Class

Public MustInherit Class ApiClient
    Protected Timeout As Integer = 20000

    Protected Shared Function InternalErrorResponse(Of V, T As ApiResponse(Of V))(ErrorMessage As String) As T
        ' A JSON round trip turns the ApiResponse(Of V) into the derived type T, carrying over
        ' xResult, xStatus and xError. The initializer runs the default constructor, so a new
        ' reference number is created and logged.
        Return ToJSON(New ApiResponse(Of V) With {.xResult = "E", .xStatus = "Error", .xError = ErrorMessage}, "").DeserializeJSON(Of T)
    End Function
End Class

Public MustInherit Class ApiHttpClient : Inherits ApiClient

    'Constructor
    Protected Sub New()

    End Sub

#Region " Variables "
    Protected Host As eHost = eHost.API
    Protected Property AlternateIP As String = ""
    Protected Property UseAlternateIP As Boolean = False
#End Region

#Region " Methods "
    Protected Function ProcessRequest(Of T)(Request As IApiRequest, UrlPath As String) As T
        Try
            Dim RequestJson As String = Request.ToJSON("")
            Dim ResponseJson As String = xWeb.UploadString(URL(Host, UrlPath), RequestJson, "application/json", Timeout, False, AlternateIP, UseAlternateIP)
            Return ResponseJson.DeserializeJSON(Of T)()
        Catch ex As Exception
            ' Logs the failure and throws whatever LogException_LogOnly returns, so the caller
            ' still sees an exception.
            Throw modLogger.Logger.LogException_LogOnly(ex, "")
        End Try
    End Function
#End Region
End Class
End Namespace
