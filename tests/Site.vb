''' <summary>The running site as the tests reach it: signed in through the stand-in, the page's search as its partial postback.</summary>
Public Module Site
    ''' <summary>
    ''' SITE_URL overrides the local default.
    ''' </summary>
    Public ReadOnly BaseUrl As String = If(Environment.GetEnvironmentVariable("SITE_URL"), "http://127.0.0.1:8080")
    Public Const PagePath As String = "/NS/ProcedureRequestStatus.aspx"

    Public Function NewClient() As HttpClient
        ' The cookie container keeps the session cookie, so one client stays signed in across
        ' calls. Redirects are followed.
        Return New HttpClient(New HttpClientHandler With {.CookieContainer = New CookieContainer, .AllowAutoRedirect = True}) With {.BaseAddress = New Uri(BaseUrl)}
    End Function

    Public Function SignedInClient(Optional userCode As String = "U1") As HttpClient
        Dim client = NewClient()
        client.PostAsync("/stubs/SignIn.aspx", New FormUrlEncodedContent({KeyValuePair.Create("UserCode", userCode)})).Result.EnsureSuccessStatusCode()
        Return client
    End Function

    Public Function GetText(client As HttpClient, url As String) As String
        Return client.GetStringAsync(url).Result
    End Function

    ''' <summary>Opens the page with the query, then clicks Search with the page's fields, changed as given (Nothing leaves one out).</summary>
    Public Function Search(client As HttpClient, query As String, ParamArray changes() As String) As String
        ' The page is fetched first for its __VIEWSTATE, __EVENTVALIDATION and current field
        ' values.
        Dim page = GetText(client, PagePath & query)
        ' These fields make the post look like the UpdatePanel's async Search. cmbStatus is the
        ' page's selected option, matched as a single digit.
        Dim fields As New Dictionary(Of String, String) From {
            {"ScriptManager1", "updPanel1|btnSearch"}, {"__EVENTTARGET", "btnSearch"}, {"__EVENTARGUMENT", ""}, {"__ASYNCPOST", "true"},
            {"rdoSearchType", "Billed"}, {"cmbStatus", Regex.Match(page, "<option selected=""selected"" value=""(\d)""").Groups(1).Value}}
        For Each name In {"__VIEWSTATE", "__EVENTVALIDATION", "txtPatientID", "txtPatientName", "txtNursingStation", "hdnNursingStation", "txtUser", "hdnUser", "txtDateFrom", "txtDateTo"}
            Dim input = Regex.Match(page, "<input[^>]* name=""" & name & """[^>]*>").Value
            fields(name) = WebUtility.HtmlDecode(Regex.Match(input, " value=""([^""]*)""").Groups(1).Value)
        Next
        ' An unchecked box is not posted at all, so chkAll is sent only when the page rendered it
        ' checked.
        If page.Contains("id=""chkAll"" type=""checkbox"" name=""chkAll"" checked") Then fields("chkAll") = "on"
        ' The changes are name/value pairs; Nothing removes a field, so ("txtDateFrom", Nothing)
        ' leaves the date out of the post.
        For i = 0 To changes.Length - 1 Step 2
            If changes(i + 1) Is Nothing Then fields.Remove(changes(i)) Else fields(changes(i)) = changes(i + 1)
        Next
        Dim request As New HttpRequestMessage(HttpMethod.Post, PagePath & query) With {.Content = New FormUrlEncodedContent(fields)}
        ' With this header, ASP.NET AJAX answers with a partial-update response instead of the
        ' whole page.
        request.Headers.Add("X-MicrosoftAjax", "Delta=true")
        Return client.SendAsync(request).Result.Content.ReadAsStringAsync().Result
    End Function

    ''' <summary>The results table's rows, each its cells' text.</summary>
    Public Function Rows(html As String, Optional tableStart As String = "<table id='tblstatus'") As List(Of String())
        ' The table runs from tableStart to the first "</table>" after it. In each cell, tags and
        ' &nbsp; become spaces, whitespace is collapsed and the text decoded.
        ' "<td><b>(1)</b>&nbsp;Haemoglobin</td>" reads "(1) Haemoglobin".
        Dim start = html.IndexOf(tableStart)
        Dim table = html.Substring(start, html.IndexOf("</table>", start) - start)
        Return Regex.Matches(table, "<tr[^>]*>(.*?)</tr>", RegexOptions.Singleline).
            Select(Function(row) Regex.Matches(row.Groups(1).Value, "<t[dh][^>]*>(.*?)</t[dh]>", RegexOptions.Singleline).
                Select(Function(cell) WebUtility.HtmlDecode(Regex.Replace(Regex.Replace(cell.Groups(1).Value, "<[^>]+>|&nbsp;", " "), "\s+", " ").Trim)).ToArray).ToList
    End Function

    ''' <summary>The procedure column of each row.</summary>
    Public Function Procedures(html As String) As String()
        ' Skips the header row and strips the "(n) " numbering from the fourth cell.
        Return Rows(html).Skip(1).Select(Function(cells) Regex.Replace(cells(3), "^\(\d+\) ", "")).ToArray
    End Function
End Module
