Imports Cylaza.Mediware.CAS.Domain

Namespace Cylaza.Mediware.CAS.SqlDataLayer

    Public Class DoctorDAL
        ''' <summary>The doctors that the criteria select; a criterion's field is a column of the doctor table.</summary>
        Public Function GetDoctor(criteria As Criteria) As List(Of DoctorDto)
            ' "WHERE true" lets every criterion be appended with " AND ", and an empty Criteria
            ' returns every doctor.
            Dim sql As New StringBuilder("SELECT salutation, docname, docqualification FROM doctor WHERE true")
            Dim values As New List(Of Object)
            For Each item In criteria.Items
                values.Add(item.Item3)
                ' The field and operator go into the text as given; only the value is bound.
                ' ("docode", "=", "D1") becomes " AND docode = @p1".
                sql.Append(" AND " & item.Item1 & " " & item.Item2 & " @p" & values.Count)
            Next
            Dim doctors As New List(Of DoctorDto)
            For Each row As DataRow In GetDataTable(sql.ToString, values.ToArray).Rows
                ' A NULL column becomes an empty string through DBNull's ToString.
                doctors.Add(New DoctorDto With {.Salutation = row("salutation").ToString,
                                                .DocName = row("docname").ToString,
                                                .DocQualification = row("docqualification").ToString})
            Next
            Return doctors
        End Function
    End Class

End Namespace
