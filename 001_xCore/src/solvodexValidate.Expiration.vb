Option Compare Text

Partial Public Class solvodexValidate
    Partial Class CreditCard
        ''' <summary>
        ''' Normalises an expiry to MMYY. Takes MMYY, MYY, MMYYYY, or month and year split by '/'
        ''' or '-' (e.g. "3/27", "03/2027"). A card stays valid through its whole expiry month, as in
        ''' Request.SetExpirationDate. "" stays "". Failures throw "Invalid Expiration Date" or
        ''' "Expired Card" when ThrowEx is set, and otherwise return "".
        ''' </summary>
        Public Shared Function Exp(ByVal Expiration As String, ByVal ThrowEx As Boolean) As String
            Dim Text As String = solvodexCore.Nz(Expiration, "").Trim
            If Text = "" Then Return ""

            Dim Month As String, Year As String
            Dim Parts As String() = Text.Split("/"c, "-"c)
            If Parts.Length = 2 Then
                Month = Parts(0).Trim.PadLeft(2, "0"c)
                Year = Parts(1).Trim
            Else
                If Text.Length = 3 Then Text = "0" & Text
                Month = Text.xLeft(2)
                Year = Text.xMid(3)
            End If

            Dim Failure As String = ""
            If Not solvodexCore.IsNumeric_0to9(Month & Year) OrElse Month.Length <> 2 OrElse (Year.Length <> 2 AndAlso Year.Length <> 4) OrElse CInt(Month) < 1 OrElse CInt(Month) > 12 Then
                Failure = "Invalid Expiration Date"
            Else
                Year = Year.xRight(2)
                If solvodexCore.NowLambda() > DateSerial(2000 + CInt(Year), CInt(Month), 1).AddMonths(1) Then Failure = "Expired Card"
            End If

            If Failure <> "" Then
                If ThrowEx Then Throw New Exception(Failure)
                Return ""
            End If
            Return Month & Year
        End Function
    End Class
End Class
