Imports Cylaza.Mediware.CAS.SqlDataLayer

Namespace Cylaza.Mediware.CAS.Core

    Public Class OpConsultBLL
        ''' <summary>True while the visit of that patient with that doctor is still open.</summary>
        Public Function IsEditable(visitNo As String, patientNo As String, doCode As String) As Boolean
            Return GetDataTable("SELECT 1 FROM visit WHERE visitno = @p1 AND pt_no = @p2 AND docode = @p3 AND vsd_closed IS NULL",
                                visitNo, patientNo, doCode).Rows.Count > 0
        End Function
    End Class

End Namespace
