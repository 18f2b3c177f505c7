' Sends report requests to the gateway and returns a parsed Response, retrying on timeouts and
' paging through results when a transaction cap is set. The Process overload that takes a host
' string converts it and delegates to the eHost overload, which checks the four credential fields,
' posts every public property as form data and, if needed, re-posts with a later begin date until
' the cap is reached. The QuickReportAPL methods reuse Process with a fixed command, then follow a
' URL from the report to download product or category data as JSON, CSV or XML. Option Compare
' Text makes string comparisons here case-insensitive.
Option Compare Text

Namespace xGateway.Report
    Partial Public Class Request
        Inherits xGatewayBaseReport

        Public xMaxTransactions As Integer

        ''' <summary>
        ''' Passes False as the second argument of the two-argument base overload; the end-date
        ''' setter does the same.
        ''' </summary>
        Public Sub xBeginDate_Set(ByVal BeginDate As Date)
            xBeginDate_Set(BeginDate, False)
        End Sub

        Public Sub xEndDate_Set(ByVal EndDate As Date)
            xEndDate_Set(EndDate, False)
        End Sub

        ''' <summary>
        ''' Me.New runs first so computer and user names are filled, then the four credential fields
        ''' that Process requires are copied from the settings.
        ''' </summary>
        Public Sub New(Settings As RequestSettings)
            Me.New()

            xKey = Settings.xKey
            xVersion = Settings.xVersion
            xSoftwareName = Settings.xSoftwareName
            xSoftwareVersion = Settings.xSoftwareVersion
        End Sub

        Public Sub New()
            xComputerName = ComputerName()
            xUserName = Username()
        End Sub

        ''' <summary>
        ''' Any failure, including a host string that Host_eHost rejects, comes back as an error
        ''' Response rather than an exception.
        ''' </summary>
        Public Function Process(Optional ByVal Host As String = "", Optional ByVal Timeout As Integer = 45000) As Response
            Try
                Logger.Log("Enter")

                Return Process(Host_eHost(Host), Timeout)
            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")

                Return New Response(ExceptionResponse(ex))
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function Process(Host As eHost, Optional ByVal Timeout As Integer = 45000) As Response
            Try
                Logger.Log("Enter")

                If xKey = "" Then Throw New Exception("Required: xKey")
                If xVersion = "" Then Throw New Exception("Required: xVersion")
                If xSoftwareName = "" Then Throw New Exception("Required: xSoftwareName")
                If xSoftwareVersion = "" Then Throw New Exception("Required: xSoftwareVersion")

                ' The property snapshot is taken once, so the build suffix added to
                ' xSoftwareVersion changes only the posted value, not this object's property.
                Dim D As New solvodexDictionary(Me, solvodexDictionary.EnumListTypes.Properties)
                D("xSoftwareVersion") = F("{0} (IS: {1})", D("xSoftwareVersion"), "2.17.2008.2708")

                ' Saved because paging overwrites D("xBeginDate") with later dates.
                Dim BeginDate As String = D("xBeginDate")

                Dim Response As Response

                Dim Count As Integer = 0

                Do
                    ' Count is checked before it is incremented, so there are at most four
                    ' attempts with three 500 ms pauses before this throws.
                    If Count > 3 Then Throw New Exception("Operation Timed Out (3A)")

                    If Count > 0 Then
                        System.Threading.Thread.Sleep(500)
                    End If

                    Count += 1

                    Logger.Log("Start Report " & Count)

                    ' Each attempt starts again from the caller's begin date.
                    D("xBeginDate") = BeginDate

                    Try
                        Response = New Response(xWeb.POST(D, URL_Report(Host), Timeout, "", Nothing, True, "", False))

                        Logger.Log(Response.FormattedResponse())

                        Logger.Log("xMaxTransactions: " & xMaxTransactions)
                        Logger.Log("xRecordsReturned: " & Response.xRecordsReturned)
                        Logger.Log("xReportingMaxTransactions: " & Response.xReportingMaxTransactions)

                        ' Zero means no cap: the first page is returned exactly as received.
                        If xMaxTransactions <> 0 Then
                            Dim ReportData As DataTable = Response.xReportData_DataTable

                            ' A page counts as full when its row count equals the server's page
                            ' size; paging stops on a short page, an empty page, or once enough
                            ' rows are held. Example: cap 2500, page size 1000 gives pages ending
                            ' at 1000, 2000 and 3000 rows, then the loop stops.
                            Do While Response.xRecordsReturned > 0 AndAlso Response.xRecordsReturned = Response.xReportingMaxTransactions AndAlso ReportData.Rows.Count < xMaxTransactions
                                ' The next page starts one second after the last row's entered
                                ' date; a missing date becomes Date.MinValue plus one second.
                                D("xBeginDate") = (NzDate(ReportData.Rows(ReportData.Rows.Count - 1)(N.xEnteredDate), Date.MinValue).AddSeconds(1)).ToString("yyyy-MM-dd HH:mm:ss")

                                Response = New Response(xWeb.POST(D, URL_Report(Host), Timeout, "", Nothing, True, "", False))

                                Logger.Log(Response.FormattedResponse())

                                ' The Response getter parses a fresh table on each access, so only
                                ' ReportData accumulates rows.
                                ReportData.Merge(Response.xReportData_DataTable)
                            Loop

                            ' Rows are removed from the end, so the earliest rows are kept; in the
                            ' example above rows 2500 to 2999 are dropped.
                            If ReportData.Rows.Count > xMaxTransactions Then
                                For X As Integer = ReportData.Rows.Count - 1 To 0 Step -1
                                    If X > xMaxTransactions - 1 Then
                                        ReportData.Rows.RemoveAt(X)
                                    End If
                                Next
                            End If

                            ' The merged data replaces the last page's fields, so callers see one
                            ' combined result with the cap shown as the page size.
                            Response.xRecordsReturned = ReportData.Rows.Count
                            Response.xReportData = ReportData.ToJSON("")
                            Response.xReportingMaxTransactions = xMaxTransactions
                        End If

                        Exit Do
                    Catch ex As TimeoutException
                        Logger.LogException_LogOnly(ex, "")
                    Catch ex As Exception
                        Throw Logger.LogException_LogOnly(ex, "")
                    End Try
                Loop

                Logger.Log("End Report")
                Logger.Log(Response.FormattedResponse())

                Return Response
            Catch ex As Exception
                Logger.LogException_LogOnly(ex, "")

                Dim Response = New Response(ExceptionResponse(ex))

                Logger.Log(Response.FormattedResponse())

                Return Response
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLProducts_XML() As String
            Try
                Logger.Log("Enter")

                Dim Result As String = QuickReportAPL_JSON("products")

                ' Doubled braces make F emit a literal brace, giving the prefix {"Products": that
                ' the check below looks for.
                Dim Check As String = F("{{""{0}"":", "Products")

                ' A body without that named root, such as a bare array, is wrapped so it converts
                ' to XML under a Products element.
                If Not Result.ToLower.StartsWith(Check.ToLower) Then
                    Result = Check & Result & "}"
                End If

                Return Result.JsonToXDocument("Products").ToString
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLProducts_CSV() As String
            Try
                Logger.Log("Enter")

                Return QuickReportAPL_JSON("products").JsonToDataTable(Nothing, Nothing).ToCSV(True)
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLProducts_JSON() As String
            Try
                Logger.Log("Enter")

                Return QuickReportAPL_JSON("products")
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLCategories_XML() As String
            Try
                Logger.Log("Enter")

                Dim Result As String = QuickReportAPL_JSON("categories")

                Dim Check As String = F("{{""{0}"":", "Categories")

                If Not Result.ToLower.StartsWith(Check.ToLower) Then
                    Result = Check & Result & "}"
                End If

                Return Result.JsonToXDocument("Categories").ToString
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLCategories_CSV() As String
            Try
                Logger.Log("Enter")

                Return QuickReportAPL_JSON("categories").JsonToDataTable(Nothing, Nothing).ToCSV(True)
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        Public Function QuickReportAPLCategories_JSON() As String
            Try
                Logger.Log("Enter")

                Return QuickReportAPL_JSON("categories")
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function

        ''' <summary>
        ''' Sets xCommand on this instance, so later Process calls on the same object also send this
        ''' command.
        ''' </summary>
        Private Function QuickReportAPL_JSON(ByVal Type As String) As String
            Try
                Logger.Log("Enter")

                xCommand = "report:ebtwapl"

                Dim Response As Response = Process("", 45000)

                ' Process returns errors instead of throwing, so the error field and the record
                ' count are checked here.
                If Response.xError <> "" Then
                    Throw New Exception_Info(Response.FormattedResponse)
                ElseIf Response.xRecordsReturned = 0 Then
                    Throw New Exception_Info(String.Format("Unable to obtain {0} (No Records)", Type.ToLower))
                End If

                ' Maps the report's Type column to its URL column, so the type name passed in
                ' selects which download link is used.
                Dim D As New solvodexDictionary(Response.xReportData_DataTable, "Type", "URL")

                Dim URL As String = D.TryGetValue(Type)

                If URL = "" Then
                    Throw New Exception_Info(String.Format("Unable to obtain {0} (URL)", Type.ToLower))
                End If

                ' Uses a 60-second timeout, longer than the 45 seconds given to the report post.
                Return xWeb.DownloadString(URL, "", 60000, "", "", "", False)
            Catch ex As Exception
                Throw Logger.LogException_LogOnly(ex, "")
            Finally
                Logger.Log("Exit")
            End Try
        End Function
    End Class
End Namespace
