Imports System.Configuration
Imports Npgsql

Namespace Cylaza.Sysatro.CAS.Core
    ''' <summary>Runs a query against the "Theatre" connection string and returns its rows.</summary>
    Friend Module Database
        Friend Function Query(ByVal sql As String, ParamArray values() As Object) As DataTable
            Dim table As New DataTable
            Using connection As New NpgsqlConnection(ConfigurationManager.ConnectionStrings("Theatre").ConnectionString)
                Using command As New NpgsqlCommand(sql, connection)
                    For i As Integer = 0 To values.Length - 1
                        command.Parameters.AddWithValue("p" & i, values(i))
                    Next
                    Using adapter As New NpgsqlDataAdapter(command)
                        ' Fill opens the closed connection itself and closes it again. It adds one
                        ' row per result row, so an empty result gives an empty table with its
                        ' columns.
                        adapter.Fill(table)
                    End Using
                End Using
            End Using
            Return table
        End Function
    End Module
End Namespace
