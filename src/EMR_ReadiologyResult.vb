Imports System.Configuration
Imports System.Globalization
Imports System.Text
Imports System.Web
Imports System.Web.UI
Imports System.Web.UI.HtmlControls
Imports Npgsql

' Code-behind of RadiologyResults.aspx. The precompiled page class ASP.emr_radiologyresults_aspx
' inherits it, builds the controls into these fields and renders the markup around them.
Partial Public Class EMR_ReadiologyResult
    Inherits System.Web.UI.Page

    ''' <summary>
    ''' Each field is bound by id to the control of the same name in the markup. LoadResults writes
    ''' hddocode, hidFdte, hidTdte, spnDate, spnDoctor, divLabResult and divViewVisitDatesRadiology,
    ''' and it reads hidSortMode, which the browser posts back when sorting.
    ''' </summary>
    Protected WithEvents form1 As HtmlForm
    Protected WithEvents ScriptManager1 As ScriptManager
    Protected WithEvents titleDisplay As HtmlGenericControl
    Protected WithEvents spnDate As HtmlGenericControl
    Protected WithEvents spnDoctor As HtmlGenericControl
    Protected WithEvents divViewVisitDatesRadiology As HtmlGenericControl
    Protected WithEvents divTopBar As HtmlGenericControl
    Protected WithEvents divToolHead As HtmlGenericControl
    Protected WithEvents divPacs As HtmlGenericControl
    Protected WithEvents divAttachedresult As HtmlGenericControl
    Protected WithEvents UpdatePanel1 As UpdatePanel
    Protected WithEvents divImpLabResult As HtmlGenericControl
    Protected WithEvents divLabResult As HtmlGenericControl
    Protected WithEvents hidFdte As HtmlInputHidden
    Protected WithEvents hidTdte As HtmlInputHidden
    Protected WithEvents hddocode As HtmlInputHidden
    Protected WithEvents hdnPdCode As HtmlInputHidden
    Protected WithEvents hdnbmcSlno As HtmlInputHidden
    Protected WithEvents HdnBmcCnt As HtmlInputHidden
    Protected WithEvents hidSortMode As HtmlInputHidden
    Protected WithEvents btSort As HtmlInputButton
    Protected WithEvents divFooterTools As HtmlGenericControl

    ''' <summary>
    ''' Results load here only on the first request. On a postback, btSort_ServerClick loads them
    ''' instead, so the query runs once per request and a sort uses the hidSortMode value just
    ''' posted.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As EventArgs) Handles Me.Load
        If Not IsPostBack Then
            LoadResults()
        End If
    End Sub

    ''' <summary>
    ''' This rebuilds all the output from the hidSortMode value that came with the click.
    ''' </summary>
    Protected Sub btSort_ServerClick(ByVal sender As Object, ByVal e As EventArgs) Handles btSort.ServerClick
        LoadResults()
    End Sub

    ' Shows the results of the query's PT_NO (only those of VisitNo when it is given), in the
    ' order that hidSortMode asks for: "D" by visit date, latest first; otherwise by group.
    Private Sub LoadResults()
        Dim ptNo As String = Request.QueryString("PT_NO")
        Dim visitNo As String = Request.QueryString("VisitNo")
        Dim rows As New StringBuilder()
        Dim visitDates As New List(Of Date)
        Dim earliestDate, latestDate As Date
        ' A missing PT_NO compares equal to an empty string in Visual Basic. The query is then
        ' skipped, visitDates stays empty and the page shows the no-results message.
        If ptNo <> "" Then
            Dim sql As String = "SELECT visit_date, doctor_code, doctor_name, group_name, investigation, result_text FROM radiology_result WHERE pt_no = @pt_no"
            If visitNo <> "" Then sql &= " AND visit_no = @visit_no"
            ' Any value other than "D", including an empty one, gives group order. Within a group,
            ' visit_date DESC puts the newest row first.
            If hidSortMode.Value = "D" Then
                sql &= " ORDER BY visit_date DESC"
            Else
                sql &= " ORDER BY group_name, visit_date DESC"
            End If
            ' If no connection string named Radiology is configured, this line throws before
            ' anything is rendered.
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Radiology").ConnectionString)
                connection.Open()
                Using command As New NpgsqlCommand(sql, connection)
                    command.Parameters.AddWithValue("pt_no", ptNo)
                    If visitNo <> "" Then command.Parameters.AddWithValue("visit_no", visitNo)
                    Using reader As NpgsqlDataReader = command.ExecuteReader()
                        While reader.Read()
                            Dim visitDate As Date = reader.GetDateTime(0)
                            ' Rows may arrive in group order, so the latest date is found by
                            ' comparison rather than taken from the first row. Only a strictly
                            ' later date replaces the doctor, so among rows on the latest date the
                            ' first one read sets hddocode and spnDoctor. For example, if a
                            ' January row is read before a March row, the March row replaces
                            ' latestDate and the doctor.
                            If visitDates.Count = 0 OrElse visitDate > latestDate Then
                                latestDate = visitDate
                                hddocode.Value = reader.GetString(1)
                                spnDoctor.InnerText = reader.GetString(2)
                            End If
                            ' The Count = 0 check seeds both bounds from the first row. Without
                            ' it, earliestDate would keep Date's minimum value, because no date is
                            ' earlier than that.
                            If visitDates.Count = 0 OrElse visitDate < earliestDate Then earliestDate = visitDate
                            ' Dates are deduplicated by exact value, with the time of day
                            ' included.
                            If Not visitDates.Contains(visitDate) Then visitDates.Add(visitDate)
                            ' Group, investigation and result are HTML-encoded, so characters such
                            ' as < and & show as text. The date needs no encoding because
                            ' FormatDate yields only digits and slashes.
                            rows.Append("<tr class=""Rad""><td>").Append(HttpUtility.HtmlEncode(reader.GetString(3)))
                            rows.Append("</td><td>").Append(HttpUtility.HtmlEncode(reader.GetString(4)))
                            rows.Append("</td><td>").Append(FormatDate(visitDate))
                            rows.Append("</td><td>").Append(HttpUtility.HtmlEncode(reader.GetString(5))).Append("</td></tr>")
                        End While
                    End Using
                End Using
            End Using
        End If
        ' This branch covers both a missing PT_NO and a query that returned no rows. The date
        ' span, the hidden fields and the date list are then left unset.
        If visitDates.Count = 0 Then
            divLabResult.InnerHtml = "No radiology results found."
            Return
        End If
        ' The header cell spans the four columns that each result row has.
        divLabResult.InnerHtml = "<table><tr><td id=""tdHDetail"" colspan=""4"">Group, investigation, date and result</td></tr>" & rows.ToString() & "</table>"
        spnDate.InnerText = FormatDate(latestDate)
        hidFdte.Value = FormatDate(earliestDate)
        hidTdte.Value = FormatDate(latestDate)
        ' The SQL order need not be by date, so the list is sorted ascending and then reversed to
        ' show the latest visit first.
        visitDates.Sort()
        visitDates.Reverse()
        Dim dateList As New StringBuilder()
        For Each visitDate As Date In visitDates
            dateList.Append("<div>").Append(FormatDate(visitDate)).Append("</div>")
        Next
        divViewVisitDatesRadiology.InnerHtml = dateList.ToString()
    End Sub

    ''' <summary>
    ''' A fixed pattern with the invariant culture keeps the day first and "/" as the separator
    ''' whatever the server's culture, so the span, the hidden fields and the date list all agree.
    ''' </summary>
    Private Shared Function FormatDate(ByVal value As Date) As String
        Return value.ToString("dd/MM/yyyy", CultureInfo.InvariantCulture)
    End Function
End Class
