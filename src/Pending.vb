'Placeholders for members that an open issue writes; each throws naming that issue.
'The issue that writes a member removes its placeholder here.

Namespace SMS.Encoder
    Public Class SMS
        Public Enum ENUM_TP_VALID_PERIOD
            Maximum = 255
        End Enum
        Public Shared Function GetPDU(ByVal serviceCentre As String, ByVal destination As String, ByVal dataCodingScheme As Integer, ByVal validPeriod As Integer, ByVal messageReference As Integer, ByVal statusReport As Boolean, ByVal text As String) As String()
            Throw New NotImplementedException("Issue 6: SMS: the PDU encoder, reading and deleting the SIM's messages, the SMS list")
        End Function
    End Class
End Namespace

Partial Public Class frmUssd
    Private Function GetSmsCenter(ByVal number As String) As String
        Throw New NotImplementedException("Issue 6: SMS: the PDU encoder, reading and deleting the SIM's messages, the SMS list")
    End Function
    Private Sub ReadSMSSM30E(ByVal port As Label, ByVal ret As TextBox, ByVal bal As Label, ByVal num As Label)
        Throw New NotImplementedException("Issue 6: SMS: the PDU encoder, reading and deleting the SIM's messages, the SMS list")
    End Sub
    Private Sub DelSMSSM30E(ByVal port As Label)
        Throw New NotImplementedException("Issue 6: SMS: the PDU encoder, reading and deleting the SIM's messages, the SMS list")
    End Sub
    Private Sub AddBoxToLstPreSMS(ByVal item As String)
        Throw New NotImplementedException("Issue 6: SMS: the PDU encoder, reading and deleting the SIM's messages, the SMS list")
    End Sub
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
    Private Sub ApplyUssdVCGIFTS365_get_93(ByVal port As Label, ByVal code As String)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private Sub ApplyUssdVCGIFTS365_getRet(ByVal port As Label)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private Sub btnVodaAuto3652_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private Sub btnCashKing_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private Sub btnMacro_Click(ByVal sender As Object, ByVal e As EventArgs)
        Throw New NotImplementedException("Issue 8: Vodafone 365 offers, the full 365 run, Cash Kings and the USSD macro")
    End Sub
    Private ReadOnly Property txtSend As TextBox
        Get
            Throw New NotImplementedException("Issue 7: Vodafone Cash: the missing transfer, sweep and PIN routines")
        End Get
    End Property
End Class
