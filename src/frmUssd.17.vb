' Drives GSM modems over serial ports with AT+CUSD commands to run USSD menus on up to six SIM
' channels: reading a balance, claiming offered gifts, and renewing a bundle. Each worker opens
' its own SerialPort named by a port label, writes a line built by GetCommandCode, then polls
' ReadExisting every 500 ms. It cuts the quoted payload out of each +CUSD reply, decodes it as
' big-endian UCS2 or through Decode7Bit, logs it with OutBoxDrop and picks the next menu answer
' from marker text. The round-robin drivers visit channels 1 to 6 in order, and workers uncheck a
' channel's box to retire it. chkStop is polled between channels, and Application.DoEvents keeps
' the form responsive through the blocking sleeps.
Imports System.IO.Ports
Imports System.Text
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Shared gift-path state: GetTypeOfmessage clears it and sets it from the parsed menu line,
    ''' and SetUssdOrderVcGiftX overwrites it with 20 or 10 when the answered reply shows a paired
    ''' 10+10 or 5+5 offer.
    ''' </summary>
    Dim PassGiftValue As Integer
    ''' <summary>
    ''' Set back to zero at the start of every gift run by btnRun02_Click.
    ''' </summary>
    Dim retrychargenobalcount As Integer

    ''' <summary>
    ''' When checked, a channel may run even if the following channel's number label is empty;
    ''' channel 6 runs only when this is checked.
    ''' </summary>
    Friend WithEvents ckUseNextMain As System.Windows.Forms.CheckBox

    ''' <summary>
    ''' Returns the parsed balance as text, "E" for the listed failure replies, or "#" when nothing
    ''' usable arrives in time or an error jumps to L0.
    ''' </summary>
    Private Function GetBalVCMS(ByVal Exxc As Label) As String
        ' Any runtime error skips to L0, which closes the port and returns nsCod, still "#" unless
        ' Lbl_ExitFun_Bal was reached first.
        On Error GoTo L0
        Dim STR1, STR2, STR22, nsCod, nsCodX, CDD, SS, SV As String
        Dim ibal As Double
        Dim bytesDcd As Byte()
        Dim sLen As Integer
        ' A new SerialPort with default settings on every call; it is closed and disposed at L0 on
        ' every exit path.
        Dim GbVc As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort()
        GbVc.PortName = Exxc.Text
        If GbVc.IsOpen Then
        Else
            GbVc.Open()
        End If
        ' Both start as "#", which is what a timeout or an error returns.
        nsCod = "#"
        nsCodX = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Application.DoEvents()
        ' AT+CUSD=0 is sent with a short pause before the balance request is dialed.
        STR1 = "AT+CUSD=0"
        GbVc.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(500)
        CDD = "*7070#"
        ' The AT line for the USSD code comes from GetCommandCode and is written with a trailing
        ' CR.
        STR1 = GetCommandCode(CDD)
        GbVc.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(1000)
        Application.DoEvents()
        ibal = 0
