''' <summary>The page's own scripts in headless Chromium, signed in through the stand-in.</summary>
Public Class BrowserTests
    Implements IDisposable

    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own browser and its own
    ''' sign-in.
    ''' </summary>
    Private ReadOnly driver As ChromeDriver
    Private ReadOnly wait As WebDriverWait

    Public Sub New()
        Dim options As New ChromeOptions With {.BinaryLocation = "/usr/bin/chromium"}
        options.AddArguments("--headless", "--no-sandbox", "--disable-gpu", "--disable-quic", "--no-first-run", "--disable-background-networking",
                             "--disable-component-update", "--disable-sync", "--window-size=1400,1000", "--user-data-dir=" & Directory.CreateTempSubdirectory().FullName)
        driver = New ChromeDriver(ChromeDriverService.CreateDefaultService("/usr/bin", "chromedriver"), options)
        wait = New WebDriverWait(driver, TimeSpan.FromSeconds(15))
        driver.Navigate().GoToUrl(BaseUrl & PagePath)
        driver.FindElement(By.Id("UserCode")).SendKeys("U1")
        driver.FindElement(By.Id("btnSignIn")).Click()
        ' The wrapper div exists only once DataTables has been applied to the results table, so
        ' the page's scripts have run by then.
        wait.Until(Function(d) CBool(Js("return window.jQuery !== undefined && $('#tblstatus_wrapper').length === 1")))
    End Sub

    Public Sub Dispose() Implements IDisposable.Dispose
        driver.Quit()
    End Sub

    Private Function Js(script As String) As Object
        Return driver.ExecuteScript(script)
    End Function

    Private Function Element(id As String) As IWebElement
        Return driver.FindElement(By.Id(id))
    End Function

    ''' <summary>Clicks Search and waits for the partial postback to replace the table.</summary>
    Private Sub Search()
        ' The old table is tagged so the wait can tell it apart from the one the postback brings.
        ' The wait ends only when the tag is gone and no async postback is still running.
        Js("$('#tblstatus').attr('data-old', 'yes')")
        Element("btnSearch").Click()
        wait.Until(Function(d) CBool(Js("return $('#tblstatus[data-old]').length === 0 && !Sys.WebForms.PageRequestManager.getInstance().get_isInAsyncPostBack()")))
    End Sub

    Private Function Procedures() As String()
        ' The fourth cell holds the procedure. The "(n)" numbering of sub-test rows is cut off, so
        ' "(1) Haemoglobin" reads "Haemoglobin".
        Return CType(Js("return $('#tblstatus tbody tr').map(function () { return $(this).children().eq(3).text().replace(/^\s*\(\d+\)/, '').trim(); }).get()"),
                     IReadOnlyCollection(Of Object)).Select(Function(text) CStr(text)).ToArray
    End Function

    ''' <summary>
    ''' The box is cleared first so the text replaces any earlier value instead of adding to it.
    ''' </summary>
    Private Sub Type(id As String, text As String)
        Element(id).Clear()
        Element(id).SendKeys(text)
    End Sub

    ' Job 1: the results as a DataTable in the server's order; no rows and a bad date show their message on the page.
    <Fact>
    Public Sub OpenAndSearch_DataTableInServerOrderAndMessagesOnThePage()
        ' The page opens with its default search already run and the table already turned into a
        ' DataTable.
        Assert.True(CBool(Js("return $.fn.dataTable.isDataTable('#tblstatus')")))
        Assert.Equal({"Complete Blood Count", "Haemoglobin", "White Cell Count", "Liver Function Test", "Alanine Transaminase", "Aspartate Transaminase", "Chest X-Ray"}, Procedures())
        Type("txtPatientName", "Nobody")
        Search()
        ' The wait is needed because the notification shows after the postback's script has run.
        wait.Until(Function(d) Element("divNotification").Displayed)
        Assert.Equal("Warning" & vbLf & "No data exists", Element("divNotification").Text)
        Type("txtPatientName", "")
        Type("txtDateFrom", "31/02/2026")
        Search()
        ' 31 February is no date, so the from-date is rejected before any search runs.
        Assert.Equal("Error" & vbLf & "Invalid From Date", Element("divNotification").Text)
        Assert.True(Element("divNotification").Displayed)
    End Sub

    ' Job 2: a group row shows its sub-tests, and hides them again.
    <Fact>
    Public Sub GroupRow_ClickShowsThenHidesItsSubTests()
        ' Sub-test rows carry their group row's id as a class and data-rowsub='Yes'. They start
        ' hidden.
        Dim subTests = driver.FindElements(By.CssSelector("tr.trB1CBC[data-rowsub='Yes']"))
        Assert.Equal(2, subTests.Count)
        Assert.All(subTests, Sub(row) Assert.False(row.Displayed))
        Element("trB1CBC").Click()
        Assert.All(subTests, Sub(row) Assert.True(row.Displayed))
        ' Opening one group leaves the rows of another group hidden.
        Assert.False(driver.FindElement(By.CssSelector("tr.trB2LFT")).Displayed)
        Element("trB1CBC").Click()
        Assert.All(subTests, Sub(row) Assert.False(row.Displayed))
    End Sub

    ' Job 3: a rejected sample's row shows the reason for the rejection.
    <Fact>
    Public Sub RejectedRow_ClickShowsTheReason()
        Assert.False(Element("DivRejectHeader").Displayed)
        Element("trB1CBC").Click()
        ' The blood count group has no rejected sample, so the rejection header stays hidden.
        Assert.False(Element("DivRejectHeader").Displayed)
        Element("trB2LFT").Click()
        Assert.True(Element("Divinv").Displayed)
        Assert.Equal("Reason for Sample Rejection: Sample haemolysed", Element("DivRejectHeader").Text)
    End Sub

    ' Job 4: Clear empties the search fields and their hidden codes.
    <Fact>
    Public Sub Clear_EmptiesTheSearchFieldsAndCodes()
        Type("txtPatientID", "1")
        Type("txtPatientName", "John")
        ' These values are set by script because the hidden code fields cannot be typed into.
        Js("$('#txtNursingStation').val('Ward A'); $('#hdnNursingStation').val('NS1'); $('#txtUser').val('Anna Nurse'); $('#hdnUser').val('U1');")
        Element("btnClear").Click()
        For Each id In {"txtPatientID", "txtPatientName", "txtNursingStation", "hdnNursingStation", "txtUser", "hdnUser", "txtDateFrom", "txtDateTo"}
            Assert.Equal("", Element(id).GetAttribute("value"))
        Next
    End Sub

    ' Job 5: search help picks a nursing station, then a user, and the search narrows to its rows; typing on clears the code.
    <Fact>
    Public Sub SearchHelp_PickedNursingStationOrUserNarrowsTheSearch()
        Pick("txtNursingStation", "day", "Day Care")
        Assert.Equal("NS3", Element("hdnNursingStation").GetAttribute("value"))
        Search()
        Assert.Equal({"Chest X-Ray"}, Procedures())
        ' Typing after a pick empties the hidden code, so text that no longer names the picked
        ' station cannot search by the old code.
        Element("txtNursingStation").SendKeys("x")
        Assert.Equal("", Element("hdnNursingStation").GetAttribute("value"))
        Type("txtNursingStation", "")
        Pick("txtUser", "ben", "Ben Clerk")
        Assert.Equal("U2", Element("hdnUser").GetAttribute("value"))
        Search()
        Assert.Equal({"Liver Function Test", "Alanine Transaminase", "Aspartate Transaminase"}, Procedures())
    End Sub

    ''' <summary>
    ''' Types partial text, then waits for the first visible suggestion in the .SearchHelp element
    ''' that follows the box. It checks that the suggestion is the expected one and clicks it, which
    ''' must put the full name into the box.
    ''' </summary>
    Private Sub Pick(id As String, text As String, item As String)
        Type(id, text)
        Dim offered = wait.Until(Function(d) d.FindElements(By.CssSelector("#" & id & " + .SearchHelp div")).FirstOrDefault(Function(e) e.Displayed))
        Assert.Equal(item, offered.Text)
        offered.Click()
        Assert.Equal(item, Element(id).GetAttribute("value"))
    End Sub
End Class
