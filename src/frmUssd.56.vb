Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' The master line deposits the amount to dstNumber through the agent menu (#114*1#, the
    ''' menu ApplyUssdCodeOC_Mex_Master_input withdraws through), entering txtOCPassMaster when
    ''' asked. The receiver then accepts it with ApplyUssdCodeOC_Mex_Accept. With flag 0 a started
    ''' deposit unticks dstChk; with flag 1 it leaves dstChk ticked, so the receiver's accept step
    ''' still runs, and disables the master's port, as ApplyUssdCodeOC_Mex does.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex_Master2(ByVal msPort As Label, ByVal dstNumber As String, ByVal flag As Integer, ByVal amount As Double, ByVal dstChk As CheckBox)
        On Error GoTo L3
        If msPort.ForeColor = Color.White Then Exit Sub
        ' An amount below 1 sends nothing, and no port is opened for it.
        If amount < 1 Then Exit Sub
        Dim po As New System.IO.Ports.SerialPort
        Dim com As String
        Dim inMsg As String
        Dim binMsg() As Byte
        Dim inMsgClear As String
        Dim indexcusd As Integer
        Dim msgTextConf As String
        po.PortName = msPort.Text
        If Not po.IsOpen Then po.Open()
        Me.lblProgress.Text = "Send " & GetNumberByPort(msPort.Text)
        Application.DoEvents()
        AutoRes = 0
        Dim cyclesCount As Integer = 0
restart:
        cyclesCount = cyclesCount + 1
        Me.lblProgress.Text = "Send " & GetNumberByPort(msPort.Text) & "(" & cyclesCount & ")"
        msgTextConf = "#114*1#"
        com = GetCommandCode(msgTextConf)
        po.WriteLine(com & vbCr)
        Threading.Thread.Sleep(500)
        Application.DoEvents()
wait:
        Application.DoEvents()
        ' Each answered prompt restarts a window of 21 reads at 500 ms.
        For x = 0 To 20
            Application.DoEvents()
            If chkStop.Checked = True Then Exit For
            Threading.Thread.Sleep(500)
            inMsg = po.ReadExisting()
            If Val(txt205.Text) = 205 And Len(inMsg) >= 2 Then
                txtInfo.Text = inMsg & vbCrLf & txtInfo.Text
            End If
            If inMsg.Contains("+CUSD: ") Then
                indexcusd = inMsg.IndexOf("+CUSD: ")
                inMsgClear = inMsg.Substring(indexcusd + 10, inMsg.Length - indexcusd - 10)
                inMsgClear = inMsgClear.Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                indexcusd = inMsgClear.IndexOf(",")
                inMsgClear = inMsgClear.Substring(0, indexcusd).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                If inMsgClear.Length > 3 Then
                    If inMsgClear.Substring(0, 1) = "0" Then
                        binMsg = StrToByteArray(inMsgClear)
                        inMsgClear = System.Text.Encoding.BigEndianUnicode.GetString(binMsg)
                    Else
                        inMsgClear = encoding_mod.Decode7Bit(inMsgClear)
                    End If
                    OutBoxDrop(msPort, inMsgClear)
                    ' The prompts are those of the withdrawal through the same menu, with the
                    ' deposit entry "1: ايداع" in place of "2: سحب".
                    If inMsgClear.Contains("دخل الرقم الس") Then
                        msgTextConf = txtOCPassMaster.Text
                    ElseIf inMsgClear.Contains("1: ايداع") Then
                        msgTextConf = "1"
                    ElseIf inMsgClear.Contains("دخل رقم العميل") Then
                        msgTextConf = dstNumber
                    ElseIf inMsgClear.Contains("دخل المبلغ") Then
                        msgTextConf = amount
                    ElseIf inMsgClear.Contains("ستقوم بايداع مبلغ") Then
                        msgTextConf = "1"
                    Else
                        msgTextConf = ""
                    End If
                    If msgTextConf <> "" Then
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("عملية الايداع بدأت") Then
                        If flag = 0 Then
                            dstChk.Checked = False
                        ElseIf flag = 1 Then
                            dstChk.Checked = True
                            DisablePort(msPort)
                        End If
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("لا يمكن إتمام العملية") Or inMsgClear.Contains("غير صحيح") Then
                        Application.DoEvents()
                        Exit For
                    End If
                    ' A master without balance, or one the network refuses, stops the whole run.
                    If inMsgClear.Contains("رصيدك غير كاف") Or inMsgClear.Contains("Orange Money balance is not sufficient to perform") Or inMsgClear.Contains("the maximum allowed amount") Or inMsgClear.Contains("You are not subscribed to the Orange Cash service") Or inMsgClear.Contains("لن يمكنك استخدام هذه الخدمة الان") Or inMsgClear.Contains("number is suspended") Then
                        DisablePort(msPort)
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("Your session has timed out") Then
                        If cyclesCount <= 5 Then
                            OutBoxDrop(msPort, "Restart operation")
                            GoTo restart
                        End If
                        Exit For
                    End If
                Else
                    GoTo L2
                End If
            End If
