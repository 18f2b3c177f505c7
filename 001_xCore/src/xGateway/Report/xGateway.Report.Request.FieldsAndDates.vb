Option Compare Text

Namespace xGateway.Report
    Partial Public Class Request
        ''' <summary>Comma-separated list of the report fields to return.</summary>
        Public Property xFields As String = ""
        Public Property xBeginDate As String = ""
        Public Property xEndDate As String = ""

        ''' <summary>Sets xBeginDate as "yyyy-MM-dd HH:mm:ss", or "yyyy-MM-dd" with DateOnly.</summary>
        Public Sub xBeginDate_Set(ByVal BeginDate As Date, ByVal DateOnly As Boolean)
            xBeginDate = BeginDate.ToString(If(DateOnly, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture)
        End Sub

        ''' <summary>Sets xEndDate as "yyyy-MM-dd HH:mm:ss", or "yyyy-MM-dd" with DateOnly.</summary>
        Public Sub xEndDate_Set(ByVal EndDate As Date, ByVal DateOnly As Boolean)
            xEndDate = EndDate.ToString(If(DateOnly, "yyyy-MM-dd", "yyyy-MM-dd HH:mm:ss"), Globalization.CultureInfo.InvariantCulture)
        End Sub
    End Class
End Namespace
