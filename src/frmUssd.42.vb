Imports System.IO.Ports
Imports System.Text
Imports DraveTo.encoding_mod

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Private Sub btnTayerSeries_Click(sender As Object, e As EventArgs) Handles btnTayerSeries.Click
        ' Counts passes since the last completed hop; it picks when a session is reset and caps
        ' the loop at 61 passes.
        Dim c As Integer = 0
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If Not txtTayerPass.Text.Trim.Length = 4 Then
            MsgBox("ادخل باسورد الطاير") : txtTayerPass.Focus() : Exit Sub

        End If
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtTayerValue.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        If Not txtTayerNextMain.Text.Trim.Length = 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى") : Exit Sub

        ' The current main number must be one of the six loaded line numbers, or the run is
        ' refused and chkStop is set.
        If Not lblTayerMain.Text = lblNum1.Text And Not lblTayerMain.Text = lblNum2.Text And Not lblTayerMain.Text = lblNum3.Text And Not lblTayerMain.Text = lblNum4.Text And Not lblTayerMain.Text = lblNum5.Text And Not lblTayerMain.Text = lblNum6.Text Then MsgBox("مشكلة بالاساسى") : chkStop.Checked = True : Exit Sub
        Application.DoEvents()
        If chkStop.Checked Then Exit Sub
        ' Lines with no number are unchecked so that the chain and the all-cleared exit tests
        ' ignore them.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False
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
        If chkStop.Checked Then Exit Sub
        ClearCadsLocs()
        Application.DoEvents()
        ArrangTayerlines()
        Application.DoEvents()
        If chkStop.Checked Then Exit Sub

        Application.DoEvents()
        ' Runs btnDeSA_Click before the transfers; its counterpart btnSA_Click runs at
        ' EndTayerSeries, which the early GoTo below also reaches.
        btnDeSA_Click(sender, e)
        chkCh1.Checked = True
        ' When a per-hop deduction is enabled, the amount falls by txtTayerSub before the first
        ' hop and after each completed hop, e.g. 100 with a deduction of 2 sends 98, then 96, then
        ' 94.
        If ckTayerSub.Checked Then
            txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
            ' Below 5 nothing is sent, but the closing steps still run.
            If Val(txtTayerValue.Text) < 5 Then GoTo EndTayerSeries
        End If

        Do
            c = c + 1
            If chkStop.Checked Then Exit Do
            lblProgress.Text = "تحويل طاير "
            If Not lblNum2.Text.Trim = "" And chkCh1.Checked Then
                If c = 6 Or c = 15 Then
                    ResetUssdCode(lblPort1)
                End If

                ApplyUssdCodeTayer_Mex(lblPort1, lblNum2.Text, chkCh2, 1, Val(txtTayerValue.Text))
                ' A cleared sender checkbox means this hop finished, so the amount is reduced and
                ' c restarts at 0, which also restarts the reset schedule.
                If Not chkCh1.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked Then Exit Do
            If Not lblNum3.Text.Trim = "" And chkCh2.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort2)
                End If
                ApplyUssdCodeTayer_Mex(lblPort2, lblNum3.Text, chkCh3, 1, Val(txtTayerValue.Text))
                If Not chkCh2.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked Then Exit Do
            If Not lblNum4.Text.Trim = "" And chkCh3.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort3)
                End If
                ApplyUssdCodeTayer_Mex(lblPort3, lblNum4.Text, chkCh4, 1, Val(txtTayerValue.Text))
                If Not chkCh3.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then Exit Do
            If lblNum4.Text.Trim = "" And chkCh3.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort3)
                End If
                ApplyUssdCodeTayer_Mex(lblPort3, txtTayerNextMain.Text, cknull, 1, Val(txtTayerValue.Text))
                If Not chkCh3.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            ' The run ends once every line's checkbox is cleared.
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            If chkStop.Checked Then Exit Do
            Application.DoEvents()
            If Not lblNum5.Text.Trim = "" And chkCh4.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort4)
                End If
                ApplyUssdCodeTayer_Mex(lblPort4, lblNum5.Text, chkCh5, 1, Val(txtTayerValue.Text))
                If Not chkCh4.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then Exit Do
            If lblNum5.Text.Trim = "" And chkCh4.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort4)
                End If
                ApplyUssdCodeTayer_Mex(lblPort4, txtTayerNextMain.Text, cknull, 1, Val(txtTayerValue.Text))
                If Not chkCh4.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            If chkStop.Checked Then Exit Do
            Application.DoEvents()
            If Not lblNum6.Text.Trim = "" And chkCh5.Checked Then
                If c = 5 Or c = 15 Then
                    ResetUssdCode(lblPort5)
                End If
                ApplyUssdCodeTayer_Mex(lblPort5, lblNum6.Text, chkCh6, 1, Val(txtTayerValue.Text))
                If Not chkCh5.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then Exit Do
            If lblNum6.Text.Trim = "" And chkCh5.Checked Then
                If c = 8 Or c = 12 Or c = 15 Then
                    ResetUssdCode(lblPort5)
                End If
                ApplyUssdCodeTayer_Mex(lblPort5, txtTayerNextMain.Text, cknull, 1, Val(txtTayerValue.Text))
                If Not chkCh5.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If Not txtTayerNextMain.Text.Trim = "" And chkCh6.Checked Then
                If c = 8 Or c = 12 Or c = 15 Then
                    ResetUssdCode(lblPort6)
                End If
                ApplyUssdCodeTayer_Mex(lblPort6, txtTayerNextMain.Text, cknull, 1, Val(txtTayerValue.Text))
                If Not chkCh6.Checked Then
                    If ckTayerSub.Checked Then
                        txtTayerValue.Text = Val(txtTayerValue.Text) - Val(txtTayerSub.Text)
                        If Val(txtTayerValue.Text) < 1 Then Exit Do
                    End If
                    c = 0
                End If
                Application.DoEvents()
            End If
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            ' Stops after 61 passes with no hop completing, because a completed hop sets c back to
            ' 0.
            If c > 60 Then Exit Do
        Loop
