Namespace xGateway
''' <summary>
''' Receipt data of one transaction: status, signature, cardholder name and up to six
''' endorsement lines printed in place of the card agreement.
''' </summary>
Public Class Receipt
    Public Enum EnumLanguage
        en_US
        fr_CA
    End Enum

    Public Property xStatus As String = ""
    Public Property xSignature As String = ""
    Public Property xName As String = ""
    Public Property xEndorse1 As String = ""
    Public Property xEndorse2 As String = ""
    Public Property xEndorse3 As String = ""
    Public Property xEndorse4 As String = ""
    Public Property xEndorse5 As String = ""
    Public Property xEndorse6 As String = ""
End Class
End Namespace
