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
End Module
