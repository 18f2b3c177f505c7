Imports Newtonsoft.Json
Namespace xGateway
''' <summary>
''' Final Authentication Indicator
''' </summary>
''' <remarks></remarks>
Public Enum EnumFinalAuthInd
    ''' <summary>
    ''' Zero is the default for an unset field, so unset reads as Unknown.
    ''' </summary>
    [Unknown] = 0
    PreAuth = 1
    Final = 2
End Enum
End Namespace
