Public Module xVersion
    ''' <summary>
    ''' Evaluates at compile time to "2.17.2008.2708" with the current revision suffix.
    ''' </summary>
    Public Const MyAssemblyVersionCore As String = "2.17" & xBuildRevision.MyAssemblyVersionCore_BuildRevision
    Public Const MyAssemblyCopyrightYear As String = "2019" 'Change at the beginning of each year.

    ''' <summary>
    ''' The payment engine version always equals the core version.
    ''' </summary>
    Public Const MyPaymentEngineAssemblyVersion As String = MyAssemblyVersionCore
End Module