' Poll loop: each pass waits 500 ms and reads whatever the modem has buffered.
lbl_Read_VC:
        Threading.Thread.Sleep(500)
        STR2 = GbVc.ReadExisting()
        ' Typing 205 into txt205 turns on a raw trace of every read of two or more characters into
        ' txtInfo, newest first.
        If Val(txt205.Text) = 205 And Len(STR2) >= 2 Then
            txtInfo.Text = STR2 & vbCrLf & txtInfo.Text
        End If
        If STR2.Contains("+CUSD:") Then
            sLen = STR2.IndexOf("+CUSD:")
            ' Starting 9 characters after the match skips "+CUSD: ", the status digit and its
            ' comma; the trims then strip quotes, a stray "o" and line breaks.
            STR22 = STR2.Substring(sLen + 9, STR2.Length - sLen - 9).Trim.Trim("o").Trim(vbCr).Trim(vbCrLf).Trim

            ' The payload ends at the comma before the data-coding field; with no comma IndexOf
            ' gives -1, Substring throws and On Error returns "#".
            sLen = STR22.IndexOf(",")
            SS = STR22.Substring(0, sLen).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            SS = SS.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            ' A payload starting with "0" goes through StrToByteArray and is decoded as big-endian
            ' UTF-16; any other payload goes to Decode7Bit.
            If SS.Substring(0, 1) = "0" Then
                bytesDcd = StrToByteArray(SS)
                SV = Encoding.BigEndianUnicode.GetString(bytesDcd)
            Else
                SV = Decode7Bit(SS)
            End If
            ' Every decoded reply is logged against this port before it is matched.
            OutBoxDrop(Exxc, SV)
            ' When the reply holds the marker الحالي, the number after it becomes the result and
            ' polling stops.
            If SV.Contains("الحالي") Then
                sLen = SV.IndexOf("الحالي")
                ' Takes 10 characters starting one past the end of the marker word, and Val stops
                ' at the first non-numeric character. If fewer than 10 characters remain,
                ' only those are read.
                nsCodX = Val(Mid(SV, sLen + 8, 10).Trim(Chr(34)))
                GoTo Lbl_ExitFun_Bal

            ElseIf SV.Contains("ادخلته غير صحيح") Then
                ' This wording and the next one end the call with "E".
                nsCodX = "E"
                GoTo Lbl_ExitFun_Bal

            ElseIf SV.Contains("لا يمكن إتمام العملية بسب") Then
                nsCodX = "E"
                GoTo Lbl_ExitFun_Bal
            End If
        End If


        ' These checks run on the raw reply, so they match the undecoded UCS2 hex form; a match
        ' answers the menu with option 5 and sets ibal back to 0, so the read budget starts over.
        If STR2.Contains("003100200627064A062F06270639000A003200200633062D0628000A003300200634062D0646000A00340020062F06410") Then
            CDD = "5"
            STR1 = GetCommandCode(CDD)
            GbVc.WriteLine(STR1 & vbCr)
            Threading.Thread.Sleep(1000)
            ibal = 0
        End If

        ' On this menu the password typed in txtPassMs is sent as the answer, and the read budget
        ' restarts.
        If STR2.Contains("0644064406270633062A06450631062706310020064506460020064106360644064300200627062F062E0644002006310642064506430") Then
            CDD = txtPassMs.Text
            STR1 = GetCommandCode(CDD)
            GbVc.WriteLine(STR1 & vbCr)
            Threading.Thread.Sleep(1000)
            ibal = 0
        End If


        ' This reply makes the code dial *7070# again; ibal is not reset here.
        If STR2.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C") Then
            CDD = "*7070#"
            STR1 = GetCommandCode(CDD)
            GbVc.WriteLine(STR1 & vbCr)
            Threading.Thread.Sleep(1000)
            Application.DoEvents()

        End If

        ' This reply ends the call with "E".
        If STR2.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
            nsCodX = "E"
            GoTo Lbl_ExitFun_Bal

        End If

        Application.DoEvents()
        ' ibal counts reads since its last reset: up to 21 reads, about 10.5 s plus command
        ' pauses, before falling through with "#".
        ibal = ibal + 1
        If ibal <= 20 Then GoTo lbl_Read_VC
Lbl_ExitFun_Bal:
        ' nsCodX holds "E", "#" or the Double from Val turned into text, so 12.5 comes back as
        ' "12.5".
        nsCod = nsCodX
