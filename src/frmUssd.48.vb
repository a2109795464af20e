' Drives GSM modems over serial ports with USSD requests that send money from the form's six SIM
' channels to other numbers. Button handlers check the form fields, lock the controls with
' DisableCntl and snapshot the six channel checkboxes. They then repeat per-channel USSD calls,
' restoring the checkboxes from the snapshot on each round so a channel cleared during a call is
' either retried or dropped. SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one makes one transfer on
' one port: it sends the request, polls for the reply and decodes any +CUSD payload. The
' checkboxes, the per-channel labels and chkStop are the shared state, and chkStop is polled
' between steps to end a run early.
Imports System.IO.Ports
Imports System.Management
Imports System.Text

Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Makes one transfer from the modem whose port name is in Exxc to Etransnumberto for
    ''' EEvaltocharge, reading the modem's replies to decide whether to record it, disable the port
    ''' or just stop.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(Exxc As Label, Etransnumberto As String, EEvaltocharge As Integer)
        ' Any runtime error jumps to L3, which closes and disposes the port, so a malformed reply
        ' ends the attempt instead of reaching the caller.
        On Error GoTo L3
        Dim tret, lReadRet, ussdcode, myretcheck As String
        Dim CmmndCode() As Byte
        Dim respObj As New SerialPort
        respObj.PortName = Exxc.Text
        If Not respObj.IsOpen Then respObj.Open()

        ' A zero or negative amount returns before anything is read from or written to the modem.
        If EEvaltocharge <= 0 Then Exit Sub

        AutoRes = 0
        Dim startNum, lengt As Integer
        ' Drains whatever the modem already buffered before a new request goes out; if that
        ' leftover reply already carries the phrase below, the transfer is recorded and control
        ' jumps straight to L3 without sending a new request.
        lReadRet = respObj.ReadExisting()
        If lReadRet.Contains("+CUSD: ") Then
            tret = lReadRet
            startNum = InStr(lReadRet, "+CUSD: ")
            ' Skips the 10 characters from "+" to the opening quote and drops the last character;
            ' for "+CUSD: 0,"0041",72" at position 1 (length 18), Mid(s, 11, 7) gives 0041",7.
            tret = Trim(Mid(lReadRet, startNum + 10, Len(lReadRet) - startNum - 10)).Trim("o").Trim(vbCrLf).Trim(vbCrLf).Trim()
            lengt = InStr(tret, ",")
            ' The payload ends at the first comma; in the example lengt is 6 and the text before
            ' it, quotes trimmed, is 0041. With no comma lengt is 0, Mid gets a length of -1 and
            ' the raised error sends control to L3.
            myretcheck = Trim(Mid(tret, 1, lengt - 1)).Trim(""""c).Trim(",").Trim(""""c)
            myretcheck = myretcheck.Trim(""""c).Trim(",").Trim(""""c)
            ' Payloads of four or more characters are decoded: one starting with "0" goes through
            ' encoding_mod.StrToByteArray and is read as big-endian UTF-16, any other goes to
            ' Decode7Bit.
            If myretcheck.Length > 3 Then
                If myretcheck.Substring(0, 1) = "0" Then
                    CmmndCode = encoding_mod.StrToByteArray(myretcheck)
                    tret = System.Text.Encoding.BigEndianUnicode.GetString(CmmndCode)
                Else
                    tret = Decode7Bit(myretcheck)
                End If

                OutBoxDrop(Exxc, tret)
                ' A reply with this phrase is handled as success: "9" is sent to the open session,
                ' the transfer is stored with AddToRemoteDB_TOPUP under the sending port's number,
                ' and the port is disabled after the wait.
                If tret.Contains("تم شحن") Then
                    ussdcode = "9"
                    Dim MyCmndCod As String
                    MyCmndCod = encoding_mod.GetCommandCode(ussdcode)
                    respObj.WriteLine(MyCmndCod + vbCr)
                    AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEvaltocharge)


                    ' Each pass sleeps four times 250 ms with DoEvents between, so txtOCtopupDelay
                    ' is a wait in seconds that keeps the UI responsive; an empty or non-numeric
                    ' value gives 0 and no wait.
                    For ijk = 1 To Val(txtOCtopupDelay.Text)
                        System.Threading.Thread.Sleep(250)
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(250)
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(250)
                        Application.DoEvents()
                        System.Threading.Thread.Sleep(250)
                        Application.DoEvents()
                    Next
                    DisablePort(Exxc)
                    GoTo L3

                End If
            End If

        End If
L0:
        ' i is always 1 when the label is written, so the progress text always ends in (1).
        Dim i As Integer
        i = 0
        i += 1
        ' The request carries txtOCPass, the target number and the amount; for an amount of 50 the
        ' part after the target reads *50*1*1#.
        ussdcode = "#7115*31*" + txtOCPass.Text.Trim + "*2*" + Etransnumberto + "*" + CStr(EEvaltocharge) + "*1*1#"
        Dim CmmndCodeEr As String
        CmmndCodeEr = encoding_mod.GetCommandCode(ussdcode)
        respObj.WriteLine(CmmndCodeEr + vbCr)
        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "Read " + GetNumberByPort(Exxc.Text) + "(" + CStr(i) + ")"
        Application.DoEvents()
        Dim RetonRead As Integer
        RetonRead = 0
        ' Polls once a second; RetonRead must reach 26 before the Until test passes, so without an
        ' earlier Exit Do the wait is about 26 seconds after the first second.
        Do
            RetonRead += 1
            System.Threading.Thread.Sleep(1000)
            lReadRet = respObj.ReadExisting()
            ' Setting txt205 to 205 logs each raw reply of two or more characters at the top of
            ' txtInfo, newest first.
            If Val(txt205.Text) = 205 And Len(lReadRet) >= 2 Then
                txtInfo.Text = lReadRet + vbCrLf + txtInfo.Text
            End If


            ' This raw text is matched before any decoding; the port then goes to DisablePortdonnt
            ' rather than DisablePort, and the fixed message is shown in the channel's output box.
            If lReadRet.Contains("0627064406310635064A062F0020062706440645062A0627062D0020063A064A063100200643062706410020") Then
                DisablePortdonnt(Exxc)
                OutBoxDrop(Exxc, "الرصيد المتاح غير كاف لإتمام المعاملة")
                Application.DoEvents()
                Exit Do
            End If
            ' Same parsing as the leftover-reply check, applied to each polled reply.
            If lReadRet.Contains("+CUSD: ") Then
                tret = lReadRet
                startNum = InStr(lReadRet, "+CUSD: ")
                tret = Trim(Mid(lReadRet, startNum + 10, Len(lReadRet) - startNum - 10)).Trim("o").Trim(vbCrLf).Trim(vbCrLf).Trim()
                lengt = InStr(tret, ",")
                myretcheck = Trim(Mid(tret, 1, lengt - 1)).Trim(""""c).Trim(",").Trim(""""c)
                myretcheck = myretcheck.Trim(""""c).Trim(",").Trim(""""c)
                If myretcheck.Length > 3 Then
                    If myretcheck.Substring(0, 1) = "0" Then
                        CmmndCode = encoding_mod.StrToByteArray(myretcheck)
                        tret = System.Text.Encoding.BigEndianUnicode.GetString(CmmndCode)
                    Else
                        tret = Decode7Bit(myretcheck)
                    End If

                    OutBoxDrop(Exxc, tret)
                    If tret.Contains("تم شحن") Then
                        ussdcode = "9"
                        Dim MyCmndCod As String
                        MyCmndCod = encoding_mod.GetCommandCode(ussdcode)
                        respObj.WriteLine(MyCmndCod + vbCr)
                        AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEvaltocharge)


                        For ijk = 1 To Val(txtOCtopupDelay.Text)
                            System.Threading.Thread.Sleep(250)
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(250)
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(250)
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(250)
                            Application.DoEvents()
                        Next
                        DisablePort(Exxc)
                        Exit Do
                    ElseIf tret.Contains("لا يكفي لشحن") Or tret.Contains("لرقم السري غير صحيح") Or tret.Contains("ضمان تنفيذ طلبك بنجاح يمكنك اجراء عملية شحن اخرى بعد 5 دقائق") Then
                        DisablePort(Exxc)
                        Exit Do
                    ElseIf tret.Contains("لا يمكن") Then
                        ussdcode = "9"
                        Dim MyCmndCod As String
                        MyCmndCod = encoding_mod.GetCommandCode(ussdcode)
                        respObj.WriteLine(MyCmndCod + vbCr)
                        System.Threading.Thread.Sleep(500)
                        Exit Do
                    End If
                End If

            End If

L1:
            ' Ends polling on a reply holding "+CUSD: 5", "ERROR", "unknown" or "retry operation";
            ' it runs after the decoded checks, so a reply matched above has already left the
            ' loop.
            If lReadRet.Contains("+CUSD: 5") Or lReadRet.Contains("ERROR") Or lReadRet.Contains("unknown") Or lReadRet.Contains("retry operation") Then
                Application.DoEvents()
                Exit Do
            End If
            Application.DoEvents()
        Loop Until RetonRead > 25
' The loop exits, the success jump from the leftover reply and runtime errors all land here, so
' the port is closed on those paths.
L3:

        respObj.Close()
        respObj.Dispose()
        respObj = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends to txtOCchargeNumOne from each checked channel, repeating rounds until txtLoopSSDOC
    ''' reaches txtLoopFSDOC or chkStop is checked; On Error Resume Next makes a failing statement
    ''' be skipped and the handler carry on.
    ''' </summary>
    Private Sub btnOCTopupOne_Click(sender As Object, e As EventArgs) Handles btnOCTopupOne.Click
        On Error Resume Next
        Dim zxe As Integer
        Dim topval, tempPower, tempPower2 As Integer
        topval = 0
        tempPower = 0
        tempPower2 = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If txtOCchargeNumOne.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "شحن اورنج كاش"
        DisableCntl()
        ReSetUssdOrder()
        ' The checkbox states are captured before any call so each outer round starts with the
        ' same channels, even if a round clears some.
        Dim c1, c2, c3, c4, c5, c6 As Boolean
        c1 = chkCh1.Checked
        c2 = chkCh2.Checked
        c3 = chkCh3.Checked
        c4 = chkCh4.Checked
        c5 = chkCh5.Checked
        c6 = chkCh6.Checked
        txtLoopSSDOC.Text = "0"
        lblProgress.BackColor = Color.Red
        ' A positive txtOCTopValue becomes the base amount of each checked channel and sets its
        ' lblGifts0N flag to 1; otherwise the amounts already in lblGiftV1 to lblGiftV6 are used.
        If Val(txtOCTopValue.Text) > 0 Then
            If chkCh1.Checked = True Then
                lblGiftV1.Text = Val(txtOCTopValue.Text)
                lblGifts01.Text = "1"
            End If
            If chkCh2.Checked = True Then
                lblGiftV2.Text = Val(txtOCTopValue.Text)
                lblGifts02.Text = "1"
            End If
            If chkCh3.Checked = True Then
                lblGiftV3.Text = Val(txtOCTopValue.Text)
                lblGifts03.Text = "1"
            End If
            If chkCh4.Checked = True Then
                lblGiftV4.Text = Val(txtOCTopValue.Text)
                lblGifts04.Text = "1"
            End If

            If chkCh5.Checked = True Then
                lblGiftV5.Text = Val(txtOCTopValue.Text)
                lblGifts05.Text = "1"
            End If
            If chkCh6.Checked = True Then
                lblGiftV6.Text = Val(txtOCTopValue.Text)
                lblGifts06.Text = "1"
            End If
        End If

        Do
            ' txtLoopSSDOC counts outer rounds and is tested against txtLoopFSDOC at label 4456;
            ' with 3 there, rounds 1 and 2 continue and round 3 exits, while an empty field (Val
            ' 0) gives one round.
            txtLoopSSDOC.Text = Val(txtLoopSSDOC.Text) + 1
            chkCh1.Checked = c1
            chkCh2.Checked = c2
            chkCh3.Checked = c3
            chkCh4.Checked = c4
            chkCh5.Checked = c5
            chkCh6.Checked = c6
4454:
            ' zxe counts inner passes and is not reset between outer rounds, so once it exceeds 6
            ' each outer round makes one pass; it returns to 0 whenever a channel's checkbox is
            ' cleared during its call.
            zxe += 1
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                GoTo 4456
            End If
            ' With ckOCBalWithBack set, the amount adds the channel's balance minus
            ' txtOCTransferSub, floored at 0, to the base amount: lblBal1 37.9, txtOCTransferSub 5
            ' and lblGiftV1 10 give Fix(37.9)=37, 37-5=32 and 42 in total.
            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal1.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV1.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV1.Text)
            End If
            ' A channel is used only if it has a number, is checked and the amount is at least 2;
            ' on inner passes 5 and 15 its port gets ResetUssdCode before the call.
            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort1)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort1, txtOCchargeNumOne.Text, tempPower)
                ' A checkbox cleared by the call restarts the pass count, so the remaining
                ' channels get up to seven more inner passes.
                If chkCh1.Checked = False Then
                    zxe = 0
                End If
            End If

            ' Channels 2 to 6 repeat the channel 1 steps in order with their own balance, amount,
            ' number and port labels, all sending to the same target.
            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal2.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV2.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV2.Text)
            End If
            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort2)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort2, txtOCchargeNumOne.Text, tempPower)
                If chkCh2.Checked = False Then
                    zxe = 0
                End If
            End If

            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal3.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV3.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV3.Text)
            End If
            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort3)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort3, txtOCchargeNumOne.Text, tempPower)
                If chkCh3.Checked = False Then
                    zxe = 0
                End If
            End If

            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal4.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV4.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV4.Text)
            End If
            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort4)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort4, txtOCchargeNumOne.Text, tempPower)
                If chkCh4.Checked = False Then
                    zxe = 0
                End If
            End If

            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal5.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV5.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV5.Text)
            End If
            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort5)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort5, txtOCchargeNumOne.Text, tempPower)
                If chkCh5.Checked = False Then
                    zxe = 0
                End If
            End If

            If ckOCBalWithBack.Checked = True Then
                tempPower2 = Fix(Val(lblBal6.Text)) - Val(txtOCTransferSub.Text)
                If tempPower2 <= 0 Then
                    tempPower2 = 0
                End If
                tempPower = Val(lblGiftV6.Text) + tempPower2
            Else
                tempPower = Val(lblGiftV6.Text)
            End If
            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And tempPower >= 2 Then
                If zxe = 5 Or zxe = 15 Then
                    ResetUssdCode(lblPort6)
                End If

                SetUssdOrderVcashTraVXPVaryGiftOrangeCash_one(lblPort6, txtOCchargeNumOne.Text, tempPower)
                If chkCh6.Checked = False Then
                    zxe = 0
                End If
            End If
            ' chkStop skips the remaining inner passes; the test after label 4456 then exits.
            If chkStop.Checked = True Then
                GoTo 4456
            End If
            ' Until zxe passes 6, control jumps back to 4454 without restoring the checkboxes, so
            ' a channel cleared in this round stays out until the next outer round.
            If zxe > 6 Then
                Application.DoEvents()
            Else
                GoTo 4454
            End If

4456:
            Application.DoEvents()
            ' The run ends when the round counter reaches txtLoopFSDOC, or earlier if chkStop is
            ' set.
            If Val(txtLoopSSDOC.Text) < Val(txtLoopFSDOC.Text) Then
                If chkStop.Checked = True Then
                    Exit Do
                End If
            Else
                Exit Do
            End If

        Loop

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
        Exit Sub
    End Sub

    ''' <summary>
    ''' Sends txtOCMValue from the channel 1 port to each checked number on channels 2 to 6, runs
    ''' the accept step on those ports, then repeats for channels whose reply box lacks the deposit
    ''' phrase.
    ''' </summary>
    Private Sub btnOCMAuto_Click(sender As Object, e As EventArgs) Handles btnOCMAuto.Click
        Dim tempDelv As Integer
        Dim vidoin As Integer
        Dim loop2, janLoop As Integer
        tempDelv = 2000
        vidoin = 0
        janLoop = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش")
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
        ' Amounts below 5 are rejected.
        If Val(txtOCMValue.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        ' lblOCMMain must equal one of the six channel numbers, or the run stops before any
        ' control is locked.
        If lblOCMMain.Text <> lblNum1.Text And lblOCMMain.Text <> lblNum2.Text And lblOCMMain.Text <> lblNum3.Text And lblOCMMain.Text <> lblNum4.Text And lblOCMMain.Text <> lblNum5.Text And lblOCMMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            Exit Sub
        End If
        Application.DoEvents()
        ' Zeroes the per-channel flags and amounts that btnOCTopupOne_Click fills.
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        lblGiftV1.Text = "0"
        lblGiftV2.Text = "0"
        lblGiftV3.Text = "0"
        lblGiftV4.Text = "0"
        lblGiftV5.Text = "0"
        lblGiftV6.Text = "0"
        If chkStop.Checked = True Then Exit Sub

        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "Orange Input "
        Application.DoEvents()
        ArrangOClinesMaster()
        btnSA_Click(sender, e)
        btnUssdReset_Click(sender, e)


        ' Only channels 2 to 6 are restored and retried from this snapshot; channel 1 is the
        ' sending port throughout.
        Dim c1, c2, c3, c4, c5, c6 As Boolean
        c1 = chkCh1.Checked
        c2 = chkCh2.Checked
        c3 = chkCh3.Checked
        c4 = chkCh4.Checked
        c5 = chkCh5.Checked
        c6 = chkCh6.Checked

4452:
        lblProgress.BackColor = Color.Red


        ' Each round restores the checkboxes from c2 to c6, which after the first round hold only
        ' the channels still to retry.
        chkCh2.Checked = c2
        chkCh3.Checked = c3
        chkCh4.Checked = c4
        chkCh5.Checked = c5
        chkCh6.Checked = c6
        Application.DoEvents()
        If chkStop.Checked = True Then GoTo 4456
        If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo 4455
        End If
        If chkCh2.Checked = True Then
            ' Each transfer goes out on lblPort1, with a one-second pause after each of channels 2
            ' to 5.
            ApplyUssdCodeOC_Mex_Master2(lblPort1, lblNum2.Text, 1, Val(txtOCMValue.Text), chkCh2)
            System.Threading.Thread.Sleep(1000)
        End If
        If chkStop.Checked = True Then GoTo 4456
        If chkCh3.Checked = True Then
            ApplyUssdCodeOC_Mex_Master2(lblPort1, lblNum3.Text, 1, Val(txtOCMValue.Text), chkCh3)
            System.Threading.Thread.Sleep(1000)
        End If
        If chkStop.Checked = True Then GoTo 4456
        If chkCh4.Checked = True Then
            ApplyUssdCodeOC_Mex_Master2(lblPort1, lblNum4.Text, 1, Val(txtOCMValue.Text), chkCh4)
            System.Threading.Thread.Sleep(1000)
        End If
        If chkStop.Checked = True Then GoTo 4456
        If chkCh5.Checked = True Then
            ApplyUssdCodeOC_Mex_Master2(lblPort1, lblNum5.Text, 1, Val(txtOCMValue.Text), chkCh5)
            System.Threading.Thread.Sleep(1000)
        End If
        If chkStop.Checked = True Then GoTo 4456
        If chkCh6.Checked = True Then
            ApplyUssdCodeOC_Mex_Master2(lblPort1, lblNum6.Text, 1, Val(txtOCMValue.Text), chkCh6)
        End If
        loop2 = 0
        ' The checkboxes are restored again before acceptance so AcceptMasterOcash visits each
        ' channel sent to in this round.
        chkCh2.Checked = c2
        chkCh3.Checked = c3
        chkCh4.Checked = c4
        chkCh5.Checked = c5
        chkCh6.Checked = c6

        If chkStop.Checked = True Then GoTo 4456
        If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then

            GoTo 4455
        End If

        ' After acceptance a channel stays in the snapshot only if it was in it and its txtRet box
        ' lacks the phrase; if only txtRet03 holds it, channel 3 drops out of the next round.
        AcceptMasterOcash()
        If c2 = True And Not txtRet02.Text.Contains("تم الايداع بنجاح") Then
            c2 = True
        Else
            c2 = False
        End If
        If c3 = True And Not txtRet03.Text.Contains("تم الايداع بنجاح") Then
            c3 = True
        Else
            c3 = False
        End If
        If c4 = True And Not txtRet04.Text.Contains("تم الايداع بنجاح") Then
            c4 = True
        Else
            c4 = False
        End If
        If c5 = True And Not txtRet05.Text.Contains("تم الايداع بنجاح") Then
            c5 = True
        Else
            c5 = False
        End If
        If c6 = True And Not txtRet06.Text.Contains("تم الايداع بنجاح") Then
            c6 = True
        Else
            c6 = False
        End If

        ' tempDelv only counts rounds here: from 2000 it becomes 5000, 8000 and 11000, so there
        ' are at most four rounds, and a round that leaves no channel ends the run early.
        If tempDelv < 9000 Then
            If c2 = False And c3 = False And c4 = False And c5 = False And c6 = False Then
                GoTo 4455
            End If
            tempDelv = tempDelv + 3000
            GoTo 4452
        End If
4455:
        Application.DoEvents()
        loop2 += 1
4456:
        ' Stop jumps and normal completion both arrive here, so each exit after DisableCntl
        ' re-enables the controls.
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Runs the accept USSD on ports 2 to 6 of checked channels in order after ReSetUssdOrder;
    ''' chkStop is checked between ports and leaves the later ports untouched.
    ''' </summary>
    Private Sub AcceptMasterOcash()
        ReSetUssdOrder()
        If chkCh2.Checked = True Then
            ApplyUssdCodeOC_Mex_Accept(lblPort2)
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then Exit Sub
        If chkCh3.Checked = True Then
            ApplyUssdCodeOC_Mex_Accept(lblPort3)
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then Exit Sub
        If chkCh4.Checked = True Then
            ApplyUssdCodeOC_Mex_Accept(lblPort4)
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then Exit Sub
        If chkCh5.Checked = True Then
            ApplyUssdCodeOC_Mex_Accept(lblPort5)
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then Exit Sub
        If chkCh6.Checked = True Then
            ApplyUssdCodeOC_Mex_Accept(lblPort6)
            Application.DoEvents()
        End If
    End Sub

    Private Sub txtRet01_TextChanged(sender As Object, e As EventArgs) Handles txtRet01.TextChanged
    End Sub

    ''' <summary>
    ''' Sends txtMonyMnEC once from the channel 1 port to txtCashNextMasterEC after ArrangVClinesEC,
    ''' passing TempCheck for both last arguments; only channel 1 is checked, so the send runs
    ''' unless chkStop is set, and nothing jumps back to label 2547.
    ''' </summary>
    Private Sub btnAutoVCnormECOne_Click(sender As Object, e As EventArgs) Handles btnAutoVCnormECOne.Click
        Dim qq As Integer
        qq = 0

        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Val(txtMonyMnEC.Text) < 1 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        If txtPassEC.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد الكاش")
            Exit Sub
        End If
        If lblMainEC.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى")
            Exit Sub
        End If
        If txtCashNextMasterEC.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى التالى")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        DisableCntl()
        ArrangVClinesEC()
        chkCh1.Checked = True
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False
        lblProgress.BackColor = Color.Red
2547:
        qq += 1
        If chkStop.Checked = True Then
            GoTo 2548
        End If

        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo 2548
        Else
            lblProgress.Text = " ES Cash "
            ApplyUssdCodeEC_Mex(lblPort1, txtCashNextMasterEC.Text.Trim, Val(txtMonyMnEC.Text), TempCheck, TempCheck)
            Application.DoEvents()
        End If
2548:

        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Sends the fixed code *9*777# through ApplyUssdCodeTOport while the controls are disabled.
    ''' </summary>
    Private Sub btnVodaCashFreeTransfer_Click(sender As Object, e As EventArgs) Handles btnVodaCashFreeTransfer.Click
        lblProgress.BackColor = Color.Red

        lblProgress.Text = "Apply In Voda Free Fees"

        DisableCntl()
        ApplyUssdCodeTOport("*9*777#")
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

End Class
