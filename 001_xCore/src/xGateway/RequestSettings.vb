' Holds the four values that identify a gateway request: a key, an API version, and the calling
' software's name and version. The overloads fill in the software name and version from different
' sources.
Namespace xGateway
Public Class RequestSettings
  Public xKey As String
  Public xVersion As String
  Public xSoftwareName As String
  Public xSoftwareVersion As String


  ''' <summary>
  ''' DebuggerStepThrough makes the debugger step over these constructors instead of into them.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Sub New(ByVal Key As String, ByVal API_Version As String, ByVal SoftwareName As String, ByVal SoftwareVersion As String)
    xKey = Key
    xVersion = API_Version
    xSoftwareName = SoftwareName
    xSoftwareVersion = SoftwareVersion
  End Sub
  ''' <summary>
  ''' Takes the software name from ApplicationInfo.ProductName and the version string from
  ''' ApplicationInfo.Version.ToString.
  ''' </summary>
  <System.Diagnostics.DebuggerStepThrough()> _
  Sub New(ByVal Key As String, ByVal API_Version As String, ByVal ApplicationInfo As Microsoft.VisualBasic.ApplicationServices.AssemblyInfo)
    Me.New(Key, API_Version, ApplicationInfo.ProductName, ApplicationInfo.Version.ToString)
  End Sub
  <System.Diagnostics.DebuggerStepThrough()> _
  Sub New(ByVal Key As String, ByVal API_Version As String)
    ' Identifies the calling software by solvodexCore's product name and version.
    Me.New(Key, API_Version, solvodexCore.ApplicationProductName, solvodexCore.ApplicationVersion)
  End Sub
  ''' <summary>
  ''' Leaves all four fields as Nothing, to be assigned afterwards.
  ''' </summary>
  Sub New()

  End Sub
End Class
End Namespace