L0:
        GbVc.Close()
        GbVc.Dispose()
        GbVc = Nothing
        Application.DoEvents()
        Return nsCod
    End Function
    ''' <summary>
    ''' Finds the response box paired with the port label equal to eIndex and returns 10 or 5 from
    ''' the amount it holds. "10 جنيه" is checked first, and a text such as "15 جنيه" also matches
    ''' the 5 case. With no matching port or amount the function falls through and returns 0, the
    ''' Integer default.
    ''' </summary>
    Private Function GetGiftValueFromOutbox(ByVal eIndex As Label) As Integer
        If eIndex.Text = lblPort1.Text Then
            If txtRet01.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet01.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If

        If eIndex.Text = lblPort2.Text Then
            If txtRet02.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet02.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If

        If eIndex.Text = lblPort3.Text Then
            If txtRet03.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet03.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If
        If eIndex.Text = lblPort4.Text Then
            If txtRet04.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet04.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If
        If eIndex.Text = lblPort5.Text Then
            If txtRet05.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet05.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If
        If eIndex.Text = lblPort6.Text Then
            If txtRet06.Text.Contains("10 جنيه") Then
                Return 10
            ElseIf txtRet06.Text.Contains("5 جنيه") Then
                Return 5
            End If
        End If
    End Function
    ''' <summary>
    ''' One handler for three buttons. License level below 6 blocks the feature; at 7 or above
    ''' chkGetgift must also be checked, while level 6 runs without it. lblPort1 must already be
    ''' filled by reading the ports, and controls stay disabled for the whole blocking run.
    ''' </summary>
    Private Sub btnRun02_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRun02.Click, btnRun02Nm.Click, btnRun02NmDwl.Click
        If MysqlConn.MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If chkGetgift.Checked = False And MysqlConn.MainProgLic >= 7 Then
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Getting Gifts"
        DisableCntl()
        retrychargenobalcount = 0
        Application.DoEvents()
        SetUssdOrderVcGift()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Round-robin gift driver: each pass visits channels 1 to 6 in order and runs
    ''' SetUssdOrderVcGiftX on each eligible one.
    ''' </summary>
    Private Sub SetUssdOrderVcGift()
        ' An error anywhere resumes at the next statement, so a failing channel does not end the
        ' pass.
        On Error Resume Next
        ' ic365 counts passes: on pass 4 a visited channel gets ResetUssdCodeVC first, and on
        ' passes 8, 12 and 15 ResetUssdCode.
        Dim ic365 As Integer = 0
L2016:
        ic365 = ic365 + 1
        ' The run ends once every channel box is unchecked, which the worker does when a channel
        ' gets a decoded reply.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            Exit Sub
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        ' A channel needs its own number, its box checked, and either the next channel's number or
        ' ckUseNextMain.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And (lblNum2.Text.Trim <> "" Or ckUseNextMain.Checked = True) Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort1)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort1)
            End If
            SetUssdOrderVcGiftX(lblPort1, chkCh1)
            ' Retiring a channel sets the pass counter back to 0, so the remaining channels get a
            ' fresh set of passes and the reset steps come round again.
            If chkCh1.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And (lblNum3.Text.Trim <> "" Or ckUseNextMain.Checked = True) Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort2)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort2)
            End If
            SetUssdOrderVcGiftX(lblPort2, chkCh2)
            If chkCh2.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And (lblNum4.Text.Trim <> "" Or ckUseNextMain.Checked = True) Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort3)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort3)
            End If
            SetUssdOrderVcGiftX(lblPort3, chkCh3)
            If chkCh3.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And (lblNum5.Text.Trim <> "" Or ckUseNextMain.Checked = True) Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort4)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort4)
            End If
            SetUssdOrderVcGiftX(lblPort4, chkCh4)
            If chkCh4.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And (lblNum6.Text.Trim <> "" Or ckUseNextMain.Checked = True) Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort5)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort5)
            End If
            SetUssdOrderVcGiftX(lblPort5, chkCh5)
            If chkCh5.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        ' There is no seventh channel, so channel 6 depends on ckUseNextMain alone.
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And ckUseNextMain.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort6)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort6)
            End If
            SetUssdOrderVcGiftX(lblPort6, chkCh6)
            If chkCh6.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If

        ' Unless a channel retires, the run stops after pass 11, so passes 12 and 15 are reached
        ' only after ic365 has been set back to 0.
        If ic365 > 10 Then Exit Sub
        GoTo L2016
    End Sub

    ''' <summary>
    ''' Claims one channel's gift by dialing *9*300# and answering the menu; EErd is that channel's
    ''' checkbox. Every exit, including errors, goes through L2, which closes the port.
    ''' </summary>
    Private Sub SetUssdOrderVcGiftX(ByVal Exxc As Label, ByVal EErd As CheckBox)
        On Error GoTo L2
        Dim STR1, STR2, STR22, CDD, SS, SV As String
        Dim il As Integer = 0

        Dim sAutoGiftValue As String
        Dim bytesDcd As Byte()
        Dim ibal, iNoOfTimes, icomputegift As Integer
        Dim GbVc5 As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort()
        GbVc5.PortName = Exxc.Text
        If GbVc5.IsOpen Then
        Else
            GbVc5.Open()
        End If
        lblProgress.Text = "Get Gift " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        iNoOfTimes = 0
        AutoRes = 0
        ' The first read discards leftover modem output, so the polls see only replies to this
        ' dial.
        STR2 = GbVc5.ReadExisting()
' One dial attempt per pass here; the fifth pass leaves through L2 without dialing.
L2280:
        iNoOfTimes = iNoOfTimes + 1
        If iNoOfTimes >= 5 Then GoTo L2
        CDD = "*9*300#"
        STR1 = GetCommandCode(CDD)
        GbVc5.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(500)
        Application.DoEvents()
        ibal = 0
        ' Per-attempt state: icomputegift 100 means no menu choice has been made yet.
        sAutoGiftValue = ""
        icomputegift = 100
        il = 0
L1907:
        lblProgress.Text = "Get Gift  " & GetNumberByPort(Exxc.Text) & "(" & iNoOfTimes & ")"
        Threading.Thread.Sleep(500)
        STR2 = GbVc5.ReadExisting()
        If Val(txt205.Text) = 205 And Len(STR2) >= 2 Then
            txtInfo.Text = STR2 & vbCrLf & txtInfo.Text
        End If
        If STR2.Contains("+CUSD: ") Then
            STR22 = STR2
            ibal = STR2.IndexOf("+CUSD: ")
            ' Starting 10 characters after "+CUSD: " also skips the status digit, the comma and
            ' the opening quote.
            STR22 = STR2.Substring(ibal + 10, STR2.Length - ibal - 10).Trim.Trim("o").Trim(vbCr).Trim(vbCrLf).Trim

            ibal = STR22.IndexOf(",")
            SS = STR22.Substring(0, ibal).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            SS = SS.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            ' Payloads of three characters or fewer are not decoded and go straight to the status
            ' checks at L1.
            If SS.Length <= 3 Then GoTo L1
            If SS.Substring(0, 1) = "0" Then
                bytesDcd = StrToByteArray(SS)
                SV = Encoding.BigEndianUnicode.GetString(bytesDcd)
            Else
                SV = Decode7Bit(SS)
            End If

            OutBoxDrop(Exxc, SV)
            Application.DoEvents()


            ' A reply containing "Service" ends the claim without unchecking the channel.
            If SV.Contains("Service") Then
                Application.DoEvents()
                GoTo L2
            End If


            ' Any other decoded reply retires the channel, whatever the menu outcome.
            EErd.Checked = False


            ' il selects the parser: GetTypeOfmessage for the first reply; when il is 1 or 2 and
            ' the first 8 characters hold "فلوس", the stored earlier message goes to
            ' GetTypeOfmessageLast2 or Last3. A reply shorter than 8 characters makes Substring
            ' throw, and On Error exits through L2.
            If il = 0 Then
                icomputegift = GetTypeOfmessage(SV)
            ElseIf il = 1 Then
                If SV.Substring(0, 8).Contains("فلوس") Then
                    icomputegift = GetTypeOfmessageLast2(sAutoGiftValue)
                Else
                    icomputegift = GetTypeOfmessage(SV)
                End If

            ElseIf il = 2 Then
                If SV.Substring(0, 8).Contains("فلوس") Then
                    icomputegift = GetTypeOfmessageLast3(sAutoGiftValue)
                Else
                    icomputegift = GetTypeOfmessage(SV)
                End If
            End If
            ' With ckTrans checked, a reply with no recognised choice is answered with the option
            ' typed in txtCHS.
            If ckTrans.Checked = True And icomputegift = 100 Then icomputegift = Val(txtCHS.Text)
            ' Choice 0: answer "1", keep the message in sAutoGiftValue, wait 2 s, throw away the
            ' buffered output and dial again from L2280.
            If icomputegift = 0 Then
                STR1 = "1"
                CDD = GetCommandCode(STR1)
                GbVc5.WriteLine(CDD & vbCr)
                il = 1 + il
                sAutoGiftValue = SV
                Threading.Thread.Sleep(2000)
                STR2 = GbVc5.ReadExisting()
                STR2 = ""
                GoTo L2280
            ElseIf icomputegift < 99 Then
                ' Any choice below 99 is sent as the menu answer, then the confirmation text is
                ' logged, Inc_Gift_Count runs for this port, and the claim ends after 1.5 s.
                STR1 = icomputegift.ToString()
                CDD = GetCommandCode(STR1)
                GbVc5.WriteLine(CDD & vbCr)


                If SV.Contains("ك 10ج + 10ج فلو") Then
                    PassGiftValue = 20
                    Application.DoEvents()
                End If
                If SV.Contains("ك 5ج + 5ج فلو") Then
                    PassGiftValue = 10
                    Application.DoEvents()
                End If
                OutBoxDrop(Exxc, "تاكيد استقبال الهدايا")
                Inc_Gift_Count(Exxc)
                Threading.Thread.Sleep(1500)
                GoTo L2
            Else

                ' A choice of 99 or more sends nothing and keeps polling.
                Application.DoEvents()
            End If
        End If
' Status checks on the raw reply, reached after each read that did not finish or redial above.
L1:

        ' On either of these two markers the channel is unchecked and the claim ends.
        If (STR2.Contains("0639064106480627064B0020064406270020064A0648062C062F00200647062F0627064A06270020064406470630")) Then
            OutBoxDrop(Exxc, "عفواً لا يوجد هدايا لهذا الرقم")
            EErd.Checked = False
            Application.DoEvents()

            GoTo L2

        End If

        If STR2.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
            EErd.Checked = False
            Application.DoEvents()
            GoTo L2

        End If

        ' This marker ends the claim only while the held choice is not 0.
        If icomputegift <> 0 And STR2.Contains("064506280631064806430020062A0645002006270633062A06440627064500A0" &
                 "0647062F064A062A0643002006450646002006410648062F062706410648064600200643062706340020") Then
            EErd.Checked = False
            Application.DoEvents()
            GoTo L2

        End If

        ' Retry wordings, in readable text, packed form and UCS2 hex, trigger a redial while
        ' iNoOfTimes is at most 4; otherwise polling goes on.
        If STR2.Contains("برجاء المحاولة في وقت لاحق") Or STR2.Contains("retry operation") Or
            STR2.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Or
            STR2.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
            Application.DoEvents()
            If iNoOfTimes <= 4 Then
                GoTo L2280
            End If
        End If

        ' Modem errors and a "+CUSD: 5" status are retried the same way.
        If STR2.Contains("CME ERROR: unknown") Or STR2.Contains("CUSD: 5") Or
           STR2.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
            Application.DoEvents()
            If iNoOfTimes <= 4 Then
                GoTo L2280
            End If
        End If

        Application.DoEvents()

        ibal = ibal + 1
        If ibal <= 10 Then GoTo L1907
        ' When polling runs out, "10" is sent as a USSD string with AT+CUSD=1 and data coding 15
        ' before the port is closed.
        CDD = "10"
        STR1 = "AT+CUSD=1," & Chr(34) & CDD & Chr(34) & ",15"
        GbVc5.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(1000)
L2:
        GbVc5.Close()
        GbVc5.Dispose()
        GbVc5 = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Maps a gift-menu message to the option to send and sets PassGiftValue: 1 with value 50 for
    ''' the wallet-50 wording, otherwise the leading digit of the last line before "فلوس", and 100
    ''' when neither marker is present.
    ''' </summary>
    Private Function GetTypeOfmessage(ByVal EEr As String) As Integer

        ' Cleared first, so a message without "فلوس" leaves 0.
        PassGiftValue = 0
        If EEr.Contains(" جنيه فلوس على محفظتك 50") Then

            PassGiftValue = "50"
            Return 1
        ElseIf EEr.Contains("فلوس") Then 'انت ربحت ٤ جنيه 


            Dim iCoin As Integer = EEr.IndexOf("فلوس")
            ' Keeps only the text before "فلوس"; the two loops then cut everything up to the last
            ' CRLF and the last LF, leaving the final menu line.
            EEr = EEr.Substring(0, iCoin).Trim
            iCoin = EEr.IndexOf(vbCrLf)
            Do Until iCoin < 0
                EEr = EEr.Substring(iCoin, EEr.Length - iCoin).Trim(vbCr).Trim(vbCrLf).Trim
                iCoin = EEr.IndexOf(vbCrLf)
            Loop
            iCoin = EEr.IndexOf(vbLf)
            Do Until iCoin < 0
                EEr = EEr.Substring(iCoin, EEr.Length - iCoin).Trim(vbLf).Trim(vbCr).Trim
                iCoin = EEr.IndexOf(vbLf)
            Loop

            ' The first character is the option digit and characters 2 to 7 go through Val: "3-15
            ' جنيه" gives option 3 and Val("15 جني") = 15. A line under 8 characters or a leading
            ' non-digit throws, and the caller's On Error handler takes over.
            Dim icr = CInt(EEr.Substring(0, 1))
            EEr = EEr.Substring(2, 6)
            PassGiftValue = Val(EEr)

            Return Val(icr)

        ElseIf EEr.Contains("مزيد") Then
            ' Both remaining cases return 100, which the caller treats as no choice yet.
            Return 100
        Else
            Return 100
        End If
    End Function

    ''' <summary>
    ''' Same round-robin as the gift driver but runs SetUssdOrderVc365XBaka, needs no next-channel
    ''' number, and allows 16 passes, so the pass-15 reset is reached even if no channel retires.
    ''' </summary>
    Private Sub SetUssdOrderVc365Baka()
        On Error Resume Next
        Dim ic365 As Integer = 0
