''' <summary>Members marked with this are neither written to nor filled from a solvodexDictionary.</summary>
<AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property)>
Public Class xNonSerialized
    Inherits Attribute
End Class

''' <summary>An enum member written to a solvodexDictionary by name (when not zero).</summary>
<AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property)>
Public Class xEnumAsString
    Inherits Attribute
End Class

''' <summary>An enum member written to a solvodexDictionary as its number.</summary>
<AttributeUsage(AttributeTargets.Field Or AttributeTargets.Property)>
Public Class xEnumAsInt
    Inherits Attribute
End Class

''' <summary>An expected condition reported to the user, not a fault.</summary>
Public Class Exception_Info : Inherits Exception
    Public Sub New(ByVal message As String)
        MyBase.New(message)
    End Sub
End Class

''' <summary>Raised by solvodexDictionary.Add when a key is added again with another value.</summary>
Public Class xDuplicateKeyException : Inherits ArgumentException
    Public Sub New(ByVal message As String, ByVal innerException As Exception)
        MyBase.New(message, innerException)
    End Sub
End Class