EndTayerSeries:
        Application.DoEvents()
        btnSA_Click(sender, e) 'SA
        ' The number that received the funds becomes the main for the next run, and the input is
        ' cleared so a new next main must be entered.
        lblTayerMain.Text = txtTayerNextMain.Text
        txtTayerNextMain.Text = ""
        Application.DoEvents()
        If chbeep.Checked = True Then
            EEmosemove = False
            ' Keeps beeping until EEmosemove turns True; nothing in this loop sets it, so it
            ' depends on a handler run through DoEvents.
            Do Until EEmosemove = True
                Beep()
                Application.DoEvents()
            Loop
        End If
        txtTayerNextMain.Focus()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnOCGetBal2_Click(sender As Object, e As EventArgs) Handles btnOCGetBal2.Click
        Dim c As Integer = 0
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        ' This service needs a six-character password, unlike the four characters checked by the
        ' series and opt-in handlers.
        If Not txtOCPass.Text.Trim.Length = 6 Then
            MsgBox("ادخل باسورد اورنج كاش") : Exit Sub

        End If
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Not lblOCMMain.Text = lblNum1.Text And Not lblOCMMain.Text = lblNum2.Text And Not lblOCMMain.Text = lblNum3.Text And Not lblOCMMain.Text = lblNum4.Text And Not lblOCMMain.Text = lblNum5.Text And Not lblOCMMain.Text = lblNum6.Text Then MsgBox("مشكلة بالاساسى") : chkStop.Checked = True : Exit Sub
        ArrangOClinesMaster()
        Application.DoEvents()

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "الاستعلام اورنج كاش"
        DisableCntl()
        lblProgress.BackColor = Color.Red

        ' "#" marks a balance as pending until GetBalOrangeCashX writes a value.
        If Not lblNum2.Text.Trim = "" And chkCh2.Checked Then lblBal2.Text = "#"
        If Not lblNum3.Text.Trim = "" And chkCh3.Checked Then lblBal3.Text = "#"
        If Not lblNum4.Text.Trim = "" And chkCh4.Checked Then lblBal4.Text = "#"
        If Not lblNum5.Text.Trim = "" And chkCh5.Checked Then lblBal5.Text = "#"
        If Not lblNum6.Text.Trim = "" And chkCh6.Checked Then lblBal6.Text = "#"
        Do
            c = c + 1
            Application.DoEvents()
            If Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do

            ' Each pass first sends a query on every checked line and then collects each result,
            ' so the lines' requests are in progress together.
            If Not lblNum2.Text.Trim = "" And chkCh2.Checked Then GetBalOrangeCash(lblPort2)
            If Not lblNum3.Text.Trim = "" And chkCh3.Checked Then GetBalOrangeCash(lblPort3)
            If Not lblNum4.Text.Trim = "" And chkCh4.Checked Then GetBalOrangeCash(lblPort4)
            If Not lblNum5.Text.Trim = "" And chkCh5.Checked Then GetBalOrangeCash(lblPort5)
            If Not lblNum6.Text.Trim = "" And chkCh6.Checked Then GetBalOrangeCash(lblPort6)

            If Not lblNum2.Text.Trim = "" And chkCh2.Checked Then lblBal2.Text = GetBalOrangeCashX(lblPort2)
            If Not lblNum3.Text.Trim = "" And chkCh3.Checked Then lblBal3.Text = GetBalOrangeCashX(lblPort3)
            If Not lblNum4.Text.Trim = "" And chkCh4.Checked Then lblBal4.Text = GetBalOrangeCashX(lblPort4)
            If Not lblNum5.Text.Trim = "" And chkCh5.Checked Then lblBal5.Text = GetBalOrangeCashX(lblPort5)
            If Not lblNum6.Text.Trim = "" And chkCh6.Checked Then lblBal6.Text = GetBalOrangeCashX(lblPort6)

            If Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            Application.DoEvents()
            If c > 25 Then Exit Do
        Loop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Sends one transfer USSD code on the port named by Exxc.Text and follows the conversation. It
    ''' answers confirmation prompts with "1", resends on errors or a timed-out session, and sets
    ''' chkStop on limit or suspension replies so callers halt. EEFlage is not read here.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex_Master_Tayer(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal EEFlage As Integer, ByVal EEEvalue As Double)

        On Error GoTo Err_ApplyUssdCodeOCMexMaster
        ' A white port label marks a line to skip, and the method leaves before any port is
        ' opened.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim stx As String
        Dim sty As String
        Dim stz As String
        Dim strt As String
        Dim B() As Byte
        Dim n As Integer

        Dim AutoResp As String
        Dim pend As String = ""
        Dim serialPort As System.IO.Ports.SerialPort
        serialPort = New System.IO.Ports.SerialPort()
        serialPort.PortName = Exxc.Text
        ' A new SerialPort object is never open, so this always opens it; an open failure jumps to
        ' the cleanup label through On Error.
        If serialPort.IsOpen = False Then
            serialPort.Open()
        End If
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        AutoRes = 0
        Dim p As Integer
        p = 0

        ' Amounts below 1 send nothing and go straight to closing the port.
        If EEEvalue < 1 Then GoTo Err_ApplyUssdCodeOCMexMaster
