Imports System.Reflection

'Shared helpers: open the main form as the program does, and click its controls.
Public Module Helpers
    'Opens frmUssd at a licence level set behind the gate, runs its Load, and returns it.
    Public Function OpenForm(ByVal licence As Integer) As frmUssd
        MysqlConn.MainProgLic = licence
        MysqlConn.RD_name = "drv"
        Dim f As New frmUssd()
        f.Show()
        Application.DoEvents()
        Return f
    End Function

    'Raises the control's Click as a user's click does, through its own OnClick.
    Public Sub Click(ByVal c As Control)
        c.GetType().GetMethod("OnClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {EventArgs.Empty})
        Application.DoEvents()
    End Sub

    'Raises the control's KeyPress for a typed character, through its own OnKeyPress.
    Public Sub KeyPress(ByVal c As Control, ByVal ch As Char)
        c.GetType().GetMethod("OnKeyPress", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {New KeyPressEventArgs(ch)})
        Application.DoEvents()
    End Sub

    'Answers the next InputBox: once it shows, types the text into it and presses OK.
    Public Sub AnswerInputBox(ByVal text As String)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                               If box Is Nothing Then Return
                               t.Stop()
                               box.Controls.OfType(Of TextBox)().First().Text = text
                               box.AcceptButton.PerformClick()
                           End Sub
        t.Start()
    End Sub

    'The form's local database (maindb.ngm beside the exe), for a test's own rows.
    Public Function LocalDb() As CData
        Return New CData(Application.StartupPath & "\maindb.ngm")
    End Function

    'Runs SQL on the remote database with values bound as @p0, @p1, ...; returns its rows (none for a command).
    Public Function Remote(ByVal sql As String, ByVal ParamArray values() As Object) As DataTable
        Dim table As New DataTable
        Using adapter As New MySql.Data.MySqlClient.MySqlDataAdapter(sql, DraveTo.My.MySettings.Default.RemoteDb)
            For i = 0 To values.Length - 1
                adapter.SelectCommand.Parameters.AddWithValue("@p" & i, values(i))
            Next
            adapter.Fill(table)
        End Using
        Return table
    End Function
End Module
