Option Compare Text

Namespace xGateway
''' <summary>
''' EMV result codes: cardholder verification (tag 9F34, CVM Results) and the cryptogram type
''' (tag 9F27, Cryptogram Information Data).
''' </summary>
Public Module xEMV
    Public Enum EnumCVM
        Unknown = 0
        NotPerformed
        NoSignatureRequired
        PinVerificationFailed
        Signature
        VerifiedByPin
        VerifiedByPinAndSignature
    End Enum

    ''' <summary>Bits 8-7 of tag 9F27; 11 (reserved) and unreadable values give Unknown.</summary>
    Public Enum EnumCryptogram
        AAC = 0
        TC = 1
        ARQC = 2
        Unknown = 3
    End Enum

    ''' <summary>
    ''' Tag 9F34 is three bytes: method performed (low six bits), condition, result (01 = failed).
    ''' A failed PIN method gives PinVerificationFailed. Text that is not hex gives Unknown.
    ''' </summary>
    Public Function xTag9F34ToCVM(ByVal Tag9F34 As String) As EnumCVM
        Dim Data As Byte() = Nothing
        If Not solvodexCore.Nz(Tag9F34, "").Trim.TryHexToBytes(Data) OrElse Data.Length = 0 Then Return EnumCVM.Unknown

        Dim Method As Integer = Data(0) And &H3F
        Dim Failed As Boolean = Data.Length >= 3 AndAlso Data(2) = &H1
        Select Case Method
            Case &H1, &H2, &H4
                Return If(Failed, EnumCVM.PinVerificationFailed, EnumCVM.VerifiedByPin)
            Case &H3, &H5
                Return If(Failed, EnumCVM.PinVerificationFailed, EnumCVM.VerifiedByPinAndSignature)
            Case &H1E
                Return EnumCVM.Signature
            Case &H1F
                Return EnumCVM.NoSignatureRequired
            Case &H0, &H3F
                Return EnumCVM.NotPerformed
            Case Else
                Return EnumCVM.Unknown
        End Select
    End Function

    ''' <summary>00 = AAC (declined), 01 = TC (approved offline), 10 = ARQC (go online).</summary>
    Public Function GetCryptogram(ByVal Tag9F27 As String) As EnumCryptogram
        Dim Data As Byte() = Nothing
        If Not solvodexCore.Nz(Tag9F27, "").Trim.TryHexToBytes(Data) OrElse Data.Length = 0 Then Return EnumCryptogram.Unknown
        Return CType(Data(0) >> 6, EnumCryptogram)
    End Function
End Module
End Namespace
