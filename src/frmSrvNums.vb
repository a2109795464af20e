'Service numbers (svrnums) that the main form lists in lstNum/lstNames: lists them, adds one
'and deletes the selected one.
Public Class frmSrvNums
    Dim objData As CData

    Private Sub frmSrvNums_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' CData throws when maindb.ngm is missing; Resume Next then runs FillGrid with objData
        ' still Nothing, and that error is swallowed too, so the grid stays empty.
        objData = New CData(Application.StartupPath & "\maindb.ngm")
        FillGrid()
    End Sub

    Private Sub FillGrid()
        On Error Resume Next
        dataViewGridSrv.DataSource = objData.QueryDatabase("SELECT mobnum, edscrp, enote, srvmsg FROM svrnums")
    End Sub

    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        ' Number and name are required; the note and message may be empty and are stored
        ' untrimmed.
        If txtMobnum.Text.Trim = "" Or txtSvrName.Text.Trim = "" Then Exit Sub
        objData.DatabaseCommand("Insert Into svrnums (mobnum, edscrp, enote, srvmsg) Values (@p0, @p1, @p2, @p3)", txtMobnum.Text.Trim, txtSvrName.Text.Trim, txtEnote.Text, txtSrvMsg.Text)
        txtMobnum.Text = "" : txtSvrName.Text = "" : txtEnote.Text = "" : txtSrvMsg.Text = ""
        FillGrid()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        On Error Resume Next
        For Each r As DataGridViewRow In dataViewGridSrv.SelectedRows
            ' Matches on number and description together, taken from cells 0 and 1 in FillGrid's
            ' column order, so another row with the same number stays.
            objData.DatabaseCommand("Delete From svrnums where mobnum = @p0 and edscrp = @p1", r.Cells(0).Value, r.Cells(1).Value)
        Next
        FillGrid()
    End Sub
End Class
