' Drives up to six GSM modem rows on the form (port, number, card and balance labels plus a check
' box) by writing USSD dial strings to serial ports and reading the `+CUSD` replies. A row is used
' only when it is checked, has the needed labels filled and its balance passes a threshold. The
' three ApplyUssdCode methods each open the port named by the row's port label, skip it if that
' label's ForeColor is White, and close and dispose it on both normal and error exits.
' SetUssdOrderVcash_EXAll needs two passes per row: a first dial from ApplyUssdCodeVC_EXAll, a 10
' second pause, then the reply-driven dialogue in ApplyUssdCodeVCP_EXAll.
Option Explicit On

Imports System.Threading
Imports System.Text


Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Pastes the clipboard into the clicked card label only when the clipboard text is exactly 11
    ''' characters long; any other length, including no text, leaves the label unchanged. One
    ''' handler serves cards 1 and 4.
    ''' </summary>
    Private Sub lblCard4_Click(sender As Object, e As EventArgs) Handles lblCard1.Click, lblCard4.Click

        If Clipboard.GetText.Length = 11 Then
            sender.Text = Clipboard.GetText
        End If

    End Sub
    ''' <summary>
    ''' Same 11-character paste rule as the handler above, shared by cards 2 and 5.
    ''' </summary>
    Private Sub lblCard5_Click(sender As Object, e As EventArgs) Handles lblCard2.Click, lblCard5.Click

        If Clipboard.GetText.Length = 11 Then
            sender.Text = Clipboard.GetText
        End If

    End Sub
    ''' <summary>
    ''' Same 11-character paste rule again, shared by cards 3 and 6.
    ''' </summary>
    Private Sub lblCard6_Click(sender As Object, e As EventArgs) Handles lblCard3.Click, lblCard6.Click

        If Clipboard.GetText.Length = 11 Then
            sender.Text = Clipboard.GetText
        End If

    End Sub
    Private Sub SetUssdOrderVcash_EXAll()
        ' Resume Next lets a failure on one row fall through to the next row instead of ending
        ' both passes.
        On Error Resume Next

        Dim SW As New Stopwatch
        SW.Start()
        ' A row qualifies only with a number, a card, a tick and a balance of at least 10. For
        ' example, a balance of "12.5" gives Val 12.5 and qualifies, while "abc" gives 0 and is
        ' skipped.
        If lblNum1.Text.Trim <> "" And lblCard1.Text.Trim <> "" And chkCh1.Checked = True AndAlso Val(lblBal1.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort1, lblCard1.Text.Trim, lblBal1.Text)
        End If
        If lblNum2.Text.Trim <> "" And lblCard2.Text.Trim <> "" And chkCh2.Checked = True AndAlso Val(lblBal2.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort2, lblCard2.Text.Trim, lblBal2.Text)
        End If
        If lblNum3.Text.Trim <> "" And lblCard3.Text.Trim <> "" And chkCh3.Checked = True AndAlso Val(lblBal3.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort3, lblCard3.Text.Trim, lblBal3.Text)
        End If

        If lblNum4.Text.Trim <> "" And lblCard4.Text.Trim <> "" And chkCh4.Checked = True AndAlso Val(lblBal4.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort4, lblCard4.Text.Trim, lblBal4.Text)
        End If
        If lblNum5.Text.Trim <> "" And lblCard5.Text.Trim <> "" And chkCh5.Checked = True AndAlso Val(lblBal5.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort5, lblCard5.Text.Trim, lblBal5.Text)
        End If

        If lblNum6.Text.Trim <> "" And lblCard6.Text.Trim <> "" And chkCh6.Checked = True AndAlso Val(lblBal6.Text) >= 10 Then
            ApplyUssdCodeVC_EXAll(lblPort6, lblCard6.Text.Trim, lblBal6.Text)
        End If

        ' Busy-waits while pumping UI messages, so the form stays responsive. The stopwatch
        ' started before the first pass, so the time that pass took counts toward the 10 s: a 7 s
        ' first pass leaves about 3 s of waiting.
        While SW.ElapsedMilliseconds <= 10000
            Application.DoEvents()
        End While
        SW.Stop()

        ' Each condition is tested again rather than reused, so a row unchecked or changed during
        ' the wait is left out of the second pass.
        If lblNum1.Text.Trim <> "" And lblCard1.Text.Trim <> "" And chkCh1.Checked = True AndAlso Val(lblBal1.Text) >= 10 Then
            ApplyUssdCodeVCP_EXAll(lblPort1, lblCard1.Text.Trim, lblBal1.Text)
            ' Prepends to the log, so the newest transfer request appears at the top of txtInfo.
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard1.Text & vbCrLf & lblNum1.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If lblNum2.Text.Trim <> "" And lblCard2.Text.Trim <> "" And chkCh2.Checked = True AndAlso Val(lblBal2.Text) >= 10 Then
            ApplyUssdCodeVCP_EXAll(lblPort2, lblCard2.Text.Trim, lblBal2.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard2.Text & vbCrLf & lblNum2.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If lblNum3.Text.Trim <> "" And lblCard3.Text.Trim <> "" And chkCh3.Checked = True AndAlso Val(lblBal3.Text) >= 10 Then
            ApplyUssdCodeVCP_EXAll(lblPort3, lblCard3.Text.Trim, lblBal3.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard3.Text & vbCrLf & lblNum3.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If lblNum4.Text.Trim <> "" And lblCard4.Text.Trim <> "" And chkCh4.Checked = True AndAlso Val(lblBal4.Text) >= 10 Then
            ApplyUssdCodeVCP_EXAll(lblPort4, lblCard4.Text.Trim, lblBal4.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard4.Text & vbCrLf & lblNum4.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And lblCard5.Text.Trim <> "" And chkCh5.Checked = True AndAlso Val(lblBal5.Text) >= 10 Then

            ApplyUssdCodeVCP_EXAll(lblPort5, lblCard5.Text.Trim, lblBal5.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard5.Text & vbCrLf & lblNum5.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And lblCard6.Text.Trim <> "" And chkCh6.Checked = True AndAlso Val(lblBal6.Text) >= 10 Then
            ApplyUssdCodeVCP_EXAll(lblPort6, lblCard6.Text.Trim, lblBal6.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard6.Text & vbCrLf & lblNum6.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Runs the account-payment dialogue on each qualifying row. No card is needed, and the balance
    ''' must be strictly above 5, so "5" is skipped and "5.5" runs.
    ''' </summary>
    Private Sub SetUssdOrderOrange_Acc()
        On Error Resume Next

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True AndAlso Val(lblBal1.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort1, lblBal1.Text)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True AndAlso Val(lblBal2.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort2, lblBal2.Text)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True AndAlso Val(lblBal3.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort3, lblBal3.Text)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True AndAlso Val(lblBal4.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort4, lblBal4.Text)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True AndAlso Val(lblBal5.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort5, lblBal5.Text)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True AndAlso Val(lblBal6.Text) > 5 Then
            ApplyUssdCodeOrange_Acc(lblPort6, lblBal6.Text)
        End If
        Application.DoEvents()

    End Sub

    Private Sub btnTransToA_Click(sender As Object, e As EventArgs) Handles btnTransToA.Click
        Dim SW2 As New Stopwatch

        ' With a licence level below 3 the handler returns before any control is disabled or any
        ' port is touched.
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function" : Return
        End If

        ' An empty first port label means ports have not been read yet, so the user is told to
        ' read them and nothing runs.
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub

        lblProgress.BackColor = Color.Red

        ' Controls stay disabled from here until EnableCntl at the end, after the wait and
        ' ReturnRead.
        DisableCntl()
        ReSetUssdOrder()
        btnArrangIT_Click(sender, e)
        ' The wait below is timed from this point, so the ordering and arrangement steps above do
        ' not count toward txtwait.
        SW2.Start()

        lblProgress.Text = "سحب فودافون كاش ماستر"
        ' Only rows 2 to 6 are processed, each needing a balance of at least 6, and row 1's port
        ' is passed as the first argument for every one of them.
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And Val(lblBal2.Text) >= 6 Then
            lblProgress.Text = "سحب فودافون كاش 2 "
            Application.DoEvents()
            TransVCfromMsToNmRS_All(lblPort1, lblNum2, lblPort2, lblBal2, txtRet02)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And Val(lblBal3.Text) >= 6 Then
            lblProgress.Text = "سحب فودافون كاش 3 "
            Application.DoEvents()
            TransVCfromMsToNmRS_All(lblPort1, lblNum3, lblPort3, lblBal3, txtRet03)
        End If
        Application.DoEvents()
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And Val(lblBal4.Text) >= 6 Then
            lblProgress.Text = "سحب فودافون كاش 4 "
            Application.DoEvents()
            TransVCfromMsToNmRS_All(lblPort1, lblNum4, lblPort4, lblBal4, txtRet04)
        End If
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And Val(lblBal5.Text) >= 6 Then
            lblProgress.Text = "سحب فودافون كاش 5 "
            Application.DoEvents()
            TransVCfromMsToNmRS_All(lblPort1, lblNum5, lblPort5, lblBal5, txtRet05)
        End If
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And Val(lblBal6.Text) >= 6 Then
            lblProgress.Text = "سحب فودافون كاش 6 "
            Application.DoEvents()
            TransVCfromMsToNmRS_All(lblPort1, lblNum6, lblPort6, lblBal6, txtRet06)
        End If
        Application.DoEvents()


        ' Waits until txtwait milliseconds have passed since SW2 started. With txtwait at 30000
        ' and transfers that took 12 s, about 18 s more are waited. An empty or non-numeric box
        ' gives 0, so the loop ends almost at once.
        While SW2.ElapsedMilliseconds <= Val(txtwait.Text)
            Application.DoEvents()
        End While
        SW2.Stop()
        ReturnRead()
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Dials `#147#` on the row's port and answers menu prompts by matching the decoded reply text.
    ''' It stops on a payment confirmation, a service-unavailable reply, too many errors, exhausted
    ''' polls or the stop box.
    ''' </summary>
    Private Sub ApplyUssdCodeOrange_Acc(Exxc As Label, EXmony As String)


        ' Any runtime error jumps to L3, so the port is still closed and disposed.
        On Error GoTo L3
        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim PortCom As New IO.Ports.SerialPort
        Dim ErrData As String, ModelCommad As String, Smsk As String, CUSDM As String
        Dim TMon As String, MGCD As String

        Dim MC As Integer, RTC As Integer, Ecth As Integer
        Dim EndTrsChk As Boolean
        Dim BytMsg() As Byte, TRCD As String, ExStr As String, Tmpstr As String

        PortCom.PortName = Exxc.Text
        If PortCom.IsOpen = False Then PortCom.Open()

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()

        Dim TR_Mony As Double

        ' A non-zero txtOtransMP sets a fixed amount. Otherwise the amount is Int(balance × 250 /
        ' 175 − txtOtransRem): a balance of 35 with a remainder of 3 gives 50 − 3 = 47.
        If Val(txtOtransMP.Text) = 0 Then
            TR_Mony = Int(Val(EXmony) * 250 / 175 - Val(txtOtransRem.Text))
        Else
            TR_Mony = Val(txtOtransMP.Text)
        End If

        ' RTC is reset only here, so every retry and every answered prompt keeps adding to it and
        ' the retry limits below cover the whole call.
        RTC = 0
