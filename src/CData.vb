Imports System.IO
Imports System.Text.RegularExpressions
Imports Mono.Data.Sqlite

'The local database file, over SQLite. The form's SQL is Jet's and runs as it comes, save its
'#date# literals: they become 'yyyy-MM-dd HH:mm:ss' text, the form in which dates are stored,
'so they compare as dates. Both calls throw on failure; the callers catch and report.
Public Class CData
    Private ReadOnly ConnStr As String

    Public Sub New(ByVal path As String)
        ' The form names the file with "\"; SQLite opens it itself and needs this system's separator.
        ConnStr = "Data Source=" & path.Replace("\"c, IO.Path.DirectorySeparatorChar) & ";FailIfMissing=True"
        ' Opens it once so a missing file fails here, as the form's Reset expects.
        Using conn As New SqliteConnection(ConnStr)
            conn.Open()
        End Using
    End Sub

    ' values, when given, are bound in order as @p0, @p1, ... in the SQL.
    Public Function QueryDatabase(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using conn As New SqliteConnection(ConnStr), adapter As New SqliteDataAdapter(JetDates(sql), conn)
            For i = 0 To values.Length - 1
                adapter.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            adapter.Fill(table)
        End Using
        Return table
    End Function

    Public Sub DatabaseCommand(ByVal sql As String, ByVal ParamArray values() As Object)
        Using conn As New SqliteConnection(ConnStr), cmd As New SqliteCommand(JetDates(sql), conn)
            For i = 0 To values.Length - 1
                cmd.Parameters.AddWithValue("@p" & i, values(i))
            Next
            conn.Open()
            cmd.ExecuteNonQuery()
        End Using
    End Sub

    ' Quoted text passes unchanged; a #...# outside quotes holds a date the form wrote month
    ' first, as Jet reads it, e.g. #12/15/2024# becomes '2024-12-15 00:00:00'.
    Private Shared Function JetDates(ByVal sql As String) As String
        Return Regex.Replace(sql, "'(?:[^']|'')*'|#([^#']*)#", Function(m) If(m.Groups(1).Success, "'" & Date.Parse(m.Groups(1).Value, Globalization.CultureInfo.InvariantCulture).ToString("yyyy-MM-dd HH:mm:ss") & "'", m.Value))
    End Function
End Class
