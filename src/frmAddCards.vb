'Charge cards in stock (cardscharge): lists them, adds a new card (estatus 0) and deletes the
'selected one. The main form offers the values of new cards (GetEvalues) when it next loads.
Public Class frmAddCards
    Dim objData As CData

    Private Sub frmAddCards_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        objData = New CData(Application.StartupPath & "\maindb.ngm")
        FillGrid()
    End Sub

    Private Sub FillGrid()
        On Error Resume Next
        dataViewGridCards.DataSource = objData.QueryDatabase("SELECT cardid, evalue, eets, estatus FROM cardscharge")
    End Sub

    ' eets is 0 for Etisalat and 1 for Vodafone, as the main form's RBEts/RBVoda read it. The
    ' value and operator stay for the next card of the same batch.
    Private Sub btnAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAdd.Click
        On Error Resume Next
        If txtCardid.Text.Trim = "" Or Val(txtEvalue.Text) <= 0 Then Exit Sub
        objData.DatabaseCommand("Insert Into cardscharge (cardid, evalue, eets, estatus) Values (@p0, @p1, @p2, 0)", txtCardid.Text.Trim, CInt(Val(txtEvalue.Text)), If(RBVoda.Checked, 1, 0))
        txtCardid.Text = ""
        FillGrid()
    End Sub

    Private Sub btnDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelete.Click
        On Error Resume Next
        For Each r As DataGridViewRow In dataViewGridCards.SelectedRows
            objData.DatabaseCommand("Delete From cardscharge where cardid = @p0", r.Cells(0).Value)
        Next
        FillGrid()
    End Sub
End Class