L2016:
        ic365 = ic365 + 1
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            Exit Sub
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort1)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort1)
            End If
            SetUssdOrderVc365XBaka(lblPort1, chkCh1)
            If chkCh1.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort2)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort2)
            End If
            SetUssdOrderVc365XBaka(lblPort2, chkCh2)
            If chkCh2.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort3)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort3)
            End If
            SetUssdOrderVc365XBaka(lblPort3, chkCh3)
            If chkCh3.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort4)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort4)
            End If
            SetUssdOrderVc365XBaka(lblPort4, chkCh4)
            If chkCh4.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort5)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort5)
            End If
            SetUssdOrderVc365XBaka(lblPort5, chkCh5)
            If chkCh5.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            If ic365 = 4 Then
                ResetUssdCodeVC(lblPort6)
            End If
            If ic365 = 8 Or ic365 = 12 Or ic365 = 15 Then
                ResetUssdCode(lblPort6)
            End If
            SetUssdOrderVc365XBaka(lblPort6, chkCh6)
            If chkCh6.Checked = False Then ic365 = 0
        End If
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If ic365 > 15 Then Exit Sub
        GoTo L2016
    End Sub


    ''' <summary>
    ''' Runs the *365# menu on one port, answering with "1" or "2" until the request is taken or the
    ''' channel is given up. Every exit, including errors, reaches L1, which cancels the USSD
    ''' session and closes the port.
    ''' </summary>
    Private Sub SetUssdOrderVc365XBaka(ByVal Exxc As Label, ByVal EErd As CheckBox)
        On Error GoTo L1
        Dim STR1, STR2, STR22, CDD, SS, SV As String
        Dim il As Integer = 0
        Dim iPos As Integer = 0
        Dim il205 As Integer = 0
        Dim bytesDcd As Byte()
        Dim iNoOfTimes, sAutoCho As Integer
        Dim GbVc5 As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort()
        GbVc5.PortName = Exxc.Text
        If GbVc5.IsOpen Then
        Else
            GbVc5.Open()
        End If
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        iNoOfTimes = 0
        AutoRes = 0
        ' Discards buffered output before dialing.
        STR2 = GbVc5.ReadExisting()
        iNoOfTimes = iNoOfTimes + 1

        lblProgress.Text = "365/baka " & Exxc.Text & "(" & iNoOfTimes & ")"
        Application.DoEvents()
        il = 0
        sAutoCho = 100
        If iNoOfTimes >= 10 Then GoTo L1
        CDD = "*365#"
        STR1 = GetCommandCode(CDD)
        GbVc5.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(500)
        ' Polls every 500 ms; il counts reads without a +CUSD reply and il205 counts how many
        ' times option 2 has been sent.
        Do
            Threading.Thread.Sleep(500)
            STR2 = GbVc5.ReadExisting()
            If Val(txt205.Text) = 205 And Len(STR2) >= 2 Then
                txtInfo.Text = STR2 & vbCrLf & txtInfo.Text
            End If
            If STR2.Contains("+CUSD: ") Then
                STR22 = STR2
                iPos = STR2.IndexOf("+CUSD: ")
                ' Same 10-character skip past the prefix, status, comma and opening quote.
                STR22 = STR2.Substring(iPos + 10, STR2.Length - iPos - 10).Trim.Trim("o").Trim(vbCr).Trim(vbCrLf).Trim

                iPos = STR22.IndexOf(",")
                SS = STR22.Substring(0, iPos).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                SS = SS.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' Short payloads are handed to the status checks under next_1.
                If SS.Length <= 3 Then GoTo next_1
                If SS.Substring(0, 1) = "0" Then
                    bytesDcd = StrToByteArray(SS)
                    SV = Encoding.BigEndianUnicode.GetString(bytesDcd)
                Else
                    SV = Decode7Bit(SS)
                End If


                OutBoxDrop(Exxc, SV)
                Application.DoEvents()


                If SV.Contains("Service") Then
                    Application.DoEvents()
                    Exit Do
                End If


                ' The bundles-menu text and the renewal-offer text are both answered with "1".
                If SV.Contains("الباقات") Then
                    STR1 = "1"
                    CDD = GetCommandCode(STR1)
                    GbVc5.WriteLine(CDD & vbCr)
                    Threading.Thread.Sleep(800)
                ElseIf SV.Contains("جدد باقتك ب17.5 جنيه لمدة شهر") Then
                    STR1 = "1"
                    CDD = GetCommandCode(STR1)
                    GbVc5.WriteLine(CDD & vbCr)
                    Threading.Thread.Sleep(800)
                ElseIf SV.Contains("جاري تنفيذ طلبك") Then
                    ' Once this reply arrives, DisablePort runs and the PaleTurquoise colour marks
                    ' the port, and the channel stays checked.
                    DisablePort(Exxc)
                    Exxc.BackColor = Color.PaleTurquoise
                    Application.DoEvents()
                    Exit Do
                ElseIf il205 >= 3 Then
                    ' After option 2 has been sent three times, the next unrecognised reply
                    ' retires the channel.
                    Application.DoEvents()
                    EErd.Checked = False
                    Exit Do
                Else
                    ' Any other menu is answered with "2".
                    sAutoCho = 2
                    il205 = il205 + 1
                    STR1 = sAutoCho.ToString()
                    CDD = GetCommandCode(STR1)
                    GbVc5.WriteLine(CDD & vbCr)
                    Threading.Thread.Sleep(800)
                End If

            Else
next_1:
                ' Retry or error markers end the loop at once; this method does not redial.
                If STR2.Contains("retry operation") Or
                STR2.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Or
                STR2.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
                    Application.DoEvents()
                    Exit Do
                End If

                If STR2.Contains("CME ERROR: unknown") Or STR2.Contains("CUSD: 5") Or
                STR2.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
                    Application.DoEvents()
                    Exit Do
                End If
                Application.DoEvents()
                ' After 21 reads with no +CUSD reply the loop gives up.
                il = il + 1
                If il > 20 Then Exit Do
            End If
        Loop
L1:
        ' AT+CUSD=2 cancels any open USSD session, so the next command on this modem does not land
        ' inside an old menu.
        STR1 = "AT+CUSD=2"
        GbVc5.WriteLine(STR1 & vbCr)
        Threading.Thread.Sleep(1000)

        GbVc5.Close()
        GbVc5.Dispose()
        GbVc5 = Nothing
        Application.DoEvents()
    End Sub


End Class
