''' <summary>
''' Exposes the version, directory and product name from ApplicationBase.Info.
''' </summary>
Public Class xApplicationInfo
    ''' <summary>
    ''' Each property reads this object's Info, which describes the running application's assembly.
    ''' </summary>
    Dim MyApplication As New Microsoft.VisualBasic.ApplicationServices.ApplicationBase

    Public Sub New()

    End Sub
    Public ReadOnly Property Version As Version
        Get
            ' This is the assembly's version number.
            Return MyApplication.Info.Version
        End Get
    End Property
    Public ReadOnly Property DirectoryPath As String
        Get
            ' This is the folder that contains the application's assembly.
            Return MyApplication.Info.DirectoryPath
        End Get
    End Property
    Public ReadOnly Property ProductName As String
        Get
            ' This comes from the assembly's product attribute.
            Return MyApplication.Info.ProductName
        End Get
    End Property
End Class
