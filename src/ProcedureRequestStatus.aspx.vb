Imports Cylaza.Mediware.CAS.Domain
Imports System.Web
Imports System.Web.UI
Imports System.Web.Services
Imports Cylaza.Mediware.CAS.Core
Imports Cylaza.Mediware.CAS.SqlDataLayer
Imports System.Text

Partial Class NS_ProcedureRequestStatus
    Inherits System.Web.UI.Page
    ''' <summary>
    ''' Not read or written by any method in this class; it starts as an empty string.
    ''' </summary>
    Private sClinicalUser As String = ""

    Dim _dtNursingStation As New DataTable
    Dim _dtUsers As New DataTable

    ''' <summary>
    ''' On the first request this reads the query string to set the default filters, then builds the
    ''' list once. Postbacks skip this block entirely, and btnSearch_ServerClick reloads the list
    ''' with whatever filters the user has entered.
    ''' </summary>
    Protected Sub Page_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Load
        Dim genFun As New GenFunction
        Dim dt As New DataTable
        If IsPostBack = False Then
            ' Runs before any query-string value is used, so the session is checked before any
            ' data is loaded.
            genFun.CheckSession()
            ' When a PT_NO is passed, the patient ID is fixed and both date boxes stay blank.
            ' LoadData then passes Date.MinValue for both dates and skips its From/To comparison,
            ' because that comparison only runs when a To date is present.
            If Len(Request("PT_NO")) > 0 Then
                txtPatientID.Value = Request("PT_NO")
                ' Passing True wraps these calls in $(document).ready. The close button and the
                ' patient ID box are hidden or disabled only after the page elements exist.
                RunScript("$('#DivRightCloseButton').hide();" & _
                          "$('#txtPatientID').attr('disabled','disabled');", True)
            Else
                ' Opening the page with From=NSAB gives a 90-day window ending today; any other
                ' caller gets yesterday to today. The quoted slashes in the format string emit a
                ' literal "/" whatever the culture's date separator is, so the text matches the
                ' "dd/MM/yyyy" pattern that LoadData parses.
                If Request("From") = "NSAB" Then
                    txtDateFrom.Value = Date.Today.AddDays(-90).ToString("dd'/'MM'/'yyyy")
                    txtDateTo.Value = Date.Today.ToString("dd'/'MM'/'yyyy")
                Else
                    txtDateFrom.Value = Date.Today.AddDays(-1).ToString("dd'/'MM'/'yyyy")
                    txtDateTo.Value = Date.Today.ToString("dd'/'MM'/'yyyy")
                End If
            End If

            ' These status assignments run in order, so a later match overrides an earlier one.
            ' For example, Module=NS together with Callfrom=NSTab ends with cmbStatus at 7, not 1.
            If Request("Module") = "NS" Then
                cmbStatus.Value = 1
            End If

            If Request("From") = "NSAB" Then
                cmbStatus.Value = 5
                ' Checking chkAll makes LoadData fetch through InvestigationBLL.GetResults instead
                ' of NSProcedureBLL.GetItems, and it drops the Requested User column from the
                ' table.
                chkAll.Checked = True
                ' The nursing-station code goes into a hidden field because every later query, on
                ' this request and on postbacks, reads it from hdnNursingStation.
                hdnNursingStation.Value = Request("NSCODE")
            End If

            If Request("From") = "NSPANIC" Then
                cmbStatus.Value = 6
                chkAll.Checked = True
                hdnNursingStation.Value = Request("NSCODE")
            End If

            ' For pathology and radiology call from Nursing tab
            If Request("Callfrom") = "NSTab" Then
                ' Status 7 is forced for this caller, and the status dropdown is hidden so the
                ' user cannot change it on the client.
                cmbStatus.Value = 7
                RunScript("$('#cmbStatus').hide();", True)
            End If

            ' LoadData also registers SetDatatable itself, so on first load that call is
            ' registered a second time here under a different script key.
            LoadData()
            RunScript("SetDatatable();", False)
        End If
    End Sub

    ''' <summary>
    ''' Binds the results to grdResults instead of building HTML. Rows are classified the same way
    ''' LoadData classifies them, and an extra description-only row is inserted before each group.
    ''' Invalid dates are raised as exceptions, so they reach the shared catch block and the user
    ''' sees only the generic load error.
    ''' </summary>
    Private Function LoadDataOld() As Boolean
        Dim nsPrBll As New NSProcedureBLL
        Dim invBll As New InvestigationBLL
        Dim dt As New DataTable
        Dim dtData As New DataTable
        Dim genFun As New GenFunction
        Dim rw As DataRow
        Dim rwD As DataRow
        Dim dtFrom As Date
        Dim dtTo As Date
        Dim sHO As String

        Dim sPdCode As String = ""
        sHO = Request("HoCode")
        Try
            If txtDateFrom.Value <> "" Then
                If genFun.ConvertToDate(txtDateFrom.Value.Trim, dtFrom, "dd/MM/yyyy") = False Then
                    Throw New Exception("Invalid From Date")
                End If
            End If
            If txtDateTo.Value <> "" Then
                If genFun.ConvertToDate(txtDateTo.Value.Trim, dtTo, "dd/MM/yyyy") = False Then
                    Throw New Exception("Invalid To Date")
                End If
            End If
            ' A blank date box leaves dtFrom or dtTo at Date.MinValue, and that value is passed on
            ' to the query as it is.
            dt = nsPrBll.GetItems(txtPatientID.Value.Trim, txtPatientName.Value.Trim,
                                  rdoSearchType.SelectedValue, dtFrom, dtTo, hdnNursingStation.Value.Trim,
                                  hdnUser.Value.Trim, CInt(cmbStatus.Value), "", "", "", "")
            ' Status is filled per row below and then carried into dtData, because ImportRow
            ' copies the row values.
            dt.Columns.Add("Status")

            ' Clone copies only the column layout, so dtData starts empty with the same columns,
            ' Status included.
            dtData = dt.Clone

            For Each rw In dt.Rows
                ' The rows must arrive with equal pd_Code values next to each other. The first row
                ' of a run is a Group when its pd_Code differs from TSC_PDCODESUB, and a Single
                ' when they match; later rows in the same run are Sub. For rows P1/S1, P1/S2,
                ' P2/P2 the output is: an inserted row showing P1's description, then P1/S1 as
                ' Group, P1/S2 as Sub, and P2 as Single.
                If sPdCode <> rw("pd_Code") Then
                    If rw("pd_Code") <> rw("TSC_PDCODESUB") Then
                        rw("Status") = "Group"
                        rwD = dtData.NewRow
                        ' The inserted row carries only SUBPDC_DESC, filled with the parent
                        ' procedure's description; every other column is left empty.
                        rwD("SUBPDC_DESC") = rw("PDC_DESC")
                        dtData.Rows.Add(rwD)
                    Else
                        rw("Status") = "Single"
                    End If
                Else
                    rw("Status") = "Sub"
                End If
                sPdCode = rw("pd_Code")
                dtData.ImportRow(rw)
            Next
            grdResults.DataSource = dtData
            grdResults.DataBind()
            RunScript("SetDatatable();", False)
            RunScript("hideData();", True)
            Return True
        Catch ex As Exception
            ' The log entry records the method name, the exception message and the raw request
            ' URL. The function then returns False and shows the user a generic message.
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Results');", False)
            Return False
        End Try
    End Function

    ''' <summary>
    ''' Builds the main status table as an HTML string and places it in divItemSelection. The steps
    ''' are: normalise the patient ID, validate the date range, pick the data source from chkAll,
    ''' then walk the rows once. Each bill block becomes either a numbered header row followed by
    ''' hidden child rows, or a single visible row. A validation failure returns False before
    ''' anything is rendered, and divPatientDet is hidden on every exit path.
    ''' </summary>
    Private Function LoadData() As Boolean
        Dim nsPrBll As New NSProcedureBLL
        Dim invBll As New InvestigationBLL
        Dim dt As New DataTable
        Dim genFun As New GenFunction
        Dim dtFrom As Date
        Dim dtTo As Date
        Dim sPdCode As String = ""
        Dim sBill As String = ""

        Dim sb As New StringBuilder
        Dim sRsltInform As Boolean
        Dim bDocView As Boolean
        Dim row As DataRow
        Dim mainIndx As Integer = 0
        Dim subIndx As Integer = 0
        Dim sClinic As String = ""
        Dim NSCode As String = "" ' Ns_code
        Dim OUCode As String = "" ' Ou_code

        ' These two flags track each group: they are reset to True when a new group starts after
        ' an earlier one, and set to False when a row's TDC_DOCTORVIEW or TSC_RSLTINFORMEDPATIENT
        ' value is not "Yes".
        bDocView = True
        sRsltInform = True

        Try
            ' Convert the Patient ID for Pathology & Radiology
            If txtPatientID.Value.Trim.Length > 0 Then
                Dim PntBll As New PatientBLL
                ' PatientBLL converts the typed patient number before it is used in the query. The
                ' converted value is written back to the server control and also pushed to the
                ' browser; JavaScriptStringEncode keeps quotes or backslashes inside the
                ' JavaScript string literal.
                txtPatientID.Value = PntBll.PatientNumberConvert(txtPatientID.Value.Trim)
                RunScript("$('#txtPatientID').val('" & HttpUtility.JavaScriptStringEncode(txtPatientID.Value) & "');", False)
            End If

            ' Each apostrophe is doubled before the name goes to either query method; for example
            ' O'Neil becomes O''Neil.
            Dim sPatientName As String = txtPatientName.Value.Replace("'", "''")
            ' A blank From box leaves dtFrom at Date.MinValue. An unparseable value stops the load
            ' with a client-side error and returns False before any query runs.
            If txtDateFrom.Value <> "" Then
                If genFun.ConvertToDate(txtDateFrom.Value.Trim, dtFrom, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Error','Invalid From Date');", False)
                    Return False
                End If
            End If

            If txtDateTo.Value <> "" Then
                If genFun.ConvertToDate(txtDateTo.Value.Trim, dtTo, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Error','Invalid To Date');", False)
                    Return False
                End If
            End If

            ' The range check runs only when a To date was parsed. A From date one day after the
            ' To date is rejected, while a blank From (Date.MinValue) always passes.
            If dtTo <> Date.MinValue AndAlso dtFrom > dtTo Then
                RunScript("ShowError('Error','From Date should be less than or equal to To Date');", False)
                Return False
            End If

            ' Only the NSTab caller narrows the query by operating unit and nursing station; every
            ' other caller passes empty strings for both.
            If Request("Callfrom") = "NSTab" Then
                NSCode = Request("NS_Code")
                OUCode = Request("Ou_Code")
            End If

            If Not chkAll.Checked Then
                ' Unchecked: the per-user list from NSProcedureBLL, filtered by the hidden user
                ' field and the chosen status. Checked: the all-users results from
                ' InvestigationBLL, which also takes the Docode query value and the fixed "NS",
                ' "Nursing_Tab" and "ALL" arguments.
                dt = nsPrBll.GetItems(txtPatientID.Value.Trim, sPatientName.Trim,
                                  rdoSearchType.SelectedValue, dtFrom, dtTo, hdnNursingStation.Value.Trim,
                                  hdnUser.Value.Trim, CInt(cmbStatus.Value), "", OUCode, NSCode, Request("Callfrom"))
            ElseIf chkAll.Checked Then
                dt = invBll.GetResults(Request("Docode"), txtPatientID.Value.Trim, sPatientName.Trim,
                                  rdoSearchType.SelectedValue, dtFrom, dtTo, CInt(cmbStatus.Value),
                                  hdnNursingStation.Value.Trim, "NS",
                                  Nothing, Request("Callfrom"), "Nursing_Tab", "ALL", "")

            End If

            If Request("Callfrom") = "NSTab" Then
                ' The nursing-station name and code are copied from the data only when exactly one
                ' row comes back. With zero rows or several rows, the fields keep their earlier
                ' values.
                If NSCode <> String.Empty AndAlso dt.Rows.Count = 1 Then
                    If IsDBNull(dt.Rows(0)("NSC_DESC")) = False Then
                        txtNursingStation.Value = dt.Rows(0)("NSC_DESC").ToString
                    End If
                    If IsDBNull(dt.Rows(0)("NS_CODE")) = False Then
                        hdnNursingStation.Value = dt.Rows(0)("NS_CODE").ToString
                    End If
                End If
            End If


            ' Status is an added working column used to classify rows during rendering.
            ' DataColumnCollection.Add throws if the returned table already has a column named
            ' Status, and the catch block then reports a load failure.
            dt.Columns.Add("Status")

            ' The table has eight columns, plus Requested User when chkAll is unchecked. Each of
            ' the three row kinds built below (group header, hidden sub row, single row) emits the
            ' same number of cells, so a new column has to be added to the header and to every row
            ' builder in both branches.
            sb.AppendLine("<table id='tblstatus' style='width:100%;padding:0px;margin-top:0px;' border='0' cellspacing='0' cellpadding='0' class='CommonTable dataTable'>")
            sb.AppendLine("    <thead>")
            sb.AppendLine("<tr>")
            sb.AppendLine("<th>Sl#</th> ")
            ' The From=RPT caller adds the rptState class to the two patient columns in the header
            ' and in every row.
            If Request("From") = "RPT" Then
                sb.AppendLine("<th class='rptState' style='white-space:initial' >Patient ID</th>")
                sb.AppendLine("<th class='rptState' style='white-space:initial' >Patient Name</th>")
            Else
                sb.AppendLine("<th style='white-space:initial'>Patient ID</th>")
                sb.AppendLine("<th style='white-space:initial;width:10%'>Patient Name</th>")
            End If
            sb.AppendLine("<th style='white-space:initial'>Procedure</th>")
            sb.AppendLine("<th style='white-space:initial;width:5%'>Status</th>")
            sb.AppendLine("<th style='white-space:initial'>Prescribed Date</th>")
            sb.AppendLine("<th style='white-space:initial'>Billed Date</th>")
            sb.AppendLine("<th style='white-space:initial'>Completed Date</th>")
            If Not chkAll.Checked Then
                sb.AppendLine("<th style='white-space:initial'>Requested User</th>")
            End If
            sb.AppendLine("</tr>")
            sb.AppendLine("    </thead>")
            sb.AppendLine("<tbody>")
            ' An empty result still renders the header and an empty tbody; the user also gets a
            ' warning popup.
            If dt.Rows.Count > 0 Then
                mainIndx = 0
                ' sBill holds the previous row's key pd_Code|pt_no|bmc_slno, and sPdCode holds the
                ' previous row's pd_Code. The test below joins the previous pd_Code with the
                ' current patient and bill serial, so a new block starts when pt_no or bmc_slno
                ' changes. For example, a previous key P1|PT9|55 followed by a row P2, PT9, 55
                ' gives P1|PT9|55 on both sides, so that row continues the block as Sub. The first
                ' row always starts a block because sBill is empty.
                For Each row In dt.Rows
                    Dim tdState As String
                    ' Rows are highlighted only for the RPT caller, and only when TDC_DOCTORVIEW
                    ' is exactly "No"; every other caller gets no extra row style.
                    If Request("From") = "RPT" Then
                        If row("TDC_DOCTORVIEW").ToString = "No" Then
                            tdState = "background-color: rgb(159, 217, 253);font-weight: bolder;font-style: italic;"
                        Else
                            tdState = ""
                        End If
                    Else
                        tdState = ""
                    End If
                    ' Added 02/01/2023 Toggle using grouping
                    If Request("Callfrom") = "NSTab" AndAlso sBill <> sPdCode & "|" & row("pt_no") & "|" & row("bmc_slno").ToString Then
                        ' The serial number counts blocks, not rows: a group header and its
                        ' children share one number, and each single row takes the next one.
                        mainIndx = mainIndx + 1

                        ' ToString turns a DBNull sub code into an empty string, so a procedure
                        ' with no sub code is treated as a Group.
                        If row("pd_Code") <> row("TSC_PDCODESUB").ToString Then
                            row("Status") = "Group"
                            subIndx = 0
                            ' The flags are reset only when an earlier block exists; for the first
                            ' block they keep their starting True values.
                            If sBill <> "" Then
                                sRsltInform = True
                                bDocView = True
                            End If
                            ' The header row's id is "tr" followed by BMC_SLNO and pd_code, and
                            ' its child rows get the same text as their class, which links them
                            ' for showing and hiding. For example, bill 120 with procedure 45
                            ' gives id tr12045 and class tr12045.
                            sb.AppendLine("<tr id='tr" & row("BMC_SLNO") & row("pd_code") & "' style='" & tdState & "[<STY>]'  >")
                            sb.AppendLine("<td style='white-space:initial'><label id='slindx'>" & mainIndx & "</label>")
                            sb.AppendLine("</td>")
                            If Request("From") = "RPT" Then
                                sb.AppendLine("<td style='white-space:initial' class='rptState'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td style='white-space:initial;width:10%' class='rptState'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td style='white-space:initial;width:10%'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            End If
                            sb.AppendLine("<td style='font-weight:bold;white-space:initial'>" & HttpUtility.HtmlEncode(row("PDC_DESC")))
                            ' Every rendered row carries its own set of hidden inputs: bill
                            ' serial, bill count, procedure codes, scan number, type, patient
                            ' details as data attributes, checked status, doctor code and reject
                            ' data. Script in the page can therefore read a row's keys from the
                            ' row itself.
                            sb.AppendLine("<input type='hidden' id='hdnBillSerial' value='" & row("BMC_SLNO") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnBmcCount'  value='" & row("BMC_CNT") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnProcCode' value='" & row("pd_code") & "' />")
                            ' The header stands for the whole procedure, so its sub-procedure code
                            ' is left empty, and hdnItemType is G only on group headers.
                            sb.AppendLine("<input type='hidden' id='hdnProcCodeSub' value='' />")
                            sb.AppendLine("<input type='hidden' id='hdnScanNo' value='" & row("SCAN_NO") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnType' value='" & row("TYPE") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnPatientNo' data-name='" & HttpUtility.HtmlEncode(row("ptc_ptname").ToString) & "' data-mobile='" & HttpUtility.HtmlEncode(row("ptc_Mobile").ToString) & "' data-sex='" & HttpUtility.HtmlEncode(row("ptc_Sex").ToString) & "' data-age='" & HttpUtility.HtmlEncode(row("ptAge").ToString) & "' value='" & HttpUtility.HtmlEncode(row("pt_no").ToString) & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnItemType' value='G' />")
                            sb.AppendLine("<input type='hidden' id='hdnStatus' value='" & row("TSC_CHECKED") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnDocCode' value='" & row("DoCode") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnReject' value='" & row("REJECTSTATUS") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnRejectReason' value='" & HttpUtility.HtmlEncode(row("REJECTREASON")) & "' />")
                            sb.AppendLine("</td>")
                            ' A reject status, when present, replaces the result text in the
                            ' Status column.
                            If IsDBNull(row("REJECTSTATUS")) = False Then
                                sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("REJECTSTATUS") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("result") & "</td>")
                            End If
                            If IsDBNull(row("prd_date")) = False Then
                                sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("prd_date"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If

                            If IsDBNull(row("BMD_DATE")) = False Then
                                sb.AppendLine("<td>" & genFun.GetDateString(row("BMD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If
                            ' The Completed Date cell stays blank on the header; completion dates
                            ' are shown on the child rows from tsd_checkdate.
                            sb.AppendLine("<td style='white-space:initial'></td>")
                            If Not chkAll.Checked Then
                                If IsDBNull(row("USC_NAME")) = False Then
                                    sb.AppendLine("<td style='white-space:initial;padding-left:5px'>" & row("USC_NAME") & "</td>")
                                Else
                                    sb.AppendLine("<td style='white-space:initial'></td>")
                                End If
                            End If
                            sb.AppendLine("</tr>")

                            ' Switching the same row to Sub makes the code below also render it as
                            ' the first hidden child. A group of three components therefore
                            ' produces one header plus three child rows.
                            row("Status") = "Sub"
                            ' Like every Sub row, the first child updates the group flags: any
                            ' value other than "Yes" sets the flag False.
                            If row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                                bDocView = False
                            End If
                            If row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                                sRsltInform = False
                            End If
                        Else
                            ' A Single row gets no header; it is rendered once as a visible row by
                            ' the Else branch at the end of the loop.
                            row("Status") = "Single"
                        End If

                    ElseIf sBill <> sPdCode & "|" & row("pt_no") & "|" & row("bmc_slno").ToString Then

                        ' This branch serves every caller other than NSTab. It builds the same
                        ' header markup, except that the Billed Date cell keeps its white-space
                        ' style, so a markup change has to be made in both branches.
                        mainIndx = mainIndx + 1

                        If row("pd_Code") <> row("TSC_PDCODESUB").ToString Then
                            row("Status") = "Group"
                            subIndx = 0
                            If sBill <> "" Then
                                sRsltInform = True
                                bDocView = True
                            End If

                            sb.AppendLine("<tr id='tr" & row("BMC_SLNO") & row("pd_code") & "' style='" & tdState & "[<STY>]'  >")
                            sb.AppendLine("<td style='white-space:initial'><label id='slindx'>" & mainIndx & "</label>")
                            sb.AppendLine("</td>")
                            If Request("From") = "RPT" Then
                                sb.AppendLine("<td style='white-space:initial' class='rptState'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td style='white-space:initial;width:10%' class='rptState'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td style='white-space:initial;width:10%'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            End If
                            sb.AppendLine("<td style='font-weight:bold;white-space:initial'>" & HttpUtility.HtmlEncode(row("PDC_DESC")))
                            sb.AppendLine("<input type='hidden' id='hdnBillSerial' value='" & row("BMC_SLNO") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnBmcCount'  value='" & row("BMC_CNT") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnProcCode' value='" & row("pd_code") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnProcCodeSub' value='' />")
                            sb.AppendLine("<input type='hidden' id='hdnScanNo' value='" & row("SCAN_NO") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnType' value='" & row("TYPE") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnPatientNo' data-name='" & HttpUtility.HtmlEncode(row("ptc_ptname").ToString) & "' data-mobile='" & HttpUtility.HtmlEncode(row("ptc_Mobile").ToString) & "' data-sex='" & HttpUtility.HtmlEncode(row("ptc_Sex").ToString) & "' data-age='" & HttpUtility.HtmlEncode(row("ptAge").ToString) & "' value='" & HttpUtility.HtmlEncode(row("pt_no").ToString) & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnItemType' value='G' />")
                            sb.AppendLine("<input type='hidden' id='hdnStatus' value='" & row("TSC_CHECKED") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnDocCode' value='" & row("DoCode") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnReject' value='" & row("REJECTSTATUS") & "' />")
                            sb.AppendLine("<input type='hidden' id='hdnRejectReason' value='" & HttpUtility.HtmlEncode(row("REJECTREASON")) & "' />")
                            sb.AppendLine("</td>")
                            If IsDBNull(row("REJECTSTATUS")) = False Then
                                sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("REJECTSTATUS") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("result") & "</td>")
                            End If
                            If IsDBNull(row("prd_date")) = False Then
                                sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("prd_date"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If

                            If IsDBNull(row("BMD_DATE")) = False Then
                                sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("BMD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If
                            sb.AppendLine("<td style='white-space:initial'></td>")
                            If Not chkAll.Checked Then
                                If IsDBNull(row("USC_NAME")) = False Then
                                    sb.AppendLine("<td style='white-space:initial;padding-left:5px'>" & row("USC_NAME") & "</td>")
                                Else
                                    sb.AppendLine("<td style='white-space:initial'></td>")
                                End If
                            End If
                            sb.AppendLine("</tr>")

                            row("Status") = "Sub"
                            If row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                                bDocView = False
                            End If
                            If row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                                sRsltInform = False
                            End If

                        Else
                            row("Status") = "Single"
                        End If
                    Else
                        ' A row that continues the current block is always a child, whatever its
                        ' codes are.
                        row("Status") = "Sub"
                        If row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                            bDocView = False
                        End If
                        If row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                            sRsltInform = False
                        End If
                    End If

                    sPdCode = row("pd_Code")
                    ' The key is saved after the row is classified, so the next iteration compares
                    ' against this row.
                    sBill = row("pd_Code") & "|" & row("pt_no") & "|" & row("bmc_slno").ToString
                    If row("Status") = "Sub" Then
                        ' Child numbering restarts at each group header, because subIndx is set to
                        ' 0 there. Three children show as (1), (2), (3).
                        subIndx = subIndx + 1

                        ' Child rows start hidden and are marked with data-rowsub='Yes'. They keep
                        ' the RPT highlight style and use the header's id as their class.
                        sb.AppendLine("<tr style='display:none;" & tdState & "' class='tr" & row("BMC_SLNO") & row("pd_code") & "' data-rowsub='Yes'>")
                        sb.AppendLine("<td style='white-space:initial'>")
                        sb.AppendLine("<input type='hidden' id='hdnBillSerial' value='" & row("BMC_SLNO") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnBmcCount'  value='" & row("BMC_CNT") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnProcCode' value='" & row("pd_code") & "' />")
                        ' Unlike the header, a child row carries its own TSC_PDCODESUB code.
                        sb.AppendLine("<input type='hidden' id='hdnProcCodeSub' value='" & row("tsc_pdcodesub") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnScanNo' value='" & row("SCAN_NO") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnType' value='" & row("TYPE") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnPatientNo' data-name='" & HttpUtility.HtmlEncode(row("ptc_ptname").ToString) & "' data-mobile='" & HttpUtility.HtmlEncode(row("ptc_Mobile").ToString) & "' data-sex='" & HttpUtility.HtmlEncode(row("ptc_Sex").ToString) & "' data-age='" & HttpUtility.HtmlEncode(row("ptAge").ToString) & "' value='" & HttpUtility.HtmlEncode(row("pt_no").ToString) & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnItemType' value='S' />")
                        sb.AppendLine("<input type='hidden' id='hdnStatus' value='" & row("TSC_CHECKED") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnDocCode' value='" & row("DoCode") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnReject' value='" & row("REJECTSTATUS") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnRejectReason' value='" & HttpUtility.HtmlEncode(row("REJECTREASON")) & "' />")
                        sb.AppendLine("</td>")
                        If Request("From") = "RPT" Then
                            sb.AppendLine("<td style='white-space:initial' class='rptState'></td>")
                            sb.AppendLine("<td style='white-space:initial' class='rptState'></td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'></td>")
                            sb.AppendLine("<td style='white-space:initial'></td>")
                        End If
                        sb.AppendLine("<td style='white-space:initial'><label id='subindx'>(" & subIndx & ")</label> &nbsp;&nbsp;" & HttpUtility.HtmlEncode(row("SUBPDC_DESC")) & "</td>")
                        If IsDBNull(row("REJECTSTATUS")) = False Then
                            sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("REJECTSTATUS") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("result") & "</td>")
                        End If
                        ' Child rows leave Prescribed and Billed Date blank, because those dates
                        ' belong to the header; only the completed date comes from the child's own
                        ' data.
                        sb.AppendLine("<td style='white-space:initial'></td>")
                        sb.AppendLine("<td style='white-space:initial'></td>")
                        If IsDBNull(row("tsd_checkdate")) = False Then
                            sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("tsd_checkdate"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'></td>")
                        End If
                        If Not chkAll.Checked Then
                            If IsDBNull(row("USC_NAME")) = False Then
                                sb.AppendLine("<td style='white-space:initial;padding-left:5px'>" & row("USC_NAME") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If
                        End If
                        sb.AppendLine("</tr>")

                    Else
                        ' A single row is numbered with the current mainIndx like a header, but it
                        ' is visible and shows SUBPDC_DESC with all three dates.
                        sb.AppendLine("<tr style='" & tdState & "'>")
                        sb.AppendLine("<td style='white-space:initial'><label id='slindx'>" & mainIndx & "</label>")
                        sb.AppendLine("</td>")
                        If Request("From") = "RPT" Then
                            sb.AppendLine("<td style='white-space:initial' class='rptState'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                            sb.AppendLine("<td style='white-space:initial;width:10%' class='rptState'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                            sb.AppendLine("<td style='white-space:initial;width:10%'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                        End If
                        sb.AppendLine("<td style='white-space:initial'>" & HttpUtility.HtmlEncode(row("SUBPDC_DESC")))
                        sb.AppendLine("<input type='hidden' id='hdnBillSerial' value='" & row("BMC_SLNO") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnBmcCount'  value='" & row("BMC_CNT") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnProcCode' value='" & row("pd_code") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnProcCodeSub' value='" & row("tsc_pdcodesub") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnScanNo' value='" & row("SCAN_NO") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnType' value='" & row("TYPE") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnPatientNo' data-name='" & HttpUtility.HtmlEncode(row("ptc_ptname").ToString) & "' data-mobile='" & HttpUtility.HtmlEncode(row("ptc_Mobile").ToString) & "' data-sex='" & HttpUtility.HtmlEncode(row("ptc_Sex").ToString) & "' data-age='" & HttpUtility.HtmlEncode(row("ptAge").ToString) & "' value='" & HttpUtility.HtmlEncode(row("pt_no").ToString) & "' />")
                        ' Single items are marked S, the same as child rows, so G appears only on
                        ' group headers.
                        sb.AppendLine("<input type='hidden' id='hdnItemType' value='S' />")
                        sb.AppendLine("<input type='hidden' id='hdnStatus' value='" & row("TSC_CHECKED") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnDocCode' value='" & row("DoCode") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnReject' value='" & row("REJECTSTATUS") & "' />")
                        sb.AppendLine("<input type='hidden' id='hdnRejectReason' value='" & HttpUtility.HtmlEncode(row("REJECTREASON")) & "' />")
                        sb.AppendLine("</td>")
                        If IsDBNull(row("REJECTSTATUS")) = False Then
                            sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("REJECTSTATUS") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial;width:8%'>" & row("result") & "</td>")
                        End If
                        If IsDBNull(row("prd_date")) = False Then
                            sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("prd_date"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'></td>")
                        End If
                        If IsDBNull(row("BMD_DATE")) = False Then
                            sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("BMD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'></td>")
                        End If
                        If IsDBNull(row("tsd_checkdate")) = False Then
                            sb.AppendLine("<td style='white-space:initial'>" & genFun.GetDateString(row("tsd_checkdate"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td style='white-space:initial'></td>")
                        End If
                        If Not chkAll.Checked Then
                            If IsDBNull(row("USC_NAME")) = False Then
                                sb.AppendLine("<td style='white-space:initial;padding-left:5px'>" & row("USC_NAME") & "</td>")
                            Else
                                sb.AppendLine("<td style='white-space:initial'></td>")
                            End If
                        End If
                        sb.AppendLine("</tr>")

                    End If

                Next
            Else
                ' The warning popup is registered without a ready wrapper, and the empty table is
                ' still injected below.
                RunScript("ShowError('Warning','No data exists');", False)
            End If
            sb.AppendLine("</tbody>")
            sb.AppendLine("</table>")

            ' Each load replaces the whole content of the div, so a new search discards the
            ' previous table.
            divItemSelection.InnerHtml = sb.ToString
            ' hideData runs once the page is ready, while SetDatatable is registered without that
            ' wrapper.
            RunScript("hideData();", True)

            RunScript("SetDatatable();", False)
            Return True
        Catch ex As Exception
            ' Any error while querying or rendering leaves divItemSelection unchanged and returns
            ' False after logging.
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            RunScript("ShowError('Error','Failed to Load Results');", False)
            Return False
        Finally
            ' Finally runs on every return, including the early date-validation returns, so the
            ' patient-detail panel is always hidden after a load attempt.
            RunScript("$('#divPatientDet').hide();", True)
        End Try
    End Function

    ''' <summary>
    ''' Asks OpConsultBLL whether the visit, patient and doctor taken from the query string are
    ''' editable. If they are not, every input, select and textarea is disabled on the client once
    ''' the page is ready. Errors are logged and swallowed, so when the check fails the page stays
    ''' editable.
    ''' </summary>
    Private Sub DisableControls()
        Try
            Dim opCons As New OpConsultBLL
            If opCons.IsEditable(Request("VisitNo"), Request("pt_no"), Request("DoCode")) = False Then
                RunScript("$(document).ready(function() {    $('input, select,  textarea').attr('disabled','disabled'); });")
            End If
        Catch ex As Exception
            Dim genFun As New GenFunction
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
        End Try
    End Sub

    ''' <summary>
    ''' Optionally wraps the script in $(document).ready, then registers it through ScriptManager,
    ''' which also works during partial postbacks. The key is the current time to the second plus a
    ''' Rnd value, and ScriptManager ignores a second block registered under a key already used for
    ''' the same type. The final True makes ScriptManager add the script tags.
    ''' </summary>
    Private Sub RunScript(ByVal Script As String, Optional ByVal addScriptTag As Boolean = False)
        If addScriptTag Then
            Script = "$(document).ready(function() {   " & Script & "});"
        End If
        ScriptManager.RegisterClientScriptBlock(Me, Me.GetType, DateTime.Now.ToString("yyyyMMddHHmmss") & CStr(Rnd(1500)), Script, True)
    End Sub

    ''' <summary>
    ''' Search rebuilds the main table from the current filters. The RPT caller also gets the
    ''' pending list, and SetDatatable is registered again after it.
    ''' </summary>
    Protected Sub btnSearch_ServerClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnSearch.ServerClick
        LoadData()
        RunScript("SetDatatable();", False)
        If Request("From") = "RPT" Then
            LoadPendingList()
            RunScript("SetDatatable();", False)
        End If
    End Sub

    Protected Sub grdResults_PageIndexChanging(ByVal sender As Object, ByVal e As System.Web.UI.WebControls.GridViewPageEventArgs) Handles grdResults.PageIndexChanging
        ' The new page index is stored before reloading, so the reload sees the page the user
        ' selected.
        grdResults.PageIndex = e.NewPageIndex
        LoadData()

    End Sub
    ''' <summary>
    ''' Builds a simpler pending table into divPendingItemList. It always queries NSProcedureBLL
    ''' with status "1" and ignores both cmbStatus and chkAll. It follows the same block and
    ''' Group/Sub/Single rules as LoadData, but its rows have no hidden inputs, no highlight style
    ''' and no Requested User column.
    ''' </summary>
    Sub LoadPendingList()
        Dim nsPrBll As New NSProcedureBLL
        Dim invBll As New InvestigationBLL
        Dim dt As New DataTable
        Dim genFun As New GenFunction
        Dim dtFrom As Date
        Dim dtTo As Date
        Dim sPdCode As String = ""
        Dim sBill As String = ""

        Dim sb As New StringBuilder
        Dim sRsltInform As Boolean
        Dim bDocView As Boolean
        Dim row As DataRow
        Dim mainIndx As Integer = 0
        Dim subIndx As Integer = 0
        Dim sClinic As String = ""

        Try
            ' The patient ID is converted and validated here as well, because this method can run
            ' without LoadData having run first.
            If txtPatientID.Value.Trim.Length > 0 Then
                Dim PntBll As New PatientBLL
                txtPatientID.Value = PntBll.PatientNumberConvert(txtPatientID.Value.Trim)
                RunScript("$('#txtPatientID').val('" & HttpUtility.JavaScriptStringEncode(txtPatientID.Value) & "');", False)
            End If

            ' Invalid or reversed dates end the method with a client-side error;
            ' divPendingItemList then keeps its previous content.
            If txtDateFrom.Value <> "" Then
                If genFun.ConvertToDate(txtDateFrom.Value.Trim, dtFrom, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Error','Invalid From Date');", False)
                    Exit Sub
                End If
            End If

            If txtDateTo.Value <> "" Then
                If genFun.ConvertToDate(txtDateTo.Value.Trim, dtTo, "dd/MM/yyyy") = False Then
                    RunScript("ShowError('Error','Invalid To Date');", False)
                    Exit Sub
                End If
            End If

            If dtTo <> Date.MinValue AndAlso dtFrom > dtTo Then
                RunScript("ShowError('Error','From Date should be less than or equal to To Date');", False)
                Exit Sub
            End If
            ' Apostrophes in the name are doubled inline, the same way LoadData doubles them.
            dt = nsPrBll.GetItems(txtPatientID.Value.Trim, txtPatientName.Value.Trim.Replace("'", "''"),
                                  rdoSearchType.SelectedValue, dtFrom, dtTo, hdnNursingStation.Value.Trim,
                                  hdnUser.Value.Trim, "1", "", "", "", "")
            dt.Columns.Add("Status")

            sb.AppendLine("<table width='100%' border='0' cellspacing='0' cellpadding='4' class='CommonTable' style='padding:0px;margin-top:1px'>")
            sb.AppendLine("<tr>")
            sb.AppendLine("<th align='left'>Sl#</th> ")
            If Request("From") = "RPT" Then
                sb.AppendLine("<th class='rptState' align='left'>Patient No</th>")
                sb.AppendLine("<th class='rptState' align='left'>Patient Name</th>")
            Else
                sb.AppendLine("<th align='left'>Patient No</th>")
                sb.AppendLine("<th align='left'>Patient Name</th>")
            End If
            sb.AppendLine("<th align='left'>Procedure</th>")
            sb.AppendLine("<th align='left'>Status</th>")
            sb.AppendLine("<th align='left'>Prescribed Date</th>")
            sb.AppendLine("<th align='left'>Billed Date</th>")
            sb.AppendLine("</tr>")
            If dt.Rows.Count > 0 Then
                For Each row In dt.Rows
                    ' This uses the same block key as LoadData: the previous row's pd_Code with
                    ' the current pt_no and bmc_slno, compared with the previous row's full key.
                    If sBill <> sPdCode & "|" & row("pt_no") & "|" & row("bmc_slno").ToString Then


                        mainIndx = mainIndx + 1

                        If row("pd_Code") <> row("TSC_PDCODESUB").ToString Then
                            row("Status") = "Group"
                            subIndx = 0
                            If sBill <> "" Then
                                sRsltInform = True
                                bDocView = True
                            End If

                            ' The header row has no inline style, so the pending list does not
                            ' apply the RPT highlight used in LoadData.
                            sb.AppendLine("<tr id='tr" & row("BMC_SLNO") & row("pd_code") & "'   >")
                            sb.AppendLine("<td><label id='slindx'>" & mainIndx & "</label>")
                            sb.AppendLine("</td>")
                            If Request("From") = "RPT" Then
                                sb.AppendLine("<td class='rptState'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td class='rptState'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            Else
                                sb.AppendLine("<td>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                                sb.AppendLine("<td>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                            End If
                            sb.AppendLine("<td style='font-weight:bold;'>" & HttpUtility.HtmlEncode(row("PDC_DESC")) & "</td>")
                            sb.AppendLine("<td>" & row("result") & "</td>")
                            If IsDBNull(row("prd_date")) = False Then
                                sb.AppendLine("<td>" & genFun.GetDateString(row("prd_date"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td></td>")
                            End If
                            If IsDBNull(row("BMD_DATE")) = False Then
                                sb.AppendLine("<td>" & genFun.GetDateString(row("BMD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                            Else
                                sb.AppendLine("<td></td>")
                            End If
                            sb.AppendLine("<td></td>")
                            sb.AppendLine("</tr>")

                            ' As in LoadData, the header row is switched to Sub so it is also
                            ' rendered as the first hidden child.
                            row("Status") = "Sub"
                            ' After these two checks and the plain checks below, each flag ends
                            ' True only when its value is exactly "Yes". For "Yes" it stays True;
                            ' for "No" it is set False; for an empty value it is first set True
                            ' and then False by the later check.
                            If row("TDC_DOCTORVIEW").ToString <> "No" Then
                                bDocView = True
                            ElseIf row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                                bDocView = False
                            End If
                            If row("TSC_RSLTINFORMEDPATIENT").ToString <> "No" Then
                                sRsltInform = True
                            ElseIf row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                                sRsltInform = False
                            End If
                            If row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                                bDocView = False
                            End If
                            If row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                                sRsltInform = False
                            End If
                        Else
                            row("Status") = "Single"
                        End If

                    Else
                        row("Status") = "Sub"
                        ' Continuation rows use the same flag sequence as the header branch, with
                        ' the same net result: True only for "Yes".
                        If row("TDC_DOCTORVIEW").ToString <> "No" Then
                            bDocView = True
                        ElseIf row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                            bDocView = False
                        End If
                        If row("TSC_RSLTINFORMEDPATIENT").ToString <> "No" Then
                            sRsltInform = True
                        ElseIf row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                            sRsltInform = False
                        End If
                        If row("TDC_DOCTORVIEW").ToString <> "Yes" Then
                            bDocView = False
                        End If
                        If row("TSC_RSLTINFORMEDPATIENT").ToString <> "Yes" Then
                            sRsltInform = False
                        End If
                    End If

                    sPdCode = row("pd_Code")
                    sBill = row("pd_Code") & "|" & row("pt_no") & "|" & row("bmc_slno").ToString
                    ' Child numbering restarts at 0 on each header, as in LoadData.
                    If row("Status") = "Sub" Then
                        subIndx = subIndx + 1


                        ' Hidden child rows are linked to their header through the class "tr" +
                        ' BMC_SLNO + pd_code; they carry no hidden inputs in this list.
                        sb.AppendLine("<tr style='display:none;' class='tr" & row("BMC_SLNO") & row("pd_code") & "' data-rowsub='Yes'>")
                        sb.AppendLine("<td>")
                        sb.AppendLine("</td>")
                        If Request("From") = "RPT" Then
                            sb.AppendLine("<td class='rptState'></td>")
                            sb.AppendLine("<td class='rptState'></td>")
                        Else
                            sb.AppendLine("<td></td>")
                            sb.AppendLine("<td></td>")
                        End If
                        sb.AppendLine("<td><label id='subindx'>(" & subIndx & ")</label> &nbsp;&nbsp;" & HttpUtility.HtmlEncode(row("SUBPDC_DESC")) & "</td>")
                        sb.AppendLine("<td>" & row("result") & "</td>")
                        sb.AppendLine("<td></td>")
                        sb.AppendLine("<td></td>")
                        If IsDBNull(row("tsd_checkdate")) = False Then
                            sb.AppendLine("<td>" & genFun.GetDateString(row("tsd_checkdate"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td></td>")
                        End If
                        sb.AppendLine("</tr>")

                    Else
                        ' Single items appear as plain visible rows numbered with the current
                        ' block count.
                        sb.AppendLine("<tr >")

                        sb.AppendLine("<td><label id='slindx'>" & mainIndx & "</label>")
                        sb.AppendLine("</td>")
                        If Request("From") = "RPT" Then
                            sb.AppendLine("<td class='rptState'>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                            sb.AppendLine("<td class='rptState'>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                        Else
                            sb.AppendLine("<td>" & HttpUtility.HtmlEncode(row("pt_no")) & "</td>")
                            sb.AppendLine("<td>" & HttpUtility.HtmlEncode(row("ptc_ptname")) & "</td>")
                        End If

                        sb.AppendLine("<td>" & HttpUtility.HtmlEncode(row("SUBPDC_DESC")) & "</td>")
                        sb.AppendLine("<td>" & row("result") & "</td>")
                        If IsDBNull(row("prd_date")) = False Then
                            sb.AppendLine("<td>" & genFun.GetDateString(row("prd_date"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td></td>")
                        End If
                        If IsDBNull(row("BMD_DATE")) = False Then
                            sb.AppendLine("<td>" & genFun.GetDateString(row("BMD_DATE"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td></td>")
                        End If
                        If IsDBNull(row("tsd_checkdate")) = False Then
                            sb.AppendLine("<td>" & genFun.GetDateString(row("tsd_checkdate"), "dd/MM/yyyy hh:mm:ss tt") & "</td>")
                        Else
                            sb.AppendLine("<td></td>")
                        End If
                        sb.AppendLine("</tr>")
                    End If
                Next
            Else
                ' An empty result produces one centred message row instead of a popup, and its
                ' colspan of 10 covers every column.
                sb.AppendLine("<tr>")
                sb.AppendLine("<td colspan='10' style='text-align:center;'>No Results Found..</td>")
                sb.AppendLine("</tr>")
            End If
            sb.AppendLine("</table>")

            ' Each call replaces the pending list content completely.
            divPendingItemList.InnerHtml = sb.ToString
        Catch ex As Exception
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            ' Errors are logged with the request URL and shown as a separate pending-list message,
            ' so they can be told apart from main-list failures.
            RunScript("ShowError('Error','Failed to Load Pending List');", False)
        End Try
    End Sub
    ''' <summary>
    ''' A page method, callable from the browser, that receives a dictionary whose "DoCode" entry
    ''' selects the doctor. It filters DoctorDAL by DoCode equal to that value and uses the first
    ''' match. The result is salutation, name and qualification joined, with a space only before the
    ''' qualification; for example "Dr. ", "A" and "MBBS" give "Dr. A MBBS". A missing key, no match
    ''' or any data error is logged, and the method returns Nothing.
    ''' </summary>
    <System.Web.Services.WebMethod()>
    Public Shared Function GetDoctor(paramData As Dictionary(Of String, String)) As String
        Dim doc As New DoctorDto
        Dim docdal As New DoctorDAL
        Dim criteria As New Criteria
        Dim genFun As New GenFunction
        Dim docName As String = ""

        Try
            criteria.Add("DoCode", "=", paramData("DoCode"), "")
            doc = docdal.GetDoctor(criteria)(0)
            If doc IsNot Nothing Then
                docName = doc.Salutation & doc.DocName & " " & doc.DocQualification
                Return docName
            Else
                Return Nothing
            End If


        Catch ex As Exception
            genFun.AddToLogFile("Method : " & System.Reflection.MethodBase.GetCurrentMethod().Name & " , Exception: " & ex.Message & " Exception Path : " & HttpContext.Current.Request.RawUrl, ex, "", "")
            Return Nothing
        End Try
    End Function
End Class
