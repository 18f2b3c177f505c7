' Holds one gateway report reply: status fields, paging counts and the report body as a JSON
' string, with read-only views that turn that string into a table, view, XML, CSV or adjusted
' JSON. Each view parses xReportData again on every access. Request builds these objects from
' posted replies and, when paging, rewrites xReportData and the counts. The nested class N gives
' property names as strings for use as keys.
Option Compare Text

Namespace xGateway.Report
    Public Class Response
        Implements IymwDictionary

        Public Sub New()
            ListType = solvodexDictionary.EnumListTypes.Properties
            AdditionalParameters = New solvodexDictionary
            ' Starting as an empty string means the table view yields an empty DataTable, not a
            ' parse of Nothing.
            xReportData = ""
        End Sub

        Public Sub New(ByVal Response As solvodexDictionary)
            ListType = solvodexDictionary.EnumListTypes.Properties
            AdditionalParameters = New solvodexDictionary
            xReportData = ""

            ' Set after the defaults so values from the reply overwrite them.
            Response.ToClass(Me, AdditionalParameters, solvodexDictionary.EnumListTypes.Properties)
        End Sub

        Public Property ListType As solvodexDictionary.EnumListTypes Implements IymwDictionary.ListType

        Public Property AdditionalParameters As solvodexDictionary Implements IymwDictionary_Core.AdditionalParameters

        Public Property xResult As String
        Public Property xStatus As String
        Public Property xError As String
        Public Property xRefNum As String
        Public Property xReportData As String
        Public Property xReportingMaxTransactions As Integer
        Public Property xRecordsReturned As Integer
        Public Property xReceipt As String
        Public Property xAdditionalData As String

        Public Function FormattedResponse() As String
            ' Output is the status, then the error part when present, then the reference number in
            ' parentheses.
            Return F("{0}{1} ({2})", xStatus, IIfNotNull(": ", xError, ""), xRefNum)
        End Function

        Public Function Approved() As Boolean
            ' Under Option Compare Text, "approved" or "SUCCESS" also count as approved.
            Return xStatus = "Approved" Or xStatus = "Success"
        End Function

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_DataTable As DataTable
            Get
                Dim Result As DataTable = Nothing

                If xReportData = "" Then
                    Result = New DataTable
                Else
                    Result = xReportData.JsonToDataTable(Nothing, Nothing)
                End If

                Return Result
            End Get
        End Property

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_DataView As DataView
            Get
                Return New DataView(xReportData_DataTable)
            End Get
        End Property

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_JSON As String
            Get
                Return xReportData.JsonFix("Rows", "Table")
            End Get
        End Property

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_XDocument As Xml.Linq.XDocument
            Get
                Return xReportData_JSON.JsonToXDocument("")
            End Get
        End Property

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_XML As String
            Get
                Return xReportData_JSON.JsonToXDocument("").ToString
            End Get
        End Property

        <xNonSerialized()> _
        Public ReadOnly Property xReportData_CSV As String
            Get
                Return xReportData_DataTable.ToCSV(True)
            End Get
        End Property

        ''' <summary>
        ''' NameOf yields names checked when compiled, so renaming a property updates these strings.
        ''' </summary>
        Public NotInheritable Class N
            Public Shared ReadOnly AdditionalParameters As String = NameOf(xGateway.Report.Response.AdditionalParameters)
            Public Shared ReadOnly xResult As String = NameOf(xGateway.Report.Response.xResult)
            Public Shared ReadOnly xStatus As String = NameOf(xGateway.Report.Response.xStatus)
            Public Shared ReadOnly xError As String = NameOf(xGateway.Report.Response.xError)
            Public Shared ReadOnly xRefNum As String = NameOf(xGateway.Report.Response.xRefNum)
            Public Shared ReadOnly xReportData As String = NameOf(xGateway.Report.Response.xReportData)
            Public Shared ReadOnly xReportingMaxTransactions As String = NameOf(xGateway.Report.Response.xReportingMaxTransactions)
            Public Shared ReadOnly xRecordsReturned As String = NameOf(xGateway.Report.Response.xRecordsReturned)
            Public Shared ReadOnly xReceipt As String = NameOf(xGateway.Report.Response.xReceipt)
        End Class
    End Class
End Namespace