TryAgain:
        ModelCommad = "#147#"

        ExStr = ModelCommad
        ' The dial text goes through GetCommandCode and the result is written with a trailing
        ' carriage return, the same pattern used for every later reply.
        TRCD = GetCommandCode(ExStr)

        PortCom.WriteLine(TRCD & vbCr)
        Threading.Thread.Sleep(1000)
        Application.DoEvents()

ReReadFromPort:
        ' Each pass through here, whether after the first dial, a retry or an answered prompt,
        ' raises RTC by one.
        RTC += 1
        Application.DoEvents()

        ' Polls up to 26 times at 250 ms, about 6.5 s. A GoTo back to a label restarts this loop
        ' from MC = 0.
        For MC = 0 To 25

            Threading.Thread.Sleep(250)
            Smsk = PortCom.ReadExisting

            If Val(txt205.Text) = 205 And Len(Smsk) >= 2 Then
                txtInfo.Text = Smsk & vbCrLf & txtInfo.Text
            End If
            If Smsk.Contains("+CUSD: ") = True Then
                Tmpstr = Smsk
                Ecth = Smsk.IndexOf("+CUSD: ")
                ' Starts 10 characters after the `+CUSD: ` marker, which skips the 7-character
                ' marker plus three more characters. For `+CUSD: 1,"<hex>",72` this lands on
                ' `<hex>`, which is cut at the next comma and stripped of quotes and commas.
                Tmpstr = Smsk.Substring(Ecth + 10, Smsk.Length - Ecth - 10).Trim.Trim(Chr(111)).Trim(Chr(13)).Trim(Chr(13)).Trim
                Ecth = Tmpstr.IndexOf(",")
                CUSDM = Tmpstr.Substring(0, Ecth).Trim.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                CUSDM = CUSDM.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))

                ' Payloads of three characters or fewer are ignored. A leading "0" means hex text,
                ' which StrToByteArray turns into bytes decoded as big-endian UTF-16; anything
                ' else goes to Decode7Bit.
                If CUSDM.Length > 3 Then
                    If CUSDM.Substring(0, 1) = "0" Then
                        BytMsg = StrToByteArray(CUSDM)
                        TMon = System.Text.Encoding.BigEndianUnicode.GetString(BytMsg)
                    Else
                        TMon = Decode7Bit(CUSDM)
                    End If

                    OutBoxDrop(Exxc, TMon)

                    ' A no-choice-received-in-time reply restarts from the dial only while RTC is
                    ' at most 1. After the first retry, ReReadFromPort has already raised RTC to
                    ' 2, so a second timeout just keeps polling.
                    If TMon.Contains("لم نتلقى اختيارك في المدة المحددة") Then
                        Application.DoEvents()
                        OutBoxDrop(Exxc, "Restart operation")
                        If RTC <= 1 Then
                            GoTo TryAgain
                        End If
                    End If

                    ' Each recognised prompt is answered and polling resumes: an account prompt
                    ' gets txtOtransACC, the tax notice gets "1", and a balance prompt gets the
                    ' computed amount.
                    If TMon.Contains("دفوع لسداد الفاتورة عن طريق كروت") Or TMon.Contains("إعادة ادخال رقم الحس") Then
                        ExStr = txtOtransACC.Text
                        TRCD = GetCommandCode(ExStr)
                        PortCom.WriteLine(TRCD & vbCr)
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo ReReadFromPort
                    ElseIf TMon.Contains("برجاء العلم أن سوف يتم استرداد قيمة الضريبة") Then
                        ExStr = "1"
                        TRCD = GetCommandCode(ExStr)
                        PortCom.WriteLine(TRCD & vbCr)
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo ReReadFromPort
                    Else
                        If TMon.Contains("في رصيد حسابك") Then
                            ExStr = TR_Mony.ToString
                            TRCD = GetCommandCode(ExStr)
                            PortCom.WriteLine(TRCD & vbCr)
                            Threading.Thread.Sleep(1000)
                            Application.DoEvents()
                            GoTo ReReadFromPort
                        ElseIf TMon.Contains("تم دفع مبلغ") Then
                            ' On a payment confirmation the amount is recorded against the row's
                            ' number and the port is passed to DisablePort before the loop ends,
                            ' so at most one payment is recorded per call.
                            AddOrangeBalTrans(GetNumberByPort(Exxc.Text), TR_Mony)
                            DisablePort(Exxc)
                            Application.DoEvents()
                            Exit For
                        ElseIf TMon.Contains("ناسف , الخدمة غير متاحة الان") Then
                            DisablePort(Exxc)
                            Application.DoEvents()
                            Exit For
                        End If

                    End If
                End If
            End If

            ' Modem or network errors restart from the dial while RTC is 3 or less; after that the
            ' loop gives up.
            If Smsk.Contains("+CME ERROR") Or Smsk.Contains("+CUSD: 5") Or Smsk.Contains("unknown") Or Smsk.Contains("retry operation") Then

                If RTC <= 3 Then
                    GoTo TryAgain
                Else

                    Exit For
                End If

            End If

            Application.DoEvents()
            If chkStop.Checked = True Then Exit For

        Next
