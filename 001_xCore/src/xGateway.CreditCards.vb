' Holds card data for a gateway request and derives what gets sent from it. Assigning MagStripe
' stores the swipe only after solvodexParse.ParseMagstripe has processed it, and the track getters
' read that stored form. The Get..._MagstripeEmpty helpers return keyed number or expiration only
' when no swipe is present. Expiration reads and writes pass through solvodexValidate with this
' instance's ThrowEx. Option Compare Text makes this file's = and <> string tests
' case-insensitive.
Option Compare Text
Imports System.Text.RegularExpressions
Public Module CreditCards

    Partial Public Class CreditCardInfo
        Private Property _Magstripe As String = ""
        Public CardNumber As String = ""
        Public EncryptedData As String = ""
        Public Exp As String = ""
        Public Name As String = ""
        Public ServiceCode As String
        Public Token As String = ""
        Public Encrypted As Boolean = False
        Public GiftBINs As String = ""
        Public ContactlessTemp As Boolean = False
        Public ThrowEx As Boolean = True
        Public ForceAddExp As Boolean = False

        Public Property MagStripe As String
            Get
                Return _Magstripe
            End Get
            Set(ByVal value As String)
                ' An empty value skips parsing and is stored as is; any other value is kept only
                ' in parsed form.
                If value <> "" Then
                    value = solvodexParse.solvodexParse.ParseMagstripe(value, False, False, False)
                End If
                _Magstripe = value
            End Set
        End Property

        Public Property Exp_FourDigit As String
            Get
                Return solvodexValidate.CreditCard.Exp(Exp, ThrowEx)
            End Get
            Set(ByVal value As String)
                Exp = solvodexValidate.CreditCard.Exp(value, ThrowEx)
            End Set
        End Property

        Public ReadOnly Property Exp_yyMM As String
            Get
                Dim fourDigit As String = Exp_FourDigit
                ' Swaps the two halves of the four-digit value, so "1225" becomes "2512".
                Return solvodexExtensions.xRight(fourDigit, 2) & solvodexExtensions.xLeft(fourDigit, 2)
            End Get
        End Property

        Public Function GetCardNumber_MagstripeEmpty() As String
            If MagStripe = "" Then
                ' Keeps only letters and digits, so "4111-1111 1111" yields "411111111111"; with a
                ' swipe present the keyed number is suppressed.
                Return Regex.Replace(CardNumber, "[^a-zA-Z0-9]", "").Trim()
            Else
                Return ""
            End If
        End Function

        Public Function GetExp_MagstripeEmpty() As String
            ' ForceAddExp lets the expiration go out alongside a swipe; Or evaluates both sides,
            ' so MagStripe is always read.
            If MagStripe = "" Or ForceAddExp Then
                Return Exp_FourDigit
            Else
                Return ""
            End If
        End Function

        Public Function ValidToken_CardInfo() As Boolean
            ' Rejects a token combined with a full keyed card or with a swipe; every other mix
            ' passes, including no data at all.
            If Token <> "" And CardNumber <> "" And Exp <> "" Then
                Return False
            ElseIf Token <> "" And MagStripe <> "" Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function ValidCardNumber() As Boolean
            ' An encrypted card passes even with neither swipe nor keyed number.
            If MagStripe = "" And CardNumber = "" And Not Encrypted Then
                Return False
            Else
                Return True
            End If
        End Function

        Public Function GetTrack1() As String
            Return solvodexParse.solvodexParse.GetTrack1(MagStripe.Trim())
        End Function

        Public Function GetTrack2() As String
            Return solvodexParse.solvodexParse.GetTrack2(MagStripe.Trim())
        End Function

        Public Function IsGiftBIN() As Boolean
            ' The fixed BIN wins first; otherwise GiftBINs is a comma list, so "123456, 654321"
            ' loses its spaces and splits into two entries.
            If Bin(6) = "690066" Then
                Return True
            ElseIf GiftBINs.Trim() = "" Then
                Return False
            Else
                Return GiftBINs.Replace(" ", "").Split(","c).Contains(Bin(6))
            End If
        End Function

        Public Sub CardLooksLikeToken_SetToken()
            If solvodexParse.solvodexParse.IsToken(CardNumber) Then
                Token = CardNumber
            End If
        End Sub

        Public Sub CardNumberTokenLuhnCheck_SetToken(ByVal LuhnCheckToken As Integer)
            If LuhnCheckToken <> -1 Then
                ' Shifting left by one when the digit's distance from the right end is odd doubles
                ' every second digit from the right, and the next line folds values over 9. For
                ' "79": 7 becomes 14, folds to 5, plus 9 is 14, mod 10 gives 4, so LuhnCheckToken
                ' 4 makes it a token; -1 skips the test.
                Dim digits As IEnumerable(Of Integer) = solvodexExtensions.RemoveNonNumerics(CardNumber, False).Select(Function(c As Char, i As Integer) (AscW(c) - 48) << ((solvodexExtensions.RemoveNonNumerics(CardNumber, False).Length - i - 1) And 1))
                If digits.Sum(Function(n As Integer) If(n > 9, n - 9, n)) Mod 10 = LuhnCheckToken Then
                    Token = CardNumber
                End If
            End If
        End Sub
    End Class

    Public Class GiftCardInfo
        Inherits CreditCardInfo
        Public Pin As String = ""
        Public Track1 As String = ""
        Public Track2 As String = ""
    End Class

    Public Class DUKPT
        Public Value As String = ""
    End Class

    ''' <summary>
    ''' Credit Card Types
    ''' </summary>
    ''' <remarks></remarks>
    Public Enum EnumCardTypes
        Unknown
        EBT
        GiftCard
        Amex
        Visa
        MasterCard
        Discover
        Diners
        JCB
    End Enum

    Public Enum EnumEncodingScheme
        Base64
        Hex
    End Enum

    Public Enum EnumTaxAdjust
        DefaultSetting
        SendAlert
        AutoAdjustTax
        DoNotSendAlert
    End Enum

End Module
