Namespace xGateway
''' <summary>Field names of gateway report rows.</summary>
Public NotInheritable Class N
    Public Const xVoid As String = "xVoid"
    Public Const xEnteredDate As String = "xEnteredDate"
    Public Const xResponseResult As String = "xResponseResult"
    Public Const xResponseError As String = "xResponseError"
    Public Const xResponseAuthCode As String = "xResponseAuthCode"
    Public Const xResponseAuthAmount As String = "xResponseAuthAmount"
    Public Const xResponseAVSCode As String = "xResponseAVSCode"
    Public Const xResponseCVVCode As String = "xResponseCVVCode"
    Public Const xResponseEMVData As String = "xResponseEMVData"
End Class
End Namespace
