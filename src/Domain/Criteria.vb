Namespace Cylaza.Mediware.CAS.Domain

    ''' <summary>The conditions of a select: each a field, an operator and a value, all of them to hold.</summary>
    Public Class Criteria
        Public ReadOnly Property Items As New List(Of Tuple(Of String, String, Object))

        Public Sub Add(field As String, [operator] As String, value As Object, options As String)
            Items.Add(Tuple.Create(field, [operator], value))
        End Sub
    End Class

End Namespace
