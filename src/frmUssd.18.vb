' Drives USSD sessions on up to six serial modems shown on the form, each line identified by a
' port label, a number label and a check box. The two SetUssdOrderVc365 loops walk the checked
' lines in order 1 to 6 and hand each one to SetUssdOrderVc365X, which opens the port, sends the
' menu code, decodes each +CUSD reply and answers menu prompts until a known final text arrives.
' Port labels carry state between methods through their BackColor: PaleGreen marks a line whose
' prize was charged, and ApplyAllTransferToVC365_50 later acts only on PaleGreen lines. chkStop is
' polled between lines so a user can halt a round, which relies on Application.DoEvents keeping
' the form responsive.
Imports System.IO.Ports
Imports System.Threading
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form


    'OKhave50 used to as flag if charge 50 done for this post perchse
    Dim OKhave50 As Integer


    Private Sub SetUssdOrderVc365(ByVal TransNum365 As String, ByVal EEs As Integer)
        On Error Resume Next
        Dim I As Integer = 0
        Dim XX1 As Integer = EEs
100:    I = I + 1
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Sub
        If chkStop.Checked = True Then Exit Sub

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then

            If XX1 = 0 Then EEs = Val(lblGiftV1.Text)

            ' The round counter schedules resets for a line that is still checked: round 4 calls
            ' ResetUssdCodeVC, and rounds 8, 12 and 15 call ResetUssdCode, before the next session
            ' on that port.
            If I = 4 Then ResetUssdCodeVC(lblPort1)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort1)
            SetUssdOrderVc365X(lblPort1, chkCh1, TransNum365, EEs)
            ' SetUssdOrderVc365X unchecks the box after three "another offer" prompts; when that
            ' happens the round count restarts at 0, so the reset schedule begins again for the
            ' lines still checked.
            If chkCh1.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            If XX1 = 0 Then EEs = Val(lblGiftV2.Text)

            If I = 4 Then ResetUssdCodeVC(lblPort2)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort2)
            SetUssdOrderVc365X(lblPort2, chkCh2, TransNum365, EEs)
            If chkCh2.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            If XX1 = 0 Then EEs = Val(lblGiftV3.Text)

            If I = 4 Then ResetUssdCodeVC(lblPort3)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort3)
            SetUssdOrderVc365X(lblPort3, chkCh3, TransNum365, EEs)
            If chkCh3.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            If XX1 = 0 Then EEs = Val(lblGiftV4.Text)

            If I = 4 Then ResetUssdCodeVC(lblPort4)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort4)
            SetUssdOrderVc365X(lblPort4, chkCh4, TransNum365, EEs)
            If chkCh4.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            If XX1 = 0 Then EEs = Val(lblGiftV5.Text)

            If I = 4 Then ResetUssdCodeVC(lblPort5)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort5)
            SetUssdOrderVc365X(lblPort5, chkCh5, TransNum365, EEs)
            If chkCh5.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then

            If XX1 = 0 Then EEs = Val(lblGiftV6.Text)

            If I = 4 Then ResetUssdCodeVC(lblPort6)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort6)
            SetUssdOrderVc365X(lblPort6, chkCh6, TransNum365, EEs)
            If chkCh6.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        ' Ends after the 16th round counted since the last reset of I.
        If I > 15 Then Exit Sub
        GoTo 100
    End Sub

    ''' <summary>
    ''' Same round structure as SetUssdOrderVc365, but a line takes part only when its gift label
    ''' value is above 0, and the round limit is 20. Example with EEs 0: lblGiftV2 showing "5" sends
    ''' 10 when chkUse365inprcss10 is checked, and 5 when it is not.
    ''' </summary>
    Private Sub SetUssdOrderVc365_WithGifts(ByVal TransNum365 As String, ByVal EEs As Integer)
        On Error Resume Next
        Dim I As Integer = 0
        Dim XX1 As Integer = EEs
100:    I = I + 1
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Sub
        If chkStop.Checked = True Then Exit Sub
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And Val(lblGiftV1.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV1.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV1.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort1)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort1)
            SetUssdOrderVc365X(lblPort1, chkCh1, TransNum365, EEs)
            If chkCh1.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And Val(lblGiftV2.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV2.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV2.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort2)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort2)
            SetUssdOrderVc365X(lblPort2, chkCh2, TransNum365, EEs)
            If chkCh2.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And Val(lblGiftV3.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV3.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV3.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort3)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort3)
            SetUssdOrderVc365X(lblPort3, chkCh3, TransNum365, EEs)
            If chkCh3.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And Val(lblGiftV4.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV4.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV4.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort4)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort4)
            SetUssdOrderVc365X(lblPort4, chkCh4, TransNum365, EEs)
            If chkCh4.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And Val(lblGiftV5.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV5.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV5.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort5)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort5)
            SetUssdOrderVc365X(lblPort5, chkCh5, TransNum365, EEs)
            If chkCh5.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And Val(lblGiftV6.Text) > 0 Then
            If XX1 = 0 Then
                If chkUse365inprcss10.Checked = True And Val(lblGiftV6.Text) = 5 Then
                    EEs = 10
                Else
                    EEs = CInt(Val(lblGiftV6.Text))
                End If
            End If
            If I = 4 Then ResetUssdCodeVC(lblPort6)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort6)
            SetUssdOrderVc365X(lblPort6, chkCh6, TransNum365, EEs)
            If chkCh6.Checked = False Then I = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If I > 20 Then Exit Sub
        GoTo 100
    End Sub

    ''' <summary>
    ''' Runs one USSD session on the port named by PortName.Text. Label 100 sends the menu code,
    ''' label 300 polls every 800 ms and parses the reply, and every exit goes through er2, which
    ''' cancels the session and closes the port. Any runtime error also jumps to er2, so the port is
    ''' closed on failure too.
    ''' </summary>
    Private Sub SetUssdOrderVc365X(ByVal PortName As Label, ByVal EErd As CheckBox, ByVal TransNum365 As String, ByVal EEs As Integer)
        On Error GoTo er2
        Dim RES, TT, EE, EEx, EEy As String
        Dim DD() As Byte
        Dim I, Y, XXs, N, P As Integer
        I = 0
        N = 0
        ' A new SerialPort with default settings apart from the name is made per call, so the port
        ' is held only for this session.
        Dim x As New SerialPort
        x.PortName = PortName.Text
        If x.IsOpen = False Then x.Open()
        lblProgress.Text = "Send " & GetNumberByPort(PortName.Text)
        Application.DoEvents()
        Y = 0
        AutoRes = 0
        ' Discards whatever the modem had buffered, so the first parse sees only replies to this
        ' session.
        RES = x.ReadExisting
100:
        Y = Y + 1

        ' Y counts sends of the menu code; resends come from the retry texts near the end, and the
        ' 15th attempt gives up.
        If Y >= 15 Then GoTo er2

        TT = "*365#"
        ' GetCommandCode turns the text into what is written to the modem; menu answers below go
        ' through the same call.
        EE = GetCommandCode(TT)

        x.WriteLine(EE & Chr(13))
        System.Threading.Thread.Sleep(500)
        lblProgress.Text = "365 " & PortName.Text & "(" & Y & ")"
        Application.DoEvents()
        I = 0
        ' XXs starts at 100, the same value GetTypeOfmessage365 returns when it recognises no
        ' prompt.
        XXs = 100
300:    Thread.Sleep(800)
        RES = x.ReadExisting
        ' When txt205 holds 205, every reply of two or more characters is prepended to txtInfo for
        ' inspection.
        If Val(txt205.Text) = 205 And Len(RES) >= 2 Then txtInfo.Text = RES & vbCrLf & txtInfo.Text

        If InStr(RES, "+CUSD: ") > 0 Then
            EEx = RES

            P = RES.IndexOf("+CUSD: ")
            ' Skips "+CUSD: " plus three more characters. Example: for +CUSD: 0,"0048",15 the ten
            ' skipped characters are +CUSD: 0," and the payload starts at 0048.
            EEx = RES.Substring(P + 10, RES.Length - P - 10).Trim.Trim(Chr(&H6F)).Trim(Chr(&HD)).Trim(Chr(&HD)).Trim

            P = EEx.IndexOf(",")
            ' The payload is the text before the first comma, with quote and comma characters
            ' trimmed from both ends.
            EEy = EEx.Substring(0, P).Trim.Trim(Chr(&H22)).Trim(Chr(&H2C)).Trim(Chr(&H22))

            EEy = EEy.Trim(Chr(&H22)).Trim(Chr(&H2C)).Trim(Chr(&H22))
            ' Payloads of three characters or fewer are not decoded; such a reply falls through to
            ' the retry checks and further polling.
            If Len(EEy) > 3 Then

                ' A payload beginning with "0" is read as hex UCS-2: StrToByteArray gives the
                ' bytes and they are read as big-endian UTF-16. Any other payload goes to
                ' Decode7Bit.
                If Mid(EEy, 1, 1) = "0" Then
                    DD = StrToByteArray(EEy)
                    EE = System.Text.Encoding.BigEndianUnicode.GetString(DD)
                Else

                    EE = Decode7Bit(EEy)
                End If

                OutBoxDrop(PortName, EE)
                Application.DoEvents()

                ' A decoded reply containing "Service" ends the session at once.
                If InStr(EE, "Service") > 0 Then
                    Application.DoEvents()
                    GoTo er2
                End If

                ' The three offer blocks below share one shape. The label turns Red if it was
                ' LightBlue (set by the chk250int block) and PaleGoldenrod otherwise. With EEs
                ' above 0 the line is charged through ChargeFromVCthismony and disabled. With EEs
                ' 0 it is disabled and the session ends only when chk250int is unchecked;
                ' otherwise parsing goes on.
                If InStr(EE, "محفظة فودافون كاش") > 0 And InStr(EE, "جنيه" & ChrW(160) & "على") > 0 Then
                    If PortName.BackColor = Color.LightBlue Then
                        PortName.BackColor = Color.Red
                    Else
                        PortName.BackColor = Color.PaleGoldenrod
                    End If
                    Application.DoEvents()
                    If EEs > 0 Then
                        ChargeFromVCthismony(PortName, EEs, x, TransNum365)
                        DisablePort(PortName)
                        Application.DoEvents()
                        GoTo er2
                    Else

                        If chk250int.Checked = False Then
                            DisablePort(PortName)
                            Application.DoEvents()
                            GoTo er2
                        End If

                    End If

                End If

                If InStr(EE, "فودافون كاش 10 جنيه") > 0 And InStr(EE, "جنيه" & ChrW(160) & "على") > 0 Then
                    If PortName.BackColor = Color.LightBlue Then
                        PortName.BackColor = Color.Red
                    Else
                        PortName.BackColor = Color.PaleGoldenrod
                    End If
                    Application.DoEvents()
                    If EEs > 0 Then
                        ChargeFromVCthismony(PortName, EEs, x, TransNum365)
                        DisablePort(PortName)
                        Application.DoEvents()
                        GoTo er2
                    Else

                        If chk250int.Checked = False Then
                            DisablePort(PortName)
                            Application.DoEvents()
                            GoTo er2
                        End If

                    End If

                End If

                If InStr(EE, "محفظة فودافون كاش") > 0 And InStr(EE, "وإستمتع ب30") > 0 Then
                    If PortName.BackColor = Color.LightBlue Then
                        PortName.BackColor = Color.Red
                    Else
                        PortName.BackColor = Color.PaleGoldenrod
                    End If


                    If EEs > 0 Then
                        ChargeFromVCthismony(PortName, EEs, x, TransNum365)
                        DisablePort(PortName)
                        Application.DoEvents()
                        GoTo er2
                    Else
                        Application.DoEvents()

                        If chk250int.Checked = False Then
                            DisablePort(PortName)
                            Application.DoEvents()
                            GoTo er2
                        End If

                    End If

                End If


                ' With chk250int checked, this offer text only recolors the label, PaleGoldenrod
                ' to Red and any other color to LightBlue, and the session continues.
                If chk250int.Checked = True Then

                    If InStr(EE, "فودافون كاش") > 0 And InStr(EE, "وإستمتع ب250") > 0 Then
                        If PortName.BackColor = Color.PaleGoldenrod Then
                            PortName.BackColor = Color.Red
                        Else
                            PortName.BackColor = Color.LightBlue
                        End If
                        Application.DoEvents()
                    End If
                End If


                ' The four prize texts charge 50, 50, 20 and 15 through ChargeFromVCthismony50
                ' after clearing OKhave50. They then paint the label PaleGreen, which is the color
                ' ApplyAllTransferToVC365_50 selects on.
                If InStr(EE, "مبروك كسبت 50 جنيه" & ChrW(160) & "على محفظتك") > 0 Then
                    OKhave50 = 0
                    ChargeFromVCthismony50(PortName, 50, x, TransNum365)
                    PortName.BackColor = Color.PaleGreen
                    Application.DoEvents()
                    GoTo er2
                End If

                If InStr(EE, "هديتك كسبت 50 جنيه") > 0 Then
                    OKhave50 = 0
                    ChargeFromVCthismony50(PortName, 50, x, TransNum365)
                    PortName.BackColor = Color.PaleGreen
                    Application.DoEvents()
                    GoTo er2
                End If

                If InStr(EE, "مبروك كسبت 20 جنيه" & ChrW(160) & "على محفظتك") > 0 Then
                    OKhave50 = 0
                    ChargeFromVCthismony50(PortName, 20, x, TransNum365)
                    PortName.BackColor = Color.PaleGreen
                    Application.DoEvents()
                    GoTo er2
                End If

                If InStr(EE, "مبروك كسبت 15 جنيه" & ChrW(160) & "على محفظتك") > 0 Then
                    OKhave50 = 0
                    ChargeFromVCthismony50(PortName, 15, x, TransNum365)
                    PortName.BackColor = Color.PaleGreen
                    Application.DoEvents()
                    GoTo er2
                End If

                ' With chkFast365 checked, this offer text disables the port and ends the session
                ' without any charge.
                If chkFast365.Checked = True Then

                    If InStr(EE, "محفظة فودافون كاش") > 0 And InStr(EE, "وإستمتع ب250") > 0 Then

                        DisablePort(PortName)

                        Application.DoEvents()
                        GoTo er2
                    End If


                End If


                ' No-more-offers, try-later and bundle-menu texts all disable the port, so later
                ' rounds skip it.
                If InStr(EE, "لا يوجد عروض أخري من فودافون كاش") > 0 Or InStr(EE, "Please try again later") > 0 Then
                    DisablePort(PortName)
                    Application.DoEvents()
                    GoTo er2
                End If

                If InStr(EE, "1: دقائق فودافون") > 0 And InStr(EE, "4:دقائق لكل شبكات") > 0 And InStr(EE, "2:رسائل") > 0 And InStr(EE, "3:ميجابيتس") > 0 Then
                    DisablePort(PortName)
                    Application.DoEvents()
                    GoTo er2
                End If

                ' N counts "another offer" answers (type 2). From the reply after the third one
                ' the line's box is unchecked, which drops the line from the caller's rounds.
                If N >= 3 Then
                    Application.DoEvents()
                    EErd.Checked = False
                    GoTo er2

                End If

                ' The checks above run first, so a prize or offer reply is never answered as a
                ' menu.
                XXs = GetTypeOfmessage365(EE)

                ' Type 0 is a "more" prompt: answer "0" and keep polling without resending the
                ' menu code.
                If XXs = 0 Then
                    TT = "0"
                    EE = GetCommandCode(TT)
                    x.WriteLine(EE & Chr(13))
                    Thread.Sleep(800)
                    GoTo 300
                End If


                ' Values from 1 to 98 are sent back as the menu choice, for example a parsed 3
                ' sends "3". The value 100 falls through to further polling.
                If XXs < 99 Then

                    If XXs = 2 Then N = N + 1


                    TT = XXs.ToString
                    EE = GetCommandCode(TT)
                    x.WriteLine(EE & Chr(13))
                    Thread.Sleep(800)
                    GoTo 300
                End If

                Application.DoEvents()
            End If

        End If

        ' Retry texts in the raw reply go back to label 100, which resends the menu code and
        ' counts toward the limit on Y.
        If InStr(RES, "retry operation") > 0 Or InStr(RES, "D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") > 0 Or InStr(RES, "063906410648062700200627064406310642064500200627064406300649002006270") > 0 Then
            Application.DoEvents()
            GoTo 100
        End If

        If InStr(RES, "CME ERROR: unknown") > 0 Or InStr(RES, "CUSD: 5") > 0 Or InStr(RES, "063906410648062700200627064406310642064500200627064406300649002006270") > 0 Then
            Application.DoEvents()
            GoTo 100
        End If


        Application.DoEvents()
        I = I + 1
        If I > 30 Then GoTo er2
        GoTo 300

er2:
        ' AT+CUSD=2 cancels any open USSD session on the modem before the port closes, so the next
        ' call starts from a fresh menu.
        EE = "AT+CUSD=2"
        x.WriteLine(EE & Chr(13))
        Thread.Sleep(1000)

        x.Close()
        x.Dispose()
        x = Nothing
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' For each checked line whose port label is PaleGreen, calls SetUssdOrderVcashTraVXPVaryGift
    ''' with 50 and the number in txtTransNum2365Gft. It runs only at license level 7 or more and
    ''' after the ports have been read. ckUse910 is forced on for the run and restored at label 200,
    ''' together with the controls.
    ''' </summary>
    Private Sub ApplyAllTransferToVC365_50(ByVal TransferVal As Integer)
        On Error Resume Next
        Dim I As Integer = 0
        Dim SaveChkUse910State As Boolean
        SaveChkUse910State = ckUse910.Checked
        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل المبلغ رصيد"
        DisableCntl()
        ckUse910.Checked = True
100:
        I = I + 1
        ' With no line left checked, control goes to label 200, so the controls are enabled again
        ' and ckUse910 is restored.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo 200

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And lblPort1.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort1)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort1)
            SetUssdOrderVcashTraVXPVaryGift(lblPort1, 50, I, txtTransNum2365Gft.Text)
            If chkCh1.Checked = False Then I = 0
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And lblPort2.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort2)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort2)
            SetUssdOrderVcashTraVXPVaryGift(lblPort2, 50, I, txtTransNum2365Gft.Text)
            If chkCh2.Checked = False Then I = 0
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And lblPort3.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort3)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort3)
            SetUssdOrderVcashTraVXPVaryGift(lblPort3, 50, I, txtTransNum2365Gft.Text)
            If chkCh3.Checked = False Then I = 0
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And lblPort4.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort4)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort4)
            SetUssdOrderVcashTraVXPVaryGift(lblPort4, 50, I, txtTransNum2365Gft.Text)
            If chkCh4.Checked = False Then I = 0
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And lblPort5.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort5)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort5)
            SetUssdOrderVcashTraVXPVaryGift(lblPort5, 50, I, txtTransNum2365Gft.Text)
            If chkCh5.Checked = False Then I = 0
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And lblPort6.BackColor = Color.PaleGreen Then
            If I = 4 Then ResetUssdCodeVC(lblPort6)
            If I = 8 Or I = 12 Or I = 15 Then ResetUssdCode(lblPort6)
            SetUssdOrderVcashTraVXPVaryGift(lblPort6, 50, I, txtTransNum2365Gft.Text)
            If chkCh6.Checked = False Then I = 0
        End If
        ' chkStop is checked only once per round, after all six lines, so a stop takes effect only
        ' after the current round has finished.
        If chkStop.Checked = True Then GoTo 200
        If I <= 5 Then GoTo 100
        Application.DoEvents()
200:


        'set ckUse910 last state !!!
        ckUse910.Checked = SaveChkUse910State
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Classifies a decoded reply. With the cash-offers text present, the text after it is dropped,
    ''' each line break and everything before it is cut, and the first character of what remains,
    ''' the last line, is returned as the option number. Example: "intro" CRLF "3: offer" before
    ''' that text returns 3. Otherwise it returns 0 for a "more" prompt, 2 for an "another offer"
    ''' prompt and 100 for anything else.
    ''' </summary>
    Private Function GetTypeOfmessage365(ByVal EEr As String) As Integer
        If InStr(EEr, "عروض كاش") > 0 Then
            Dim Y As Integer
            Y = InStr(EEr, "عروض كاش")
            EEr = Mid(EEr, 1, Y - 1).Trim

