' Payment data kinds for single-use tokens; Unknown is the zero default.
Namespace Ifields.SingleUseToken
Public Enum TokenDataType
    Unknown
    CreditCard
    Cvv
    CheckingAccount
End Enum
End Namespace
