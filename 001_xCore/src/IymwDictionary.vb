''' <summary>
''' Core contract exposes AdditionalParameters; the full one adds a ListType on top.
''' </summary>
Public Interface IymwDictionary
    Inherits IymwDictionary_Core
    Property ListType As solvodexDictionary.EnumListTypes
End Interface

Public Interface IymwDictionary_Core
    Property AdditionalParameters() As solvodexDictionary
End Interface
