' Drives GSM modems over serial ports with USSD requests for a mobile-money service: accepting
' pending transfers on several lines, moving balance from the master line to the others, and
' topping up a list of numbers. The button handlers run on the UI thread. They check a licence
' level and the entered passwords, then walk the six channel checkboxes and call a per-port USSD
' routine for each selected line. They pause with Thread.Sleep and Application.DoEvents so that
' the chkStop checkbox can still be clicked to abort. The accept handlers re-run a line only while
' its return text box lacks the expected success phrase, and each pass waits longer before each
' send. Two further handlers hide groups of tab pages, and the rest are small list and label
' helpers.
Imports System.Runtime.InteropServices
Imports System.IO.Ports
Imports System.Text
Imports MySql.Data.MySqlClient
Imports System.Drawing.Printing
Imports System.Threading
Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Sends the accept request on every checked line. It repeats the sweep for lines whose return
    ''' box (txtRet01..06) does not yet show the deposit-success phrase, for at most three sweeps.
    ''' </summary>
    Private Sub btnOCMSerieAccept_Click(sender As Object, e As EventArgs) Handles btnOCMSerieAccept.Click
        Dim SlpTime As Integer = 100
        Dim ix As Integer = 0
        Dim ixx As Integer
        Dim i As Integer = 0
        ' A licence level below 11 disables this feature, and the handler stops before any port is
        ' touched.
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
        If lblOCMMain.Text = lblNum1.Text Then
            chkCh1.Checked = False
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        btnUssdReset_Click(sender, e)
        lblProgress.BackColor = Color.Red
        ' The selection is snapshotted into chk1..chk6 because each outer pass rewrites the
        ' checkboxes from these flags. Only lines that still need a retry get ticked again.
        Dim chk1 As Boolean = chkCh1.Checked
        Dim chk2 As Boolean = chkCh2.Checked
        Dim chk3 As Boolean = chkCh3.Checked
        Dim chk4 As Boolean = chkCh4.Checked
        Dim chk5 As Boolean = chkCh5.Checked
        Dim chk6 As Boolean = chkCh6.Checked


        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "Orange Input "
        ' Outer retry loop. SlpTime is the pause before each line's request, trace: 100 ms on pass
        ' 1, then 600, then 1100, after which the SlpTime >= 1000 test ends the loop.
        Do
            chkCh1.Checked = chk1
            chkCh2.Checked = chk2
            chkCh3.Checked = chk3
            chkCh4.Checked = chk4
            chkCh5.Checked = chk5
            chkCh6.Checked = chk6
            Application.DoEvents()
            ' ix is at least 1 after its increment, so this inner Do runs a single sweep over the
            ' lines and then reaches Exit Do.
            Do
                ix = ix + 1
                lblProgress.BackColor = Color.Red

                ' chkStop can only change while DoEvents pumps messages, which is why DoEvents is
                ' called between every port operation. A stop jumps straight to re-enabling the
                ' controls.
                If chkStop.Checked = True Then GoTo l1
                ' With every channel unchecked there is nothing to send, and the handler goes to
                ' the common finish.
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo l0
                If chkCh1.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort1)
                    Application.DoEvents()
                End If
                If chkCh2.Checked = True Then
                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort2)
                    Application.DoEvents()
                End If
                If chkCh3.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort3)
                    Application.DoEvents()
                End If
                If chkCh4.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort4)
                    Application.DoEvents()
                End If
                If chkCh5.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort5)
                    Application.DoEvents()
                End If
                If chkCh6.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept(lblPort6)
                    Application.DoEvents()
                End If
                Application.DoEvents()
                If chkStop.Checked = True Then GoTo l1
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Else
                    Dim ii As Integer
                    ' Waits the number of seconds typed in txtOCtopupDelayM2, as four 250 ms
                    ' slices per second with DoEvents after each. A non-numeric or empty box gives
                    ' Val 0 and no wait.
                    For ii = 1 To Val(txtOCtopupDelayM2.Text)
                        Thread.Sleep(250)
                        Application.DoEvents()
                        Thread.Sleep(250)
                        Application.DoEvents()
                        Thread.Sleep(250)
                        Application.DoEvents()
                        Thread.Sleep(250)
                        Application.DoEvents()
                    Next
                    If ix >= 1 Then

                    Else
                        Continue Do
                    End If
                End If
                Exit Do
            Loop
            ' A line stays selected for the next pass only if it was selected and its return box
            ' lacks the success phrase. Lines that succeeded, or were never selected, drop out.
            If chk1 = True And txtRet01.Text.Contains("تم الايداع بنجاح") = False Then
                chk1 = True
            Else
                chk1 = False
            End If
            If chk2 = True And txtRet02.Text.Contains("تم الايداع بنجاح") = False Then
                chk2 = True
            Else
                chk2 = False
            End If
            If chk3 = True And txtRet03.Text.Contains("تم الايداع بنجاح") = False Then
                chk3 = True
            Else
                chk3 = False
            End If
            If chk4 = True And txtRet04.Text.Contains("تم الايداع بنجاح") = False Then
                chk4 = True
            Else
                chk4 = False
            End If
            If chk5 = True And txtRet05.Text.Contains("تم الايداع بنجاح") = False Then
                chk5 = True
            Else
                chk5 = False
            End If
            If chk6 = True And txtRet06.Text.Contains("تم الايداع بنجاح") = False Then
                chk6 = True
            Else
                chk6 = False
            End If
            If SlpTime >= 1000 Then
                Exit Do
            End If
            ' Ends early once every line has reported success, so a full run may need only one
            ' sweep.
            If chk1 = False And chk2 = False And chk3 = False And chk4 = False And chk5 = False And chk6 = False Then Exit Do
            SlpTime = SlpTime + 500
        Loop
