' Static validators for checks, cards, tokens and device settings. Most return an empty string
' when input passes and a user-facing message when it fails; the Boolean ones answer a yes or no
' question. Option Compare Text makes the string comparisons case-insensitive.
Option Compare Text

Public Class solvodexValidate
    Class Check
        Public Shared Function Micr(ByVal Data As String) As String
            If Data.Trim = "" Or Data.Contains("?") Or Data.Contains("@") Then Return "Invalid MICR"

            Return ""
        End Function
        Public Shared Function CheckNum(ByVal Data As String) As String
            ' Empty passes; otherwise the value must be digits only and nonzero, so 0000 fails.
            If Data <> "" And (solvodexCore.IsNumeric_0to9(Data) = False OrElse
                solvodexCore.NzDec(Data, 0D) = 0) Then Return "Invalid Value"

            Return ""
        End Function
    End Class
    Partial Class CreditCard
        Public Shared ThrowEx As Boolean = True

        Public Shared Function CreditCard_NoMask(ByVal CardNumber As String, ByVal Command As String) As String
            CardNumber = CardNumber.Trim

            If Command.ToLower.StartsWith("ebt") Then
                Dim Type = If(Command.ToLower.StartsWith("ebtw"), "eWIC", "EBT")
                Dim BIN = CardNumber.xLeft(6)
                ' EBT commands are checked by BIN table instead of Luhn. The first six characters
                ' must be a key of Bin_EBT, and the length must equal its value; ebtw commands are
                ' reported as eWIC.
                If Not solvodexCore.Bin_EBT().ContainsKey(BIN) Then Return solvodexCore.F("Invalid {0} Card", Type) & If(BIN <> "", " (" & BIN & ")", "")

                If Not CardNumber.Length = solvodexCore.Bin_EBT()(BIN) Then Return solvodexCore.F("Invalid {0} Card Length ({1})", Type, CardNumber.Length)
            Else
                If CardNumber.Contains("******") Then Return ""

                ' Luhn sum: a digit is shifted left one bit (doubled) when its distance from the
                ' right end is odd, and results above 9 lose 9. For 4111111111111111 the seven
                ' doubled 1s give 14, the doubled 4 gives 8 and eight plain 1s give 8, for a total
                ' of 30, which passes.
                Dim checkSum = CardNumber.Select(Function(c As Char, i As Integer) (AscW(c) - 48) << ((CardNumber.Length - i - 1) And 1)).Sum(Function(n As Integer) If(n > 9, n - 9, n))

                If Not checkSum Mod 10 = 0 Then Return "Invalid Card"

                ' Length is checked after Luhn, so a short number failing Luhn reports Invalid
                ' Card.
                If CardNumber.Length < 14 Or CardNumber.Length > 19 Then Return solvodexCore.F("Invalid Card Length ({0})", CardNumber.Length)
            End If

            Return ""
        End Function
        Public Shared Function CreditCard_OOS(CardNumber As String, Magstripe As Boolean) As String
            If CardNumber Is Nothing Then Return ""


            CardNumber = CardNumber.Trim.ToLower

            If CardNumber = "" Then Return ""

            ' Empty and masked values pass; anything else is clear card data where only masked
            ' data is allowed.
            If CardNumber.Contains("*****") Or CardNumber.Contains("xxxxx") Then Return ""


            Return If(Magstripe, "Magstripe", "Cardnumber") & " must be masked"
        End Function
        Public Shared Function Token(TokenData As String) As String
            If TokenData.Trim.Length > 50 Then Return "Invalid Token Length"


            Return ""
        End Function
        Public Shared Function Exp_Expired(ByVal Expiration As String) As Boolean
            Try
                ' Exp_Expired and Exp_Valid classify by the message Exp throws. Only expired card
                ' counts as expired and only invalid expiration date as invalid, so an expired
                ' card still reports valid.
                Exp(Expiration, True)

                Return False
            Catch ex As Exception
                If ex.Message.ToLower = "expired card" Then
                    Return True
                Else
                    Return False
                End If
            End Try
        End Function
        Public Shared Function Exp_Valid(ByVal Expiration As String) As Boolean
            Try
                Exp(Expiration, True)

                Return True
            Catch ex As Exception
                If ex.Message.ToLower = "invalid expiration date" Then
                    Return False
                Else
                    Return True
                End If
            End Try
        End Function
        Public Shared Function LuhnCheck(ByVal CardNumber As String) As Boolean 'Mod 10 check
            Dim Sum As Integer = 0
            Dim [Double] As Boolean = False

            ' Digits are taken from the right and every second one is doubled; 79927398713 sums to
            ' 70 and passes.
            For Each i In CardNumber.ToCharArray.Reverse.Select(Function(c) CInt(Fix(Char.GetNumericValue(c))))
                If [Double] = True Then
                    i = i * 2

                    If i > 9 Then i -= 9
                End If

                Sum += i
                [Double] = Not [Double]
            Next

            Return (Sum Mod 10) = 0
        End Function
        Public Shared Sub GenerateCreditCards(ByVal Start As Long, ByVal Count As Long)
            For i As Long = 0 To Count - 1
                ' Builds 16-character numbers from the Start prefix and a zero-padded counter;
                ' Start 411111 with i 5 gives 4111110000000005.
                LuhnCheck(Start.ToString & i.ToString.PadLeft(16 - Start.ToString.Length, "0"c))
            Next
        End Sub
        Public Shared Function CVV(ByVal CV As String, ByVal CCNumber As String) As String
            CV = CV.Trim

            ' NL and NA pass without further checks; otherwise Amex needs 4 characters and every
            ' other type needs 3.
            If CV.In("NL", "NA") Then Return ""
            If CV.Length = 0 Or CV.Length > 4 Then Return solvodexCore.F("Invalid CVV Length ({0})", CV.Length)
            If CreditCards.CreditCardType(CCNumber) = CreditCards.EnumCardTypes.Amex Then
                If Not CV.Length = 4 Then Return solvodexCore.F("Invalid CVV Length ({0})", CV.Length)
            Else
                If CV.Length <> 3 Then Return solvodexCore.F("Invalid CVV Length ({0})", CV.Length)
            End If

            Return ""
        End Function
        Public Shared Function DUKPT(ByVal Data As String, Optional ByVal ValidateLength As Boolean = False) As Boolean
            If Data.Contains(" ") Or Data.Contains("=") Or Data.ToLower.Contains("swipe") Or Data.ToLower.Contains("xevt") Then Return False

            If ValidateLength Then
                ' With ValidateLength, only 32 or 36 characters pass.
                If Not Data.Length = 32 And Not Data.Length = 36 Then Return False
            End If

            Return True
        End Function
        Public Shared Function DUKPT_OOS(Data As String) As Boolean
            If Data Is Nothing Then Return True

            Data = Data.ToLower.Trim

            If Data = "" Then Return True
            ' Null, empty, or any value with an asterisk or an x in either case counts as masked.
            If Data.Contains("*") Or Data.Contains("x") Then Return True


            Return False
        End Function
    End Class
    Class Misc
        Public Shared Function IP(ByVal Data As String) As String
            If Data.Trim = "" Or Data.Contains("?") Or Data.Contains("@") Then Return "Invalid IP"

            Return ""
        End Function
        Public Shared Function TerminalNumber(ByVal Data As String) As String
            If Data.Trim.Length > 2 Then Return solvodexCore.F("Invalid Terminal Number Length ({0})", Data.Trim.Length)

            Return ""
        End Function
        Public Shared Function ContactlessCardSupported(ByVal Tag9F27 As String) As String
            ' Only an AAC cryptogram is refused; TC, ARQC and any other result return an empty
            ' string.
            Select Case xEMV.GetCryptogram(Tag9F27)
                Case xEMV.EnumCryptogram.AAC
                    Return "Card not supported on contactless interface. Please insert/swipe card."
                Case xEMV.EnumCryptogram.TC, xEMV.EnumCryptogram.ARQC
            End Select

            Return ""
        End Function
    End Class
End Class
