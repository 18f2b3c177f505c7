Namespace Ifields.SingleUseToken
    Module TokenDataTypeExtensions
        ''' <summary>
        ''' Extension method, so it can be called as tokenDataType.ExtraDataPartsCount(); only
        ''' CreditCard has extra parts, two of them.
        ''' </summary>
        <System.Runtime.CompilerServices.Extension>
        Public Function ExtraDataPartsCount(tokenDataType As TokenDataType) As Int32
            Select Case tokenDataType
                Case xCore.Ifields.SingleUseToken.TokenDataType.CreditCard
                    Return 2
                ' Every other token data type falls through here and yields zero.
                Case Else
                    Return 0
            End Select
        End Function
    End Module
End Namespace
