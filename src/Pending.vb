'Placeholders for members that an open issue writes; each throws naming that issue.
'The issue that writes a member removes its placeholder here.

Partial Public Class frmUssd
    Private Sub btnCashKing_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private Sub ApplyUssdCodeOC_Mex_Master2(ByVal msPort As Label, ByVal dstNumber As String, ByVal flag As Integer, ByVal amount As Double, ByVal dstChk As CheckBox)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
    Private Sub btnOCMSeries_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
    Private Sub btnOCEditPass_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
    Private Sub btnOCTransferAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
    Private Sub btnDoOfferWithdraw_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
    Private Sub SetOpt_in(ByVal port As Label, ByVal chk As CheckBox)
        Throw New NotImplementedException("Issue 9: Orange Cash and Tayer: the missing deposit, transfer, PIN and opt-in routines")
    End Sub
End Class
