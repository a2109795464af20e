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
