'The Run loop's Cash Kings call (btnCashKing_Click, when its Auto box is ticked). The sources
'name nothing for it to send (no code, prompt or reply), so it only throws; it is joined to no
'button.

Partial Public Class frmUssd
    Private Sub btnCashKing_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Cash Kings: the sources name nothing for it to send")
    End Sub
End Class
