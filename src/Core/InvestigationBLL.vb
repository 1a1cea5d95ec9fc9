Namespace Cylaza.Mediware.CAS.Core

    Public Class InvestigationBLL
        ''' <summary>Every billed procedure, direct bills included, a row a sub-test; filtered by doctor where doCode is given.</summary>
        Public Function GetResults(doCode As String, patientNo As String, patientName As String, searchType As String,
                                   fromDate As Date, toDate As Date, status As Integer, nursingStationCode As String,
                                   moduleName As String, reserved As Object, callFrom As String, tabName As String,
                                   scope As String, options As String) As DataTable
            Return NSProcedureBLL.GetProcedures(True, doCode, patientNo, patientName, searchType, fromDate, toDate, status,
                                                nursingStationCode, "", "", "")
        End Function
    End Class

End Namespace
