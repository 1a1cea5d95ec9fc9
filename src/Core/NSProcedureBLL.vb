Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core

    ''' <summary>
    ''' Builds and runs the one query behind the procedure status lists. GetItems serves the status
    ''' page with direct bills left out. InvestigationBLL.GetResults calls the shared GetProcedures
    ''' with directBills True and a doctor code.
    ''' </summary>
    Public Class NSProcedureBLL
        ' The condition of each status: 0 all, 1 result pending, 2 completed, 3 viewed by the doctor,
        ' 4 informed to the patient, 5 abnormal not yet viewed, 6 panic not yet viewed, 7 sample rejected.
        Private Shared ReadOnly StatusConditions() As String = {
            "true",
            "result = 'Result Pending'",
            "tsc_checked = 'Y'",
            "tsc_checked = 'Y' AND tdc_doctorview = 'Yes'",
            "tsc_checked = 'Y' AND tsc_rsltinformedpatient = 'Yes'",
            "tsc_checked = 'Y' AND tsc_flag = 'A' AND tdc_doctorview = 'No'",
            "tsc_checked = 'Y' AND tsc_flag = 'P' AND tdc_doctorview = 'No'",
            "rejectstatus IS NOT NULL"}

        ''' <summary>The procedures requested for patients, a row a sub-test.</summary>
        Public Function GetItems(patientNo As String, patientName As String, searchType As String, fromDate As Date, toDate As Date,
                                 nursingStationCode As String, userCode As String, status As Integer, reserved As String,
                                 ouCode As String, nsCode As String, callFrom As String) As DataTable
            ' directBills is False here and doCode is empty, so the prescription join is inner:
            ' only prescribed bills come back, each with the requesting user's name in usc_name.
            Return GetProcedures(False, "", patientNo, patientName, searchType, fromDate, toDate, status, nursingStationCode, userCode, ouCode, nsCode)
        End Function

        ''' <summary>Billed procedures and their sub-tests, with the given filters; direct bills (billed with no prescription) only where asked.
        ''' The page doubles the single quotes of the patient name; they are undone here before the name is bound.</summary>
        Friend Shared Function GetProcedures(directBills As Boolean, doCode As String, patientNo As String, patientName As String,
                                             searchType As String, fromDate As Date, toDate As Date, status As Integer,
                                             nursingStationCode As String, userCode As String, ouCode As String, nsCode As String) As DataTable
            ' The inner select q flattens the joins, so the status condition and the filters after
            ' it use plain column names. A procedure with no subtest rows gives one row whose
            ' tsc_pdcodesub is its own code; one with subtests gives a row for each. The Yes/No
            ' columns are strings, so StatusConditions can compare them as text. A rejection wins
            ' over every other result text. status indexes StatusConditions directly, so it must
            ' be 0 to 7. With directBills the prescription join turns LEFT and usc_name is left
            ' out.
            Dim sql As New StringBuilder(
                "SELECT * FROM (SELECT b.pd_code, COALESCE(s.pd_codesub, b.pd_code) AS tsc_pdcodesub, b.pt_no, b.bmc_slno, b.bmc_cnt," &
                " p.ptc_ptname, p.ptc_mobile, p.ptc_sex, date_part('year', age(p.ptd_dob))::int AS ptage, pd.pdc_desc," &
                " COALESCE(s.subpdc_desc, pd.pdc_desc) AS subpdc_desc, pr.prd_date, b.bmd_date, t.tsd_checkdate, b.scan_no," &
                " pd.pdc_type AS type, COALESCE(t.tsc_checked, 'N') AS tsc_checked, pr.docode," &
                If(directBills, "", " u.usc_name,") &
                " CASE WHEN t.tdc_doctorview THEN 'Yes' ELSE 'No' END AS tdc_doctorview," &
                " CASE WHEN t.tsc_rsltinformedpatient THEN 'Yes' ELSE 'No' END AS tsc_rsltinformedpatient," &
                " CASE WHEN t.tsc_rejected THEN 'Sample Rejected' WHEN t.tsc_checked IS DISTINCT FROM 'Y' THEN 'Result Pending'" &
                " WHEN t.tsc_rsltinformedpatient THEN 'Result Informed' WHEN t.tdc_doctorview THEN 'Result Viewed'" &
                " ELSE 'Result Completed' END AS result," &
                " CASE WHEN t.tsc_rejected THEN 'Sample Rejected' END AS rejectstatus," &
                " CASE WHEN t.tsc_rejected THEN t.tsc_rejectreason END AS rejectreason," &
                " ns.nsc_desc, b.ns_code, ns.ou_code, pr.us_code, t.tsc_flag, s.pd_codesub" &
                " FROM bill b JOIN patient p ON p.pt_no = b.pt_no JOIN procedure pd ON pd.pd_code = b.pd_code" &
                " LEFT JOIN subtest s ON s.pd_code = b.pd_code" &
                " LEFT JOIN testresult t ON t.bmc_slno = b.bmc_slno AND t.tsc_pdcodesub = COALESCE(s.pd_codesub, b.pd_code)" &
                If(directBills, " LEFT", "") & " JOIN prescription pr ON pr.pr_slno = b.pr_slno" &
                " LEFT JOIN users u ON u.us_code = pr.us_code LEFT JOIN nursingstation ns ON ns.ns_code = b.ns_code) q" &
                " WHERE " & StatusConditions(status))
            ' The bound values in order; a value's position here is its parameter number in the
            ' SQL.
            Dim values As New List(Of Object)
            ' The value is added before the placeholder is renamed, so the count is that value's
            ' own number and matches DataAccess's p1, p2, …. For example, a patient number and a
            ' from-date give "pt_no = @p1" and "bmd_date >= @p2". Each condition must hold exactly
            ' one "@p".
            Dim addFilter = Sub(condition As String, value As Object)
                                values.Add(value)
                                sql.Append(" AND " & condition.Replace("@p", "@p" & values.Count))
                            End Sub
            If patientNo <> "" Then addFilter("pt_no = @p", patientNo)
            ' A case-insensitive substring match. The doubled quotes from the page are undone
            ' first, so "D''Souza" binds as "D'Souza".
            If patientName <> "" Then addFilter("strpos(lower(ptc_ptname), lower(@p)) > 0", patientName.Replace("''", "'"))
            ' Any searchType other than "Prescribed", empty included, filters on the billed date.
            Dim dateColumn As String = If(searchType = "Prescribed", "prd_date", "bmd_date")
            ' Date.MinValue stands for "no bound" on either end.
            If fromDate <> Date.MinValue Then addFilter(dateColumn & " >= @p", fromDate.Date)
            ' The upper bound is the next midnight and is exclusive, so all of toDate counts: a
            ' toDate of 5 March at 14:00 gives "< 6 March 00:00".
            If toDate <> Date.MinValue Then addFilter(dateColumn & " < @p", toDate.Date.AddDays(1))
            ' Both codes filter the same column, so if both are given and they differ, no row can
            ' match.
            If nursingStationCode <> "" Then addFilter("ns_code = @p", nursingStationCode)
            If nsCode <> "" Then addFilter("ns_code = @p", nsCode)
            If ouCode <> "" Then addFilter("ou_code = @p", ouCode)
            If userCode <> "" Then addFilter("us_code = @p", userCode)
            If doCode <> "" Then addFilter("docode = @p", doCode)
            ' Newest bill first; inside a bill, the rows stay together, ordered by subtest code.
            sql.Append(" ORDER BY bmd_date DESC, bmc_slno, pd_codesub")

            Return GetDataTable(sql.ToString, values.ToArray)
        End Function
    End Class

End Namespace
