''' <summary>
''' Contract for round-tripping an object's state through one string.
''' </summary>
Public Interface ISerializable

    Function Serialize() As String
    Sub Deserialize(ByVal Data As String)

End Interface
