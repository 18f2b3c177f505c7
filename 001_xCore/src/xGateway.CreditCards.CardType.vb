Option Compare Text

Partial Public Module CreditCards

    Partial Public Class CreditCardInfo
        ''' <summary>The first Length characters of the card number.</summary>
        Public Function Bin(ByVal Length As Integer) As String
            Return solvodexExtensions.xLeft(CardNumber, Length)
        End Function
    End Class

    ''' <summary>
    ''' Card brand by BIN. EBT BINs are tested first (some of them start like Discover numbers).
    ''' </summary>
    Public Function CreditCardType(ByVal CardNumber As String) As EnumCardTypes
        Dim Number As String = solvodexExtensions.RemoveNonNumerics(CardNumber, False)
        If Number = "" Then Return EnumCardTypes.Unknown

        Dim Prefix = Function(Length As Integer) As Integer
                         Return If(Number.Length >= Length, CInt(Number.Substring(0, Length)), -1)
                     End Function

        If solvodexCore.Bin_EBT().ContainsKey(Number.xLeft(6)) Then Return EnumCardTypes.EBT
        If Number.StartsWith("690066") Then Return EnumCardTypes.GiftCard
        If Prefix(2) = 34 OrElse Prefix(2) = 37 Then Return EnumCardTypes.Amex
        If Number.StartsWith("4") Then Return EnumCardTypes.Visa
        If (Prefix(2) >= 51 AndAlso Prefix(2) <= 55) OrElse (Prefix(4) >= 2221 AndAlso Prefix(4) <= 2720) Then Return EnumCardTypes.MasterCard
        If Prefix(4) = 6011 OrElse Prefix(2) = 65 OrElse (Prefix(3) >= 644 AndAlso Prefix(3) <= 649) OrElse (Prefix(6) >= 622126 AndAlso Prefix(6) <= 622925) Then Return EnumCardTypes.Discover
        If (Prefix(3) >= 300 AndAlso Prefix(3) <= 305) OrElse Prefix(2) = 36 OrElse Prefix(2) = 38 Then Return EnumCardTypes.Diners
        If Prefix(4) >= 3528 AndAlso Prefix(4) <= 3589 Then Return EnumCardTypes.JCB
        Return EnumCardTypes.Unknown
    End Function

End Module
