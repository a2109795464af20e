' Drives GSM modems on serial ports through USSD menu dialogues: a withdrawal started with
' #114*1#, acceptance of a pending deposit or withdrawal through #7115#, and a scan of offers
' through #365# that adds cashback amounts to per-channel totals. Each dialogue opens the port
' named by a channel label and writes codes through GetCommandCode. It then polls ReadExisting,
' cuts the quoted payload out of each +CUSD line, decodes it as big-endian UTF-16 or with
' Decode7Bit, logs it with OutBoxDrop, and answers by matching fixed prompt texts. Answering a
' prompt jumps back to the top of the polling loop, which resets its count, while error replies
' redial the opening code up to a limit set in each method. The chkStop box is read by most loops
' and ticked by some replies, and the click handlers clear totals, copy numbers and step an amount
' box.
Imports System.Data
Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Runs one withdrawal dialogue on the port named by ExxC.Text: it dials #114*1# and answers
    ''' the PIN, menu, customer-number, amount and confirmation prompts in turn. It stops on a
    ''' started, refused or limit reply. UssdCommand is sent as the customer number and EEEvalue as
    ''' the amount.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex_Master_input(ExxC As Label, UssdCommand As String, EEFlage As Integer, EEEvalue As Double)
        ' Any runtime error, including a failed Open or an out-of-range Substring, jumps to L3,
        ' where the port is closed and disposed and the call ends without raising.
        On Error GoTo L3
        ' A label shown in white text is skipped before any port is opened.
        If ExxC.ForeColor = Color.White Then Exit Sub
        ' Only PortName is set, so the port runs on the SerialPort defaults of 9600 baud, 8 data
        ' bits, no parity and one stop bit.
        Dim po As New System.IO.Ports.SerialPort
        Dim com As String
        Dim inMsg As String
        Dim binMsg() As Byte
        Dim inMsgClear As String
        Dim inMsgbefor As String
        Dim indexcusd As Integer
        Dim msgTextConf As String
        po.PortName = ExxC.Text
        If Not po.IsOpen Then po.Open()
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text)
        Application.DoEvents()
        AutoRes = 0
        Dim cyclesCount As Integer = 0
        ' Amounts below 1 end the call before anything is written, so 0 or 0.5 just closes the
        ' port.
        If EEEvalue < 1 Then GoTo L3
restart:
        ' Each pass through restart counts one dial, and lblProgress shows the count in brackets.
        cyclesCount = cyclesCount + 1
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text) & "(" & cyclesCount & ")"
        msgTextConf = "#114*1#"
        com = GetCommandCode(msgTextConf)
        ' The text from GetCommandCode is written with a carriage return, and WriteLine then
        ' appends the port's NewLine after it.
        po.WriteLine(com & vbCr)
        ' The two half-second sleeps with DoEvents between them give the modem about a second to
        ' answer while the form keeps repainting.
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        Threading.Thread.Sleep(500)
        Application.DoEvents()
wait:
        ' Jumping to wait after answering a prompt enters the For afresh, so x starts again at 0.
        ' Each answer therefore gets a full 21 polls of 500 ms, about 10.5 seconds, for the next
        ' reply.
        Application.DoEvents()
        For x = 0 To 20
            Application.DoEvents()
            If chkStop.Checked = True Then Exit For
            Threading.Thread.Sleep(500)
            inMsg = po.ReadExisting()
            ' Raw modem text is prepended to txtInfo only when txt205 holds 205 and at least two
            ' characters arrived.
            If Val(txt205.Text) = 205 And Len(inMsg) >= 2 Then
                txtInfo.Text = inMsg & vbCrLf & txtInfo.Text
            End If
            If inMsg.Contains("+CUSD: ") Then
                inMsgbefor = inMsg
                indexcusd = inMsg.IndexOf("+CUSD: ")
                ' A +CUSD line with no comma after it carries no payload, so only the error checks
                ' at L2 are applied to it.
                If inMsg.IndexOf(",", indexcusd) < 0 Then GoTo L2
                ' Skipping ten characters passes "+CUSD: ", the status digit, its comma and the
                ' opening quote. For +CUSD: 1,"0645...",72 the text left starts at 0645.
                inMsgClear = inMsg.Substring(indexcusd + 10, inMsg.Length - indexcusd - 10)
                inMsgClear = inMsgClear.Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                ' The comma before the coding-scheme field ends the payload. A reply with a status
                ' comma but no such comma makes Substring throw, which ends the call through L3.
                indexcusd = inMsgClear.IndexOf(",")
                ' After the cut at that comma, quotes and commas are trimmed from both ends twice,
                ' leaving the bare payload.
                inMsgClear = inMsgClear.Substring(0, indexcusd).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                inMsgClear = inMsgClear.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' Payloads of three characters or fewer are not decoded and go straight to the L2
                ' checks.
                If inMsgClear.Length > 3 Then
                    ' A payload starting with 0 is turned into bytes by StrToByteArray and read as
                    ' big-endian UTF-16; any other payload goes through Decode7Bit.
                    If inMsgClear.Substring(0, 1) = "0" Then
                        binMsg = StrToByteArray(inMsgClear)
                        inMsgClear = System.Text.Encoding.BigEndianUnicode.GetString(binMsg)
                    Else
                        inMsgClear = encoding_mod.Decode7Bit(inMsgClear)
                    End If
                    ' Every decoded reply is logged for the channel before matching, so replies
                    ' that match no prompt still appear in the log.
                    OutBoxDrop(ExxC, inMsgClear)
                    ' The prompt checks run in order, and each matched one writes its answer and
                    ' jumps to wait. The PIN prompt is answered with txtOCPassMaster.Text exactly
                    ' as typed, with no trimming.
                    If inMsgClear.Contains("دخل الرقم الس") Then
                        msgTextConf = txtOCPassMaster.Text
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    ' The menu that lists this option is answered with 2, followed by a one-second
                    ' pause instead of half a second.
                    If inMsgClear.Contains("2: سحب") Then
                        msgTextConf = "2"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    ' The customer-number prompt receives UssdCommand unchanged.
                    If inMsgClear.Contains("دخل رقم العميل") Then
                        msgTextConf = UssdCommand
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("دخل المبلغ من") Then
                        ' The Double is written in the invariant culture, so 150 is sent as "150"
                        ' and 12.5 as "12.5".
                        msgTextConf = EEEvalue.ToString(Globalization.CultureInfo.InvariantCulture)
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    ' The confirmation screen is answered with 1.
                    If inMsgClear.Contains("ستقوم بسحب مبلغ") Then
                        msgTextConf = "1"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    ' This reply ends polling without a redial, and the port is then closed at L3.
                    If inMsgClear.Contains("عملية السحب بدأت") Then
                        Application.DoEvents()
                        Exit For
                    End If
                    ' Refusal or invalid-entry replies end this call but leave chkStop alone, so
                    ' callers can move on to other work.
                    If inMsgClear.Contains("لا يمكن إتمام العملية") Or inMsgClear.Contains("غير صحيح") Then
                        Application.DoEvents()
                        Exit For
                    End If
                    ' Balance, limit, subscription, unavailability and suspension replies tick
                    ' chkStop, which ends this loop and every other loop in this form that reads
                    ' the box.
                    If inMsgClear.Contains("صيد العميل غير كافية لتنفي") Or inMsgClear.Contains("the maximum allowed amount") Or inMsgClear.Contains("You are not subscribed to the Orange Cash service") Or inMsgClear.Contains("لن يمكنك استخدام هذه الخدمة الان") Or inMsgClear.Contains("The number is suspended") Then
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit For

                    End If
                    ' A timeout redials while cyclesCount is 1 to 5, so there are at most six
                    ' dials in all. For example, a timeout after the sixth dial finds the count at
                    ' 6 and ends polling instead.
                    If inMsgClear.Contains("Your session has timed out") Then
                        Application.DoEvents()
                        If cyclesCount <= 5 Then
                            OutBoxDrop(ExxC, "Restart operation")
                            GoTo restart
                        Else
                            Exit For
                        End If
                    End If
                Else
                    GoTo L2
                End If
            End If
            ' A raw read holding this fixed sequence redials without checking cyclesCount.
            If inMsg.Contains("0644064500200646062A06440642064900200627062E062A064A06270631064300200641064A0020062706440645062F062900200627064406450") Then
                Application.DoEvents()
                OutBoxDrop(ExxC, "Restart operation")
                GoTo restart
            End If
L2:
            ' This check runs on every poll as well as after the parse jumps. Modem errors, status
            ' 5 and retry texts share the same five-redial limit as timeouts.
            If inMsg.Contains("+CME ERROR") Or inMsg.Contains("+CUSD: 5") Or inMsg.Contains("unknown") Or inMsg.Contains("retry operation") Then
                Application.DoEvents()
                If cyclesCount <= 5 Then
                    OutBoxDrop(ExxC, "Restart operation")
                    GoTo restart
                Else
                    Exit For
                End If
            End If
            Application.DoEvents()
            ' If 21 polls pass with no final reply, the loop runs out and the port is closed
            ' below.
            If chkStop.Checked = True Then Exit For
        Next x
L3:
        ' A normal end, an Exit For and any error all arrive here, so the port is always released
        ' before the next dialogue opens it again.
        po.Close()
        po.Dispose()
        po = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Runs an accept dialogue for a pending deposit: it dials #7115#, answers the PIN prompt with
    ''' trimmed txtOCPass.Text, and answers the pending-deposit, unknown-funds and language menus
    ''' with 1. Once a success reply follows those answers, it calls DisablePort.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex_Accept(ExxC As Label)
        On Error GoTo L3
        If ExxC.ForeColor = Color.White Then Exit Sub
        ' Waitt records that this call has already sent the PIN, the deposit choice or the
        ' language choice. A success text is acted on only after that, so a success line that
        ' arrives before any answer is ignored.
        Dim Waitt As Boolean = 0
        Dim po As New System.IO.Ports.SerialPort
        Dim com As String
        Dim inMsg As String
        Dim binMsg() As Byte
        Dim inMsgClear As String
        Dim inMsgbefor As String
        Dim indexcusd As Integer
        Dim msgTextConf As String
        po.PortName = ExxC.Text
        If Not po.IsOpen Then po.Open()
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text)
        Application.DoEvents()
        AutoRes = 0
        Dim cyclesCount As Integer = 0
restart:
        cyclesCount = cyclesCount + 1
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text) & "(" & cyclesCount & ")"
        ' No sleep follows this dial, so the first read happens 500 ms later, inside the loop.
        msgTextConf = "#7115#"
        com = GetCommandCode(msgTextConf)
        po.WriteLine(com & vbCr)
        Application.DoEvents()
wait:
        Application.DoEvents()
        ' Here the loop makes 11 polls of 500 ms, about 5.5 seconds per wait, and chkStop is read
        ' only at the end of each poll.
        For x = 0 To 10
            Threading.Thread.Sleep(500)
            inMsg = po.ReadExisting()
            If Val(txt205.Text) = 205 And Len(inMsg) >= 2 Then
                txtInfo.Text = inMsg & vbCrLf & txtInfo.Text
            End If
            If inMsg.Contains("+CUSD: ") Then
                inMsgbefor = inMsg
                indexcusd = inMsg.IndexOf("+CUSD: ")
                If inMsg.IndexOf(",", indexcusd) < 0 Then GoTo L2
                inMsgClear = inMsg.Substring(indexcusd + 10, inMsg.Length - indexcusd - 10)
                inMsgClear = inMsgClear.Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                indexcusd = inMsgClear.IndexOf(",")
                inMsgClear = inMsgClear.Substring(0, indexcusd).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                inMsgClear = inMsgClear.Trim(Chr(34)).Trim(",").Trim(Chr(34))

                If inMsgClear.Length > 3 Then
                    If inMsgClear.Substring(0, 1) = "0" Then
                        binMsg = StrToByteArray(inMsgClear)
                        inMsgClear = System.Text.Encoding.BigEndianUnicode.GetString(binMsg)
                    Else
                        inMsgClear = encoding_mod.Decode7Bit(inMsgClear)
                    End If
                    OutBoxDrop(ExxC, inMsgClear)

                    ' A no-choice-received reply logs a restart note but redials only on the first
                    ' cycle; on later cycles the remaining checks still run.
                    If inMsgClear.Contains("لم نتلقى اختيارك في المدة المحددة") Then
                        Application.DoEvents()
                        OutBoxDrop(ExxC, "Restart operation")
                        If cyclesCount <= 1 Then GoTo restart
                    End If
                    If inMsgClear.Contains("الرقم السري") Then
                        msgTextConf = txtOCPass.Text.Trim
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(1000)
                        Waitt = True
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("لديك عملية ايداع") Then
                        msgTextConf = "1"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Waitt = True
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("اموال مجهولة") Then
                        msgTextConf = "1"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("اللغة العربي") Then
                        msgTextConf = "1"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Waitt = True
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If
                    ' Success disables the port only when Waitt shows that this call answered a
                    ' prompt first.
                    If inMsgClear.Contains("تم الايداع بنجاح") And Waitt = True Then
                        DisablePort(ExxC)
                        Application.DoEvents()
                        Exit For

                    End If
                    ' Insufficient balance ticks chkStop without disabling the port, while the
                    ' limit and subscription replies below disable the port but leave chkStop
                    ' unticked.
                    If inMsgClear.Contains("Orange Money balance is not sufficient to perform") Then
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("لا يمكن إتمام العملية") Or inMsgClear.Contains("غير صحيح") Or inMsgClear.Contains("The system is unavailable") Then
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("the maximum allowed amount") Or inMsgClear.Contains("You are not subscribed to the Orange Cash service") Or inMsgClear.Contains("لن يمكنك استخدام هذه الخدمة الان") Or inMsgClear.Contains("number is suspended") Then
                        DisablePort(ExxC)
                        Application.DoEvents()
                        Exit For
                    End If
                    ' For counts 1 to 5, a timeout logs "Restart Time" but redials only when the
                    ' count is 1, so counts 2 to 5 keep polling; above 5, the loop ends.
                    If inMsgClear.Contains("Your session has timed out") Then
                        Application.DoEvents()
                        If cyclesCount <= 5 Then
                            OutBoxDrop(ExxC, "Restart Time")
                            If cyclesCount <= 1 Then GoTo restart
                        Else
                            Exit For
                        End If
                    End If
                Else
                    GoTo L2
                End If
            End If

            ' A raw read holding this fixed sequence is logged as "No Request" and ends the call.
            If inMsg.Contains("0031003A0020062E062F06450627062A0020064506270644064A0629000A0032003A0020062E062F06450627062A002006270648") Then
                OutBoxDrop(ExxC, "No Request")
                Application.DoEvents()
                Exit For
            End If
            ' This sequence logs "Restart 00" and redials only on the first cycle; on later cycles
            ' polling simply continues.
            If inMsg.Contains("0644064500200646062A06440642064900200627062E062A064A06270631064300200641064A0020062706440645062F062900200627064406450") Then
                OutBoxDrop(ExxC, "Restart 00")
                Application.DoEvents()
                If cyclesCount <= 1 Then GoTo restart
            End If
L2:
            ' Error texts redial once on the first cycle; on any later cycle they end polling.
            If inMsg.Contains("+CME ERROR") Or inMsg.Contains("+CUSD: 5") Or inMsg.Contains("unknown") Or inMsg.Contains("retry operation") Then
                If cyclesCount <= 1 Then GoTo restart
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
    ''' Runs the same #7115# accept dialogue for a pending withdrawal. The PIN prompt and the
    ''' pending-withdrawal menu are answered, and a correct-PIN reply that follows them disables the
    ''' port. Redials are allowed up to cycle 5 here, instead of cycle 1.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex_Accept_input(ExxC As Label)
        On Error GoTo L3
        If ExxC.ForeColor = Color.White Then Exit Sub
        Dim Waitt As Boolean = 0
        Dim po As New System.IO.Ports.SerialPort
        Dim com As String
        Dim inMsg As String
        Dim binMsg() As Byte
        Dim inMsgClear As String
        Dim inMsgbefor As String
        Dim indexcusd As Integer
        Dim msgTextConf As String
        po.PortName = ExxC.Text
        If Not po.IsOpen Then po.Open()
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text)
        Application.DoEvents()
        AutoRes = 0
        Dim cyclesCount As Integer = 0
