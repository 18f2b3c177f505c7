''' <summary>
''' Revision suffix and patch number constants for the core version.
''' </summary>
Public Module xBuildRevision
    Public Const MyAssemblyVersionCore_BuildRevision As String = ".2008.2708"
    Public Const MyAssemblyVersionCore_Patch As Integer = 20082708
End Module
