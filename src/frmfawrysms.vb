'Fawry codes captured from the lines' messages (Smsfawry, written by the main form's
'AddSmsTofawry): lists them, adds one and deletes the selected one. A number and code pair is
'one row, as AddSmsTofawry keeps it.
Public Class frmfawrysms
    Dim objData As CData

    Private Sub frmfawrysms_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        objData = New CData(Application.StartupPath & "\maindb.ngm")
        FillGrid()
    End Sub

    Private Sub FillGrid()
        On Error Resume Next
        dataViewGridFawry.DataSource = objData.QueryDatabase("SELECT enum, ecode, f1, eproc FROM Smsfawry")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        If txtEnum.Text.Trim = "" Or txtEcode.Text.Trim = "" Then Exit Sub
        objData.DatabaseCommand("Insert Into Smsfawry (enum, ecode, f1, eproc) Values (@p0, @p1, @p2, @p3)", txtEnum.Text.Trim, txtEcode.Text.Trim, txtF1.Text, txtEproc.Text)
        txtEnum.Text = "" : txtEcode.Text = "" : txtF1.Text = "" : txtEproc.Text = ""
        FillGrid()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        On Error Resume Next
        For Each r As DataGridViewRow In dataViewGridFawry.SelectedRows
            objData.DatabaseCommand("Delete From Smsfawry where enum = @p0 and ecode = @p1", r.Cells(0).Value, r.Cells(1).Value)
        Next
        FillGrid()
    End Sub
End Class
