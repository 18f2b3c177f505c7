' Merchant industry categories in lowercase, with none as zero default.
Imports Newtonsoft.Json
Namespace xGateway
Public Enum EnumIndustryType
    none
    retail
    moto
    ecommerce
    autorental
    lodging
    restaurant
    supermarket
End Enum
End Namespace
