'Lines that receive balance (vcnums), kept in numbered batches (enums): lists them, adds a line
'to a batch and deletes the selected one. The main form loads a batch by its number.
Public Class frmAddVCNums
    Dim objData As CData

    Private Sub frmAddVCNums_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        objData = New CData(Application.StartupPath & "\maindb.ngm")
        FillGrid()
    End Sub

    Private Sub FillGrid()
        On Error Resume Next
        dataViewGridNums.DataSource = objData.QueryDatabase("SELECT mobnum, enums, evalue FROM vcnums order by enums")
    End Sub

    ' The batch and value stay for the next line of the same batch.
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        If txtMobnum.Text.Trim = "" Or Val(txtEnums.Text) <= 0 Then Exit Sub
        objData.DatabaseCommand("Insert Into vcnums (mobnum, enums, evalue) Values (@p0, @p1, @p2)", txtMobnum.Text.Trim, CInt(Val(txtEnums.Text)), CInt(Val(txtEvalue.Text)))
        txtMobnum.Text = ""
        FillGrid()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        On Error Resume Next
        For Each r As DataGridViewRow In dataViewGridNums.SelectedRows
            objData.DatabaseCommand("Delete From vcnums where mobnum = @p0 and enums = @p1", r.Cells(0).Value, r.Cells(1).Value)
        Next
        FillGrid()
    End Sub
End Class