' Both the normal exit and the stop jump fall through to the same finish, so the progress label
' reads OK even after a user stop.
l0:
        Application.DoEvents()

l1:

        EnableCntl()


        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"


    End Sub


    ''' <summary>
    ''' Tops up every number in lstOCNumbers with the amount in txtTopUpOrangeValue, sending each
    ''' request through the modem on port 1.
    ''' </summary>
    Private Sub btnTayerCharge_Click(sender As Object, e As EventArgs) Handles btnTayerCharge.Click
        Dim ix As Integer = 0
        Dim ixx As Integer
        Dim i As Integer = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        ' This feature uses a 4-character password, unlike the 6-character ones the other handlers
        ' check.
        If txtOTyrPass.Text.Trim.Length <> 4 Then
            MsgBox("ادخل باسورد اورنج هوا")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' An amount of 1 or less, including empty or non-numeric text (Val gives 0), is rejected.
        If Val(txtTopUpOrangeValue.Text) <= 1 Then
            MsgBox("حدد مبلغ للشحن من فضلك")
            Exit Sub
        End If
        If lblNum1.Text.Length <> 11 Then
            MsgBox("مشكلة بخط الهوا")
            chkStop.Checked = True
            Exit Sub
        End If
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        lblProgress.Text = "TopUp Orange Hwa "
        Application.DoEvents()

        ' Each list entry is passed as the number to charge. lblOCDone shows how many have been
        ' sent, and about a second of pauses follows each one. A stop between numbers ends the
        ' loop but still re-enables the controls.
        For i = 0 To lstOCNumbers.Items.Count - 1
            If chkStop.Checked = True Then Exit For
            ApplyUssdCodeOC_OrangeHawa(lblPort1, lstOCNumbers.Items(i), 1, Val(txtTopUpOrangeValue.Text))
            lblOCDone.Text = i + 1

            Thread.Sleep(250)
            Application.DoEvents()
            Thread.Sleep(250)
            Application.DoEvents()
            Thread.Sleep(250)
            Application.DoEvents()
            Thread.Sleep(250)
        Next i

        EnableCntl()


        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Sends one top-up USSD request for number UssdCommand on the port named by Exxc.Text, then
    ''' polls the modem for the +CUSD reply. It logs the decoded reply to lblProgress and txtRet01.
    ''' Despite the parameter name, UssdCommand carries the target number, and EEFlage is not read.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_OrangeHawa(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal EEFlage As Integer, ByVal EEEvalue As Double)
        ' Any runtime error, such as a failed Open, jumps to l1, where the port is closed and
        ' disposed.
        On Error GoTo l1
        ' A port whose label is drawn in white is skipped without opening it.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim Com01 As IO.Ports.SerialPort
        Dim ReceivedText As String, XValue As String

        Dim sMsg2 As String
        Dim XUssdRequest As String
        Dim iix As Integer
        Dim sci As Integer
        Dim kk As Integer

        Dim ReturnMsgg As String

        Dim msgstr As String
        Dim Frist As String
        Dim tempbyte() As Byte

        ' A fresh SerialPort with only the name set uses the class defaults for baud rate and
        ' framing, and it is owned and disposed by this call alone.
        Com01 = New IO.Ports.SerialPort
        Com01.PortName = Exxc.Text
        If Com01.IsOpen = False Then Com01.Open()
        Application.DoEvents()
        ' Only 11-character numbers are sent. Others are logged to txtRet01 and the port is
        ' released.
        If UssdCommand.Trim.Length <> 11 Then
            lblProgress.Text = "Error in number  "
            txtRet01.Text = "Error " & UssdCommand & vbNewLine & txtRet01.Text
            GoTo l1
        End If
        iix = 0
