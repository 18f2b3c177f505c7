''' <summary>Masks the middle of card or account numbers.</summary>
Public Module xMask
    ''' <summary>
    ''' Keeps ShowStart characters at the start and ShowEnd at the end and masks the rest, e.g.
    ''' ("4111111111111111", 1, 4) gives "4***********1111". Short text keeps what it can.
    ''' </summary>
    Public Function MaskString(ByVal Text As String, ByVal ShowStart As Integer, ByVal ShowEnd As Integer) As String
        If Text = "" Then Return ""
        Dim Start As Integer = Math.Min(Math.Max(ShowStart, 0), Text.Length)
        Dim [End] As Integer = Math.Min(Math.Max(ShowEnd, 0), Text.Length - Start)
        Return Text.Substring(0, Start) & New String("*"c, Text.Length - Start - [End]) & Text.Substring(Text.Length - [End])
    End Function
End Module