StartAgainTayer:
        Do
            ' p counts sends: a retry happens only while p <= 5, so a failing request is sent at
            ' most 6 times.
            p = p + 1
            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & p & ")"
            ' The amount is formatted with the invariant culture so a fractional value always uses
            ' a period, e.g. 12.5 becomes "12.5", whatever the system locale.
            strt = "#105*1*" & UssdCommand & "*" & EEEvalue.ToString(Globalization.CultureInfo.InvariantCulture) & "*1*1*" & txtOTyrPass.Text & "#"
            Application.DoEvents()
            stz = GetCommandCode(strt)
            serialPort.WriteLine(stz & vbCr)
            Threading.Thread.Sleep(1000)
            Application.DoEvents()
Readresponse:
            ' Readresponse sits inside the While, so a jump back after answering a prompt sets i
            ' to 0 again and gives a fresh 20-poll window.
            While True
                Application.DoEvents()
                Dim i As Integer
                i = 0
                ' Polls once a second, up to 20 times, for a reply.
                Do
                    Threading.Thread.Sleep(1000)
                    Application.DoEvents()
                    ' chkStop is consumed here: it is cleared and only this call is abandoned, so
                    ' a caller's series continues.
                    If chkStop.Checked Then chkStop.Checked = False : Exit Do
                    stx = serialPort.ReadExisting

                    ' Echoes raw modem output to txtInfo only when txt205 holds 205.
                    If Val(txt205.Text) = 205 And Len(stx) >= 2 Then
                        txtInfo.Text = stx & vbNewLine & txtInfo.Text
                    End If
                    ' pend carries a reply that UssdReplyCut judged incomplete, and it is joined
                    ' to the next read.
                    stx = pend & stx : pend = ""

                    If stx.Contains("D9775D0E9297E3F5F29C0E4ACF41E272DA7D06C1E5EF71793E2F931B") Then
                        OutBoxDrop(Exxc, "Your request is being processed")
                        Application.DoEvents()
                        Exit Do
                    ElseIf UssdReplyCut(stx) Then
                        pend = stx
                    ElseIf stx.Contains("+CUSD: ") Then
                        sty = stx

                        n = stx.IndexOf("+CUSD: ")
                        ' Skipping 10 characters from "+CUSD: " passes the status digit, comma and
                        ' opening quote, so +CUSD: 1,"ABC",15 leaves ABC",15; the next step keeps
                        ' the text before the first comma and trims the quotes, giving ABC.
                        sty = stx.Substring(n + 10, stx.Length - n - 10).Trim.Trim.Trim(vbCr).Trim(vbCr).Trim
                        ' Without a comma, IndexOf gives -1, Substring raises, and On Error sends
                        ' control to the cleanup.
                        n = sty.IndexOf(",")
                        AutoResp = sty.Substring(0, n).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                        AutoResp = AutoResp.Trim((Chr(34))).Trim(",").Trim(Chr(34))
                        If AutoResp.Length > 3 Then
                            ' A payload starting with "0" is read as hex bytes decoded as
                            ' big-endian UTF-16; other payloads go through Decode7Bit.
                            If AutoResp.Substring(0, 1) = "0" Then
                                B = StrToByteArray(AutoResp)
                                strt = System.Text.Encoding.BigEndianUnicode.GetString(B)
                            Else
                                strt = Decode7Bit(AutoResp)
                            End If
                            OutBoxDrop(Exxc, strt)

                            ' The two prompts that expect a reply get "1", and the code then waits
                            ' for the next message.
                            If strt.Contains("سيتم شحن مبلغ") Then
                                strt = "1"
                                stz = GetCommandCode(strt)
                                serialPort.WriteLine(stz & vbCr)
                                Application.DoEvents()
                                GoTo Readresponse
                            ElseIf strt.Contains(": للتأكيد") Then
                                strt = "1"
                                stz = GetCommandCode(strt)
                                serialPort.WriteLine(stz & vbCr)
                                Application.DoEvents()
                                GoTo Readresponse

                            ElseIf strt.Contains("Your request is") Or strt.Contains("تم تنفي") Then
                                Application.DoEvents()
                                Exit Do
                            ElseIf strt.Contains("عفوا ، لا يمكن تحويل") Or strt.Contains("لا يمكن تنفيذ طلبكم لعدم كفاية") Then
                                Application.DoEvents()
                                Exit Do

                            ElseIf strt.Contains("the maximum allowed amount") Or strt.Contains("لن يمكنك استخدام هذه الخدمة الان") Or strt.Contains("The number is suspended") Then
                                chkStop.Checked = True
                                Application.DoEvents()
                                Exit Do
                            ElseIf strt.Contains("Your session has timed out") Then
                                Application.DoEvents()
                                If p <= 5 Then
                                    GoTo StartAgainTayer
                                Else
                                    Exit Do
                                End If
                            End If
                        End If

                    End If
                    ' Modem errors, a +CUSD status 5 or retry messages trigger a resend within the
                    ' same 6-send limit.
                    If stx.Contains("+CME ERROR") Or stx.Contains("+CUSD: 5") Or stx.Contains("unknown") Or stx.Contains("retry operation") Then
                        Application.DoEvents()
                        If p <= 5 Then
                            GoTo StartAgainTayer
                        Else
                            Exit Do
                        End If
                    End If
                    Application.DoEvents()
                    If chkStop.Checked Then chkStop.Checked = False : Exit Do
                    i = i + 1
                Loop Until i = 20
                ' After 20 polls without any outcome the reply is abandoned.
                Exit While
            End While
            ' The outer Do runs only once; it exists as the target of the Exit Do statements
            ' above.
            Exit Do
        Loop
