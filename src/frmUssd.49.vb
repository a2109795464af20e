' Drives up to six serial-port modems, one per channel; each channel has a port label, a number
' label, a checkbox and a reply text box on the form. A USSD request runs in two passes. The set
' pass only writes the command. The get pass writes it again, polls the port for a +CUSD reply,
' decodes the reply and colours the reply box by matching known reply texts. SMS sending builds
' PDUs, writes them with AT+CMGS and polls for the modem's result. Each serial method opens its
' own SerialPort from the label text and closes it before returning, so channels are handled one
' after another on the UI thread, which Application.DoEvents keeps responsive.
Imports System.Threading
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports System.Text
Imports DraveTo.SMS.Encoder.SMS


Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one USSD string on every checked channel that has a port, for up to six rounds: the
    ''' jump back happens while vue &lt;= 5, so vue takes the values 1 through 6. Errors are ignored
    ''' and execution continues with the next statement.
    ''' </summary>
    Private Sub ApplyUssdCodeTOport(Ussdstr As String)
        On Error Resume Next
        Dim UssdCode = Ussdstr
        Dim vue As Integer


        vue = 0

AA:
        vue = vue + 1

        ' The get step unchecks a channel once it has decoded a reply, so this exit ends the
        ' rounds as soon as every channel has answered. It also ends the method at once when no
        ' channel was checked.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And
           chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then

            Exit Sub
        End If

        If Not lblPort1.Text.Trim = "" And chkCh1.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort1, UssdCode, txtRet01, lblNum1)
        End If
        If Not lblPort2.Text.Trim = "" And chkCh2.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort2, UssdCode, txtRet02, lblNum2)
        End If
        If Not lblPort3.Text.Trim = "" And chkCh3.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort3, UssdCode, txtRet03, lblNum3)
        End If
        If Not lblPort4.Text.Trim = "" And chkCh4.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort4, UssdCode, txtRet04, lblNum4)
        End If
        If Not lblPort5.Text.Trim = "" And chkCh5.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort5, UssdCode, txtRet05, lblNum5)
        End If
        If Not lblPort6.Text.Trim = "" And chkCh6.Checked = True Then
            ApplyUssdCodesPCJetSet(lblPort6, UssdCode, txtRet06, lblNum6)
        End If
        ' All set writes go out first. This half-second pause gives the modems time before the get
        ' pass, which writes the command again and then reads.
        Thread.Sleep(500)
        If Not lblPort1.Text.Trim = "" And chkCh1.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort1, UssdCode, txtRet01, lblNum1, chkCh1)
        End If
        If Not lblPort2.Text.Trim = "" And chkCh2.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort2, UssdCode, txtRet02, lblNum2, chkCh2)
        End If
        If Not lblPort3.Text.Trim = "" And chkCh3.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort3, UssdCode, txtRet03, lblNum3, chkCh3)
        End If
        If Not lblPort4.Text.Trim = "" And chkCh4.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort4, UssdCode, txtRet04, lblNum4, chkCh4)
        End If
        If Not lblPort5.Text.Trim = "" And chkCh5.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort5, UssdCode, txtRet05, lblNum5, chkCh5)
        End If
        If Not lblPort6.Text.Trim = "" And chkCh6.Checked = True Then
            ApplyUssdCodesPCJetGet(lblPort6, UssdCode, txtRet06, lblNum6, chkCh6)
        End If

        Application.DoEvents()
        If vue <= 5 Then GoTo AA
    End Sub
    ''' <summary>
    ''' Writes the USSD command once to the modem on the label's port and reads nothing back. A port
    ''' label drawn in white is skipped. Any error jumps to L0, so the port is still closed and
    ''' disposed.
    ''' </summary>
    Private Sub ApplyUssdCodesPCJetSet(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal Eeret As TextBox, ByVal Enumtxt As Label)
        On Error GoTo L0

        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim ECMsgText As String
        Dim OCcode As String
        Dim CiComPort As New SerialPort
        ' Open serial port


        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()


        ECMsgText = UssdCommand
        OCcode = GetCommandCode(ECMsgText)
        CiComPort.WriteLine(OCcode & vbCr)
