' Host identifiers with fixed values; X1_STANDBY follows None implicitly, taking 17.
Namespace xGateway
Public Enum eHost
    X1 = 0
    X2 = 1
    B1 = 2
    W5 = 3
    W8 = 4
    STG1 = 5
    E2 = 6
    W2 = 7
    W2S = 8
    API = 9
    DEV_API = 10
    TST_API = 11
    CDN = 12
    DEV_CDN = 13
    TST_CDN = 14
    LB1 = 15
    None = 16
    X1_STANDBY
End Enum

End Namespace
