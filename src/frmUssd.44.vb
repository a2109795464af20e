Imports System
Imports System.Data
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Management

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Private Sub btnOCTransferSame_Click(sender As Object, e As EventArgs) Handles btnOCTransferSame.Click
        Dim Cnt As Integer = 0
        ' Licence levels below 11 block this function.
        If MysqlConn.MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        ' Each ticked line needs an 11-character target number before anything is sent.
        If chkCh1.Checked And txtOCchargeNum1.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 1") : Exit Sub
        If chkCh2.Checked And txtOCchargeNum2.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 2") : Exit Sub
        If chkCh3.Checked And txtOCchargeNum3.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 3") : Exit Sub
        If chkCh4.Checked And txtOCchargeNum4.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 4") : Exit Sub
        If chkCh5.Checked And txtOCchargeNum5.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 5") : Exit Sub
        If chkCh6.Checked And txtOCchargeNum6.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - COM 6") : Exit Sub
        If Val(txtOCValueSame.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then MsgBox("ادخل باسورد اورنج كاش") : Exit Sub

        ReSetUssdOrder()

        ' Repeats passes over the six lines until all six boxes are cleared, stop is ticked, or
        ' Cnt exceeds 60 (61 passes).
        While 1
            lblProgress.BackColor = Color.Red
            Cnt = Cnt + 1
            If chkStop.Checked = True Then
            Else
                lblProgress.Text = "سحب اورنج كاش "
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
                Application.DoEvents()

                If chkStop.Checked = True Then Exit While
                ' A line whose balance label reads below 5 is skipped but stays ticked, so it
                ' alone can keep the loop running to the pass limit.
                If chkCh1.Checked = True And Val(lblBal1.Text) >= 5 Then
                    ' On passes 5 and 15, ResetUssdCode runs on the port before its send.
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort1)
                    ApplyUssdCodeOC_Mex_pull(lblPort1, txtOCchargeNum1.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If
                If chkCh2.Checked = True And Val(lblBal2.Text) >= 5 Then
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort2)
                    ApplyUssdCodeOC_Mex_pull(lblPort2, txtOCchargeNum2.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While

                Application.DoEvents()

                If chkStop.Checked = True Then Exit While
                If chkCh3.Checked = True And Val(lblBal3.Text) >= 5 Then
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort3)
                    ApplyUssdCodeOC_Mex_pull(lblPort3, txtOCchargeNum3.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If

                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
                If chkStop.Checked = True Then Exit While

                Application.DoEvents()

                If chkCh4.Checked = True And Val(lblBal4.Text) >= 5 Then
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort4)
                    ApplyUssdCodeOC_Mex_pull(lblPort4, txtOCchargeNum4.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If

                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
                If chkStop.Checked = True Then Exit While

                Application.DoEvents()

                If chkCh5.Checked = True And Val(lblBal5.Text) >= 5 Then
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort5)
                    ApplyUssdCodeOC_Mex_pull(lblPort5, txtOCchargeNum5.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If

                If chkCh6.Checked = True And Val(lblBal6.Text) >= 5 Then
                    If Cnt = 5 Or Cnt = 15 Then ResetUssdCode(lblPort6)
                    ApplyUssdCodeOC_Mex_pull(lblPort6, txtOCchargeNum6.Text, Val(txtOCValueSame.Text))
                    Application.DoEvents()
                End If

                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While

                If Cnt > 60 Then Exit While
                Continue While
            End If
            ' Reached when stop was already ticked at the top of a pass.
            Exit While
        End While
        Application.DoEvents()
        If chbeep.Checked = True Then
            EEmosemove = False
            ' Beeps until another handler sets EEmosemove to True. DoEvents lets that handler run.
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnOCSeriesMT_Click(sender As Object, e As EventArgs) Handles btnOCSeriesMT.Click
        If MysqlConn.MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then MsgBox("ادخل باسورد اورنج كاش") : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtOCValue.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        If txtOCNextMain.Text.Trim.Length <> 11 And ckUseNextMain.Checked = True Then MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى") : Exit Sub

        ' The main number must equal one of the six read line numbers. Otherwise stop is ticked so
        ' any series in progress also halts.
        If lblOCMain.Text <> lblNum1.Text And lblOCMain.Text <> lblNum2.Text And lblOCMain.Text <> lblNum3.Text And lblOCMain.Text <> lblNum4.Text And lblOCMain.Text <> lblNum5.Text And lblOCMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If

        ' btnOCSeries_Click may leave lblOCMain changed, so the main number is restored after each
        ' amount and every run starts from the same main.
        Dim eMainPaymentNum As String
        Dim iVal As Integer
        eMainPaymentNum = lblOCMain.Text

        ' Up to five amounts run in order, and any below 5 is skipped. Val goes through Integer,
        ' so 12.7 becomes 13. txtOCValue is left holding the last amount run.
        iVal = Val(txtOCValueMT1.Text)
        If iVal >= 5 Then
            txtOCValue.Text = iVal
            btnOCSeries_Click(sender, e)
            lblOCMain.Text = eMainPaymentNum
            Application.DoEvents()
            ' Stop ticked during a run cancels the remaining amounts.
            If chkStop.Checked = True Then Exit Sub
        End If

        iVal = Val(txtOCValueMT2.Text)
        If iVal >= 5 Then
            txtOCValue.Text = iVal
            btnOCSeries_Click(sender, e)
            lblOCMain.Text = eMainPaymentNum
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If

        iVal = Val(txtOCValueMT3.Text)
        If iVal >= 5 Then
            txtOCValue.Text = iVal
            btnOCSeries_Click(sender, e)
            lblOCMain.Text = eMainPaymentNum
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If

        iVal = Val(txtOCValueMT4.Text)
        If iVal >= 5 Then
            txtOCValue.Text = iVal
            btnOCSeries_Click(sender, e)
            lblOCMain.Text = eMainPaymentNum
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If

        iVal = Val(txtOCValueMT5.Text)
        If iVal >= 5 Then
            txtOCValue.Text = iVal
            btnOCSeries_Click(sender, e)
            lblOCMain.Text = eMainPaymentNum
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If

    End Sub
    Private Sub ApplyUssdCodeOC_Mex_pull(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal EEEvalue As Double)
        On Error GoTo L2
        ' A port label drawn in white is skipped, so no serial port is opened for it.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim comSerial As String
        Dim OneLine As String
        Dim commandtext As String
        Dim CommandARR As Byte()
        Dim insert02 As Integer
        Dim Resp As String
        Dim serialPort = New System.IO.Ports.SerialPort

        serialPort.PortName = Exxc.Text
        If serialPort.IsOpen = False Then serialPort.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()


        ' Drains text left in the modem buffer so an older +CUSD line is not taken as the reply to
        ' this command.
        OneLine = serialPort.ReadExisting()
        AutoRes = 0
        ' Int drops the fraction. An amount below 1 ends the routine before anything is sent.
        EEEvalue = Int(EEEvalue)
        Dim EEcount As Integer = 0
        Dim c As Integer = 1
        If EEEvalue < 1 Then Exit Sub
        While 1
            EEcount = EEcount + 1
            ' Sent as #7115*7*target*amount*1*PIN#. Because the amount was passed through Int,
            ' 50.9 is sent as 50.
            Resp = "#7115*7*" & UssdCommand & "*" & EEEvalue.ToString(Globalization.CultureInfo.InvariantCulture) & "*1*" & txtOCPass.Text.Trim & "#"

            comSerial = GetCommandCode(Resp)
            serialPort.WriteLine(comSerial & vbCr)
            Thread.Sleep(1000)
            Application.DoEvents()
            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & EEcount & ")"
            Application.DoEvents()

            Dim AutoResp As String = "#"
            Dim AutoRes01 As String = "#"
            Dim AutoRes02 As String = "#"
            Dim AutoRes03 As String = "#"
            ' Up to 13 polls one second apart, after the 1 second wait that follows the send, so
            ' each attempt waits at most about 14 seconds for a reply.
            For iCount = 0 To 12
                Thread.Sleep(1000)
                OneLine = serialPort.ReadExisting()
                ' Raw modem text is echoed to txtInfo only while txt205 holds 205.
                If Val(txt205.Text) = 205 And Len(OneLine) >= 2 Then
                    txtInfo.Text = OneLine & vbNewLine & txtInfo.Text
                End If
                If OneLine.Contains("+CUSD: ") Then
                    Resp = OneLine
                    insert02 = OneLine.IndexOf("+CUSD: ")

                    ' Offset 10 skips "+CUSD: " (7 characters) plus the status digit, comma and
                    ' opening quote (3 characters), so for +CUSD: 1,"payload",72 the text starts
                    ' at the payload. If the reply has no comma after it, Substring raises and On
                    ' Error sends control to L2, which closes the port without another attempt.
                    Resp = OneLine.Substring(insert02 + 10, OneLine.Length - insert02 - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim
                    insert02 = Resp.IndexOf(",")
                    commandtext = Resp.Substring(0, insert02).Trim.Trim("""").Trim(",").Trim("""")
                    commandtext = commandtext.Trim("""").Trim(",").Trim("""")
                    If commandtext.Length > 3 Then
                        ' A payload starting with "0" is passed to StrToByteArray and read as
                        ' big-endian UTF-16; any other payload goes through Decode7Bit. Payloads
                        ' of 3 characters or fewer are ignored.
                        If commandtext.Substring(0, 1) = "0" Then
                            CommandARR = StrToByteArray(commandtext)
                            Resp = Encoding.BigEndianUnicode.GetString(CommandARR)
                        Else
                            Resp = Decode7Bit(commandtext)
                        End If
                        OutBoxDrop(Exxc, Resp)
                        If Resp.Contains("رقم سري خاطئ") Then
                            DisablePort(Exxc)
                            Exit For
                        End If
                        If Resp.Contains("User can not transfer from his wallet") Then
                            DisablePort(Exxc)
                            Exit For
                        End If
                        If Resp.Contains("رصيدك غير كاف اعمل") Then
                            DisablePort(Exxc)
                            Application.DoEvents()
                            Exit For
                        End If
                        ' On success, replies "9" in the same USSD session and waits a second
                        ' before disabling the port. It records the requested amount.
                        If Resp.Contains("م تحويل") Then
                            Resp = "9"
                            comSerial = GetCommandCode(Resp)
                            serialPort.WriteLine(comSerial & vbCr)
                            Thread.Sleep(1000)
                            DisablePort(Exxc)
                            AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, EEEvalue)
                            Application.DoEvents()
                            Exit For
                        End If

                        ' These replies disable the port without recording a transfer.
                        If Resp.Contains("the maximum allowed amount") Or Resp.Contains("لن يمكنك استخدام هذه الخدمة الان") Or Resp.Contains("number is suspended") Then
                            DisablePort(Exxc)
                            Application.DoEvents()
                            Exit For
                        End If

                        ' These replies end this attempt but leave the port enabled, so the
                        ' caller's next pass tries again.
                        If Resp.Contains("لا يمكن إتمام العملية") Or Resp.Contains("غير صحيح") Or Resp.Contains("You are not subscribed to the Orange Cash service") Then
                            Application.DoEvents()
                            Exit For
                        End If
                        If Resp.Contains("Your session has timed out") Then
                            Application.DoEvents()
                            If EEcount > 5 Then Exit For
                            ' Jumps to the end of the While body, so the command is sent again.
                            ' Once EEcount passes 5 the routine gives up, which allows at most 6
                            ' sends.
                            GoTo Startcode
                        End If
                    End If
                End If
                If OneLine.Contains("+CME ERROR") Or OneLine.Contains("+CUSD: 5") Or OneLine.Contains("unknown") Or OneLine.Contains("retry operation") Then
                    If EEcount > 5 Then Exit For
                    ' Modem errors, status 5 replies and retry texts resend in the same way as a
                    ' timeout, with the same cap of 6 sends.
                    GoTo Startcode
                End If
                Application.DoEvents()
                If chkStop.Checked = True Then Exit For
            Next
            ' Any Exit For, or running out of polls, ends the routine. Only the GoTo Startcode
            ' jumps repeat the send.
            Exit While
Startcode:
        End While
L2:
        serialPort.Close()
        serialPort.Dispose()
        serialPort = Nothing
        Application.DoEvents()
    End Sub
    Private Sub txtRet02_TextChanged(sender As Object, e As EventArgs) Handles txtRet02.TextChanged

    End Sub

    Private Sub btnOCFromMasterToAll_Click(sender As Object, e As EventArgs) Handles btnOCFromMasterToAll.Click
        Dim Cnt As Integer = 0
        If MysqlConn.MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then MsgBox("ادخل باسورد اورنج كاش") : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtOCValue.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub

        If lblOCMain.Text <> lblNum1.Text And lblOCMain.Text <> lblNum2.Text And lblOCMain.Text <> lblNum3.Text And lblOCMain.Text <> lblNum4.Text And lblOCMain.Text <> lblNum5.Text And lblOCMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If
        Application.DoEvents()

        If chkStop.Checked = True Then
            Exit Sub
        End If

        ' Slots without a number are unticked so they are never targeted and the exit test below
        ' can be met.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

        ' Gift counters and gift values restart at 0 for every run.
        lblGifts01.Text = "0" : lblGifts02.Text = "0" : lblGifts03.Text = "0" : lblGifts04.Text = "0" : lblGifts05.Text = "0" : lblGifts06.Text = "0"
        lblGiftV1.Text = "0" : lblGiftV2.Text = "0" : lblGiftV3.Text = "0" : lblGiftV4.Text = "0" : lblGiftV5.Text = "0" : lblGiftV6.Text = "0"

        If chkStop.Checked = True Then
            Exit Sub
        End If

        ArrangOClines()
        Application.DoEvents()

        If chkStop.Checked = True Then Exit Sub

        Application.DoEvents()
        While 1
            Cnt = Cnt + 1
            If chkStop.Checked = True Then
            Else
                lblProgress.Text = "تحويل اورنج كاش "
                ' Every transfer leaves through lblPort1 toward the numbers in slots 2 to 6. Slot
                ' 1 is never a target.
                If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodeOC_Mex(lblPort1, lblNum2.Text, chkCh2, 0, Val(txtOCValue.Text)) : Application.DoEvents()
                Application.DoEvents()
                If chkStop.Checked = True Then Exit While
                If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodeOC_Mex(lblPort1, lblNum3.Text, chkCh3, 0, Val(txtOCValue.Text)) : Application.DoEvents()
                Application.DoEvents()
                If chkStop.Checked = True Then Exit While
                If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodeOC_Mex(lblPort1, lblNum4.Text, chkCh4, 0, Val(txtOCValue.Text)) : Application.DoEvents()
                If chkStop.Checked = True Then Exit While
                Application.DoEvents()
                If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodeOC_Mex(lblPort1, lblNum5.Text, chkCh5, 0, Val(txtOCValue.Text)) : Application.DoEvents()
                If chkStop.Checked = True Then Exit While
                Application.DoEvents()
                If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodeOC_Mex(lblPort1, lblNum6.Text, chkCh6, 0, Val(txtOCValue.Text)) : Application.DoEvents()
                If chkStop.Checked = True Then Exit While
                ' chkCh1 is left out of this test because slot 1 is only the sender.
                If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While

                ' A cap of 61 passes, even while some targets stay ticked.
                If Cnt > 60 Then Exit While
                Continue While
            End If
            Exit While
        End While
        Application.DoEvents()
        If chbeep.Checked = True Then
            EEmosemove = False
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub


    Private Sub txtOCNumber_TextChanged(sender As Object, e As EventArgs) Handles txtOCNumber.TextChanged

    End Sub
    ''' <summary>
    ''' Writes the value to the slot whose port name matches eIndex. No match changes nothing, and
    ''' slots sharing a port name are all written.
    ''' </summary>
    Private Sub SetGiftForOrange(ByVal eIndex As Label, ByVal EEval As Integer)
        If eIndex.Text = lblPort1.Text Then lblGiftV1.Text = EEval
        If eIndex.Text = lblPort2.Text Then lblGiftV2.Text = EEval
        If eIndex.Text = lblPort3.Text Then lblGiftV3.Text = EEval
        If eIndex.Text = lblPort4.Text Then lblGiftV4.Text = EEval
        If eIndex.Text = lblPort5.Text Then lblGiftV5.Text = EEval
        If eIndex.Text = lblPort6.Text Then lblGiftV6.Text = EEval
    End Sub
    Private Sub btnOCGiftsCheck_Click(sender As Object, e As EventArgs) Handles btnOCGiftsCheck.Click
        ' The checkbox states are saved before the offer query and put back afterward, so the
        ' query leaves the line selection as it was.
        Dim oCCh1 As Boolean = chkCh1.Checked
        Dim oCCh2 As Boolean = chkCh2.Checked
        Dim oCCh3 As Boolean = chkCh3.Checked
        Dim oCCh4 As Boolean = chkCh4.Checked
        Dim oCCh5 As Boolean = chkCh5.Checked
        Dim oCCh6 As Boolean = chkCh6.Checked

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Check Offers"

        DisableCntl()
        ApplyUssdCodeTOport("#012*5#")
        Application.DoEvents()
        chkCh1.Checked = oCCh1
        chkCh2.Checked = oCCh2
        chkCh3.Checked = oCCh3
        chkCh4.Checked = oCCh4
        chkCh5.Checked = oCCh5
        chkCh6.Checked = oCCh6
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub SetUssdOrderOCGIFTS()
        ' An error on one slot moves on to the next slot instead of aborting the check.
        On Error Resume Next
        Dim iCount As Integer = 0
        Do
            iCount = iCount + 1

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Exit Do
            End If

            If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdOCGIFTS(lblPort1, lblGifttotal1)
            If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdOCGIFTS(lblPort2, lblGifttotal2)
            If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdOCGIFTS(lblPort3, lblGifttotal3)
            If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdOCGIFTS(lblPort4, lblGifttotal4)
            If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdOCGIFTS(lblPort5, lblGifttotal5)
            If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdOCGIFTS(lblPort6, lblGifttotal6)

            If chkStop.Checked Then Exit Do
            ' iCount is already 1 here, so the body runs exactly once.
            If iCount > 0 Then Exit Do
        Loop
        Application.DoEvents()
    End Sub

    Private Sub btnDelOnePre_Click(sender As Object, e As EventArgs) Handles btnDelOnePre.Click
        ' An error while removing is ignored, and the count label then keeps its old value.
        On Error Resume Next
        If lstOCNumbers.SelectedItems.Count > 0 Then
            lstOCNumbers.Items.RemoveAt(lstOCNumbers.SelectedIndex)
            lblCountPre.Text = lstOCNumbers.Items.Count

        End If
    End Sub
End Class
