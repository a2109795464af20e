' Drives GSM modems over serial ports to run USSD menu sessions and batch transfers across six
' line slots, each slot tied to a port label (lblPort1–6), a number label (lblNum1–6) and a
' checkbox (chkCh1–6). The USSD routine opens the port named in a label and starts a menu session.
' It then polls for replies and answers each recognised prompt with the next input, until a reply
' ends the session, an error occurs or the poll budget runs out. The click handlers check the
' licence level and form inputs, then call other handlers or per-port helpers in a fixed order for
' each checked slot. Everything runs on the UI thread, so Application.DoEvents keeps the form
' repainting and lets chkStop be read between steps.
Imports System.Management
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Threading
Imports System.Threading.Thread


Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Exxc.Text is the COM port name. EEs and Etransnumberto are the replies sent when their
    ''' matching prompts appear. Every exit jumps to L3 so the port is closed and disposed.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGift_9_10(ByVal Exxc As Label, EEs As Integer, Etransnumberto As String)
        ' Any runtime error jumps straight to L3, skipping the rest of the dialogue and going to
        ' port cleanup.
        On Error GoTo L3
        Dim myPort As SerialPort
        myPort = New SerialPort()
        Dim barry() As Byte

        ' A newly constructed SerialPort starts closed, so the IsOpen test passes and Open runs.
        ' Only the port name is set; other settings keep the library defaults.
        myPort.PortName = Exxc.Text
        If myPort.IsOpen = False Then
            myPort.Open()
        End If

        ' AutoRes is form-level and reset on each call. It counts "+CME ERROR: 10" replies so the
        ' automatic modem restart starts only at the third one.
        AutoRes = 0
        Dim ussDcmd As String
        Dim EM1 As String
        Dim response As String
        Dim kmesg As String
        Dim i As Integer
        Dim OUTstr As String
        Dim reason As String
        Dim ooPort As String
        Dim jj As String
        Dim Topupres As String
        Dim vases As String
        Dim RES As String
        Dim RES2 As String
        Dim RES3 As String
        Dim RES4 As String
        Dim j As Integer
        Dim EEER As Integer
        Dim RestartTry As Integer


        ' Sends "9" first and reads after 1.3 s only to empty the buffer, so later polls see only
        ' replies to the session started below.
        ussDcmd = "9"

        response = GetCommandCode(ussDcmd)

        myPort.WriteLine(response & Chr(13))
        Sleep(1300)
        EM1 = myPort.ReadExisting
' Retry point. EEER counts attempts including the first; after a silent attempt the code comes
' back here and the For loop restarts at j = 0.
REDO1:
        EEER = EEER + 1
        ussDcmd = "*9*10#"
        response = GetCommandCode(ussDcmd)
        myPort.WriteLine(response & Chr(13))
        Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & EEER & ")"
        Application.DoEvents()
        Application.DoEvents()
        ' RES..RES4 hold the last four reads, and "#" marks a read that was not empty. From a
        ' fresh "#" state, the fifth consecutive empty read finds all four equal to "" and
        ' triggers a retry or exit. At 700 ms per poll that is about 3.5 s of silence. Any
        ' non-empty read refills them with "#".
        RES = "#"
        RES2 = "#"
        RES3 = "#"
        RES4 = "#"

        ' Up to 26 polls, 700 ms apart, so about 18 s per attempt unless a reply ends the session
        ' earlier.
        For j = 0 To 25
            Sleep(700)
            EM1 = myPort.ReadExisting

            ' When txt205 holds 205, every reply of two or more characters is prepended to txtInfo
            ' as a raw log.
            If Val(txt205.Text) = 205 And Len(EM1) >= 2 Then
                txtInfo.Text = EM1 & vbNewLine & txtInfo.Text
            End If
            ' Silence handling: the first and second attempts may retry after one second, and the
            ' third attempt gives up at L3. At most three sessions are therefore started.
            If EM1 = "" Then
                If EM1 = "" And RES = "" And RES2 = "" And RES3 = "" And RES4 = "" Then
                    Application.DoEvents()
                    If EEER <= 2 Then
                        Sleep(1000)
                        GoTo REDO1
                    Else
                        GoTo L3
                    End If

                End If
                RES4 = RES3
                RES3 = RES2
                RES2 = RES
                RES = EM1
            Else
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"
            End If

            ' Replies are matched as raw UCS2 hex text. Either of these patterns disables the port
            ' through DisablePortdonnt, posts a message to the outbox and ends the session.
            If EM1.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") _
                              Or EM1.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                DisablePortdonnt(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")

                Application.DoEvents()

                GoTo L3
            Else
            End If
            ' Parses a "+CUSD: " line. The marker is 7 characters long, so i + 10 also skips the
            ' status digit, the comma and the opening quote. For example, +CUSD: 1,"0041",72
            ' leaves OUTstr as 0041",72.
            If EM1.Contains("+CUSD: ") Then
                reason = EM1
                i = EM1.IndexOf("+CUSD: ")
                OUTstr = EM1.Substring(i + 10, EM1.Length - i - 10).Trim().Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim()

                ' If the text after the payload has no comma, IndexOf returns -1, Substring raises
                ' an error and control goes to L3.
                i = OUTstr.IndexOf(",")

                ' Continuing the example, cutting at the comma gives 0041" and the trims strip the
                ' quote, leaving 0041.
                vases = OUTstr.Substring(0, i).Trim().Trim("""").Trim(",").Trim(""""c)
                vases = vases.Trim(""""c).Trim(",").Trim(""""c)

                ' Payloads of 4 or more characters that start with "0" are treated as UCS2 hex:
                ' converted to bytes, then decoded as big-endian UTF-16. Other payloads go through
                ' Decode7Bit. The decoded text is always posted to the outbox.
                If vases.Length > 3 Then
                    If vases.Substring(0, 1) = "0" Then
                        Dim B As Byte()

                        B = StrToByteArray(vases)
                        Topupres = Encoding.BigEndianUnicode.GetString(B)
                    Else
                        Topupres = Decode7Bit(vases)
                    End If
                    OutBoxDrop(Exxc, Topupres)

                    ' Three decoded phrases end the session. The first sends "9" and calls
                    ' DisablePort, the second sends "9" without disabling, and the third calls
                    ' DisablePortdonnt. Any other text lets polling continue.
                    If Topupres.Contains("تم شحن") Then

                        ussDcmd = "9"

                        response = GetCommandCode(ussDcmd)

                        myPort.WriteLine(response & Chr(13))
                        Sleep(500)
                        DisablePort(Exxc)

                        GoTo L3
                    ElseIf Topupres.Contains("لا يمكن") Then
                        ussDcmd = "9"

                        response = GetCommandCode(ussDcmd)

                        myPort.WriteLine(response & Chr(13))
                        Sleep(500)
                        GoTo L3
                    ElseIf Topupres.Contains("الرقم السري غير صحيح برجاء اعادة المحاولة") Then
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        GoTo L3
                    End If
                End If
            End If
L1:
            ' Only the first matching branch runs for each read. Every branch that writes a reply
            ' resets the history to "#", so the silence count starts again after each answer.
            If EM1.Contains("0634062D0646002006310635064A062F003A000A0031002E0631064206450649") Then
                ' chkChargeOnSame decides whether this prompt is answered with option 1 or option
                ' 2.
                If chkChargeOnSame.Checked = False Then
                    ussDcmd = "2"

                    response = GetCommandCode(ussDcmd)

                    myPort.WriteLine(response & Chr(13))
                    Sleep(500)
                    Application.DoEvents()
                    RES = "#"
                    RES2 = "#"
                    RES3 = "#"
                    RES4 = "#"

                Else
                    ussDcmd = "1"

                    response = GetCommandCode(ussDcmd)

                    myPort.WriteLine(response & Chr(13))
                    Sleep(500)
                    Application.DoEvents()
                    RES = "#"
                    RES2 = "#"
                    RES3 = "#"
                    RES4 = "#"


                End If
            ElseIf EM1.Contains("06280631062C0627062100200627062F062E06270644002006310642064500") Then

                ' This prompt is answered with the target number passed in by the caller.
                ussDcmd = Etransnumberto

                response = GetCommandCode(ussDcmd)

                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                Application.DoEvents()
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"

            ElseIf EM1.Contains("0633064A062A06450020062706440634062D06460020064406440631") Then
                ussDcmd = "1"

                response = GetCommandCode(ussDcmd)

                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                Application.DoEvents()
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"

            ElseIf EM1.Contains("064506460020064106360644064300200627062F062E06440020064506280644063A0020") Then

                ' EEs is an Integer assigned to a String, so VB converts it implicitly. For
                ' example, 50 is sent as "50".
                ussDcmd = EEs
                response = GetCommandCode(ussDcmd)
                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                Application.DoEvents()
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"
            ElseIf EM1.Contains("0031003A064406270633062A062E062F06270645002000350020062C0020") Then '    1:   للاستخدام  5 , 

                ussDcmd = "1"

                response = GetCommandCode(ussDcmd)

                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                Application.DoEvents()
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"
            ElseIf EM1.Contains("0633064A062A06450020062E06350645002006450628064406") Then

                ' This prompt is answered with the password typed in txtPass.
                ussDcmd = txtPass.Text


                response = GetCommandCode(ussDcmd)

                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                Application.DoEvents()
                RES = "#"
                RES2 = "#"
                RES3 = "#"
                RES4 = "#"
            ElseIf EM1.Contains("062A06450020062A062D0648064A06440020") Then

                ' This prompt ends the session: "9" is sent, the port is disabled through
                ' DisablePort, and control goes to cleanup.
                ussDcmd = "9"

                response = GetCommandCode(ussDcmd)

                myPort.WriteLine(response & Chr(13))
                Sleep(500)
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo L3
            ElseIf EM1.Contains("+CME ERROR: 10") Then
                AutoRes += 1
                If chkStop.Checked = True Then GoTo L3
                ' Below three errors, or with chkAutoRes unchecked, nothing happens here and
                ' polling continues. Otherwise the modem is restarted and the code waits 41 × 250
                ' ms, about 10 s, checking chkStop. It then re-identifies the SIM.
                If AutoRes >= 3 And chkAutoRes.Checked = True Then
AgainUr20:
                    'restart modem auto
                    OutBoxDrop(Exxc, "جارى اعادة التشغيل للمودم")
                    OutBoxDropNumber(Exxc)
                    Application.DoEvents()
                    RestartModem(Exxc.Text)
                    For ii = 0 To 40

                        System.Threading.Thread.Sleep(250)
                        If chkStop.Checked = True Then
                            GoTo L3
                        End If
                        Application.DoEvents()
                    Next


                    OutBoxDrop(Exxc, "جارى البحث عن الشريحة ")
                    TryToIdntyThisModem(Exxc)

                    System.Threading.Thread.Sleep(250)
                    If chkStop.Checked = True Then
                        GoTo L3
                    End If
                    Application.DoEvents()


                    ' A ForeColor other than White leads to OutOfgetnumber and the end of the
                    ' session. White repeats the restart. RestartTry goes 0→4 across retries, so
                    ' at most five restarts happen before giving up.
                    If Exxc.ForeColor <> Color.White Then
                        OutOfgetnumber(Exxc)
                        GoTo L3
                    Else
                        If RestartTry > 3 Then
                            GoTo L3
                        Else
                            RestartTry = RestartTry + 1
                        End If
                    End If
                    GoTo AgainUr20
                End If
            ElseIf EM1.Contains("+CUSD: 5") Or EM1.Contains("unknown") Or EM1.Contains("retry operation") Or EM1.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then


                Application.DoEvents()
                GoTo L3
            End If
            Application.DoEvents()
        Next




        ' Reached only after all 26 polls pass without any exit. The password is sent once more,
        ' and execution falls through into cleanup.
        ussDcmd = txtPass.Text

        response = GetCommandCode(ussDcmd)

        myPort.WriteLine(response & Chr(13))
        Sleep(500)

        Application.DoEvents()
' Shared exit for every path: the port is closed, disposed and released before the sub returns.
L3:
        myPort.Close()
        myPort.Dispose()
        myPort = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Full pipeline. After validation it calls btnSA_Click before each of btnTransToNm,
    ''' btnTransFromNm and btnRun02. It then reselects slots by gift count, runs BtnTransGiftAuto
    ''' and, optionally, the normal-line gift transfer. chkStop is checked between stages.
    ''' </summary>
    Private Sub BtnAutoVCnorm_Click(ByVal sender As Object, ByVal e As EventArgs) _
            Handles btnAutoVCnorm.Click
        Dim XRET As Integer

        ' This action needs licence level 6 or higher.
        If MysqlConn.MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Val returns 0 for empty or non-numeric text, so such input fails this check as well as
        ' amounts below 5.
        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        ' The master number must be exactly 11 characters after trimming.
        If txtCashNextMaster.Text.Trim.Length <> 11 Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If
        ' A separate target number is required only when gifts are not charged onto the same cash
        ' line.
        If txtTransNum2.Text.Trim.Length <> 11 And chkChargeOnSame.Checked = False Then
            MsgBox("ادخل رقم الخط المراد تحويل الهدايا له")
            Exit Sub
        End If
        If chkChargeOnSame.Checked = True Then
            XRET = MsgBox("هل تريد شحن الهدايا على نفس خط الكاش", vbYesNo + vbQuestion)
            If XRET = vbNo Then
                Exit Sub
            End If
        End If


        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub

        ' Slots whose number was never read are unchecked, so the stages below skip them.
        If lblNum1.Text.Trim() = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim() = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim() = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim() = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim() = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim() = "" Then chkCh6.Checked = False
        ' Gift counters start at "0", so the test after btnRun02 sees a count only if an
        ' intervening stage writes one.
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
        ' The stage order is fixed, and btnSA_Click is called again before each of the next three
        ' stages.
        btnSA_Click(sender, e)

        Application.DoEvents()

        btnTransToNm_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub


        btnSA_Click(sender, e)

        Application.DoEvents()


        btnTransFromNm_Click(sender, e)

        Application.DoEvents()

        If chkStop.Checked = True Then Exit Sub

        btnSA_Click(sender, e)

        Application.DoEvents()


        btnRun02_Click(sender, e)

        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub

        Application.DoEvents()

        ' A slot is reselected only if its gift count is at least 1. For example, "0" or empty
        ' unchecks the slot and "2" checks it.
        If Val(lblGifts01.Text) >= 1 Then
            chkCh1.Checked = True
        Else
            chkCh1.Checked = False
        End If

        If Val(lblGifts02.Text) >= 1 Then
            chkCh2.Checked = True
        Else
            chkCh2.Checked = False
        End If

        If Val(lblGifts03.Text) >= 1 Then
            chkCh3.Checked = True
        Else
            chkCh3.Checked = False
        End If

        If Val(lblGifts04.Text) >= 1 Then
            chkCh4.Checked = True
        Else
            chkCh4.Checked = False
        End If

        If Val(lblGifts05.Text) >= 1 Then
            chkCh5.Checked = True
        Else
            chkCh5.Checked = False
        End If

        If Val(lblGifts06.Text) >= 1 Then
            chkCh6.Checked = True
        Else
            chkCh6.Checked = False
        End If


        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub

        Application.DoEvents()

        BtnTransGiftAuto_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub

        ' Optional extra stage, run only when chkTransferAllNormalVoda is checked.
        If chkTransferAllNormalVoda.Checked = True Then
            btnSA_Click(sender, e)
            Application.DoEvents()
            BtnTransGiftAutoNorm_Click(sender, e)
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If
        ' The used number is moved to lblMain and the field is cleared, so the next run fails the
        ' 11-character check until a new number is entered.
        lblMain.Text = txtCashNextMaster.Text
        txtCashNextMaster.Text = ""
        Application.DoEvents()
        Application.DoEvents()
        ' Beeps until EEmosemove becomes True. DoEvents inside the loop lets the form's events run
        ' and set it.
        If chbeep.Checked = True Then
            EEmosemove = False
            Do Until EEmosemove = True
                Beep()
                Application.DoEvents()
            Loop

        End If
        txtCashNextMaster.Focus()
    End Sub

    Private Sub BtnAutoVCnormEC_Click(ByVal sender As Object, ByVal e As EventArgs) _
           Handles btnAutoVCnormEC.Click
        ' With Resume Next, a failing statement is skipped, so EnableCntl and the final status at
        ' the end still run after errors.
        On Error Resume Next
        Dim i As Integer
        i = 0
        If MysqlConn.MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Only a minimum length is checked, so receivers longer than 11 characters are accepted.
        If txtCashNextMasterEC.Text.Length < 11 Then
            MsgBox("حدد الرقم المستقبل من فضلك")
            Exit Sub
        End If

        ' The cash password must be exactly 6 characters after trimming.
        If txtPassEC.Text.Trim.Length <> 6 Then

            MsgBox("ادخل باسورد الكاش")
            Exit Sub
        End If

        ' Controls stay disabled and the USSD state is reset for the whole batch, and EnableCntl
        ' restores them at the end.
        lblProgress.BackColor = Color.Red

        DisableCntl()
        ReSetUssdOrder()

        lblProgress.Text = "تحويل اتصالات كاش "

        Dim vuy As Double
        ' With an amount below 1, including empty, each checked slot sends its balance minus 2,
        ' but only if the result is above 5. For example, "17.8" gives Fix 17, so 15 is sent,
        ' while "7.5" gives 5 and the slot is skipped.
        If Val(txtMonyMnEC.Text) < 1 Then
            If chkCh1.Checked = True Then
                vuy = Fix(Val(lblBal1.Text)) - 2
                If vuy > 5 Then
                    ' TempCheck is passed for both trailing arguments.
                    ApplyUssdCodeEC_Mex(lblPort1, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()

            End If
            Application.DoEvents()
            If chkCh2.Checked = True Then
                vuy = Fix(Val(lblBal2.Text)) - 2
                If vuy > 5 Then
                    ApplyUssdCodeEC_Mex(lblPort2, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()

            If chkCh3.Checked = True Then
                vuy = Fix(Val(lblBal3.Text)) - 2
                If vuy > 5 Then
                    ApplyUssdCodeEC_Mex(lblPort3, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkCh4.Checked = True Then
                vuy = Fix(Val(lblBal4.Text)) - 2
                If vuy > 5 Then

                    ApplyUssdCodeEC_Mex(lblPort4, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkCh5.Checked = True Then
                vuy = Fix(Val(lblBal5.Text)) - 2
                If vuy > 5 Then

                    ApplyUssdCodeEC_Mex(lblPort5, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkCh6.Checked = True Then
                vuy = Fix(Val(lblBal6.Text)) - 2
                If vuy > 5 Then

                    ApplyUssdCodeEC_Mex(lblPort6, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If
        Else
            ' Fixed-amount mode: every checked slot sends the same txtMonyMnEC value if it is
            ' above 2. For example, "2.5" is sent and "2" is skipped.
            If chkCh1.Checked = True Then

                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort1, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

            Application.DoEvents()
            If chkCh2.Checked = True Then


                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort2, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

            Application.DoEvents()
            If chkCh3.Checked = True Then


                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort3, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

            Application.DoEvents()
            If chkCh4.Checked = True Then


                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort4, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

            Application.DoEvents()
            If chkCh5.Checked = True Then


                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort5, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

            Application.DoEvents()
            If chkCh6.Checked = True Then


                vuy = Val(txtMonyMnEC.Text)

                If vuy > 2 Then

                    ApplyUssdCodeEC_Mex(lblPort6, txtCashNextMasterEC.Text, vuy, TempCheck, TempCheck)
                End If
                Application.DoEvents()
            End If

        End If
        Application.DoEvents()



        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub


    ''' <summary>
    ''' Refreshes cash balances for selected slots, a slot counting as selected when its number is
    ''' non-empty and its box is checked. Licence level 3 and a 6-character password are required.
    ''' </summary>
    Private Sub BtnGetBal2EC_Click(ByVal sender As Object, ByVal e As EventArgs) _
           Handles btnGetBal2EC.Click

        If MysqlConn.MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        If txtPassEC.Text.Trim.Length <> 6 Then

            MsgBox("ادخل باسورد الكاش")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Get Balance"

        DisableCntl()
        ReSetUssdOrder()

        ' Pass one sets each selected slot's balance label to "#" as a placeholder.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            lblBal1.Text = "#"
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            lblBal2.Text = "#"
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            lblBal3.Text = "#"
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            lblBal4.Text = "#"
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            lblBal5.Text = "#"
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            lblBal6.Text = "#"
        End If
        Application.DoEvents()
        ' Pass two calls GetBalEC for every selected slot before any result is read back in pass
        ' three.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            GetBalEC(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            GetBalEC(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            GetBalEC(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            GetBalEC(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            GetBalEC(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            GetBalEC(lblPort6)
        End If

        ' Pass three writes each slot's GetBalECX return value into its balance label.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            lblBal1.Text = GetBalECX(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            lblBal2.Text = GetBalECX(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            lblBal3.Text = GetBalECX(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            lblBal4.Text = GetBalECX(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            lblBal5.Text = GetBalECX(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            lblBal6.Text = GetBalECX(lblPort6)
        End If
        Application.DoEvents()

        ' The USSD reset handler runs once all slots have been read, before the controls are
        ' enabled again.
        btnUssdReset_Click(sender, e)
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub


End Class