' Also the resend target after a timeout reply. Leftover input is read and discarded first, so an
' old reply cannot be parsed as the answer to the new request.
l100:


        ReceivedText = Com01.ReadExisting
        Thread.Sleep(500)
        ' EEEvalue is written in the invariant culture, so a fractional amount never carries a
        ' comma, which would add a field to the USSD string.
        XUssdRequest = "#106*1*" & UssdCommand & "*" & EEEvalue.ToString(Globalization.CultureInfo.InvariantCulture) & "*1*1*" & txtOTyrPass.Text & "#"
        ' AT+CUSD=1 sends the USSD string with result presentation enabled, and 15 is the data
        ' coding scheme argument. The embedded quotes are doubled for VB.
        sMsg2 = "AT+CUSD=1,""" & XUssdRequest & """,15"
        Com01.WriteLine(sMsg2 & vbCr)
        Thread.Sleep(500)
        ' sci counts polls without a usable reply. It resets on each resend, and past 30 the call
        ' gives up, so the wait is roughly 30 polls of 250 ms plus DoEvents time.
        sci = 0
L101:
        Application.DoEvents()

        iix = iix + 1
        Thread.Sleep(250)
        ReceivedText = Com01.ReadExisting


        If IsNothing(ReceivedText) = True And iix < 10 Then
            GoTo L101
        End If
        If IsNothing(ReceivedText) = True And iix >= 10 Then
            GoTo L1
        End If

        ' Entering 205 in txt205 turns on a raw trace: every non-trivial read is prepended to
        ' txtInfo.
        If Val(txt205.Text) = 205 And Len(ReceivedText) >= 2 Then
            txtInfo.Text = ReceivedText & vbNewLine & txtInfo.Text
        End If
        Application.DoEvents()
        If ReceivedText.Contains("+CUSD: ") = False Then GoTo L102
        ReturnMsgg = ReceivedText
        kk = ReceivedText.IndexOf("+CUSD: ")
        ' Skips the 7 characters of "+CUSD: " plus 3 more, the one-digit status, comma and opening
        ' quote. For a reply shaped +CUSD: 1,"<payload>",72 the text then starts at the payload.
        ReturnMsgg = ReceivedText.Substring(kk + 10, ReceivedText.Length - kk - 10)
        ' Trim("o") removes any 'o' characters at either end of the remaining text, before the
        ' line breaks are trimmed.
        ReturnMsgg = ReturnMsgg.Trim.Trim("o").Trim("" & vbCrLf & "").Trim("" & vbCr & "").Trim
        ' The payload runs to the first comma. If there is no comma, IndexOf gives -1, Substring
        ' throws, and On Error sends control to l1.
        kk = ReturnMsgg.IndexOf(",")
        XValue = ReturnMsgg.Substring(0, kk)
        Frist = XValue.Trim.Trim("""").Trim(",").Trim("""")
        XValue = Frist
        Frist = XValue.Trim("""").Trim(",").Trim("""")
        ' Payloads of 3 characters or fewer are treated as no answer and polling continues.
        If Frist.Length <= 3 Then
            GoTo L102
        End If

        ' A leading "0" selects the hex route: StrToByteArray's bytes are read as big-endian
        ' UTF-16. Any other payload goes to Decode7Bit.
        If Frist.Substring(0, 1) = "0" Then
            tempbyte = StrToByteArray(Frist)
            msgstr = Encoding.BigEndianUnicode.GetString(tempbyte)
        Else

            msgstr = Decode7Bit(Frist)

        End If
        lblProgress.Text = msgstr
        txtRet01.Text = msgstr & vbNewLine & txtRet01.Text
        Application.DoEvents()
        ' Either the Arabic or the English in-progress reply counts as accepted. The number is
        ' logged as Done under a separator line, and the port is released.
        If msgstr.Contains("طلبك تحت التنفيذ") Then

            txtRet01.Text = UssdCommand & " Done " & vbNewLine & txtRet01.Text
            txtRet01.Text = "********************************" & vbNewLine & txtRet01.Text
            GoTo l1
        End If
        If msgstr.Contains("our request is currently in progress") Then

            txtRet01.Text = UssdCommand & " Done " & vbNewLine & txtRet01.Text
            txtRet01.Text = "********************************" & vbNewLine & txtRet01.Text
            GoTo l1
        End If
        ' This reply causes a full resend from l100 rather than more polling.
        If msgstr.Contains("لم نتلقى اختيارك في المدة المحددة") Then
            GoTo l100
        End If
L102:
        sci = sci + 1
        If sci > 30 Then GoTo l1
        GoTo L101
l1:
        Com01.Close()
        Com01.Dispose()
        Com01 = Nothing
        Application.DoEvents()
    End Sub

    Private Sub btnOCMSeriesInput_Click(sender As Object, e As EventArgs) Handles btnOCMSeriesInput.Click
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
        ' The main number in lblOCMMain must match one of the six line numbers. Otherwise the run
        ' is refused and chkStop is set.
        If lblOCMMain.Text <> lblNum1.Text And lblOCMMain.Text <> lblNum2.Text And lblOCMMain.Text <> lblNum3.Text And lblOCMMain.Text <> lblNum4.Text And lblOCMMain.Text <> lblNum5.Text And lblOCMMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "Orange Input "
        Application.DoEvents()
        ' The stop check comes after DisableCntl, so this early exit must re-enable the controls
        ' itself.
        If chkStop.Checked = True Then
            EnableCntl()
            Exit Sub
        End If
        ArrangOClinesMaster()
        Application.DoEvents()




        Dim mnumber As String
        Dim numnu As Integer
        Dim minput As Integer

        ' A line is served when it is checked and either its balance is at least 100 or a manual
        ' amount of at least 10 is typed. A typed amount takes priority over the balance formula.
        If chkCh2.Checked = True And (Val(lblBal2.Text) >= 100 Or Val(txtOCInput.Text) >= 10) Then

            mnumber = lblNum2.Text
            If Val(txtOCInput.Text) >= 10 Then
                minput = Val(txtOCInput.Text)
            Else
                numnu = Int(Val(lblBal2.Text) * 0.01)
                If numnu < 3 Then numnu = 3
                minput = Val(lblBal2.Text) - numnu - 2
            End If
            lblProgress.BackColor = Color.Red
            ApplyUssdCodeOC_Mex_Master_input(lblPort1, mnumber, 1, minput)

            ' About three seconds pass in 500 ms slices before the next line is served, and
            ' DoEvents keeps the form responsive.
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
        End If
        If chkCh3.Checked = True And (Val(lblBal3.Text) >= 100 Or Val(txtOCInput.Text) >= 10) Then

            mnumber = lblNum3.Text
            If Val(txtOCInput.Text) >= 10 Then
                minput = Val(txtOCInput.Text)
            Else
                numnu = Int(Val(lblBal3.Text) * 0.01)
                If numnu < 3 Then numnu = 3
                minput = Val(lblBal3.Text) - numnu - 1
            End If
            ApplyUssdCodeOC_Mex_Master_input(lblPort1, mnumber, 1, minput)

            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
        End If

        If chkCh4.Checked = True And (Val(lblBal4.Text) >= 100 Or Val(txtOCInput.Text) >= 10) Then
            mnumber = lblNum4.Text
            If Val(txtOCInput.Text) >= 10 Then
                minput = Val(txtOCInput.Text)
            Else
                numnu = Int(Val(lblBal4.Text) * 0.01)
                If numnu < 3 Then numnu = 3
                minput = Val(lblBal4.Text) - numnu - 1
            End If
            ApplyUssdCodeOC_Mex_Master_input(lblPort1, mnumber, 1, minput)

            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
        End If
        If chkCh5.Checked = True And (Val(lblBal5.Text) >= 100 Or Val(txtOCInput.Text) >= 10) Then
            mnumber = lblNum5.Text
            If Val(txtOCInput.Text) >= 10 Then
                minput = Val(txtOCInput.Text)
            Else
                numnu = Int(Val(lblBal5.Text) * 0.01)
                If numnu < 3 Then numnu = 3
                minput = Val(lblBal5.Text) - numnu - 1
            End If
            ApplyUssdCodeOC_Mex_Master_input(lblPort1, mnumber, 1, minput)
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
        End If
        If chkCh6.Checked = True And (Val(lblBal6.Text) >= 100 Or Val(txtOCInput.Text) >= 10) Then
            mnumber = lblNum6.Text
            If Val(txtOCInput.Text) >= 10 Then
                minput = Val(txtOCInput.Text)
            Else
                numnu = Int(Val(lblBal6.Text) * 0.01)
                If numnu < 3 Then numnu = 3
                minput = Val(lblBal6.Text) - numnu - 1
            End If

            ApplyUssdCodeOC_Mex_Master_input(lblPort1, mnumber, 1, minput)

            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
            Thread.Sleep(500)
            Application.DoEvents()
        End If

        EnableCntl()


        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    Private Sub btnOCMSerieAcceptInput_Click(sender As Object, e As EventArgs) Handles btnOCMSerieAcceptInput.Click
        Dim SlpTime As Integer = 100
        Dim ix As Integer = 0
        Dim ixx As Integer
        Dim i As Integer = 0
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


        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "Orange Input "
        ' A stop already set cancels the run before the USSD reset is triggered.
        If chkStop.Checked = True Then
            EnableCntl()
            Exit Sub
        End If
        btnUssdReset_Click(sender, e)
        Dim chk1 As Boolean = chkCh1.Checked
        Dim chk2 As Boolean = chkCh2.Checked
        Dim chk3 As Boolean = chkCh3.Checked
        Dim chk4 As Boolean = chkCh4.Checked
        Dim chk5 As Boolean = chkCh5.Checked
        Dim chk6 As Boolean = chkCh6.Checked


        Do
            chkCh1.Checked = chk1
            chkCh2.Checked = chk2
            chkCh3.Checked = chk3
            chkCh4.Checked = chk4
            chkCh5.Checked = chk5
            chkCh6.Checked = chk6

            Application.DoEvents()
            Do
                ix = ix + 1
                lblProgress.BackColor = Color.Red

                If chkStop.Checked = True Then GoTo l1

                If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo l0

                If chkCh2.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept_input(lblPort2)
                    Application.DoEvents()

                End If
                If chkCh3.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept_input(lblPort3)
                    Application.DoEvents()

                End If
                If chkCh4.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept_input(lblPort4)
                    Application.DoEvents()

                End If
                If chkCh5.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept_input(lblPort5)
                    Application.DoEvents()

                End If
                If chkCh6.Checked = True Then

                    Thread.Sleep(SlpTime)
                    ApplyUssdCodeOC_Mex_Accept_input(lblPort6)
                    Application.DoEvents()

                End If
                Application.DoEvents()
                If chkStop.Checked = True Then GoTo l1
                If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Else
                    ' ix is at least 1 here, so the inner Do ends after one sweep. No delay from
                    ' txtOCtopupDelayM2 is applied between sweeps in this handler.
                    If ix >= 1 Then
                    Else
                        Continue Do
                    End If

                End If
                Exit Do

            Loop
            ' The retry test uses a different success phrase than btnOCMSerieAccept_Click,
            ' matching the reply this request produces.
            If chk2 = True And txtRet02.Text.Contains("الرقم السري صحيح") = False Then
                chk2 = True
            Else
                chk2 = False
            End If
            If chk3 = True And txtRet03.Text.Contains("الرقم السري صحيح") = False Then
                chk3 = True
            Else
                chk3 = False
            End If
            If chk4 = True And txtRet04.Text.Contains("الرقم السري صحيح") = False Then
                chk4 = True
            Else
                chk4 = False
            End If
            If chk5 = True And txtRet05.Text.Contains("الرقم السري صحيح") = False Then
                chk5 = True
            Else
                chk5 = False
            End If
            If chk6 = True And txtRet06.Text.Contains("الرقم السري صحيح") = False Then
                chk6 = True
            Else
                chk6 = False
            End If
            If SlpTime >= 1000 Then
                Exit Do
            End If
            If chk2 = False And chk3 = False And chk4 = False And chk5 = False And chk6 = False Then Exit Do
            SlpTime = SlpTime + 500
        Loop
l0:
        Application.DoEvents()

l1:
        EnableCntl()


        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Hides one operator's group of tab pages from MainTC.
    ''' </summary>
    Private Sub btnVV_Click(sender As Object, e As EventArgs) Handles btnVV.Click

        ' On Error Resume Next lets a missing tab, or a failed removal, be passed over so the
        ' remaining removals still run. Pressing the button again is harmless.
        On Error Resume Next

        MainTC.TabPages.Remove(MainTC.TabPages("tabOcash"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabOCCon"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabOCGifts"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabOCMaster"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabOCSetup"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabOrngInv"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabEzoo"))

    End Sub
    ''' <summary>
    ''' Hides the other operator's tab pages, including tabEzoo, which btnVV_Click also removes,
    ''' leaving the tabs that button keeps.
    ''' </summary>
    Private Sub BtnOO_Click(sender As Object, e As EventArgs) Handles BtnOO.Click

        On Error Resume Next
        MainTC.TabPages.Remove(MainTC.TabPages("VodaCashPAnel"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabvc2"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabpoints"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabON"))
        MainTC.TabPages.Remove(MainTC.TabPages("tab365_2"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage4"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage12"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage5"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage14"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage13"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage6"))
        MainTC.TabPages.Remove(MainTC.TabPages("tab365"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage7"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage2"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage3"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage8"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage9"))
        MainTC.TabPages.Remove(MainTC.TabPages("TabPage10"))


        MainTC.TabPages.Remove(MainTC.TabPages("tabEzoo"))
        MainTC.TabPages.Remove(MainTC.TabPages("tabTayer"))

    End Sub
    ''' <summary>
    ''' Clicking the main-line label copies its number into txtOCNextMain, ready to edit.
    ''' </summary>
    Private Sub lblOCMain_Click(sender As Object, e As EventArgs) Handles lblOCMain.Click
        txtOCNextMain.Text = lblOCMain.Text
    End Sub

    ''' <summary>
    ''' Empties the target-number list and resets the count shown in lblCountPre.
    ''' </summary>
    Private Sub btnClearOC_Click_1(sender As Object, e As EventArgs) Handles btnClearOC.Click
        lstOCNumbers.Items.Clear()
        lblCountPre.Text = "0"
    End Sub

    Private Sub txtOCchargeNum1_TextChanged(sender As Object, e As EventArgs) Handles txtOCchargeNum1.TextChanged

    End Sub

End Class
