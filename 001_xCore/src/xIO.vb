Imports System.IO

''' <summary>File helpers and the .NET Framework version used to pick update builds.</summary>
Public Module xIO
    ''' <summary>"v4.5" when the 4.5 (or later) framework is running, else "v4.0".</summary>
    Public Function GetLatestDotNetVersion() As String
        ' AssemblyMetadataAttribute first shipped with .NET Framework 4.5.
        If Type.GetType("System.Reflection.AssemblyMetadataAttribute", False) IsNot Nothing Then Return solvodexCore.Framework_v45
        Return solvodexCore.Framework_v40
    End Function

    Public Function FileExists(ByVal FileName As String) As Boolean
        Return File.Exists(FileName)
    End Function

    ''' <summary>Throws FileNotFoundException with Format ({0} = the file name) when it is missing.</summary>
    Public Sub FileExists_ThrowException(ByVal FileName As String, ByVal Format As String)
        If Not File.Exists(FileName) Then Throw New FileNotFoundException(solvodexCore.F(Format, FileName), FileName)
    End Sub

    Public Sub DeleteFile(ByVal FileName As String)
        If File.Exists(FileName) Then File.Delete(FileName)
    End Sub
End Module
