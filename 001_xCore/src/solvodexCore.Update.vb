Option Compare Text

Imports System.IO

Partial Public Module solvodexCore

    ''' <summary>
    ''' Host passed to xGateway.modGateway.URL when GetVersions asks for the published version list.
    ''' </summary>
    Private MyHost As xGateway.eHost = xGateway.eHost.API

#Region "Update (Winforms)"

    ''' <summary>
    ''' MyLatestDotNetVersion is filled once from xIO.GetLatestDotNetVersion by UpdateAvalible or
    ''' GetVersions and then reused. A non-empty MyLatestStableVersion is returned by
    ''' GetApplicationLatestStableVersion without any request.
    ''' </summary>
    Private MyLatestStableVersion As String = "",
            MyLatestDotNetVersion As String = ""

    Public Sub ProgramUpdate()
        Try
            Logger.Log("Enter")
            Dim DownloadURL As String = xGateway.modGateway.URL(xGateway.eHost.CDN, "dl/")
            Dim UpdaterFile As String = "updater.exe"
            ' Normalizes the product name for the updater argument, e.g. "My App_test" becomes
            ' "MyApp_test", then "myapp_test", then "myapp".
            Dim ProgramName As String = System.Windows.Forms.Application.ProductName.Replace(" ", "").ToLower().Replace("_test", "")
            Dim UpdaterFolder As String = Path.Combine(ApplicationDirectoryPath(), "Updater")

            If Not Directory.Exists(UpdaterFolder) Then
                Directory.CreateDirectory(UpdaterFolder)
            End If

            xWeb.DownloadFile(DownloadURL & "stable/x86/" & xIO.GetLatestDotNetVersion() & "/" & UpdaterFile, Path.Combine(UpdaterFolder, UpdaterFile), 120000, "", False)
            Process.Start(Path.Combine(UpdaterFolder, UpdaterFile), ProgramName)
            ' The process ends right after launching the updater. A failure before this point goes
            ' to Logger.LogException_MsgBox and the program keeps running.
            Environment.Exit(0)
        Catch ex As Exception
            Logger.LogException_MsgBox(ex, "")
        Finally
            Logger.Log("Exit")
        End Try
    End Sub

    Public Function UpdateAvalible(ProgramName As String) As Boolean
        Try
            If solvodexExtensions.IsNullOrWhiteSpace(MyLatestDotNetVersion) Then
                MyLatestDotNetVersion = xIO.GetLatestDotNetVersion()
            End If
            ' Both sides get the same "_x86_" and .NET suffix, so the comparison turns on the
            ' version numbers. Any exception, such as an unreachable server, yields False.
            Dim LatestVersion As New ProgramVersion(GetApplicationLatestStableVersion(ProgramName) & "_x86_" & MyLatestDotNetVersion)
            Dim CurrentVersion As New ProgramVersion(ApplicationVersion() & "_x86_" & MyLatestDotNetVersion)
            Return LatestVersion > CurrentVersion
        Catch ex As Exception
            Return False
        End Try
    End Function

    Public Function GetApplicationLatestStableVersion(ProgramName As String) As String
        Try
            If MyLatestStableVersion <> "" Then Return MyLatestStableVersion

            Dim Versions As IEnumerable(Of ProgramVersion) = GetVersions(ProgramName.ToLower())
            Return (Versions?.OrderByDescending(Function(V) V.VersionNumber, VersionComparer.Comparer)).FirstOrDefault().VersionNumber
        Catch ex As Exception
            Return ""
        End Try
    End Function

    Private Function GetVersions(ProgramName As String) As IEnumerable(Of ProgramVersion)
        Dim Versions As New HashSet(Of ProgramVersion)
        Try
            Logger.Log("Enter")
            Logger.Log("Software name: " & ProgramName)

            If solvodexExtensions.IsNullOrWhiteSpace(MyLatestDotNetVersion) Then
                MyLatestDotNetVersion = xIO.GetLatestDotNetVersion()
            End If

            Dim Client As New xWeb.xWebClient(12000)
            ' Posts an empty body to the API host's versions/<name> address and splits the reply
            ' on commas.
            For Each Version As String In Client.UploadString(New Uri(xGateway.modGateway.URL(MyHost, String.Format("versions/{0}", ProgramName))), "POST", "").Split(","c)
                Dim Program As New ProgramVersion(Version)
                ' Only stable x86 builds for the latest .NET version are kept, and under Option
                ' Compare Text these checks ignore case. The HashSet keeps entries that are equal
                ' under ProgramVersion's equality only once.
                If Program.FriendlyReleaseType = "Stable" AndAlso Program.OsVersion = "x86" AndAlso Program.DotNetVersion = MyLatestDotNetVersion Then
                    Versions.Add(Program)
                End If
            Next

            Return Versions
        Catch ex As Exception
            Logger.LogException_LogOnly(ex, "")
            ' On failure the caller gets an empty list rather than an exception.
            Return New List(Of ProgramVersion)
        Finally
            Logger.Log("Exit")
        End Try
    End Function

#End Region

End Module
