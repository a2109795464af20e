'Placeholders for members that an open issue writes; each throws naming that issue.
'The issue that writes a member removes its placeholder here.

Partial Public Class frmUssd
    Private Sub btnCashKing_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
End Class
