Public Class ProcedureRequestStatusTests
    ' Job 1: opened signed in, the requests of the last two days; a procedure with sub-tests is a bold group row with its sub-tests under it.
    <Fact>
    Public Sub OpenSignedIn_ShowsTheLastTwoDaysGrouped()
        Dim html = GetText(SignedInClient(), PagePath)
        Dim table = Rows(html)
        Assert.Equal({"Sl#", "Patient ID", "Patient Name", "Procedure", "Status", "Prescribed Date", "Billed Date", "Completed Date", "Requested User"}, table(0))
        Assert.Equal({"1", "MR00000001", "John D'Souza", "Complete Blood Count", "Result Completed"}, table(1).Take(5))
        Assert.Equal("Anna Nurse", table(1)(8))
        ' Billed date as day/month/year with a 12-hour time and AM/PM.
        Assert.Matches("^\d\d/\d\d/\d{4} \d\d:\d\d:\d\d [AP]M$", table(1)(6))
        ' The group row's id is the class its sub-test rows carry.
        Assert.Contains("<tr id='trB1CBC'", html)
        Assert.Contains("<td style='font-weight:bold;white-space:initial'>Complete Blood Count", html)
        Assert.Equal({"(1) Haemoglobin", "Result Completed"}, table(2).Skip(3).Take(2))
        Assert.Equal({"(2) White Cell Count", "Result Pending"}, table(3).Skip(3).Take(2))
        ' The blood count group has exactly two sub-test rows.
        Assert.Equal(2, Regex.Matches(html, "class='trB1CBC' data-rowsub='Yes'").Count)
        Assert.Equal({"Complete Blood Count", "Haemoglobin", "White Cell Count", "Liver Function Test", "Alanine Transaminase", "Aspartate Transaminase", "Chest X-Ray"}, Procedures(html))
    End Sub

    ' Job 1, the ways the page is opened: patient any date, pending, abnormal and panic of a nursing station (direct bills too), rejected samples.
    <Theory>
    <InlineData("?PT_NO=3", "Chest X-Ray")>
    <InlineData("?Module=NS", "Complete Blood Count|White Cell Count")>
    <InlineData("?From=NSAB&NSCODE=NS1", "Complete Blood Count|Haemoglobin")>
    <InlineData("?From=NSPANIC&NSCODE=NS1", "Chest X-Ray")>
    <InlineData("?Callfrom=NSTab&NS_Code=NS2&Ou_Code=OU2", "Liver Function Test|Alanine Transaminase|Aspartate Transaminase")>
    Public Sub OpenWithQuery_ShowsItsProcedures(query As String, expected As String)
        ' The expected procedures are joined with "|" in the data and split here into the list of
        ' rows.
        Assert.Equal(expected.Split("|"c), Procedures(GetText(SignedInClient(), PagePath & query)))
    End Sub

    <Fact>
    Public Sub OpenFromNursingTab_OneRowFillsTheNursingStation()
        ' Here the nursing tab's search comes back as the single Chest X-Ray row, and the station
        ' box and its hidden code are filled from it. The NS2 search returns a group row with its
        ' sub-tests and leaves the box without a value.
        Dim html = GetText(SignedInClient(), PagePath & "?Callfrom=NSTab&NS_Code=NS3&Ou_Code=OU3")
        Assert.Equal({"Chest X-Ray"}, Procedures(html))
        Assert.Contains("<input type='hidden' id='hdnRejectReason' value='Patient moved' />", html)
        ' The patient name sits HTML-encoded in a data attribute, so it is decoded before it is
        ' compared.
        Assert.Equal("John D'Souza", WebUtility.HtmlDecode(Regex.Match(html, "id='hdnPatientNo' data-name='([^']*)'").Groups(1).Value))
        Assert.Matches("name=""txtNursingStation""[^>]*value=""Day Care""", html)
        Assert.Matches("name=""hdnNursingStation""[^>]*value=""NS3""", html)
        Assert.DoesNotMatch("name=""txtNursingStation""[^>]*value=", GetText(SignedInClient(), PagePath & "?Callfrom=NSTab&NS_Code=NS2&Ou_Code=OU2"))
    End Sub

    <Fact>
    Public Sub OpenFromRpt_MarksPatientColumnsAndHighlightsUnviewedRows()
        Dim html = GetText(SignedInClient(), PagePath & "?From=RPT")
        Assert.Contains("<th class='rptState' style='white-space:initial' >Patient ID</th>", html)
        Assert.Contains("<tr id='trB1CBC' style='background-color: rgb(159, 217, 253)", html)
        ' That patient's only row is rendered with an empty style, so no highlight.
        Dim viewed = GetText(SignedInClient(), PagePath & "?From=RPT&PT_NO=MR00000003")
        Assert.Contains("<tr style=''>", viewed)
    End Sub

    ' Job 2: not signed in, the page sends the browser to the sign-in stand-in, and signing in brings it back.
    <Fact>
    Public Sub OpenNotSignedIn_GoesToSignInAndBack()
        ' A new client has no session cookie. Redirects are followed, so the final request URI is
        ' where the browser ends up.
        Dim client = NewClient()
        Dim response = client.GetAsync(PagePath & "?Module=NS").Result
        Assert.Equal("/stubs/SignIn.aspx", response.RequestMessage.RequestUri.AbsolutePath)
        Assert.DoesNotContain("tblstatus", response.Content.ReadAsStringAsync().Result)
        response = client.PostAsync(response.RequestMessage.RequestUri, New FormUrlEncodedContent({KeyValuePair.Create("UserCode", "U1")})).Result
        Assert.Equal(PagePath & "?Module=NS", response.RequestMessage.RequestUri.PathAndQuery)
        Assert.Contains("<table id='tblstatus'", response.Content.ReadAsStringAsync().Result)
    End Sub

    ' Job 3: each filter of the search narrows the table.
    <Theory>
    <InlineData("txtPatientID", "1", "Complete Blood Count|Haemoglobin|White Cell Count|Chest X-Ray")>
    <InlineData("txtPatientName", "d'souza", "Complete Blood Count|Haemoglobin|White Cell Count|Chest X-Ray")>
    <InlineData("hdnNursingStation", "NS3", "Chest X-Ray")>
    <InlineData("hdnUser", "U2", "Liver Function Test|Alanine Transaminase|Aspartate Transaminase")>
    <InlineData("cmbStatus", "2", "Complete Blood Count|Haemoglobin")>
    <InlineData("cmbStatus", "7", "Liver Function Test|Alanine Transaminase|Aspartate Transaminase|Chest X-Ray")>
    Public Sub Search_EachFilterNarrowsTheTable(field As String, value As String, expected As String)
        Dim html = Search(SignedInClient(), "", field, value)
        Assert.Equal(expected.Split("|"c), Procedures(html))
        ' A partial postback's answer carries SetDatatable() so the new table is turned into a
        ' DataTable again.
        Assert.Contains("SetDatatable();", html)
    End Sub

    <Fact>
    Public Sub Search_DateFiltersTheBilledOrThePrescribedDate()
        ' The quoted slashes keep "/" whatever the current culture's date separator is.
        Dim tenDaysAgo = Date.Today.AddDays(-10).ToString("dd'/'MM'/'yyyy")
        Dim client = SignedInClient()
        ' The same ten-day range finds Chest X-Ray by prescribed date but nothing by billed date.
        Assert.Equal({"Chest X-Ray"}, Procedures(Search(client, "", "rdoSearchType", "Prescribed", "txtDateFrom", tenDaysAgo, "txtDateTo", tenDaysAgo)))
        Assert.Contains("ShowError('Warning','No data exists');", Search(client, "", "txtDateFrom", tenDaysAgo, "txtDateTo", tenDaysAgo))
        ' Passing Nothing drops txtDateFrom from the post entirely rather than sending it empty.
        Assert.Contains("Old Patient", Search(client, "", "txtDateFrom", Nothing))
    End Sub

    <Fact>
    Public Sub Search_IncludeDirectBills_AddsThemAndDropsRequestedUser()
        ' "on" is what a checked box posts. With direct bills the Requested User column is gone,
        ' as GetProcedures leaves usc_name out in that case.
        Dim html = Search(SignedInClient(), "", "chkAll", "on")
        Assert.DoesNotContain("Requested User", html)
        Assert.Equal({"Complete Blood Count", "Haemoglobin", "White Cell Count", "Chest X-Ray", "Liver Function Test", "Alanine Transaminase", "Aspartate Transaminase", "Chest X-Ray"}, Procedures(html))
        ' This row is a direct bill, so its prescribed date cell is empty. The name's angle
        ' brackets are decoded from the HTML.
        Assert.Equal({"2", "MR00000002", "Mary Thomas <Baby>", "Chest X-Ray", "Result Completed", ""}, Rows(html)(4).Take(6))
    End Sub

    ' A search that comes back as the whole page leaves the patient name in its box as typed.
    <Fact>
    Public Sub Search_FullPostback_KeepsTheNameAsTyped()
        ' Leaving out ScriptManager1 and __ASYNCPOST turns the post into a full postback. The name
        ' box must show the quote once, not doubled.
        Dim html = Search(SignedInClient(), "", "txtPatientName", "d'souza", "ScriptManager1", Nothing, "__ASYNCPOST", Nothing)
        Dim box = Regex.Match(html, "<input[^>]* name=""txtPatientName""[^>]*>").Value
        Assert.Equal("d'souza", WebUtility.HtmlDecode(Regex.Match(box, " value=""([^""]*)""").Groups(1).Value))
    End Sub

    <Theory>
    <InlineData("")>
    <InlineData("d'souza")>
    Public Sub Search_FromRpt_FillsThePendingList(name As String)
        ' The pending list is a second table, found by its own opening tag.
        Dim pending = Rows(Search(SignedInClient(), "?From=RPT", "txtPatientName", name), "<table width='100%'")
        Assert.Equal({"Sl#", "Patient No", "Patient Name", "Procedure", "Status", "Prescribed Date", "Billed Date"}, pending(0))
        Assert.Equal({"1", "MR00000001", "John D'Souza", "Complete Blood Count", "Result Pending"}, pending(1).Take(5))
        ' Under the group, only its pending sub-test is listed, numbered (1).
        Assert.Equal({"(1) White Cell Count", "Result Pending"}, pending(2).Skip(3).Take(2))
    End Sub

    ''' <summary>
    ''' An impossible date, a date in the wrong format, a from-date after the to-date, and a name
    ''' with no rows.
    ''' </summary>
    <Theory>
    <InlineData("txtDateFrom", "31/02/2026", "ShowError('Error','Invalid From Date');")>
    <InlineData("txtDateTo", "2026-12-01", "ShowError('Error','Invalid To Date');")>
    <InlineData("txtDateFrom", "01/01/2099", "ShowError('Error','From Date should be less than or equal to To Date');")>
    <InlineData("txtPatientName", "Nobody", "ShowError('Warning','No data exists');")>
    Public Sub Search_BadDatesOrNoRows_ShowError(field As String, value As String, script As String)
        Assert.Contains(script, Search(SignedInClient(), "", field, value))
    End Sub

    ' Job 4: the page method GetDoctor.
    <Theory>
    <InlineData("D1", "{""d"":""Dr.Asha Menon MBBS, MD""}")>
    <InlineData("D9", "{""d"":null}")>
    Public Sub GetDoctor_NamesAKnownDoctorAndNullForAnUnknownOne(doCode As String, expected As String)
        ' The page method reads paramData.DoCode. ASP.NET wraps its return value in "d", null for
        ' an unknown doctor.
        Dim body As New StringContent("{""paramData"":{""DoCode"":""" & doCode & """}}", Text.Encoding.UTF8, "application/json")
        Assert.Equal(expected, NewClient().PostAsync(PagePath & "/GetDoctor", body).Result.Content.ReadAsStringAsync().Result)
    End Sub
End Class
