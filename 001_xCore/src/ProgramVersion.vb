' Parses program version strings such as "1.2.3_x86_v4.0-rc" into number, OS, .NET and
' release-type fields, writes them back with ToString, and compares them. Equals checks all four
' fields, while > and < compare only the dotted number and throw unless the other three fields
' agree. Option Compare Text makes every = and <> string comparison here case-insensitive.
Option Compare Text

Public Structure ProgramVersion
    Private Const Friendly_x86 As String = "32 Bit [x86]"
    Private Const Friendly_x64 As String = "64 Bit [x64]"
    Private Const Friendly_Net40 As String = ".NET 4.0"
    Private Const Friendly_Net45 As String = ".NET 4.5"

    Public Const ReleaseType_RC = "rc"

    Public VersionNumber As String
    Public OsVersion As String
    Public DotNetVersion As String
    Public ReleaseType As String
    Public IsMono As Boolean

    Sub New(Version As String)
        'Check for mono
        Version = Version.ToLower
        ' The input has already been lowercased, so the fields and ToString come out lowercase.
        ' Any "mono" sets IsMono, but only "mono_" is removed. Example: "Mono_1.2_x64_v45" gives
        ' 1.2, x64, v45 and an empty release type.
        If Version.Contains("mono") Then
            IsMono = True
            Version = Version.Replace("mono_", "")
        End If

        'Parse other values
        Dim Fields() As String = Version.Split("_"c, "-"c)
        If Fields.Length < 3 Then Throw New Exception("Not a valid version format: {" & Version & "}")

        VersionNumber = Fields(0)
        OsVersion = Fields(1)
        DotNetVersion = Fields(2)
        ReleaseType = If(Fields.Length > 3, Fields(3), "")
    End Sub

    ''Example: 1.2.3_x86_v4.0-rc
    Public Overrides Function ToString() As String
        Return (VersionNumber & "_" & OsVersion & "_" & DotNetVersion & If(ReleaseType = "", "", "-" & ReleaseType))
    End Function

    Public Overrides Function Equals(obj As Object) As Boolean
        ' DirectCast throws InvalidCastException for any object that is not a ProgramVersion.
        Dim V = DirectCast(obj, ProgramVersion)
        Return (VersionNumber = V.VersionNumber AndAlso
                OsVersion = V.OsVersion AndAlso
                DotNetVersion = V.DotNetVersion AndAlso
                ReleaseType = V.ReleaseType)
    End Function
    Public Overrides Function GetHashCode() As Integer
        ' The sum is computed in Long so the multiplications cannot overflow. And binds looser
        ' than +, so the whole sum is cut to its low 31 bits, which always fits CInt.
        Return CInt((((17L * 23L + VersionNumber.GetHashCode) * 23L + OsVersion.GetHashCode) * 23L + DotNetVersion.GetHashCode) * 23L + ReleaseType.GetHashCode And 2147483647L)
    End Function

    Public ReadOnly Property FriendlyOsVersion As String
        Get
            Select Case OsVersion
                Case "x86", "x32" : Return Friendly_x86
                Case "x64" : Return Friendly_x64
                ' Unlisted OS values are returned unchanged.
                Case Else : Return OsVersion
            End Select
        End Get
    End Property
    Public ReadOnly Property FriendlyDotNetVersion As String
        Get
            Select Case DotNetVersion
                Case "v40", "v4.0" : Return Friendly_Net40
                Case "v45", "v4.5" : Return Friendly_Net45
                Case Else : Return DotNetVersion
            End Select
        End Get
    End Property
    Public ReadOnly Property FriendlyReleaseType As String
        Get
            Select Case ReleaseType.ToLower
                ' An empty or Nothing release type reads as stable, and unknown types are
                ' title-cased, e.g. "beta" becomes "Beta".
                Case Is = Nothing, "" : Return "Stable"
                Case ReleaseType_RC : Return "Release Candidate"
                Case Else : Return Globalization.CultureInfo.CurrentCulture.TextInfo.ToTitleCase(ReleaseType)
            End Select
        End Get
    End Property

    Public Shared Operator >(ByVal X As ProgramVersion, ByVal Y As ProgramVersion) As Boolean
        If X.OsVersion <> Y.OsVersion OrElse
                X.ReleaseType <> Y.ReleaseType OrElse
                X.DotNetVersion <> Y.DotNetVersion Then Throw New InvalidOperationException("Versions are not compatible")

        ' CInt on each part throws for a non-numeric part such as "1a".
        Dim VerX() As String = X.VersionNumber.Split(CChar("."))
        Dim VerY() As String = Y.VersionNumber.Split(CChar("."))

        ' A missing part counts as 0, so 1.2.1 > 1.2 and 1.2 equals 1.2.0.
        For I As Integer = 0 To Math.Max(VerX.Length, VerY.Length) - 1
            ' Parts are compared as numbers, so 1.10 > 1.9 is True.
            Dim PartX As Integer = If(I < VerX.Length, CInt(VerX(I)), 0), PartY As Integer = If(I < VerY.Length, CInt(VerY(I)), 0)
            If PartX <> PartY Then Return PartX > PartY
        Next
        ' Equal numbers reach this line, so both operators return False for equal versions.
        Return False
    End Operator

    ''' <summary>
    ''' Mirrors &gt; with the comparison reversed; Visual Basic requires the two operators to be
    ''' declared as a pair.
    ''' </summary>
    Public Shared Operator <(ByVal X As ProgramVersion, ByVal Y As ProgramVersion) As Boolean
        If X.OsVersion <> Y.OsVersion OrElse
                X.ReleaseType <> Y.ReleaseType OrElse
                X.DotNetVersion <> Y.DotNetVersion Then Throw New InvalidOperationException("Versions are not compatible")

        Dim VerX() As String = X.VersionNumber.Split(CChar("."))
        Dim VerY() As String = Y.VersionNumber.Split(CChar("."))

        For I As Integer = 0 To Math.Max(VerX.Length, VerY.Length) - 1
            Dim PartX As Integer = If(I < VerX.Length, CInt(VerX(I)), 0), PartY As Integer = If(I < VerY.Length, CInt(VerY(I)), 0)
            If PartX <> PartY Then Return PartX < PartY
        Next
        Return False
    End Operator

End Structure
