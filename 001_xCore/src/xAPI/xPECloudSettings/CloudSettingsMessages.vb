Namespace xAPI.xPECloudSettings
''' <summary>Requests and replies of the cloud settings API (pesettings/load|save|list|delete).</summary>
Public Class LoadSettingsRequest
    Implements IApiRequest
    Public xKey As String = ""
    Public Name As String = ""
End Class

Public Class SaveSettingsRequest
    Implements IApiRequest
    Public xKey As String = ""
    Public Name As String = ""
    Public Settings As New solvodexDictionary
End Class

Public Class ListSettingsRequest
    Implements IApiRequest
    Public xKey As String = ""
End Class

Public Class DeleteSettingsRequest
    Implements IApiRequest
    Public xKey As String = ""
    Public Name As String = ""
End Class

''' <summary>xResultData holds the loaded settings.</summary>
Public Class LoadSettingsResponse : Inherits ApiResponse(Of solvodexDictionary)
End Class

''' <summary>xResultData holds the settings as saved.</summary>
Public Class SaveSettingsResponse : Inherits ApiResponse(Of solvodexDictionary)
End Class

''' <summary>xResultData holds the names of the saved settings.</summary>
Public Class ListSettingsResponse : Inherits ApiResponse(Of List(Of String))
End Class

''' <summary>xResultData holds the name that was deleted.</summary>
Public Class DeleteSettingsResponse : Inherits ApiResponse(Of String)
End Class
End Namespace
