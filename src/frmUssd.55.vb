Imports System.Threading
Imports System.IO.Ports
Imports System.Text

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends one of the *365*90# .. *365*93# codes and closes without reading.
    ''' ApplyUssdVCGIFTS365_getRet reads the reply on a new open.
    ''' </summary>
    Private Sub ApplyUssdVCGIFTS365_get_93(ByVal Exxc As Label, ByVal code As String)
        On Error Resume Next
        Dim VCcode As String

        Dim CiComPort As New SerialPort
        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()

        VCcode = GetCommandCode(code)
        CiComPort.WriteLine(VCcode & vbCr)
        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Polls up to 11 times, 500 ms apart, for the reply to the *365*9x# code. The reply goes to the
    ''' line's reply box through OutBoxDrop; a final reply (in progress, or the offer is not valid
    ''' for the line) unticks the line through DisablePort.
    ''' </summary>
    Private Sub ApplyUssdVCGIFTS365_getRet(ByVal Exxc As Label)
        On Error GoTo L0
        Dim msg As String
        Dim Mstr01 As String
        Dim MStr02 As String
        Dim MBt() As Byte
        Dim xx As Integer
        Dim cnt As Integer

        Dim CiComPort As New SerialPort
        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()
        cnt = 0
A01:

        Application.DoEvents()
        Thread.Sleep(500)

        Mstr01 = CiComPort.ReadExisting
        If Val(txt205.Text) = 205 And Len(Mstr01) >= 2 Then txtInfo.Text = Mstr01 & vbCrLf & txtInfo.Text

        If Mstr01.Contains("+CUSD: 0") Or Mstr01.Contains("+CUSD: 1") Then

            If Mstr01.Contains("+CUSD: 0") Then
                xx = Mstr01.IndexOf("+CUSD: 0")
            Else
                xx = Mstr01.IndexOf("+CUSD: 1")
            End If

            MStr02 = Mstr01.Substring(xx + 9, Mstr01.Length - xx - 9).Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
            xx = MStr02.IndexOf(",")
            Dim xx2 = MStr02.Substring(0, xx).Trim.Trim($"""").Trim(",").Trim($"""")
            xx2 = xx2.Trim($"""").Trim(",").Trim($"""")

            If xx2.Substring(0, 1) = "0" Then
                MBt = StrToByteArray(xx2)
                msg = Encoding.BigEndianUnicode.GetString(MBt)
            Else
                msg = Decode7Bit(xx2)
            End If
            OutBoxDrop(Exxc, msg)

            ' The same final replies as ApplyUssdCodesPCVVV: the line leaves this stage.
            If msg.Contains("جاري تنفيذ طلبك") Or msg.Contains("فواً هذا العرض غير ساري علي نظام خطك") Then
                DisablePort(Exxc)
            End If
            Application.DoEvents()
            GoTo L0
        End If
        ' "+CUSD: 2" and "unknown" end the wait; the line stays ticked and gets the code again on
        ' the next pass.
        If Mstr01.Contains("unknown") Or Mstr01.Contains("+CUSD: 2") Or Mstr01.Contains("retry operation") Then
            GoTo L0
        End If

        Application.DoEvents()
        cnt = cnt + 1
        If cnt <= 10 Then GoTo A01
L0:
        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing

        Application.DoEvents()

    End Sub

    Private Sub btn365_90_Click(sender As Object, e As EventArgs) Handles btn365_90.Click
        If MainProgLic <= 10 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "*365*90#"
        DisableCntl()
        SetUssdOrderVV("*365*90#")
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btn365_901_Click(sender As Object, e As EventArgs) Handles btn365_901.Click
        If MainProgLic <= 10 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "*365*90*1#"
        DisableCntl()
        SetUssdOrderVV("*365*90*1#")
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' The full 365 run: the steps ticked on this tab, top to bottom as the tab shows them
    ''' (*365*90*1#, Transfer, *365*90#, Transfer, *365*90-93#, TopUpAll). As in its twin
    ''' btnVodaAuto365_Click, each step starts with every line ticked again (btnSA), and the stop
    ''' box ends the run between steps.
    ''' </summary>
    Private Sub btnVodaAuto3652_Click(sender As Object, e As EventArgs) Handles btnVodaAuto3652.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "365"
        If ck365_901.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btn365_901_Click(sender, e)
        End If
        If ck365_T.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btnUssdReset_Click(sender, e)
            BtnAutoVC_Seres_Click(sender, e)
        End If
        If ck365_90.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btn365_90_Click(sender, e)
        End If
        If ck365_T2.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btnUssdReset_Click(sender, e)
            BtnAutoVC_Seres_Click(sender, e)
        End If
        If ck365_902.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btn365_9093_Click(sender, e)
        End If
        If ck365_toup.Checked = True Then
            btnSA_Click(sender, e)
            If chkStop.Checked = True Then Exit Sub
            btnTransGiftAutoSpValAll_Click(sender, e)
        End If
        lblProgress.Text = "DONE"
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
    End Sub

    ''' <summary>
    ''' Runs the macro on every ticked line: the code in box 1 (txtUssd), then each filled macro box
    ''' in turn, txtMacro1 to txtMacro16, as the next menu answer. An empty box is skipped. Every
    ''' ticked line gets the code, whatever its reply box holds (SetUssdOrder would skip lines
    ''' with a reply when ckBox is off, and its first read waits on line 1).
    ''' </summary>
    Private Sub btnMacro_Click(sender As Object, e As EventArgs) Handles btnMacro.Click
        On Error Resume Next
        If txtUssd.Text.Trim = "" Then lblProgress.Text = "No Ussd Code" : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Macro"
        DisableCntl()
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodesPC(lblPort1, txtUssd.Text.Trim, txtRet01, lblNum1)
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodesPC(lblPort2, txtUssd.Text.Trim, txtRet02, lblNum2)
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodesPC(lblPort3, txtUssd.Text.Trim, txtRet03, lblNum3)
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodesPC(lblPort4, txtUssd.Text.Trim, txtRet04, lblNum4)
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodesPC(lblPort5, txtUssd.Text.Trim, txtRet05, lblNum5)
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodesPC(lblPort6, txtUssd.Text.Trim, txtRet06, lblNum6)
        For Each MacroBox As TextBox In {txtMacro1, txtMacro2, txtMacro3, txtMacro4, txtMacro5, txtMacro6, txtMacro7, txtMacro8,
                                         txtMacro9, txtMacro10, txtMacro11, txtMacro12, txtMacro13, txtMacro14, txtMacro15, txtMacro16}
            If chkStop.Checked = True Then Exit For
            If MacroBox.Text.Trim <> "" Then SetUssdOrderByX(MacroBox)
        Next
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

End Class