L2:
            If inMsg.Contains("+CME ERROR") Or inMsg.Contains("+CUSD: 5") Or inMsg.Contains("unknown") Or inMsg.Contains("retry operation") Then
                Application.DoEvents()
                If cyclesCount <= 5 Then
                    OutBoxDrop(msPort, "Restart operation")
                    GoTo restart
                End If
                Exit For
            End If
            Application.DoEvents()
            If chkStop.Checked = True Then Exit For
        Next x
L3:
        po.Close()
        po.Dispose()
        po = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' The master (lblOCMMain, moved to slot 1) deposits txtOCMValue to every number of
    ''' lstOCNumbers, txtOCMCount rounds (a blank or zero count runs one). The numbers whose
    ''' deposit did not start are listed in txtRet02, as btnOCTopUpMulti_Click lists its own.
    ''' </summary>
    Private Sub btnOCMSeries_Click(sender As Object, e As EventArgs) Handles btnOCMSeries.Click
        Dim ia As Integer
        Dim ib As Integer = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If txtOCPassMaster.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج ماستر")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Val(txtOCMValue.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        If lblOCMMain.Text <> lblNum1.Text And lblOCMMain.Text <> lblNum2.Text And lblOCMMain.Text <> lblNum3.Text And lblOCMMain.Text <> lblNum4.Text And lblOCMMain.Text <> lblNum5.Text And lblOCMMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If
        If chkStop.Checked = True Then Exit Sub
        ArrangOClinesMaster()
        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "ايداع"
        txtRet02.Text = ""
        Application.DoEvents()
        Do
            ib = ib + 1
            For ia = 0 To lstOCNumbers.Items.Count - 1
                lblProgress.BackColor = Color.Red
                If chkStop.Checked = True Then Exit Do
                ' cknull stands for the receiver's box: with flag 0 a started deposit unticks it.
                cknull.Checked = True
                ApplyUssdCodeOC_Mex_Master2(lblPort1, lstOCNumbers.Items(ia), 0, Val(txtOCMValue.Text), cknull)
                If cknull.Checked = True Then
                    txtRet02.Text = lstOCNumbers.Items(ia) & vbCrLf & txtRet02.Text
                End If
                lblOCDone.Text = ia + 1
                Threading.Thread.Sleep(1000)
                Application.DoEvents()
            Next
        Loop While ib < Val(txtOCMCount.Text)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Reads the master's Orange Cash balance: lblOCMMain is moved to slot 1, and the balance of
    ''' slot 1 alone is read into lblBal1 by btnOCGetBal_Click.
    ''' </summary>
    Private Sub btnOCMGetBal_Click(sender As Object, e As EventArgs) Handles btnOCMGetBal.Click
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblOCMMain.Text <> lblNum1.Text And lblOCMMain.Text <> lblNum2.Text And lblOCMMain.Text <> lblNum3.Text And lblOCMMain.Text <> lblNum4.Text And lblOCMMain.Text <> lblNum5.Text And lblOCMMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            Exit Sub
        End If
        ArrangOClinesMaster()
        chkCh1.Checked = True
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False
        btnOCGetBal_Click(sender, e)
    End Sub

    ''' <summary>
    ''' Every ticked line sends its whole cash balance (lblBalN, as the balance job read it) less
    ''' the reserve txtOCTransferSub to txtOCTransferAll.
    ''' </summary>
    Private Sub btnOCTransferAll_Click(sender As Object, e As EventArgs) Handles btnOCTransferAll.Click
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If txtOCTransferAll.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية") : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then MsgBox("ادخل باسورد اورنج كاش") : Exit Sub
        TransferAllOC(txtOCTransferAll.Text.Trim, "")
    End Sub

    ''' <summary>
    ''' After the offers: reads the ticked lines' cash balances, then each sends its balance less
    ''' txtOCTransferSub to the first receiver; the line that is the first receiver sends to the
    ''' second.
    ''' </summary>
    Private Sub btnDoOfferWithdraw_Click(sender As Object, e As EventArgs) Handles btnDoOfferWithdraw.Click
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If txtDoOfferWithdraw1.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية") : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then MsgBox("ادخل باسورد اورنج كاش") : Exit Sub
        ' The balance job unticks each line it reads, so the selection is put back after it.
        Dim c1 = chkCh1.Checked, c2 = chkCh2.Checked, c3 = chkCh3.Checked
        Dim c4 = chkCh4.Checked, c5 = chkCh5.Checked, c6 = chkCh6.Checked
        btnOCGetBal_Click(sender, e)
        If chkStop.Checked = True Then Exit Sub
        chkCh1.Checked = c1 : chkCh2.Checked = c2 : chkCh3.Checked = c3
        chkCh4.Checked = c4 : chkCh5.Checked = c5 : chkCh6.Checked = c6
        TransferAllOC(txtDoOfferWithdraw1.Text.Trim, txtDoOfferWithdraw2.Text.Trim)
    End Sub

    ''' <summary>
    ''' Each ticked line sends its balance less txtOCTransferSub (the reserve rule of
    ''' btnOCTopup_Click) to dst1, or to dst2 when the line is dst1 itself. A line with nothing
    ''' above the reserve, or with no receiver, is unticked; ApplyUssdCodeOC_Mex_pull unticks the
    ''' others when they are done. At most 6 passes.
    ''' </summary>
    Private Sub TransferAllOC(ByVal dst1 As String, ByVal dst2 As String)
        Dim nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim bals() As Label = {lblBal1, lblBal2, lblBal3, lblBal4, lblBal5, lblBal6}
        Dim ports() As Label = {lblPort1, lblPort2, lblPort3, lblPort4, lblPort5, lblPort6}
        Dim checks() As CheckBox = {chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}
        Dim Cnt As Integer = 0
        Dim n As Integer
        Dim dst As String
        Dim CMDBal As Integer
        lblProgress.BackColor = Color.Red
        lblProgress.Text = " OCتحويل كل الكاش"
        DisableCntl()
        ReSetUssdOrder()
        Do
            Cnt = Cnt + 1
            For n = 0 To 5
                If chkStop.Checked = True Then Exit Do
                If checks(n).Checked = True Then
                    dst = dst1
                    If nums(n).Text.Trim = dst1 Then dst = dst2
                    CMDBal = Fix(Val(bals(n).Text)) - Val(txtOCTransferSub.Text)
                    If nums(n).Text.Trim = "" Or dst.Length <> 11 Or CMDBal < 1 Then
                        checks(n).Checked = False
                    Else
                        ApplyUssdCodeOC_Mex_pull(ports(n), dst, CMDBal)
                    End If
                    Application.DoEvents()
                End If
            Next
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
        Loop While Cnt <= 5
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Changes the Orange Cash PIN of every ticked line from txtOCOldPass to txtOCNewPass.
    ''' </summary>
    Private Sub btnOCEditPass_Click(sender As Object, e As EventArgs) Handles btnOCEditPass.Click
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If txtOCOldPass.Text.Trim.Length <> 6 Then MsgBox("ادخل كلمة السر القديمة") : Exit Sub
        If txtOCNewPass.Text.Trim.Length <> 6 Then MsgBox("ادخل كلمة السر الجديدة") : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        ' The account menu of #7115*81*<PIN># (the balance) gives 82 for the PIN change.
        ApplyUssdCodeOnceAll("change Password OC", "#7115*82*" & txtOCOldPass.Text.Trim & "*" & txtOCNewPass.Text.Trim & "#", "تم تغيير")
    End Sub

    ''' <summary>
    ''' Opts the line into the Tayer wallet with txtTayerPass; unticks chk when done.
    ''' </summary>
    Private Sub SetOpt_in(ByVal port As Label, ByVal chk As CheckBox)
        ApplyUssdCodeOnce(port, "*666*1*" & txtTayerPass.Text.Trim & "#", "مت العملية بنجاح", chk)
    End Sub

    ''' <summary>
    ''' The twin of btnAddCodeToTayer_Click: takes every ticked line out of the Tayer wallet.
    ''' </summary>
    Private Sub btnTayerKikOut_Click(sender As Object, e As EventArgs) Handles btnTayerKikOut.Click
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If Not txtTayerPass.Text.Trim.Length = 4 Then
            MsgBox("ادخل باسورد الطاير") : txtTayerPass.Focus() : Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        ApplyUssdCodeOnceAll("Opt_out", "*666*0*" & txtTayerPass.Text.Trim & "#", "مت العملية بنجاح")
    End Sub

    ''' <summary>
    ''' Sends one request from every ticked line, in passes, until each line is unticked, stop is
    ''' ticked, or 6 passes have run.
    ''' </summary>
    Private Sub ApplyUssdCodeOnceAll(ByVal title As String, ByVal UssdCommand As String, ByVal okText As String)
        Dim ports() As Label = {lblPort1, lblPort2, lblPort3, lblPort4, lblPort5, lblPort6}
        Dim nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim checks() As CheckBox = {chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}
        Dim c As Integer = 0
        Dim n As Integer
        lblProgress.BackColor = Color.Red
        lblProgress.Text = title
        DisableCntl()
        ReSetUssdOrder()
        Do
            c = c + 1
            For n = 0 To 5
                If chkStop.Checked = True Then Exit Do
                If nums(n).Text.Trim <> "" And checks(n).Checked Then ApplyUssdCodeOnce(ports(n), UssdCommand, okText, checks(n))
                Application.DoEvents()
            Next
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
        Loop While c <= 5
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Sends one request and reads the replies for up to 11 seconds. The reply holding okText
    ''' unticks ExxcArd; a refused PIN or a barred line unticks it as well, as a failure. Other
    ''' replies end this attempt and leave the line ticked for the caller's next pass.
    ''' </summary>
    Private Sub ApplyUssdCodeOnce(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal okText As String, ByVal ExxcArd As CheckBox)
        On Error GoTo L2
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim OneLine As String
        Dim Resp As String
        Dim commandtext As String
        Dim insert02 As Integer
        Dim serialPort As New System.IO.Ports.SerialPort
        serialPort.PortName = Exxc.Text
        If serialPort.IsOpen = False Then serialPort.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        AutoRes = 0
        serialPort.WriteLine(GetCommandCode(UssdCommand) & vbCr)
        For iCount = 0 To 10
            Threading.Thread.Sleep(1000)
            OneLine = serialPort.ReadExisting()
            If Val(txt205.Text) = 205 And Len(OneLine) >= 2 Then
                txtInfo.Text = OneLine & vbNewLine & txtInfo.Text
            End If
            If OneLine.Contains("+CUSD: ") Then
                insert02 = OneLine.IndexOf("+CUSD: ")
                Resp = OneLine.Substring(insert02 + 10, OneLine.Length - insert02 - 10).Trim.Trim("o"c).Trim(vbCr).Trim
                insert02 = Resp.IndexOf(",")
                commandtext = Resp.Substring(0, insert02).Trim.Trim("""").Trim(",").Trim("""")
                If commandtext.Length > 3 Then
                    If commandtext.Substring(0, 1) = "0" Then
                        Resp = System.Text.Encoding.BigEndianUnicode.GetString(StrToByteArray(commandtext))
                    Else
                        Resp = Decode7Bit(commandtext)
                    End If
                    OutBoxDrop(Exxc, Resp)
                    If Resp.Contains(okText) Then
                        ExxcArd.Checked = False
                        Exit For
                    End If
                    If Resp.Contains("رقم سري خاطئ") Or Resp.Contains("لرقم السري غير صحيح") Or Resp.Contains("User Authentication Failed") Or Resp.Contains("You are not subscribed to the Orange Cash service") Or Resp.Contains("number is suspended") Then
                        ExxcArd.Checked = False
                        Exit For
                    End If
                    If Resp.Contains("لا يمكن") Or Resp.Contains("غير صحيح") Then Exit For
                End If
            End If
            If OneLine.Contains("+CME ERROR") Or OneLine.Contains("+CUSD: 5") Or OneLine.Contains("unknown") Or OneLine.Contains("retry operation") Then Exit For
            Application.DoEvents()
            If chkStop.Checked = True Then Exit For
        Next
L2:
        serialPort.Close()
        serialPort.Dispose()
        serialPort = Nothing
        Application.DoEvents()
    End Sub
End Class
