' Stand-in for a tenant-screening provider (a screening bureau), the one provider that the web-service
' stand-in lists in GetScreeningProviders. A bureau is not rebuilt here: this is a plain stand-in that
' lets the program's RequestTenantScreeningReport (p3_gui/P3_UI_Module.TenantScreening.vb) run, and it holds
' no bureau records. It answers in the same process and on the same port as P3SystemService, on
' REQUEST_PATH, which GetScreeningProviderURL gives for the command REP_REQUEST. It takes the
' program's POST, whose body is the REQ_CMD=…&AccountUserID=…& text with each value URL-encoded (readHtmlPage),
' and a GET with that text as the query, and answers the XML that the
' program reads with DataSet.ReadXml: one row of return_code, return_message, credit_report_url
' (empty) and credit_report_data. The codes are the program's TSReturnCodes: 1000 with an HTML report
' made from what was sent, 1001 for another REQ_CMD, 1003 when the account user ID or password is
' empty (any account that has both is taken), 1002 when a name or the report type is missing or the
' type is not one listed below. Each request is written to P3SystemService.log, the password left out.
Module ScreeningProvider
    Public Const PROVIDER_ID As String = "LOCALTS"
    Public Const PROVIDER_NAME As String = "Local Screening Stand-in"
    Public Const REQUEST_PATH As String = "/p3systemws/screening/request"

    ' The provider's report types: ts_report_type_id, description.
    Public ReadOnly ReportTypes(,) As String = {{"CREDIT", "Credit report"}, {"EVICTION", "Eviction search"}, {"CRIMINAL", "Criminal record search"}}

    Public Sub Answer(ByVal context As Net.HttpListenerContext)
        Dim sent As String
        If context.Request.HttpMethod = "POST" Then
            sent = New StreamReader(context.Request.InputStream).ReadToEnd()
        Else
            sent = context.Request.Url.Query.TrimStart("?"c)
        End If
        Dim values As New List(Of KeyValuePair(Of String, String))
        For Each pair As String In sent.Split("&"c)
            Dim equals As Integer = pair.IndexOf("="c)
            If equals > 0 Then values.Add(New KeyValuePair(Of String, String)(Web.HttpUtility.UrlDecode(pair.Substring(0, equals)), Web.HttpUtility.UrlDecode(pair.Substring(equals + 1))))
        Next
        Record("ScreeningRequest " & context.Request.HttpMethod, values.Where(Function(v) v.Key <> "AccountPassword"))

        Dim result As New DataSet("ixts")
        result.Tables.Add("result").Columns.AddRange({New DataColumn("return_code"), New DataColumn("return_message"), New DataColumn("credit_report_url"), New DataColumn("credit_report_data")})
        result.Tables(0).Rows.Add(Respond(values.ToDictionary(Function(v) v.Key, Function(v) v.Value.Trim())))
        Console.WriteLine(Now.ToString("s") & " ScreeningRequest answered " & result.Tables(0).Rows(0)(0))
        context.Response.ContentType = "text/xml; charset=utf-8"
        result.WriteXml(context.Response.OutputStream, XmlWriteMode.WriteSchema)
    End Sub

    ' return_code, return_message, credit_report_url, credit_report_data for one request.
    Private Function Respond(ByVal request As Dictionary(Of String, String)) As Object()
        Dim value = Function(name As String) If(request.ContainsKey(name), request(name), "")
        If value("REQ_CMD") <> "REP_REQUEST" Then Return {1001, "Unknown command '" & value("REQ_CMD") & "'.", "", ""}
        If value("AccountUserID") = "" OrElse value("AccountPassword") = "" Then Return {1003, "The screening account user ID and password are required.", "", ""}
        Dim description As String = ""
        For i As Integer = 0 To ReportTypes.GetUpperBound(0)
            If ReportTypes(i, 0) = value("ReportType") Then description = ReportTypes(i, 1)
        Next
        If value("FirstName") = "" OrElse value("LastName") = "" OrElse description = "" Then
            Return {1002, "The applicant's first and last name and one of this provider's report types are required.", "", ""}
        End If

        Dim html = Function(name As String) Net.WebUtility.HtmlEncode(value(name))
        Dim report As New Text.StringBuilder
        report.AppendLine("<html><head><title>" & Net.WebUtility.HtmlEncode(description) & ": " & html("FirstName") & " " & html("LastName") & "</title></head><body>")
        report.AppendLine("<h1>" & Net.WebUtility.HtmlEncode(description) & "</h1>")
        report.AppendLine("<p>This report comes from the tenant-screening stand-in (" & PROVIDER_NAME & "), which holds no bureau records: it only repeats what was sent.</p>")
        report.AppendLine("<table>")
        report.AppendLine("<tr><th>Applicant</th><td>" & String.Join(" ", {html("FirstName"), html("MI"), html("LastName")}.Where(Function(part) part <> "")) & "</td></tr>")
        report.AppendLine("<tr><th>Address</th><td>" & html("CurrentAddress") & ", " & html("CurrentCity") & ", " & html("CurrentState") & " " & html("CurrentZip") & "</td></tr>")
        report.AppendLine("<tr><th>Date of birth</th><td>" & html("DOB") & "</td></tr>")
        report.AppendLine("<tr><th>Account</th><td>" & html("AccountUserID") & "</td></tr>")
        report.AppendLine("<tr><th>Requested</th><td>" & Now.ToString("F") & "</td></tr>")
        report.AppendLine("</table></body></html>")
        Return {1000, "Success", "", report.ToString()}
    End Function
End Module