' Reached on normal completion, on every Exit For and on any error, so the port is always released
' here.
L3:

        PortCom.Close()
        PortCom.Dispose()
        PortCom = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Sends the transfer dial `*9*7*&lt;card&gt;*&lt;amount&gt;#` once and does not read the
    ''' reply; the follow-up in ApplyUssdCodeVCP_EXAll deals with the answer.
    ''' </summary>
    Private Sub ApplyUssdCodeVC_EXAll(Exxc As Label, UssdCommand As String, EXmony As String)

        On Error GoTo L0
        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim PortCom As New IO.Ports.SerialPort

        Dim ModelCommad As String, Smsk As String

        Dim TR_Mony As Double

        Dim TRCD As String, ExStr As String
        PortCom.PortName = Exxc.Text
        If PortCom.IsOpen = False Then PortCom.Open()

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()

        ' The amount is the balance less 2, truncated by Int: "12.7" gives 10. Because the caller
        ' requires a balance of at least 10, the amount is at least 8, and the invariant culture
        ' keeps the digits free of local formatting.
        TR_Mony = Int(Val(EXmony) - 2)
        ModelCommad = "*9*7*" & UssdCommand & "*" & TR_Mony.ToString(Globalization.CultureInfo.InvariantCulture) & "#"

        ExStr = ModelCommad
        TRCD = GetCommandCode(ExStr)

        PortCom.WriteLine(TRCD & vbCr)
        Threading.Thread.Sleep(1000)
        Application.DoEvents()

