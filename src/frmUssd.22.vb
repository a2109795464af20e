' Runs mobile-money USSD jobs across up to six modem slots. Each slot is a port label (lblPortN),
' a line number label (lblNumN) and a checkbox (chkChN). The master line is first moved into slot
' 1 by text match. Slot 1's port is then passed as the source to the per-slot transfer and
' withdraw helpers. Handlers disable the controls, pump the message loop with DoEvents so the
' label updates show, and re-enable the controls on exit. The cancel flag is the only state that
' survives between handlers.
Imports System.Threading
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Cancel request for the timed transfer run. It is cleared at the start of
    ''' btnTransFromMS_Click and again once a countdown has acted on it.
    ''' </summary>
    Dim cancelAllTheProcess As Boolean

    ''' <summary>
    ''' Brings the number shown in lblMainEC into slot 1. It scans slots 6 down to 2 and calls
    ''' EXchanel(1, n) for each non-blank exact text match. Nothing happens when slot 1 is blank or
    ''' already holds that number.
    ''' </summary>
    Private Sub ArrangVClinesEC()
        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> lblMainEC.Text Then
                If lblNum6.Text.Trim <> "" Then If lblNum6.Text = lblMainEC.Text Then EXchanel(1, 6)
                If lblNum5.Text.Trim <> "" Then If lblNum5.Text = lblMainEC.Text Then EXchanel(1, 5)
                If lblNum4.Text.Trim <> "" Then If lblNum4.Text = lblMainEC.Text Then EXchanel(1, 4)
                If lblNum3.Text.Trim <> "" Then If lblNum3.Text = lblMainEC.Text Then EXchanel(1, 3)
                If lblNum2.Text.Trim <> "" Then If lblNum2.Text = lblMainEC.Text Then EXchanel(1, 2)
            End If
        End If
    End Sub
    ''' <summary>
    ''' True only when slot 1 is non-blank and its text exactly equals either master box. The
    ''' callers use it to abort once arranging has not placed a master first.
    ''' </summary>
    Private Function MasterInSlot1() As Boolean
        If lblNum1.Text.Trim = "" Then Return False
        Return (lblNum1.Text = txtMS01.Text) Or (lblNum1.Text = txtMS02.Text)
    End Function
    ''' <summary>
    ''' Moves master 1 into slot 1 if it is found in slots 2–6. Otherwise it moves master 2, and
    ''' only when slot 1 holds neither master. Comparisons use untrimmed text, so a master typed
    ''' with extra spaces passes the length check but matches no slot.
    ''' </summary>
    Private Sub btnArrangIT_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnArrangIT.Click
        ' Either master number is accepted if it is exactly 11 characters after trimming. With
        ' neither, the arrangement stops before any slot is touched.
        If (txtMS01.Text.Trim.Length <> 11) And (txtMS02.Text.Trim.Length <> 11) Then MsgBox("ادخل رقم خط الماستر") : Exit Sub
        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> txtMS01.Text Then
                If lblNum6.Text.Trim <> "" Then If lblNum6.Text = txtMS01.Text Then EXchanel(1, 6)
                If lblNum5.Text.Trim <> "" Then If lblNum5.Text = txtMS01.Text Then EXchanel(1, 5)
                If lblNum4.Text.Trim <> "" Then If lblNum4.Text = txtMS01.Text Then EXchanel(1, 4)
                If lblNum3.Text.Trim <> "" Then If lblNum3.Text = txtMS01.Text Then EXchanel(1, 3)
                If lblNum2.Text.Trim <> "" Then If lblNum2.Text = txtMS01.Text Then EXchanel(1, 2)
            End If
        End If
        ' lblNum1 is read again here, so a successful move of master 1 above leaves this block
        ' skipped.
        If lblNum1.Text.Trim <> "" And lblNum1.Text <> txtMS01.Text Then
            If lblNum1.Text <> txtMS02.Text Then
                If lblNum6.Text.Trim <> "" Then If lblNum6.Text = txtMS02.Text Then EXchanel(1, 6)
                If lblNum5.Text.Trim <> "" Then If lblNum5.Text = txtMS02.Text Then EXchanel(1, 5)
                If lblNum4.Text.Trim <> "" Then If lblNum4.Text = txtMS02.Text Then EXchanel(1, 4)
                If lblNum3.Text.Trim <> "" Then If lblNum3.Text = txtMS02.Text Then EXchanel(1, 3)
                If lblNum2.Text.Trim <> "" Then If lblNum2.Text = txtMS02.Text Then EXchanel(1, 2)
            End If
        End If
    End Sub
    Private Sub btnTransFromMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransFromMS.Click
        ' Any runtime error moves on to the next statement. A failed transfer therefore does not
        ' stop the remaining slots or the final re-enable at L0.
        On Error Resume Next
        Dim Ggg As New Stopwatch
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        ' Only the slot-2 amount is validated, though each slot sends its own amount box. Val
        ' returns 0 for non-numeric text, so a blank amount is rejected here.
        If Val(txtMoneyMS2.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        lblProgress.BackColor = Color.Red : DisableCntl() : cancelAllTheProcess = False
        ' Arrangement must run before the master check below, because the check reads the
        ' rearranged slot 1.
        btnArrangIT_Click(sender, e) : ReSetUssdOrder()
        If Not MasterInSlot1() Then EnableCntl() : lblProgress.BackColor = Color.LimeGreen : Exit Sub
        lblProgress.Text = "تحويل فودافون كاش ماستر"
        ' Slot 2 is sent at once with no delay. Slots 3–6 each wait their own delay first.
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then TransVCfromMsToNm(lblPort1, lblNum2, lblPort2, txtRet01, txtRet02, txtMoneyMS2)
        System.Windows.Forms.Application.DoEvents()
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            ' The delay box is in minutes: a value of 2 gives 2*60*1000 = 120000 ms. A blank or
            ' zero delay ends the wait after the first millisecond.
            Ggg.Start()
            ' Each port's wait starts from zero, so its delay is the gap after the port before.
            ' Time spent inside a transfer is not counted, because the watch is stopped while it
            ' runs.
            Do Until Ggg.ElapsedMilliseconds > Val(txtMoneyMS3Dly.Text) * 60 * 1000
                txtNextPortNum.Text = "3" : Dim milliseconds, minutes, seconds As Double
                ' Remaining time is converted to tenths of a second, so the third display field is
                ' tenths, not milliseconds. Example: 120000 ms delay at 45250 ms elapsed leaves
                ' 74750, and Int(74750/100) = 747. Then minutes = Int(747/600) = 1, seconds =
                ' Int(147/10) = 14, tenths = 747-740 = 7. The display reads "1:14:7".
                milliseconds = Int((Val(txtMoneyMS3Dly.Text) * 60 * 1000 - Ggg.ElapsedMilliseconds) / 100)
                minutes = Int(milliseconds / 600) : seconds = Int((milliseconds - (minutes * 600)) / 10)
                milliseconds = Int((milliseconds - ((minutes * 600) + (seconds * 10))))
                txtRemTimeVC.Text = minutes.ToString & ":" & seconds.ToString & ":" & milliseconds.ToString
                System.Windows.Forms.Application.DoEvents()
                ' DoEvents lets the UI set the cancel flag during the wait. On cancel, the flag is
                ' cleared and the jump to L0 skips this and every later slot. Transfers already
                ' made are not undone.
                If cancelAllTheProcess = True Then txtNextPortNum.Text = "A" : txtRemTimeVC.Text = "تم الايقاف" : cancelAllTheProcess = False : Ggg.Stop() : GoTo L0
                System.Windows.Forms.Application.DoEvents()
            Loop
            Ggg.Stop() : txtRemTimeVC.Text = "تحويل"
            System.Windows.Forms.Application.DoEvents()
            TransVCfromMsToNm(lblPort1, lblNum3, lblPort3, txtRet01, txtRet03, txtMoneyMS3)
        End If
        System.Windows.Forms.Application.DoEvents()
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            ' Restart zeroes and starts the watch, so slot 4's delay is measured from the end of
            ' slot 3's transfer.
            Ggg.Restart() : Dim milliseconds, minutes, seconds As Double
            Do Until Ggg.ElapsedMilliseconds > Val(txtMoneyMS4Dly.Text) * 60 * 1000
                txtNextPortNum.Text = "4"
                milliseconds = Int((Val(txtMoneyMS4Dly.Text) * 60 * 1000 - Ggg.ElapsedMilliseconds) / 100)
                minutes = Int(milliseconds / 600) : seconds = Int((milliseconds - (minutes * 600)) / 10)
                milliseconds = Int((milliseconds - ((minutes * 600) + (seconds * 10))))
                txtRemTimeVC.Text = minutes.ToString & ":" & seconds.ToString & ":" & milliseconds.ToString
                System.Windows.Forms.Application.DoEvents()
                If cancelAllTheProcess = True Then txtNextPortNum.Text = "A" : txtRemTimeVC.Text = "تم الايقاف" : cancelAllTheProcess = False : Ggg.Stop() : GoTo L0
                System.Windows.Forms.Application.DoEvents()
            Loop
            Ggg.Stop() : txtRemTimeVC.Text = "تحويل"
            System.Windows.Forms.Application.DoEvents()
            TransVCfromMsToNm(lblPort1, lblNum4, lblPort4, txtRet01, txtRet04, txtMoneyMS4)
        End If
        System.Windows.Forms.Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            Ggg.Restart() : Dim milliseconds, minutes, seconds As Double
            Do Until Ggg.ElapsedMilliseconds > Val(txtMoneyMS5Dly.Text) * 60 * 1000
                txtNextPortNum.Text = "5"
                milliseconds = Int((Val(txtMoneyMS5Dly.Text) * 60 * 1000 - Ggg.ElapsedMilliseconds) / 100)
                minutes = Int(milliseconds / 600) : seconds = Int((milliseconds - (minutes * 600)) / 10)
                milliseconds = Int((milliseconds - ((minutes * 600) + (seconds * 10))))
                txtRemTimeVC.Text = minutes.ToString & ":" & seconds.ToString & ":" & milliseconds.ToString
                System.Windows.Forms.Application.DoEvents()
                If cancelAllTheProcess = True Then txtNextPortNum.Text = "A" : txtRemTimeVC.Text = "تم الايقاف" : cancelAllTheProcess = False : Ggg.Stop() : GoTo L0
                System.Windows.Forms.Application.DoEvents()
            Loop
            Ggg.Stop() : txtRemTimeVC.Text = "تحويل"
            System.Windows.Forms.Application.DoEvents()
            TransVCfromMsToNm(lblPort1, lblNum5, lblPort5, txtRet01, txtRet05, txtMoneyMS5)
        End If
        System.Windows.Forms.Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            Ggg.Restart() : Dim milliseconds, minutes, seconds As Double
            Do Until Ggg.ElapsedMilliseconds > Val(txtMoneyMS6Dly.Text) * 60 * 1000
                txtNextPortNum.Text = "6"
                milliseconds = Int((Val(txtMoneyMS6Dly.Text) * 60 * 1000 - Ggg.ElapsedMilliseconds) / 100)
                minutes = Int(milliseconds / 600) : seconds = Int((milliseconds - (minutes * 600)) / 10)
                milliseconds = Int((milliseconds - ((minutes * 600) + (seconds * 10))))
                txtRemTimeVC.Text = minutes.ToString & ":" & seconds.ToString & ":" & milliseconds.ToString
                System.Windows.Forms.Application.DoEvents()
                If cancelAllTheProcess = True Then txtNextPortNum.Text = "A" : txtRemTimeVC.Text = "تم الايقاف" : cancelAllTheProcess = False : Ggg.Stop() : GoTo L0
                System.Windows.Forms.Application.DoEvents()
            Loop
            Ggg.Stop() : txtRemTimeVC.Text = "تحويل"
            System.Windows.Forms.Application.DoEvents()
            TransVCfromMsToNm(lblPort1, lblNum6, lblPort6, txtRet01, txtRet06, txtMoneyMS6)
        End If
' Normal completion and cancellation both land here. The controls are always re-enabled and the
' label reset.
L0:     System.Windows.Forms.Application.DoEvents()
        EnableCntl() : lblProgress.BackColor = Color.LimeGreen : lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Calls SetUssdOrderVcashTraVXP for every checked, non-blank slot, including the master slot
    ''' 1. Errors on one port do not stop the others.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraV()
        On Error Resume Next
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then SetUssdOrderVcashTraVXP(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then SetUssdOrderVcashTraVXP(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then SetUssdOrderVcashTraVXP(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then SetUssdOrderVcashTraVXP(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then SetUssdOrderVcashTraVXP(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then SetUssdOrderVcashTraVXP(lblPort6)
    End Sub
    ''' <summary>
    ''' Same slot filter as SetUssdOrderVcashTraV, but it calls the Norm variant per port.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVNorm()
        On Error Resume Next
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then SetUssdOrderVcashTraVXPNorm(lblPort6)
    End Sub
    ''' <summary>
    ''' Ports are checked before the licence here, the reverse of the transfer handlers. No master
    ''' check is made, so balances are read even when slot 1 is not a master.
    ''' </summary>
    Private Sub btnGetBalMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetBalMS.Click
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        btnArrangIT_Click(sender, e) : lblProgress.BackColor = Color.Red : lblProgress.Text = "Get Balance" : DisableCntl()
        ' "#" marks each selected slot as pending before any query runs. A slot whose query
        ' returns leaves its result in place of the mark.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = "#"
        System.Windows.Forms.Application.DoEvents() : ReSetUssdOrder()
        ' The Else binds to the inner If. A non-master line runs GetBalVC and then reads
        ' GetBalVCX, while a line equal to master 1 is read with GetBalVCMS. Only txtMS01 is
        ' compared, not txtMS02.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then If lblNum1.Text <> txtMS01.Text Then GetBalVC(lblPort1) : lblBal1.Text = GetBalVCX(lblPort1) Else lblBal1.Text = GetBalVCMS(lblPort1)
        System.Windows.Forms.Application.DoEvents()
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then If lblNum2.Text <> txtMS01.Text Then GetBalVC(lblPort2) : lblBal2.Text = GetBalVCX(lblPort2) Else lblBal2.Text = GetBalVCMS(lblPort2)
        System.Windows.Forms.Application.DoEvents()
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then If lblNum3.Text <> txtMS01.Text Then GetBalVC(lblPort3) : lblBal3.Text = GetBalVCX(lblPort3) Else lblBal3.Text = GetBalVCMS(lblPort3)
        System.Windows.Forms.Application.DoEvents()
        ' Slots 4–6 always take the non-master path, with no comparison against either master.
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then GetBalVC(lblPort4) : lblBal4.Text = GetBalVCX(lblPort4)
        System.Windows.Forms.Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then GetBalVC(lblPort5) : lblBal5.Text = GetBalVCX(lblPort5)
        System.Windows.Forms.Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then GetBalVC(lblPort6) : lblBal6.Text = GetBalVCX(lblPort6)
        System.Windows.Forms.Application.DoEvents()
        EnableCntl() : lblProgress.BackColor = Color.LimeGreen : lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Acts on every port with a non-blank name, regardless of the slot checkboxes or line numbers.
    ''' Each modem gets its mode command and is then restarted before the next port is touched.
    ''' </summary>
    Private Sub btn3G_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn3G.Click
        lblProgress.BackColor = Color.Red : DisableCntl()
        If lblPort1.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort1.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort1) : RestartModem(lblPort1.Text)
        If lblPort2.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort2.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort2) : RestartModem(lblPort2.Text)
        If lblPort3.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort3.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort3) : RestartModem(lblPort3.Text)
        If lblPort4.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort4.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort4) : RestartModem(lblPort4.Text)
        If lblPort5.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort5.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort5) : RestartModem(lblPort5.Text)
        If lblPort6.Text.Trim <> "" Then lblProgress.Text = "3G Network ... " & lblPort6.Text : System.Windows.Forms.Application.DoEvents() : SetThisModenTo3F(lblPort6) : RestartModem(lblPort6.Text)
        EnableCntl() : lblProgress.Text = "OK" : lblProgress.BackColor = Color.LimeGreen : System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Opens the port with SerialPort defaults (9600 baud, 8 data bits, no parity, one stop bit),
    ''' since only the name is set. It sends the command and holds the UI thread for one second
    ''' before closing.
    ''' </summary>
    Private Sub SetThisModenTo3F(ByVal Exxc As Label)
        On Error Resume Next
        Dim Ser As New System.IO.Ports.SerialPort
        Ser.PortName = Exxc.Text : If Ser.IsOpen = False Then Ser.Open()
        ' WriteLine appends the port's NewLine after the explicit vbCr, so the modem receives the
        ' command followed by CR and LF. Under On Error Resume Next, a failed Open leaves the
        ' write failing silently, while Close and Dispose still run.
        Ser.WriteLine("AT+ZSNT=2,0,0" & vbCr) : Thread.Sleep(1000) : Ser.Close() : Ser.Dispose() : Ser = Nothing
    End Sub
    ''' <summary>
    ''' Identical to SetThisModenTo3F except that the command's first parameter is 1 instead of 2.
    ''' </summary>
    Private Sub SetThisModenTo2F(ByVal Exxc As Label)
        On Error Resume Next
        Dim Ser As New System.IO.Ports.SerialPort
        Ser.PortName = Exxc.Text : If Ser.IsOpen = False Then Ser.Open()
        Ser.WriteLine("AT+ZSNT=1,0,0" & vbCr) : Thread.Sleep(1000) : Ser.Close() : Ser.Dispose() : Ser = Nothing
    End Sub
    ''' <summary>
    ''' Runs the withdraw helper for each selected slot 2–6, with master slot 1 as the counterpart.
    ''' It then waits and calls ReturnRead. Unlike the transfer handler, it has no cancel check and
    ''' no error suppression.
    ''' </summary>
    Private Sub btnTransTo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransTo.Click
        Dim clock1 As New Stopwatch
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtMoneyMS2.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        lblProgress.BackColor = Color.Red : DisableCntl()
        ' USSD order is reset before arranging here, the reverse of btnTransFromMS_Click. The
        ' master check still follows arranging.
        ReSetUssdOrder()
        btnArrangIT_Click(sender, e)
        If Not MasterInSlot1() Then EnableCntl() : lblProgress.BackColor = Color.LimeGreen : Exit Sub
        ' The watch starts before the first withdrawal, so txtwait bounds the total time rather
        ' than adding a fixed pause.
        clock1.Start()
        lblProgress.Text = "سحب فودافون كاش ماستر"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblProgress.Text = "سحب فودافون كاش 2 " : System.Windows.Forms.Application.DoEvents() : TransVCfromMsToNmRS(lblPort1, lblNum2, lblPort2, txtRet02, txtMoneyMS2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblProgress.Text = "سحب فودافون كاش 3 " : System.Windows.Forms.Application.DoEvents() : TransVCfromMsToNmRS(lblPort1, lblNum3, lblPort3, txtRet03, txtMoneyMS3)
        System.Windows.Forms.Application.DoEvents()
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblProgress.Text = "سحب فودافون كاش 4 " : System.Windows.Forms.Application.DoEvents() : TransVCfromMsToNmRS(lblPort1, lblNum4, lblPort4, txtRet04, txtMoneyMS4)
        System.Windows.Forms.Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblProgress.Text = "سحب فودافون كاش 5 " : System.Windows.Forms.Application.DoEvents() : TransVCfromMsToNmRS(lblPort1, lblNum5, lblPort5, txtRet05, txtMoneyMS5)
        System.Windows.Forms.Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblProgress.Text = "سحب فودافون كاش 6 " : System.Windows.Forms.Application.DoEvents() : TransVCfromMsToNmRS(lblPort1, lblNum6, lblPort6, txtRet06, txtMoneyMS6)
        System.Windows.Forms.Application.DoEvents()
        ' txtwait is in milliseconds, compared directly with ElapsedMilliseconds. Example: txtwait
        ' 30000 with withdrawals taking 12 s leaves about 18 s of waiting. If withdrawals already
        ' took longer, there is no wait at all.
        Do Until clock1.ElapsedMilliseconds > Val(txtwait.Text) : System.Windows.Forms.Application.DoEvents() : Loop
        clock1.Stop() : ReturnRead() : System.Windows.Forms.Application.DoEvents()
        EnableCntl() : lblProgress.BackColor = Color.LimeGreen : lblProgress.Text = "OK"
    End Sub
End Class
