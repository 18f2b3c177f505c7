Option Compare Text

Imports xCore.solvodexCore

Namespace solvodexParse
Partial Public Module solvodexParse
    ''' <summary>
    ''' Track 1 from raw swipe data: from '%' up to and including the next '?' (or up to ';').
    ''' Without a '%', a text holding '^' is taken as track 1. "" when there is none.
    ''' </summary>
    Public Function GetTrack1(ByVal Magstripe As String) As String
        Dim Track As String = TrackFrom(Nz(Magstripe, "").Trim, "%"c, "^")
        Dim EndSentinel As Integer = Track.IndexOf("?"c)
        If EndSentinel >= 0 Then Return Track.Substring(0, EndSentinel + 1)
        Dim Track2Start As Integer = Track.IndexOf(";"c)
        If Track2Start >= 0 Then Return Track.Substring(0, Track2Start)
        Return Track
    End Function

    ''' <summary>
    ''' Track 2 from raw swipe data: from ';' up to and including the next '?'. Without a ';', the
    ''' part holding '=' (after any track 1) is taken. "" when there is none.
    ''' </summary>
    Public Function GetTrack2(ByVal Magstripe As String) As String
        Magstripe = Nz(Magstripe, "").Trim
        Dim Rest As String = Magstripe
        Dim Track1 As String = GetTrack1(Magstripe)
        If Track1 <> "" Then Rest = Magstripe.Substring(Magstripe.IndexOf(Track1, StringComparison.Ordinal) + Track1.Length)
        Dim Track As String = TrackFrom(Rest, ";"c, "=")
        Dim EndSentinel As Integer = Track.IndexOf("?"c)
        If EndSentinel >= 0 Then Track = Track.Substring(0, EndSentinel + 1)
        Return Track.Trim
    End Function

    ''' <summary>Text from StartSentinel on; without one, all of it when it holds Marker, else "".</summary>
    Private Function TrackFrom(ByVal Text As String, ByVal StartSentinel As Char, ByVal Marker As String) As String
        Dim Start As Integer = Text.IndexOf(StartSentinel)
        If Start >= 0 Then Return Text.Substring(Start)
        Return If(Text.Contains(Marker), Text, "")
    End Function

    ''' <summary>
    ''' Keeps the usable tracks of raw swipe data and returns them joined (track 1 then track 2).
    ''' A track whose card number fails the Luhn check is dropped unless SkipLuhnCheck or
    ''' IsGiftCommand is set (masked numbers are not checked). An incomplete track 2 is kept only
    ''' with KeepInvalidTrack2 or IsGiftCommand. Returns "" when no track is left.
    ''' </summary>
    Public Function ParseMagstripe(ByVal Magstripe As String, ByVal KeepInvalidTrack2 As Boolean, ByVal SkipLuhnCheck As Boolean, ByVal IsGiftCommand As Boolean) As String
        Dim LuhnOK = Function(Track As String) As Boolean
                         If SkipLuhnCheck OrElse IsGiftCommand Then Return True
                         Dim CardNumber As String = ParseCardNumber(Track)
                         If CardNumber.ContainsNonNumeric Then Return True
                         Return solvodexValidate.CreditCard.LuhnCheck(CardNumber)
                     End Function

        Dim Track1 As String = GetTrack1(Magstripe)
        Dim Track2 As String = GetTrack2(Magstripe)

        If Not (ValidTrack1(Track1) AndAlso LuhnOK(Track1)) Then Track1 = ""

        Dim Track2Usable As Boolean = ValidTrack2(Track2) OrElse ((KeepInvalidTrack2 OrElse IsGiftCommand) AndAlso PartialValidTrack2(Track2))
        If Not (Track2Usable AndAlso LuhnOK(Track2)) Then Track2 = ""

        Return Track1 & Track2
    End Function

    ''' <summary>
    ''' Card number of track 1 (between "%B" and '^') or else of track 2 (before '='). "" when
    ''' neither is present.
    ''' </summary>
    Public Function ParseCardNumber(ByVal Magstripe As String) As String
        Dim Track1 As String = GetTrack1(Magstripe)
        If Track1.Contains("^") Then
            Dim Number As String = Track1.Split("^"c)(0).TrimStart("%"c)
            If Number.StartsWith("B") Then Number = Number.Substring(1)
            Return Number.Replace(" ", "")
        End If
        Dim Track2 As String = GetTrack2(Magstripe)
        If Track2.Contains("=") Then Return Track2.Split("="c)(0).TrimStart(";"c).Replace(" ", "")
        Return ""
    End Function

    ''' <summary>Expiry (YYMM on the track) as MMYY, e.g. "2512" gives "1225"; "Invalid" when unreadable.</summary>
    Public Function ParseExpiration(ByVal Magstripe As String) As String
        Dim YYMM As String = TrackDataAfterNumber(Magstripe).xLeft(4)
        If YYMM.Length <> 4 OrElse Not IsNumeric_0to9(YYMM) Then Return "Invalid"
        Dim Month As Integer = CInt(YYMM.Substring(2, 2))
        If Month < 1 OrElse Month > 12 Then Return "Invalid"
        Return YYMM.Substring(2, 2) & YYMM.Substring(0, 2)
    End Function

    ''' <summary>The three digits after the expiry, e.g. "201"; "" when absent.</summary>
    Public Function ParseServiceCode(ByVal Magstripe As String) As String
        Dim Code As String = TrackDataAfterNumber(Magstripe).xMid(5, 3)
        Return If(Code.Length = 3 AndAlso IsNumeric_0to9(Code), Code, "")
    End Function

    ''' <summary>Number of times Find occurs in Text (without overlaps).</summary>
    Public Function InStrCount(ByVal Text As String, ByVal Find As String) As Integer
        If Nz(Text, "") = "" OrElse Nz(Find, "") = "" Then Return 0
        Dim Count As Integer = 0
        Dim Index As Integer = Text.IndexOf(Find, StringComparison.Ordinal)
        While Index >= 0
            Count += 1
            Index = Text.IndexOf(Find, Index + Find.Length, StringComparison.Ordinal)
        End While
        Return Count
    End Function

    ''' <summary>Track 1 text after the name ("YYMM" + service code...), else track 2 text after '='.</summary>
    Private Function TrackDataAfterNumber(ByVal Magstripe As String) As String
        Dim Track1 As String = GetTrack1(Magstripe)
        If InStrCount(Track1, "^") > 1 Then Return Track1.Split("^"c)(2)
        Dim Track2 As String = GetTrack2(Magstripe)
        If Track2.Contains("=") Then Return Track2.Split("="c)(1)
        Return ""
    End Function
End Module
End Namespace
