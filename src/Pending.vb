'Placeholders for members that an open issue writes; each throws naming that issue.
'The issue that writes a member removes its placeholder here.

Partial Public Class frmUssd
    Private Sub TransVCfromMsToNm(ByVal msPort As Label, ByVal dstNum As Label, ByVal dstPort As Label, ByVal msRet As TextBox, ByVal dstRet As TextBox, ByVal amount As TextBox)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub TransVCfromMsToNmRS(ByVal msPort As Label, ByVal srcNum As Label, ByVal srcPort As Label, ByVal srcRet As TextBox, ByVal amount As TextBox)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub TransVCfromMsToNmRS_All(ByVal msPort As Label, ByVal srcNum As Label, ByVal srcPort As Label, ByVal srcBal As Label, ByVal srcRet As TextBox)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub TransferAllVodaNormBal(ByVal port As Label)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub TransferAllVodaNormBal365(ByVal port As Label)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub ChangeOldPassNew(ByVal port As Label)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub BtnChangePass_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub SelectnextMainAuto()
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Sub btnTransGiftAutoSpValAll_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
    Private Function chkChargedB4(ByVal index As Integer) As Boolean
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Function
    Private Sub fullNums(ByVal index As Integer)
        Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
    End Sub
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
    Private ReadOnly Property txtSend As TextBox
        Get
            Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
        End Get
    End Property
End Class
