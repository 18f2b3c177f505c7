' Interprets card input that may be a swipe, a bare card number, a masked number or EMV data.
' CreditCard flags masked input, uses IsMagstripe to detect track data, pulls out the name, number
' and expiration, and enforces length rules. It throws a message on invalid input unless the gift
' checks let it through. The other functions are standalone predicates and converters for tracks,
' tags, tokens and masked swipes. Option Compare Text makes the = tests case-insensitive, but
' String.Contains and Replace stay case-sensitive, hence the ToLower and ToUpper calls.
Option Compare Text

Imports System.Text.RegularExpressions
Imports xCore.solvodexCore

Namespace solvodexParse
Public Module solvodexParse
    Public Function CreditCard(ByVal MagstripeOrCardNumber As String, IsMagstripeField As Boolean, Optional ByVal KeepInvalidTrack2 As Boolean = False, Optional IsGiftCommand As Boolean = False, Optional GiftBINs As String = "", Optional SkipLuhnCheck As Boolean = False) As CreditCards.CreditCardInfo
        Dim Result As New CreditCards.CreditCardInfo With {.GiftBINs = GiftBINs}
        ' A lambda, so IsGiftBIN is evaluated at each use after CardNumber is filled in; Or
        ' evaluates both sides.
        Dim BlockCheck = Function() IsGiftCommand Or Result.IsGiftBIN()
        Dim Type = If(IsMagstripeField, "Trackdata", "Card")
        MagstripeOrCardNumber = Nz(MagstripeOrCardNumber, "").Trim


        ' Five asterisks or five x's in either case mark a masked number, which skips the
        ' minimum-length check and keeps its non-alphanumeric characters.
        If MagstripeOrCardNumber.Contains("*****") OrElse MagstripeOrCardNumber.ToLower.Contains("xxxxx") Then
            Result.Encrypted = True
        End If

        If MagstripeOrCardNumber = "" Then Return Result


        If IsMagstripe(MagstripeOrCardNumber) Then
            If MagstripeOrCardNumber.Length < 15 Then Throw New Exception(F("Invalid {0} (Length={1})", Type, Nz(MagstripeOrCardNumber.Length, "")))


            Result.Name = ParseName(MagstripeOrCardNumber, Result.ContactlessTemp)
            MagstripeOrCardNumber = ParseMagstripe(MagstripeOrCardNumber, KeepInvalidTrack2, SkipLuhnCheck, IsGiftCommand)

            Result.CardNumber = ParseCardNumber(MagstripeOrCardNumber)
            Result.Exp = ParseExpiration(MagstripeOrCardNumber)

            Result.MagStripe = MagstripeOrCardNumber

            ' For a gift command or gift BIN, a bad expiration clears the track data instead of
            ' failing.
            If Result.Exp = "Invalid" Then
                If BlockCheck() Then
                    Result.MagStripe = ""
                Else
                    Throw New Exception(F("Invalid {0}", Type))
                End If
            End If



            If Result.CardNumber = "" Then Throw New Exception(F("Invalid {0}", Type))
        ElseIf Not Result.Encrypted Then
            ' Strips separators, so 4111-1111 1111-1111 becomes 4111111111111111; input with B, D
            ' or a dot never gets here because IsMagstripe takes it as track data.
            Result.CardNumber = Regex.Replace(MagstripeOrCardNumber, "[^a-zA-Z0-9]", "").Trim
        Else
            Result.CardNumber = MagstripeOrCardNumber.Trim
        End If


        ' These removals are case-sensitive, so only lowercase brand words are stripped.
        Result.CardNumber = Result.CardNumber.Replace("%", "").Replace("visa", "").Replace("master", "").Replace("amex", "").Replace("discover", "")

        Dim Length = Result.CardNumber.Length
        If Not Result.Encrypted Then
            If Length < 13 AndAlso Not BlockCheck() Then Throw New Exception(F("Invalid Card Length ({0})", Nz(Length, "")))

            ' Over 19 characters the number is blanked; unmasked input also throws, while masked
            ' input returns with an empty CardNumber.
            If Length > 19 Then
                Result.CardNumber = ""
                Throw New Exception(F("Invalid Card Length ({0})", Nz(Length, "")))
            End If
        Else
            If Length > 19 Then
                Result.CardNumber = ""
            End If
        End If

        Return Result
    End Function
    Public Function ParseName(ByVal Magstripe As String, Optional ByRef Contactless As Boolean = False) As String
        Dim TrackData = Nz(Magstripe, "").Split("^")

        ' Needs at least three caret-separated fields. A bare slash flags contactless and still
        ' yields an empty name, since it has no letters; DOE/JOHN comes back as JOHN DOE.
        If TrackData.Length < 3 Then Return ""

        If TrackData(1).Trim = "/" Then Contactless = True

        Dim CardholderName = TrackData(1)

        If Regex.Replace(TrackData(1), "[^a-zA-Z]", "") = "" Then Return ""


        Dim SplitByNames = CardholderName.Split("/").Reverse.ToArray

        Return ToJoin(Array.ConvertAll(SplitByNames, Function(Text As String) Text.Trim), " ").Trim
    End Function
    Public Function IsEMVServiceCode(ByVal Magstripe As String) As Boolean
        Dim EMVType = ParseServiceCode(Magstripe).xLeft(1)

        Return (EMVType = "2" OrElse EMVType = "6")
    End Function
    Public Function CleanEMVTrackData(ByVal SingleTrackData As String) As String
        If SingleTrackData = "" Then Return ""

        ' Keeps everything before the last question mark, so 123?ab? becomes 123?ab; with none, or
        ' one only at index 0, the input is unchanged.
        Dim LastIndexOfEndSentinel = 0
        If SingleTrackData.Contains("?") Then
            LastIndexOfEndSentinel = SingleTrackData.LastIndexOf("?")
        End If

        If Not LastIndexOfEndSentinel = 0 Then
            SingleTrackData = SingleTrackData.Substring(0, LastIndexOfEndSentinel)
        End If

        Return SingleTrackData
    End Function
    Public Function xTag57ToMagstripe(ByVal xTag57 As String) As String
        ' The D separator becomes = and F padding is dropped, so 4111111111111111D2512101F becomes
        ' 4111111111111111=2512101.
        Return xTag57.Replace("D", "=").Replace("F", "")
    End Function
    Public Function xTag99ToDukpt(ByVal xTag99 As String) As String
        If xTag99 = "" Then Return ""


        Return xTag99.HexToAscii
    End Function
    Private Function GetValidTrackData(TrackData As String(), ValidFunc As Func(Of String, Boolean)) As String()
        Dim ValidTrackData As New List(Of String)

        For Each Track In TrackData
            If ValidFunc(Track) = True Then
                ValidTrackData.Add(Track)
            End If
        Next

        Return ValidTrackData.ToArray
    End Function
    Public Function IsMagstripe(ByVal Text As String) As Boolean
        ' Any track sentinel or separator, a B or D in either case, or a dot counts as magstripe;
        ' plain digits with spaces or dashes do not.
        If Text.Contains("%") Then
            Return True
        ElseIf Text.Contains(";") Then
            Return True
        ElseIf Text.Contains("=") Then
            Return True
        ElseIf Text.Contains("?") Then
            Return True
        ElseIf Text.Contains("^") Then
            Return True
        ElseIf Text.Contains(".") Then
            Return True
        ElseIf Text.ToUpper.Contains("B") Then
            Return True
        ElseIf Text.ToUpper.Contains("D") Then
            Return True
        Else
            Return False
        End If
    End Function
    Public Function ValidTrack1(ByVal Track1 As String) As Boolean
        Return Track1.ToUpper.StartsWith("%B") AndAlso
            InStrCount(Track1, "^") > 1 AndAlso
            Not ParseCardNumber(Track1) = "" AndAlso
            Track1ContainsExpAfterName(Track1)
    End Function
    Private Function Track1ContainsExpAfterName(ByVal Track1 As String) As Boolean
        'MPU payment processors do not provide CVS name. Missing name field causes parse functions to break

        If Track1.Contains("^") = False Then Return False

        Dim TrackSplit = Track1.Split("^")

        If TrackSplit.Length < 3 Then Return False


        ' The field after the name must begin with four digits, the expiration.
        Return TrackSplit.Length > 2 AndAlso
            TrackSplit(2).Length >= 4 AndAlso
            IsNumeric(TrackSplit(2).Substring(0, 4))
    End Function
    Public Function ValidTrack2(ByVal Track2 As String) As Boolean
        ' Needs at least 13 characters before the first = and more than 8 after it, as in
        ' 4111111111111111=25121010000 with 16 and 11.
        If Track2.Contains("=") AndAlso
            Track2.Split("=").Length > 1 AndAlso
           Not Track2.Split("=")(0).Length < 13 AndAlso
           Track2.Split("=")(1).Length > 8 Then

            Return True
        Else
            Return False
        End If
    End Function
    Public Function PartialValidTrack2(ByVal Track2 As String) As Boolean
        If Track2.Contains("=") = False Then Return False

        If Track2.Length < 2 Then Return False


        Return True
    End Function
    Public Function IsEMVTLVData(ByVal Value As String) As Boolean
        Try
            ' Strings of 32 characters or fewer pass only with DFEE25 inside or a DFEF61 start.
            ' Longer ones must be hex and parse through ParseTags without an exception.
            If Value.Length <= 32 AndAlso Not Value.ToUpper.Contains("DFEE25") AndAlso Not Value.ToUpper.StartsWith("DFEF61") Then Return False


            Dim Data As Byte() = Nothing
            If Not Value.TryHexToBytes(Data) Then Return False

            EMV.ParseTags(Data, 0) 'try to parse

            Return True
        Catch ex As Exception
            Return False
        End Try
    End Function
    Public Function IsToken(ByVal Text As String) As Boolean
        ' 32 to 49 ASCII letters and digits, excluded if ContainsStrings finds any listed marker.
        Return Text.Length >= 32 And Text.Length < 50 And
                Not ContainsStrings(Text, "=", "^", "%", "B") And
                 Regex.IsMatch(Text, "^[a-zA-Z0-9]+$")
    End Function
    Public Function EncryptedSwipe(magstripe As String) As Boolean
        If magstripe.Length > 300 AndAlso magstripe.Contains("*") Then Return True

        Return False
    End Function
    Public Function Encrypted(ByVal Magstripe As String) As Boolean
        Magstripe = Magstripe.Trim

        If Magstripe.Contains("*****") Then Return True
        If Magstripe.ToLower.Contains("xxxxx") Then Return True


        Return False
    End Function
End Module
End Namespace