' Reached both after a normal write and after an error.
L0:
        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing

        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Writes the command, then polls the port every 250 ms. After the first sleep the read loop
    ''' runs for cnt 0 through 20, giving 21 reads and about 5.5 seconds at most. A +CUSD reply is
    ''' decoded, prepended to the channel's reply box, and the channel's checkbox is cleared. Errors
    ''' also jump to L0 for cleanup.
    ''' </summary>
    Private Sub ApplyUssdCodesPCJetGet(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal Eeret As TextBox, ByVal Enumtxt As Label, ByVal Eck As CheckBox)
        On Error GoTo L0

        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim ECMsgText As String
        Dim OCcode As String

        Dim CiComPort As New SerialPort
        Dim msg As String
        Dim Mstr01 As String
        Dim MStr02 As String
        Dim MBt() As Byte
        Dim xxx As Integer
        Dim cnt As Integer

        CiComPort.PortName = Exxc.Text

        If CiComPort.IsOpen = False Then CiComPort.Open()


        ECMsgText = UssdCommand
        OCcode = GetCommandCode(ECMsgText)
        CiComPort.WriteLine(OCcode & vbCr)
        Thread.Sleep(250)

        Application.DoEvents()

        cnt = 0
A01:
        Thread.Sleep(250)

        xxx = 1

        Mstr01 = CiComPort.ReadExisting
        ' Raw modem output is prepended to txtInfo, newest first, but only when txt205 holds 205
        ' and at least two characters were read.
        If Val(txt205.Text) = 205 And Len(Mstr01) >= 2 Then txtInfo.Text = Mstr01 & vbCrLf & txtInfo.Text


        If Mstr01.Contains("+CUSD: ") Then

            Dim xx As Integer
            xx = Mstr01.IndexOf("+CUSD: ")
            ' Skipping 10 characters from the marker passes "+CUSD: ", the status digit, the comma
            ' and the opening quote of a reply such as +CUSD: 0,"text",15. That leaves the text,
            ' its closing quote and the coding scheme. The trims then strip spaces, "o", carriage
            ' returns and commas from the ends.
            MStr02 = Mstr01.Substring(xx + 10, Mstr01.Length - xx - 10).Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim.Trim(",")
            xx = MStr02.IndexOf(",")
            ' The text is taken up to the first remaining comma, and the quote and comma trims
            ' remove what is left of the quoting. If no comma remains, IndexOf gives -1, Substring
            ' fails and the error handler jumps to L0.
            Dim xx2 = MStr02.Substring(0, xx).Trim.Trim($"""").Trim(",").Trim($"""")

            ' Text that begins with "0" goes through StrToByteArray and is read as big-endian
            ' UTF-16. Anything else is passed to Decode7Bit.
            If xx2.Substring(0, 1) = "0" Then
                MBt = StrToByteArray(xx2)
                msg = Encoding.BigEndianUnicode.GetString(MBt)
            Else
                msg = Decode7Bit(xx2)
            End If

            Eeret.Text = msg & vbCrLf & Eeret.Text
            ' Clearing the checkbox removes this channel from the later rounds in
            ' ApplyUssdCodeTOport.
            Eck.Checked = False


            ' Each known reply text gives the reply box its own colour. The first match wins and
            ' ends polling. An unmatched reply also ends polling, through the jump after these
            ' checks.
            If msg.Contains("عفوا هذا الرقم غير مشترك في خدمه فودافون كاش") Then
                Eeret.ForeColor = Color.LightGray
                GoTo L0
            End If

            If msg.Contains("حول من علي المحفظة  ب100 جنية واكسب 5") Then
                Eeret.ForeColor = Color.PaleVioletRed
                GoTo L0
            End If

            If msg.Contains("اودع ب100 جنية واكسب 20 جنية كاش باك هدية") Then
                Eeret.ForeColor = Color.Red
                GoTo L0
            End If
            If msg.Contains("You are currently not eligible for any offers") Or
               msg.Contains("ا يوجد عروض متاحه في الوقت الحالي") Then
                Eeret.ForeColor = Color.White
                GoTo L0
            End If
            If msg.Contains("حول  150 جنية من علي المحفظة واكسب 100 وحدة هدي") Then
                Eeret.ForeColor = Color.Orange
                GoTo L0
            End If

            If msg.Contains("اودع ب200 جنية واكسب 150 وحدة هدية") Then
                Eeret.ForeColor = Color.Pink
                GoTo L0
            End If

            Application.DoEvents()
            GoTo L0
        End If

        ' A reply containing "retry operation" is shown raw and ends polling. The checkbox stays
        ' set, so the next round tries this channel again.
        If Mstr01.Contains("retry operation") Then
            Eeret.Text = Mstr01 & vbCrLf & Eeret.Text
            Application.DoEvents()

            GoTo L0
        End If

        Application.DoEvents()

        cnt = cnt + 1
        If cnt <= 20 Then GoTo A01
L0:

        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing

        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Shows a red busy state and disables the form's controls. It then sends "#770#" to all
    ''' checked channels through ApplyUssdCodeTOport, and finally restores the controls and a green
    ''' OK.
    ''' </summary>
    Private Sub btnOCFreeTransfer_Click(sender As Object, e As EventArgs) Handles btnOCFreeTransfer.Click
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply In Orange Free Fees"
        DisableCntl()

        ApplyUssdCodeTOport("#770#")
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Empties the queue of entries and zeroes both counters. With the count at 0, the send button
    ''' refuses to start until entries are added.
    ''' </summary>
    Private Sub btnClearOCsms_Click(sender As Object, e As EventArgs) Handles btnClearOCsms.Click
        lstOCNumberssms.Items.Clear()

        lblOCDonesms.Text = "0"
        lblCountPresms.Text = "0"

    End Sub
    ''' <summary>
    ''' Writes "#58#" to the port and closes it at once without reading. ApplyUssdOCGIFTS58Ret opens
    ''' the port again to collect the reply.
    ''' </summary>
    Private Sub ApplyUssdOCGIFTS58(ByVal Exxc As Label)
        On Error Resume Next
        Dim xx As String
        Dim ECMsgText As String
        Dim OCcode As String

        Dim CiComPort As New SerialPort
        Dim msg2 As String

        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()

        ECMsgText = "#58#"
        OCcode = GetCommandCode(ECMsgText)
        CiComPort.WriteLine(OCcode & vbCr)
        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Polls the port every 500 ms for cnt 0 through 10, so at most 11 reads. A decoded reply is
    ''' logged and then classified by its text.
    ''' </summary>
    Private Function ApplyUssdOCGIFTS58Ret(ByVal Exxc As Label) As String
        On Error GoTo L0
        Dim msg As String
        Dim Mstr01 As String
        Dim MStr02 As String
        Dim MBt() As Byte
        Dim xx As Integer
        Dim xxx As Integer
        Dim cnt As Double

        Dim CiComPort As New SerialPort
        Dim msg2 As String

        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()
        xxx = 0
        cnt = 0
A01:

        Application.DoEvents()
        Thread.Sleep(500)

        Mstr01 = CiComPort.ReadExisting
        If Val(txt205.Text) = 205 And Len(Mstr01) >= 2 Then txtInfo.Text = Mstr01 & vbCrLf & txtInfo.Text


        If Mstr01.Contains("+CUSD:") Then

            ' An offset of 9 from "+CUSD: 0" or "+CUSD: 1" passes the marker, the status digit and
            ' the comma. The opening quote that remains is removed by the quote trims below.
            If Mstr01.Contains("+CUSD: 0") Then
                xx = Mstr01.IndexOf("+CUSD: 0")
            Else
                xx = Mstr01.IndexOf("+CUSD: 1")
            End If

            MStr02 = Mstr01.Substring(xx + 9, Mstr01.Length - xx - 9).Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
            xx = MStr02.IndexOf(",")
            Dim xx2 = MStr02.Substring(0, xx).Trim.Trim($"""").Trim(",").Trim($"""")
            xx2 = xx2.Trim($"""").Trim(",").Trim($"""")

            If xx2.Substring(0, 1) = "0" Then
                MBt = StrToByteArray(xx2)
                msg = Encoding.BigEndianUnicode.GetString(MBt)
            Else
                msg = Decode7Bit(xx2)
            End If
            ' The decoded text is passed to OutBoxDrop together with the port label before the
            ' reply is classified.
            OutBoxDrop(Exxc, msg)

            ' A congratulation reply waits one more second before the port is closed.
            If msg.Contains("مبروك, ستصلك رسالة") Or msg.Contains("Congrats, you will receive a ") Then
                Thread.Sleep(1000)
                Application.DoEvents()
                GoTo L0
            End If

            ' These refusal texts make DisablePort act on the port label. The later "try again"
            ' and timeout texts only end polling and leave the port as it is.
            If msg.Contains("لا يمكننا تنفيذ طلبك الاّ") Then
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo L0
            End If
            If msg.Contains("لا يمكن تنفيذ طلبك") Or msg.Contains("Sorry, you request cannot be processed") Then
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo L0
            End If
            If msg.Contains("عفواّ لا يمكننا استكمال طلبك الأن, برجاء المحاولة مرة") Or
                msg.Contains("م نتلقى اختيارك في المدة المحددة") Then
                Application.DoEvents()
                GoTo L0
            End If

            Application.DoEvents()
        End If
        ' "+CUSD: 2" is the standard status for a session ended by the network. Together with
        ' "unknown" and "retry operation", it ends polling at once.
        If Mstr01.Contains("unknown") Or Mstr01.Contains("+CUSD: 2") Or Mstr01.Contains("retry operation") Then
            GoTo L0
        End If

        Application.DoEvents()
        cnt = cnt + 1
        If cnt <= 10 Then GoTo A01
L0:
        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing

        Application.DoEvents()

        Return xxx

    End Function
    ''' <summary>
    ''' Sends queued entries of lstOCNumberssms through SendSmsToThisNumber, one per eligible
    ''' channel in each pass. It starts only when the licence level is at least 11, channel 1 has a
    ''' port, txtSMStothisnumber has more than two characters, and some queued entries are still
    ''' unused.
    ''' </summary>
    Private Sub btnSendSmsToNumber_Click(sender As Object, e As EventArgs) Handles btnSendSmsToNumber.Click
        On Error Resume Next

        Dim xxx As Integer = 0

        If MainProgLic < 11 Then

            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then

            lblProgress.Text = "No numbers found"
            Exit Sub
        End If

        If txtSMStothisnumber.Text.Length <= 2 Then

            lblProgress.Text = "Please input send number"
            Exit Sub
        End If

        ' lblCountPresms holds the number of queued entries and lblOCDonesms holds how many have
        ' been consumed.
        If Val(lblCountPresms.Text) <= 0 Or Val(lblCountPresms.Text) <= Val(lblOCDonesms.Text) Then

            lblProgress.Text = "Please add codes"
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "SMS"
        DisableCntl()

        ' When an hour is set, the method polls the clock every 200 ms until hour, minute and
        ' second all equal the fields. The step is shorter than a second, so the matching second
        ' is not skipped. Setting all three fields to 0 while waiting jumps straight to sending.
        If Val(txtSmsT_H.Text) > 0 Then
B02:
            If Val(txtSmsT_H.Text) = 0 And Val(txtSmsT_M.Text) = 0 And Val(txtSmsT_S.Text) = 0 Then GoTo B01

            txtSmsT_HR.Text = Hour(Now())
            txtSmsT_MR.Text = Minute(Now())
            txtSmsT_SR.Text = Second(Now())

            Application.DoEvents()
            Thread.Sleep(200)
            If Val(txtSmsT_H.Text) = Val(txtSmsT_HR.Text) And
                Val(txtSmsT_M.Text) = Val(txtSmsT_MR.Text) And
                 Val(txtSmsT_S.Text) = Val(txtSmsT_SR.Text) Then GoTo B01
            GoTo B02
        End If

B01:

        ' txtLoopSsms counts passes, and sending repeats while it is below txtLoopFsms. A limit of
        ' 3 gives three passes; a limit of 1 or less gives one.
        txtLoopSsms.Text = "0"

A01:

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "SMS"

        txtLoopSsms.Text = Val(txtLoopSsms.Text) + 1

        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And
           chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo L02
        End If
        If Not lblNum1.Text.Trim = "" And chkCh1.Checked = True Then

            ' The done counter rises for every eligible channel, even after the queue is used up,
            ' and the entry sent is the one at index done-1. Example with 5 entries, none done,
            ' and channels 1 to 3 checked: pass one sends entries 0, 1 and 2 (done becomes 3).
            ' Pass two sends entries 3 and 4; channel 3 then raises done to 6, fails 5 >= 6 and
            ' sends nothing.
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort1, lblNum1.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet01.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet01.Text
            End If
        End If


        If Not lblNum2.Text.Trim = "" And chkCh2.Checked = True Then
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort2, lblNum2.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet02.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet02.Text
            End If
        End If
        If Not lblNum3.Text.Trim = "" And chkCh3.Checked = True Then
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort3, lblNum3.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet03.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet03.Text
            End If
        End If
        If Not lblNum4.Text.Trim = "" And chkCh4.Checked = True Then
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort4, lblNum4.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet04.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet04.Text
            End If
        End If
        If Not lblNum5.Text.Trim = "" And chkCh5.Checked = True Then
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort5, lblNum5.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet05.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet05.Text
            End If

        End If
        If Not lblNum6.Text.Trim = "" And chkCh6.Checked = True Then
            lblOCDonesms.Text = Val(lblOCDonesms.Text) + 1
            If Val(lblCountPresms.Text) >= Val(lblOCDonesms.Text) Then

                SendSmsToThisNumber(lblPort6, lblNum6.Text, lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1))
                txtRet06.Text = "Sent " & lstOCNumberssms.Items(Val(lblOCDonesms.Text) - 1) & vbCrLf & txtRet06.Text
            End If

        End If

        ' chkStop is read after each pass and again before repeating, so a stop takes effect only
        ' between passes.
        If chkStop.Checked = True Then
            GoTo L02
        End If
        Application.DoEvents()

L01:


        If Val(txtLoopSsms.Text) < Val(txtLoopFsms.Text) Then
            If chkStop.Checked = True Then GoTo L02

            GoTo A01
        End If


L02:
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK All Sent"
    End Sub
    ''' <summary>
    ''' For each checked channel with a number, sends an SMS to "3131" through SendSmsToReActivate.
    ''' At licence level 100 it also sends to "2656" from every channel that has a number, whether
    ''' checked or not.
    ''' </summary>
    Private Sub SetThisNumberToValedPeriod()

        lblProgress.Text = "OK "
        lblProgress.BackColor = Color.Red

        Application.DoEvents()

        If Not lblNum1.Text.Trim = "" And chkCh1.Checked = True Then
            SendSmsToReActivate(lblPort1, lblNum1.Text, "3131")
        End If
        If Not lblNum2.Text.Trim = "" And chkCh2.Checked = True Then
            SendSmsToReActivate(lblPort2, lblNum2.Text, "3131")
        End If
        If Not lblNum3.Text.Trim = "" And chkCh3.Checked = True Then
            SendSmsToReActivate(lblPort3, lblNum3.Text, "3131")
        End If
        If Not lblNum4.Text.Trim = "" And chkCh4.Checked = True Then
            SendSmsToReActivate(lblPort4, lblNum4.Text, "3131")
        End If
        If Not lblNum5.Text.Trim = "" And chkCh5.Checked = True Then
            SendSmsToReActivate(lblPort5, lblNum5.Text, "3131")
        End If
        If Not lblNum6.Text.Trim = "" And chkCh6.Checked = True Then
            SendSmsToReActivate(lblPort6, lblNum6.Text, "3131")
        End If
        If MainProgLic = 100 Then


            If Not lblNum1.Text.Trim = "" Then

                SendSmsToReActivate(lblPort1, lblNum1.Text, "2656")
            End If
            If Not lblNum2.Text.Trim = "" Then

                SendSmsToReActivate(lblPort2, lblNum2.Text, "2656")
            End If
            If Not lblNum3.Text.Trim = "" Then

                SendSmsToReActivate(lblPort3, lblNum3.Text, "2656")
            End If
            If Not lblNum4.Text.Trim = "" Then

                SendSmsToReActivate(lblPort4, lblNum4.Text, "2656")
            End If
            If Not lblNum5.Text.Trim = "" Then

                SendSmsToReActivate(lblPort5, lblNum5.Text, "2656")
            End If
            If Not lblNum6.Text.Trim = "" Then

                SendSmsToReActivate(lblPort6, lblNum6.Text, "2656")
            End If
        End If

L02:

        lblProgress.Text = "OK "
        lblProgress.BackColor = Color.LimeGreen

        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Builds a PDU SMS to EEsendto, using the maximum validity period and a string made from the
    ''' digits of ExNum. It writes each part with AT+CMGS, then reads up to 31 times at 500 ms
    ''' intervals for the result. Errors are ignored.
    ''' </summary>
    Private Sub SendSmsToReActivate(ByVal Exxc As Label, ByVal ExNum As String, ByVal EEsendto As String)
        On Error Resume Next


        Dim ECMsgText As String
        Dim OCcode As String
        Dim xx As Integer = 0
        Dim CiComPort As New SerialPort


        ' DataCodingSchem is shared state, set to 0 here before GetPDU reads it.
        DataCodingSchem = 0

        CiComPort.PortName = Exxc.Text
        If CiComPort.IsOpen = False Then CiComPort.Open()


        ' Reorders two-character slices of ExNum taken at offsets 8, 3, 7, 5 and 1, with a "0"
        ' inserted. For "01234567890" this gives "89347805612". ExNum needs at least 10 characters
        ' for the slice at offset 8.
        Dim ExDate As String = ExNum.Substring(8, 2) +
                        ExNum.Substring(3, 2) +
                        ExNum.Substring(7, 2) + "0" +
                        ExNum.Substring(5, 2) +
                        ExNum.Substring(1, 2)
        ' PDUCodes is shared and holds one entry per message part. It is filled here and read by
        ' the loop below.
        PDUCodes = GetPDU(GetSmsCenter(ExNum), EEsendto, Val(DataCodingSchem), Val(ENUM_TP_VALID_PERIOD.Maximum), 0, False, Convert.ToString(ExDate))

        Application.DoEvents()

        For k = 0 To PDUCodes.Length - 1

            ' AT+CMGS takes the PDU length in octets without the SMSC part. The first hex pair
            ' gives that part's length in octets, so the count is (hex length − 2×that − 2)/2. A
            ' 60-character PDU starting "07" gives (60 − 14 − 2)/2 = 22.
            ECMsgText = "AT+CMGS=" & (((PDUCodes(k).Length - (Val("&H" & Mid(PDUCodes(k), 1, 2)) * 2) - 2) / 2)).ToString()

            CiComPort.WriteLine(ECMsgText & vbCr)
            Thread.Sleep(300)

            Application.DoEvents()

            ECMsgText = PDUCodes(k)
            ' Chr(26), which is Ctrl-Z, ends the PDU and tells the modem to send it.
            CiComPort.WriteLine(ECMsgText & Chr(26))
            Thread.Sleep(300)

            Application.DoEvents()

        Next

        Dim msg As String
        Dim Mstr01 As String
        Dim MStr02 As String
        Dim xxx As Integer
        Dim cnt As Integer


        For cnt = 0 To 30


            Thread.Sleep(500)

            Mstr01 = CiComPort.ReadExisting


            ' An error report is checked before success. Both "+CMGS: " and a bare "OK" count as
            ' success, and every outcome is logged through OutBoxDropCon with the port name.
            If Mstr01.Contains("+CMS ERROR:") Then
                OutBoxDropCon(Exxc.Text, "Error")
                GoTo L0
            End If
            If Mstr01.Contains("+CMGS: ") Then
                OutBoxDropCon(Exxc.Text, "OK")
                GoTo L0
            End If
            If Mstr01.Contains("OK") Then
                OutBoxDropCon(Exxc.Text, "OK")
                GoTo L0
            End If


            Application.DoEvents()
            ' While no result has arrived, the progress label shows which of the 31 reads is in
            ' progress.
            lblProgress.Text = "Waiting " & cnt.ToString()
        Next
L0:

        CiComPort.Close()
        CiComPort.Dispose()
        CiComPort = Nothing

    End Sub

End Class