L0:
        PortCom.Close()
        PortCom.Dispose()
        PortCom = Nothing
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Polls the port for replies to the transfer dial, answers the password and confirmation
    ''' prompts, resends the dial on error replies, and disables the port when the reply shows no
    ''' balance.
    ''' </summary>
    Private Sub ApplyUssdCodeVCP_EXAll(Exxc As Label, UssdCommand As String, EXmony As String)

        On Error GoTo L2
        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim PortCom As New IO.Ports.SerialPort

        Dim ModelCommad As String, Smsk As String, CUSDM As String
        Dim TMon As String, MGCD As String

        Dim MC As Integer, RTC As Integer, Ecth As Integer
        Dim EndTrsChk As Boolean
        Dim BytMsg() As Byte, TRCD As String, ExStr As String, Tmpstr As String

        Dim TR_Mony As Double

        PortCom.PortName = Exxc.Text
        If PortCom.IsOpen = False Then PortCom.Open()

        TR_Mony = Int(Val(EXmony) - 2)

        Dim Mem1 As String, Mem2 As String, Mem3 As String, Mem4 As String
        Dim SW As New Stopwatch

        ' Visual Basic names are case-insensitive, so this mc is the Integer MC declared above.
        ' The Exit For after the inner loop ends this loop at the end of its first pass.
        For mc = 0 To 19
TryAgain:
            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & mc & ")"
            Application.DoEvents()

            ' Resets the four-read history to "#" every time TryAgain is entered.
            Mem1 = "#" : Mem2 = "#" : Mem3 = "#" : Mem4 = "#"
            For i As Integer = 0 To 20
                Threading.Thread.Sleep(500)
                ' Polls every 500 ms for up to 21 reads, about 10.5 s, unless a GoTo restarts or
                ' leaves the loop.
                Smsk = PortCom.ReadExisting

                If Val(txt205.Text) = 205 And Len(Smsk) >= 2 Then
                    txtInfo.Text = Smsk & vbCrLf & txtInfo.Text
                End If

                ' An empty read jumps back to TryAgain, which restarts the 21-read poll, so
                ' polling continues while the port stays quiet.
                If Smsk = "" Then
                    If Smsk = "" And Mem1 = "" And Mem2 = "" And Mem3 = "" And Mem4 = "" Then

                        ModelCommad = "*9*7*" & UssdCommand & "*" & TR_Mony.ToString(Globalization.CultureInfo.InvariantCulture) & "#"

                        ExStr = ModelCommad
                        TRCD = GetCommandCode(ExStr)

                        PortCom.WriteLine(TRCD & vbCr)
                        Threading.Thread.Sleep(2000)
                        Application.DoEvents()

                        GoTo TryAgain

                    End If
                    Mem4 = Mem3
                    Mem3 = Mem2
                    Mem2 = Mem1
                    Mem1 = Smsk

                    GoTo TryAgain

                End If

                ' Any non-empty read clears the history before its content is checked.
                Mem1 = "#" : Mem2 = "#" : Mem3 = "#" : Mem4 = "#"
                If Smsk.Contains("+CUSD: ") = True Then
                    Tmpstr = Smsk
                    Ecth = Smsk.IndexOf("+CUSD: ")
                    Tmpstr = Smsk.Substring(Ecth + 10, Smsk.Length - Ecth - 10).Trim.Trim(Chr(111)).Trim(Chr(13)).Trim(Chr(13)).Trim
                    Ecth = Tmpstr.IndexOf(",")
                    CUSDM = Tmpstr.Substring(0, Ecth).Trim.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    CUSDM = CUSDM.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))

                    ' Uses the same payload extraction as the account-payment method, but without
                    ' its minimum-length check.
                    If CUSDM.Substring(0, 1) = "0" Then
                        BytMsg = StrToByteArray(CUSDM)
                        TMon = System.Text.Encoding.BigEndianUnicode.GetString(BytMsg)
                    Else
                        TMon = Decode7Bit(CUSDM)
                    End If
                    OutBoxDrop(Exxc, TMon)

                End If

                ' When the raw reply contains this hex sequence, "9" is sent and the method leaves
                ' through L2.
                If Smsk.Contains("062A06450020062A062D0648064A06440020") Then
                    MC = 0

                    ExStr = "9"
                    TRCD = GetCommandCode(ExStr)
                    PortCom.WriteLine(TRCD & vbCr)
                    Threading.Thread.Sleep(500)
                    Application.DoEvents()

                    GoTo L2

                End If

                ' When this hex sequence appears, the port is disabled, a no-sufficient-balance
                ' note is shown for the row, and the method ends.
                If Smsk.Contains("064406270020064A0648062C062F002006310635") Then
                    DisablePort(Exxc)
                    OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                    Application.DoEvents()
                    GoTo L2
                End If

                ' When this sequence appears, the password from txtPass is sent and polling
                ' restarts after 2 s.
                If Smsk.Contains("0627062F062E0644002006270644063106420645002006270644") Then

                    ExStr = txtPass.Text
                    TRCD = GetCommandCode(ExStr)

                    PortCom.WriteLine(TRCD & vbCr)
                    Threading.Thread.Sleep(2000)

                    Mem1 = "#" : Mem2 = "#" : Mem3 = "#" : Mem4 = "#"
                    Application.DoEvents()

                    GoTo TryAgain

                End If

                ' Busy or error replies, including the matched hex sequence, resend the full
                ' transfer dial and restart polling after 2.5 s.
                If Smsk.Contains("+CUSD: 5") Or Smsk.Contains("unknown") Or Smsk.Contains("retry operation") Or Smsk.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then

                    ModelCommad = "*9*7*" & UssdCommand & "*" & TR_Mony.ToString(Globalization.CultureInfo.InvariantCulture) & "#"

                    ExStr = ModelCommad
                    TRCD = GetCommandCode(ExStr)

                    PortCom.WriteLine(TRCD & vbCr)
                    Threading.Thread.Sleep(2500)
                    Application.DoEvents()

                    GoTo TryAgain

                End If

                Application.DoEvents()

            Next

            ' Reached only when all 21 polls pass without a jump; the password is sent once and
            ' the method then ends.
            ExStr = txtPass.Text
            TRCD = GetCommandCode(ExStr)

            PortCom.WriteLine(TRCD & vbCr)
            Threading.Thread.Sleep(1000)
            Application.DoEvents()

            Exit For
        Next


L2:

        PortCom.Close()
        PortCom.Dispose()
        PortCom = Nothing
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Every row whose port label text equals eIndex.Text gets its gift counter raised by one,
    ''' since each row is tested independently.
    ''' </summary>
    Private Sub Inc_Gift_Count(eIndex As Label)

        If eIndex.Text = lblPort1.Text Then
            lblGifts01.Text = Val(lblGifts01.Text) + 1
            ' The shown gift value is replaced only when PassGiftValue is positive; otherwise the
            ' previous value stays.
            If PassGiftValue > 0 Then
                lblGiftV1.Text = PassGiftValue
            End If

            ' Unticks the row once its count reaches the limit: a count of 4 becomes 5 and, with a
            ' limit of "5", the row is unchecked. An empty limit gives Val 0, so any increment
            ' unchecks the row.
            If Val(lblGifts01.Text) >= Val(txtGftLmt.Text) Then
                chkCh1.Checked = False
            End If
        End If
        If eIndex.Text = lblPort2.Text Then
            lblGifts02.Text = Val(lblGifts02.Text) + 1
            If PassGiftValue > 0 Then
                lblGiftV2.Text = PassGiftValue
            End If
            If Val(lblGifts02.Text) >= Val(txtGftLmt.Text) Then
                chkCh2.Checked = False
            End If
        End If
        If eIndex.Text = lblPort3.Text Then
            lblGifts03.Text = Val(lblGifts03.Text) + 1
            If PassGiftValue > 0 Then
                lblGiftV3.Text = PassGiftValue
            End If
            If Val(lblGifts03.Text) >= Val(txtGftLmt.Text) Then
                chkCh3.Checked = False
            End If
        End If
        If eIndex.Text = lblPort4.Text Then
            lblGifts04.Text = Val(lblGifts04.Text) + 1
            If PassGiftValue > 0 Then
                lblGiftV4.Text = PassGiftValue
            End If
            If Val(lblGifts04.Text) >= Val(txtGftLmt.Text) Then
                chkCh4.Checked = False
            End If
        End If
        If eIndex.Text = lblPort5.Text Then
            lblGifts05.Text = Val(lblGifts05.Text) + 1
            If PassGiftValue > 0 Then
                lblGiftV5.Text = PassGiftValue
            End If
            If Val(lblGifts05.Text) >= Val(txtGftLmt.Text) Then
                chkCh5.Checked = False
            End If
        End If
        If eIndex.Text = lblPort6.Text Then
            lblGifts06.Text = Val(lblGifts06.Text) + 1
            If PassGiftValue > 0 Then
                lblGiftV6.Text = PassGiftValue
            End If
            If Val(lblGifts06.Text) >= Val(txtGftLmt.Text) Then
                chkCh6.Checked = False
            End If
        End If

    End Sub

End Class
