Imports MySql.Data.MySqlClient

'The remote database, over MySql.Data, at the connection string My.Settings.RemoteDb
'(app.config). Both calls throw on failure; the callers catch and report "Check Internet".
Public Class cdataMysql

    Public Function QueryDatabase(ByVal sql As String) As DataTable
        Dim table As New DataTable
        Using adapter As New MySqlDataAdapter(sql, My.Settings.RemoteDb)
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Public Sub DatabaseCommand(ByVal sql As String)
        Using conn As New MySqlConnection(My.Settings.RemoteDb), cmd As New MySqlCommand(sql, conn)
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub
End Class
