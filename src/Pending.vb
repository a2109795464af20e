'Placeholders for members that an open issue writes; each throws naming that issue.
'The issue that writes a member removes its placeholder here.

Module TscPrinter
    Public Sub openport(ByVal printerName As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub closeport()
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub clearbuffer()
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub setup(ByVal width As String, ByVal height As String, ByVal speed As String, ByVal density As String, ByVal sensor As String, ByVal vertical As String, ByVal offset As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub sendcommand(ByVal command As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub windowsfont(ByVal x As Integer, ByVal y As Integer, ByVal fontHeight As Integer, ByVal rotation As Integer, ByVal fontStyle As Integer, ByVal fontUnderline As Integer, ByVal faceName As String, ByVal content As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub barcode(ByVal x As String, ByVal y As String, ByVal type As String, ByVal height As String, ByVal readable As String, ByVal rotation As String, ByVal narrow As String, ByVal wide As String, ByVal code As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
    Public Sub printlabel(ByVal sets As String, ByVal copies As String)
        Throw New NotImplementedException("Issue 3: Stand-ins for the modems, WMI, the label printer and Excel; the start with stand-ins")
    End Sub
End Module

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

Public Class frmAddCards
    Inherits Form
    Public Sub New()
        Throw New NotImplementedException("Issue 10: The four missing forms: cards, receiving lines, service numbers, Fawry codes")
    End Sub
End Class

Public Class frmAddVCNums
    Inherits Form
    Public Sub New()
        Throw New NotImplementedException("Issue 10: The four missing forms: cards, receiving lines, service numbers, Fawry codes")
    End Sub
End Class

Public Class frmSrvNums
    Inherits Form
    Public Sub New()
        Throw New NotImplementedException("Issue 10: The four missing forms: cards, receiving lines, service numbers, Fawry codes")
    End Sub
End Class

Public Class frmfawrysms
    Inherits Form
    Public Sub New()
        Throw New NotImplementedException("Issue 10: The four missing forms: cards, receiving lines, service numbers, Fawry codes")
    End Sub
End Class
