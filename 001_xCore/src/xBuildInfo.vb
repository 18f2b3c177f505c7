''' <summary>
''' Build stamp constants recording the build time and Git reference.
''' </summary>
Public Module xBuildInfo
    Public Const Build_Date As String = "Thu, 27 Aug 2020 20:08:33 -0300"
    Public Const Build_Git_Ref As String = "unknown"
    Public Const Build_Git_SHA As String = "unknown"
End Module