restart:
        cyclesCount = cyclesCount + 1
        Me.lblProgress.Text = "Send " & GetNumberByPort(ExxC.Text) & "(" & cyclesCount & ")"
        msgTextConf = "#7115#"
        com = GetCommandCode(msgTextConf)
        po.WriteLine(com & vbCr)
        Application.DoEvents()
wait:
        Application.DoEvents()
        For x = 0 To 10
            Threading.Thread.Sleep(500)
            inMsg = po.ReadExisting()
            If Val(txt205.Text) = 205 And Len(inMsg) >= 2 Then
                txtInfo.Text = inMsg & vbCrLf & txtInfo.Text
            End If
            If inMsg.Contains("+CUSD: ") Then
                inMsgbefor = inMsg
                indexcusd = inMsg.IndexOf("+CUSD: ")
                If inMsg.IndexOf(",", indexcusd) < 0 Then GoTo L2
                inMsgClear = inMsg.Substring(indexcusd + 10, inMsg.Length - indexcusd - 10)
                inMsgClear = inMsgClear.Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                indexcusd = inMsgClear.IndexOf(",")
                inMsgClear = inMsgClear.Substring(0, indexcusd).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                inMsgClear = inMsgClear.Trim(Chr(34)).Trim(",").Trim(Chr(34))

                If inMsgClear.Length > 3 Then
                    If inMsgClear.Substring(0, 1) = "0" Then
                        binMsg = StrToByteArray(inMsgClear)
                        inMsgClear = System.Text.Encoding.BigEndianUnicode.GetString(binMsg)
                    Else
                        inMsgClear = encoding_mod.Decode7Bit(inMsgClear)
                    End If
                    OutBoxDrop(ExxC, inMsgClear)
                    ' Redials are allowed while cyclesCount is at most 2, so this reply alone can
                    ' add two dials after the first.
                    If inMsgClear.Contains("لم نتلقى اختيارك في المدة المحددة") Then
                        Application.DoEvents()
                        OutBoxDrop(ExxC, "Restart operation")
                        If cyclesCount <= 2 Then GoTo restart
                    End If
                    If inMsgClear.Contains("سري لتأكيد العم") Then
                        msgTextConf = txtOCPass.Text.Trim
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Threading.Thread.Sleep(1000)
                        Waitt = True
                        Application.DoEvents()
                        GoTo wait
                    End If
                    If inMsgClear.Contains("لديك عملية سحب") Then
                        msgTextConf = "1"
                        com = GetCommandCode(msgTextConf)
                        po.WriteLine(com & vbCr)
                        Waitt = True
                        Threading.Thread.Sleep(1000)
                        Application.DoEvents()
                        GoTo wait
                    End If

                    ' As in the deposit dialogue, the success reply counts only after Waitt has
                    ' been set by an answer sent in this call.
                    If inMsgClear.Contains("لرقم السري صحيح") And Waitt = True Then
                        DisablePort(ExxC)
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("Orange Money balance is not sufficient to perform") Then
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("لا يمكن إتمام العملية") Or inMsgClear.Contains("غير صحيح") Or inMsgClear.Contains("The system is unavailable") Then
                        Application.DoEvents()
                        Exit For
                    End If
                    If inMsgClear.Contains("the maximum allowed amount") Or inMsgClear.Contains("You are not subscribed to the Orange Cash service") Or inMsgClear.Contains("لن يمكنك استخدام هذه الخدمة الان") Or inMsgClear.Contains("number is suspended") Then
                        DisablePort(ExxC)
                        Application.DoEvents()
                        Exit For
                    End If
                    ' Both tests use 5, so timeouts on cycles 1 to 5 redial and a timeout on cycle
                    ' 6 ends polling.
                    If inMsgClear.Contains("Your session has timed out") Then
                        Application.DoEvents()
                        If cyclesCount <= 5 Then
                            OutBoxDrop(ExxC, "Restart Time")
                            If cyclesCount <= 5 Then GoTo restart
                        Else
                            Exit For
                        End If
                    End If
                Else
                    GoTo L2
                End If
            End If

            ' The same fixed sequences as in the deposit dialogue end the call or redial, here
            ' with a limit of five redials.
            If inMsg.Contains("0031003A0020062E062F06450627062A0020064506270644064A0629000A0032003A0020062E062F06450627062A002006270648") Then
                OutBoxDrop(ExxC, "No Request")
                Application.DoEvents()
                Exit For
            End If
            If inMsg.Contains("0644064500200646062A06440642064900200627062E062A064A06270631064300200641064A0020062706440645062F062900200627064406450") Then
                OutBoxDrop(ExxC, "Restart 00")
                Application.DoEvents()
                If cyclesCount <= 5 Then GoTo restart
            End If
