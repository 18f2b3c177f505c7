' Calendar choices, serialized by Json.NET as names, not integers.
Imports Newtonsoft.Json
<JsonConverter(GetType(Converters.StringEnumConverter))>
Public Enum CalendarType
    Gregorian
    Hebrew
End Enum
