Namespace Cylaza.Mediware.CAS.SqlDataLayer

    ''' <summary>Runs SQL on the database of the connection string "Database"; the values go in as @p1, @p2, ….</summary>
    Friend Module DataAccess
        Friend Function GetDataTable(sql As String, ParamArray values() As Object) As DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Database").ConnectionString)
                Using command As New NpgsqlCommand(sql, connection)
                    For i As Integer = 0 To values.Length - 1
                        command.Parameters.AddWithValue("p" & (i + 1), values(i))
                    Next
                    Dim table As New DataTable
                    Using adapter As New NpgsqlDataAdapter(command)
                        adapter.Fill(table)
                    End Using
                    Return table
                End Using
            End Using
        End Function
    End Module

End Namespace
