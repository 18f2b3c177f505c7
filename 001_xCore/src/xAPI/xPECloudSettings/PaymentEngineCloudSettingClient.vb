' Client for the payment engine settings endpoints: load, save, list and delete. Each method logs
' entry and exit, posts through ProcessRequest on its own "pesettings" path, and on any failure
' returns an error reply of its response type instead of throwing. Callers must therefore check
' the reply's result field. An exception raised inside ProcessRequest is logged there and again
' here.
Imports System.Web
Imports xCore.xGateway

Namespace xAPI.xPECloudSettings
Public Class PaymentEngineCloudSettingClient : Inherits ApiHttpClient

#Region " Constructor "
    Public Sub New()
        ' Matches the ApiClient default, so both constructors end up with 20000.
        Timeout = 20000
    End Sub

    ''' <summary>
    ''' Every request from this instance is sent with StaticIP as the alternate IP and
    ''' UseAlternateIP set, both handed to xWeb.UploadString.
    ''' </summary>
    Public Sub New(StaticIP As String)
        Me.New()
        Me.AlternateIP = StaticIP
        Me.UseAlternateIP = True
    End Sub
#End Region

#Region " Methods "

#Region " Transaction APIs "

    Public Function LoadSettings(Request As LoadSettingsRequest) As LoadSettingsResponse
        Try
            modLogger.Logger.Log("Enter")
            Return ProcessRequest(Of LoadSettingsResponse)(Request, "pesettings/load")
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
            ' The first type argument is the payload type of the error reply before conversion:
            ' solvodexDictionary for load and save, List(Of String) for list, String for delete.
            Return InternalErrorResponse(Of solvodexDictionary, LoadSettingsResponse)(ex.Message)
        Finally
            ' Finally runs on both the success and the error path, so every "Enter" log line gets
            ' a matching "Exit".
            modLogger.Logger.Log("Exit")
        End Try
    End Function

    Public Function SaveSettings(Request As SaveSettingsRequest) As SaveSettingsResponse
        Try
            modLogger.Logger.Log("Enter")
            Return ProcessRequest(Of SaveSettingsResponse)(Request, "pesettings/save")
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
            Return InternalErrorResponse(Of solvodexDictionary, SaveSettingsResponse)(ex.Message)
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Function

    Public Function ListSettings(Request As ListSettingsRequest) As ListSettingsResponse
        Try
            modLogger.Logger.Log("Enter")
            Return ProcessRequest(Of ListSettingsResponse)(Request, "pesettings/list")
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
            Return InternalErrorResponse(Of List(Of String), ListSettingsResponse)(ex.Message)
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Function

    Public Function DeleteSettings(Request As DeleteSettingsRequest) As DeleteSettingsResponse
        Try
            modLogger.Logger.Log("Enter")
            Return ProcessRequest(Of DeleteSettingsResponse)(Request, "pesettings/delete")
        Catch ex As Exception
            modLogger.Logger.LogException_LogOnly(ex, "")
            Return InternalErrorResponse(Of String, DeleteSettingsResponse)(ex.Message)
        Finally
            modLogger.Logger.Log("Exit")
        End Try
    End Function

#End Region

#End Region
End Class
End Namespace
