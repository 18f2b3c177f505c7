''' <summary>
''' Orders dotted version numbers part by part as numbers ("1.10" after "1.9"); a missing part
''' counts as 0, so "1.2" equals "1.2.0". Parts that are not numbers compare as text.
''' </summary>
Public Class VersionComparer
    Implements IComparer(Of String)

    Public Shared ReadOnly Property Comparer As New VersionComparer

    Public Function Compare(ByVal X As String, ByVal Y As String) As Integer Implements IComparer(Of String).Compare
        Dim PartsX As String() = solvodexCore.Nz(X, "").Split("."c)
        Dim PartsY As String() = solvodexCore.Nz(Y, "").Split("."c)
        For I As Integer = 0 To Math.Max(PartsX.Length, PartsY.Length) - 1
            Dim PartX As String = If(I < PartsX.Length, PartsX(I), "0")
            Dim PartY As String = If(I < PartsY.Length, PartsY(I), "0")
            Dim NumberX, NumberY As Long
            Dim Result As Integer
            If Long.TryParse(PartX, NumberX) AndAlso Long.TryParse(PartY, NumberY) Then
                Result = NumberX.CompareTo(NumberY)
            Else
                Result = String.CompareOrdinal(PartX, PartY)
            End If
            If Result <> 0 Then Return Math.Sign(Result)
        Next
        Return 0
    End Function
End Class