' Reached on normal exit, on an early jump and through On Error, so the port is always closed and
' disposed before returning.
Err_ApplyUssdCodeOCMexMaster:
        serialPort.Close()
        serialPort.Dispose()
        serialPort = Nothing
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Runs SetOpt_in on each checked line that has a number, for at most 6 passes or until every
    ''' line's checkbox is cleared, which is the only exit besides the pass cap.
    ''' </summary>
    Private Sub btnAddCodeToTayer_Click(sender As Object, e As EventArgs) Handles btnAddCodeToTayer.Click
        Dim c As Integer = 0
        If MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If Not txtTayerPass.Text.Trim.Length = 4 Then
            MsgBox("ادخل باسورد الطاير") : txtTayerPass.Focus() : Exit Sub

        End If
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Opt_in"
        DisableCntl()
        Do
            c = c + 1
            Application.DoEvents()
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            If Not lblNum1.Text.Trim = "" And chkCh1.Checked Then SetOpt_in(lblPort1, chkCh1)
            If Not lblNum2.Text.Trim = "" And chkCh2.Checked Then SetOpt_in(lblPort2, chkCh2)
            If Not lblNum3.Text.Trim = "" And chkCh3.Checked Then SetOpt_in(lblPort3, chkCh3)
            If Not lblNum4.Text.Trim = "" And chkCh4.Checked Then SetOpt_in(lblPort4, chkCh4)
            If Not lblNum5.Text.Trim = "" And chkCh5.Checked Then SetOpt_in(lblPort5, chkCh5)
            If Not lblNum6.Text.Trim = "" And chkCh6.Checked Then SetOpt_in(lblPort6, chkCh6)
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            Application.DoEvents()
            If c > 5 Then Exit Do
        Loop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub


End Class
