' Names that files import (Imports lines) but take nothing from.
Namespace xGateway
    Public Module TransactionHelper
    End Module

    Public Module EBT
    End Module
End Namespace

Public Module Common
End Module