L2:
            ' Error texts redial while cyclesCount is at most 5 and end polling after that.
            If inMsg.Contains("+CME ERROR") Or inMsg.Contains("+CUSD: 5") Or inMsg.Contains("unknown") Or inMsg.Contains("retry operation") Then
                If cyclesCount <= 5 Then GoTo restart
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
    ''' Clears the six totals before the scan, so each click sums only the offers found in that
    ''' click. On Error Resume Next lets EnableCntl and the green OK run even if a step fails.
    ''' </summary>
    Private Sub btnOCGiftsCheckConf_Click(sender As Object, e As EventArgs) Handles btnOCGiftsCheckConf.Click
        'error no next
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "check"
        DisableCntl()

        lblGifttotal1.Text = ""
        lblGifttotal2.Text = ""
        lblGifttotal3.Text = ""
        lblGifttotal4.Text = ""
        lblGifttotal5.Text = ""
        lblGifttotal6.Text = ""
        SetUssdOrderOCGIFTSConf()
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"


    End Sub
    ''' <summary>
    ''' Makes seven passes, with C running from 0 to 6, over the six channels. Each pass calls
    ''' ApplyUssdOCGIFTSConf for every ticked channel whose port label is not blank, and the totals
    ''' keep growing across passes.
    ''' </summary>
    Private Sub SetUssdOrderOCGIFTSConf()
        'error no next
        On Error Resume Next
        For C = 0 To 6
            ' With no channel ticked, the loop exits before any port is opened.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit For
            If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort1, lblGifttotal1)
            End If
            If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort2, lblGifttotal2)
            End If
            If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort3, lblGifttotal3)
            End If
            If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort4, lblGifttotal4)
            End If
            If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort5, lblGifttotal5)
            End If
            If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdOCGIFTSConf(lblPort6, lblGifttotal6)
            End If
            ' chkStop is read only after a whole pass, so ticking it takes effect once the current
            ' pass over all channels ends.
            If chkStop.Checked = True Then Exit For
            If C > 6 Then Exit For
        Next C
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Scans the offers menu on one channel: it dials #365#, pages through the menu and accepts
    ''' recognised cashback offers while adding their amounts to EEgifttotal. It redials after each
    ''' accepted offer. The return value is the number of error retries, converted to text.
    ''' </summary>
    Private Function ApplyUssdOCGIFTSConf(ExxC As Label, EEgifttotal As Label) As String
        'error go
        On Error GoTo L2
        Dim po As New System.IO.Ports.SerialPort
        Dim com As String
        Dim inMsg As String
        Dim binMsg() As Byte
        Dim inMsgClear As String
        Dim inMsgbefor As String
        Dim indexcusd As Integer
        Dim msgTextConf As String
        Dim waitNumb As Integer
        po.PortName = ExxC.Text
        If Not po.IsOpen Then po.Open()
        Dim cyclesCount As Integer = 0
        ' Reading once before dialing discards text left in the port buffer, so old replies are
        ' not matched.
        inMsg = po.ReadExisting()
        ' The total is kept across calls, so each pass adds to the sum of earlier passes.

read1:
        ' Each jump back here waits a second, redials #365#, and waits another second before
        ' polling starts.
        Threading.Thread.Sleep(1000)
        msgTextConf = "#365#"
        com = GetCommandCode(msgTextConf)
        po.WriteLine(com & vbCr)
        Threading.Thread.Sleep(1000)
wait:
        ' Here the loop makes 31 polls of 700 ms, about 21.7 seconds, and does not read chkStop.
        For x = 0 To 30
            Application.DoEvents()
            Threading.Thread.Sleep(700)

            inMsg = po.ReadExisting()
            If Val(txt205.Text) = 205 And Len(inMsg) >= 2 Then
                txtInfo.Text = inMsg & vbCrLf & txtInfo.Text
            End If
            If inMsg.Contains("+CUSD:") Then
                If inMsg.IndexOf(",", inMsg.IndexOf("+CUSD:")) < 0 Then GoTo L1

                ' Status 0 is located first; otherwise the position of status 1 is used.
                If inMsg.Contains("+CUSD: 0") Then
                    indexcusd = inMsg.IndexOf("+CUSD: 0")
                Else
                    indexcusd = inMsg.IndexOf("+CUSD: 1")
                End If

                ' Nine characters skip "+CUSD: ", the status digit and its comma, leaving the
                ' opening quote, which the quote trims after the cut remove.
                inMsgClear = inMsg.Substring(indexcusd + 9, inMsg.Length - indexcusd - 9)
                inMsgClear = inMsgClear.Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                indexcusd = inMsgClear.IndexOf(",")
                inMsgClear = inMsgClear.Substring(0, indexcusd).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                inMsgClear = inMsgClear.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' An empty payload makes Substring(0, 1) throw, which ends the call through L2.
                If inMsgClear.Substring(0, 1) = "0" Then
                    binMsg = StrToByteArray(inMsgClear)
                    inMsgClear = System.Text.Encoding.BigEndianUnicode.GetString(binMsg)
                Else
                    inMsgClear = encoding_mod.Decode7Bit(inMsgClear)
                End If
                OutBoxDrop(ExxC, inMsgClear)
                ' The offers entry in the menu is chosen with 5.
                If inMsgClear.Contains("عروض اورنج كاش") Then
                    msgTextConf = "5"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                ' Each recognised offer adds its cashback and is accepted. For example, an empty
                ' label reads as 0 through Val and becomes "5", and a later 10 offer makes it
                ' "15". These jumps to read1 do not count toward the retry limit.
                If inMsgClear.Contains("حول من علي المحفظة  ب100 جنية واكسب 5 جنية كاش باك") Then

                    EEgifttotal.Text = Val(EEgifttotal.Text) + 5
                    msgTextConf = "1"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo read1
                End If
                If inMsgClear.Contains("ودع ب100 جنية واكسب 10 جنية كاش باك") Then

                    EEgifttotal.Text = Val(EEgifttotal.Text) + 10
                    msgTextConf = "1"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo read1
                End If
                ' This offer is accepted with 2 instead of 1, and it adds 10 to the total.
                If inMsgClear.Contains("حول من علي المحفظة ب1000 جنية واكسب 10 جنية كاش باك") Then
                    EEgifttotal.Text = Val(EEgifttotal.Text) + 10
                    msgTextConf = "2"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo read1
                End If
                ' A menu page showing one of these entries is answered with that entry's number.
                If inMsgClear.Contains("2:التالى") Then
                    msgTextConf = "2"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                If inMsgClear.Contains("3:التالى") Then
                    msgTextConf = "3"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                If inMsgClear.Contains("4:التالى") Then
                    msgTextConf = "4"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                If inMsgClear.Contains("5:التالى") Then
                    msgTextConf = "5"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                If inMsgClear.Contains("2:التالى") Then
                    msgTextConf = "2"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    GoTo wait
                End If
                ' Reaching the main menu sends 00, disables the port and ends the scan.
                If inMsgClear.Contains("القائمة الرئيسية") Then
                    msgTextConf = "00"
                    com = GetCommandCode(msgTextConf)
                    po.WriteLine(com & vbCr)
                    Threading.Thread.Sleep(500)
                    DisablePort(ExxC)

                    Application.DoEvents()
                    Exit For
                End If
                ' A no-offers reply disables the port and ends the scan.
                If inMsgClear.Contains("ا يوجد عروض متاحه في الوقت الح") Then
                    DisablePort(ExxC)
                    Application.DoEvents()
                    Exit For
                End If
                If inMsgClear.Contains("مبروك! كسبت ") And inMsgClear.Contains("وميجا انترنت") Then
                    DisablePort(ExxC)

                    Application.DoEvents()
                    Exit For
                End If
                If inMsgClear.Contains("ودع  ب150 جنية واكسب 250 وحدة هدية") Then
                    DisablePort(ExxC)

                    Application.DoEvents()
                    Exit For
                End If
                ' Cannot-complete or no-choice replies end the scan without disabling the port, so
                ' a later pass tries the channel again.
                If inMsgClear.Contains("عفواّ لا يمكننا استكمال طلبك الأن, برجاء المحاولة مرة") Or inMsgClear.Contains("م نتلقى اختيارك في المدة المحددة") Then
                    Application.DoEvents()
                    Exit For
                End If

L1:

                ' Lines whose +CUSD has no comma, and replies that match no text above, fall
                ' through to the retry check below.
                Application.DoEvents()
            End If
            ' Unknown, status 2 and retry texts redial while cyclesCount is 0 to 4, so there are
            ' at most five extra dials. At a count of 5, polling just continues until the loop
            ' ends.
            If inMsg.Contains("unknown") Or inMsg.Contains("+CUSD: 2") Or inMsg.Contains("retry operation") Then
                If cyclesCount <= 4 Then
                    cyclesCount = cyclesCount + 1

                    GoTo read1
                Else
                End If
            End If
            Application.DoEvents()
        Next x
L2:
        po.Close()
        po.Dispose()
        po = Nothing
        Application.DoEvents()
        ' The Integer count is converted to String by the function's return type.
        Return cyclesCount
    End Function

    ''' <summary>
    ''' Collects each number exactly 11 characters long, prepending each one, so lblNum6 comes
    ''' first. For example, if only 1 and 3 qualify, the text is lblNum3 then lblNum1, each followed
    ''' by CRLF.
    ''' </summary>
    Private Sub btnCC_Click(sender As Object, e As EventArgs) Handles btnCC.Click
        Dim tempStr As String = ""
        If lblNum1.Text.Length = 11 Then tempStr = lblNum1.Text & vbCrLf & tempStr
        If lblNum2.Text.Length = 11 Then tempStr = lblNum2.Text & vbCrLf & tempStr
        If lblNum3.Text.Length = 11 Then tempStr = lblNum3.Text & vbCrLf & tempStr
        If lblNum4.Text.Length = 11 Then tempStr = lblNum4.Text & vbCrLf & tempStr
        If lblNum5.Text.Length = 11 Then tempStr = lblNum5.Text & vbCrLf & tempStr
        If lblNum6.Text.Length = 11 Then tempStr = lblNum6.Text & vbCrLf & tempStr
        txtInfo.Text = "OK in Clipboard"
        ' The message is shown even when nothing qualified, but the clipboard is set only when
        ' some text was collected.
        If tempStr <> "" Then Clipboard.SetText(tempStr)
    End Sub

    Private Sub lblOCvsub_Click(sender As Object, e As EventArgs) Handles lblOCvsub.Click
        ' Steps down only from 5 or more, so the value never goes below 0: 7 becomes 2, while 3
        ' stays 3.
        If Val(txtOCTopValue.Text) >= 5 Then txtOCTopValue.Text = Val(txtOCTopValue.Text) - 5
    End Sub

    Private Sub lblOCvPlus_Click(sender As Object, e As EventArgs) Handles lblOCvPlus.Click
        ' Val reads only a leading number, so "abc" is read as 0 and becomes 5.
        txtOCTopValue.Text = Val(txtOCTopValue.Text) + 5
    End Sub

End Class