Loop1:      Y = EEr.IndexOf(vbCrLf)
            If Y >= 0 Then

                ' Substring keeps the text from the line break onward; the trims then remove the
                ' break itself, and the loop repeats until no CRLF is left.
                EEr = EEr.Substring(Y, EEr.Length - Y).Trim(Chr(&HD)).Trim(Chr(&HD)).Trim
                Y = EEr.IndexOf(vbCrLf)
                If Y >= 0 Then GoTo Loop1
            End If

' The same cut is repeated for a bare LF left in the text.
Loop2:      Y = EEr.IndexOf(vbLf)
            If Y >= 0 Then
                EEr = EEr.Substring(Y, EEr.Length - Y).Trim(Chr(&HA)).Trim(Chr(&HD)).Trim
                Y = EEr.IndexOf(vbLf)
                If Y >= 0 Then GoTo Loop2
            End If

            Dim EEy As Integer
            EEy = Mid(EEr, 1, 1)

            Return Val(EEy)

        End If

        If InStr(EEr, "مزيد") > 0 Then Return 0

        If InStr(EEr, "لعرض آخر") > 0 Then Return 2


        Return 100
    End Function

    ''' <summary>
    ''' Reads the three characters that start four characters after the first occurrence of the word
    ''' and returns their value. Example: "كاش 50 ..." skips the three-letter word and the space and
    ''' reads "50 ", giving 50. With no match it reaches End Function and returns 0, the Integer
    ''' default.
    ''' </summary>
    Private Function GetRechargeval365(ByVal EEr As String) As Integer

        If InStr(EEr, "كاش") > 0 Then
            Dim Y As Integer
            Y = EEr.IndexOf("كاش")
            EEr = EEr.Substring(Y + 4, 3).Trim

            Return Val(EEr)

        End If

    End Function


End Class
