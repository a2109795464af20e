' Drives GSM modems on up to six serial-port channels through USSD requests. Each channel pairs a
' port label, a number label, a card or balance label and a check box, and a channel takes part
' only when its number is filled in and its box is checked. Most balance queries are split in two:
' a send routine opens the port, writes the request and closes it, then a read routine reopens the
' port, polls for replies, decodes the +CUSD text from hex UCS-2 or 7-bit form and extracts the
' amount. btnGetBal_Click runs every send before every read, pass after pass. Results come back as
' a number string, "E" for a refusal, "G" for one prompt, or "#" when nothing usable arrived.
Imports System.Data
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports MySql.Data
Imports System.Text
Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    '*****************************************************
    Private Sub SetUssdOrderVcash()
        ' With Resume Next, a failing call on one channel does not stop the others, and the steps
        ' after it in the same channel still run, so the log entry is written even if the USSD
        ' call raised an error.
        On Error Resume Next
        ' A channel is used only when both its number and card labels hold non-blank text and its
        ' box is checked; the card goes out through ApplyUssdCodeVCP on that channel's port first,
        ' and only then is it recorded with the number by AddCardTochargedarchCV.
        If (lblNum1.Text.Trim <> "" And lblCard1.Text.Trim <> "" And chkCh1.Checked) Then
            ApplyUssdCodeVCP(lblPort1, lblCard1.Text.Trim)
            AddCardTochargedarchCV(lblCard1.Text.Trim, lblNum1.Text)
            ' The entry is prepended, so txtInfo shows the newest request first; each entry is the
            ' fixed heading, the card and the number on separate lines.
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard1.Text & vbCrLf & lblNum1.Text & vbCrLf & txtInfo.Text
        End If
        ' Channels are handled one after another on the UI thread, so DoEvents between them keeps
        ' the form responsive.
        Application.DoEvents()

        ' Channels 2 to 6 repeat the same test and the same three steps with their own controls.
        If (lblNum2.Text.Trim <> "" And lblCard2.Text.Trim <> "" And chkCh2.Checked) Then
            ApplyUssdCodeVCP(lblPort2, lblCard2.Text.Trim)
            AddCardTochargedarchCV(lblCard2.Text.Trim, lblNum2.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard2.Text & vbCrLf & lblNum2.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If (lblNum3.Text.Trim <> "" And lblCard3.Text.Trim <> "" And chkCh3.Checked) Then
            ApplyUssdCodeVCP(lblPort3, lblCard3.Text.Trim)
            AddCardTochargedarchCV(lblCard3.Text.Trim, lblNum3.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard3.Text & vbCrLf & lblNum3.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If (lblNum4.Text.Trim <> "" And lblCard4.Text.Trim <> "" And chkCh4.Checked) Then
            ApplyUssdCodeVCP(lblPort4, lblCard4.Text.Trim)
            AddCardTochargedarchCV(lblCard4.Text.Trim, lblNum4.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard4.Text & vbCrLf & lblNum4.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If (lblNum5.Text.Trim <> "" And lblCard5.Text.Trim <> "" And chkCh5.Checked) Then
            ApplyUssdCodeVCP(lblPort5, lblCard5.Text.Trim)
            AddCardTochargedarchCV(lblCard5.Text.Trim, lblNum5.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard5.Text & vbCrLf & lblNum5.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

        If (lblNum6.Text.Trim <> "" And lblCard6.Text.Trim <> "" And chkCh6.Checked) Then
            ApplyUssdCodeVCP(lblPort6, lblCard6.Text.Trim)
            AddCardTochargedarchCV(lblCard6.Text.Trim, lblNum6.Text)
            txtInfo.Text = "تم طلب تحويل" & vbCrLf & lblCard6.Text & vbCrLf & lblNum6.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Shared by four buttons. Any of them runs the same balance cycle over every active channel.
    ''' </summary>
    Private Sub btnGetBal_Click(sender As Object, e As EventArgs) Handles btnGetBal.Click, btnGetBal2.Click, btnGetBal2Con.Click, btnGetBal2ON.Click
        Dim I = 0
        ' The comparison parses as (MainProgLic < 6) = True; below 6 the handler only sets the
        ' label and returns before any port is touched.
        If MainProgLic < 6 = True Then lblProgress.Text = "Inactive function" : Exit Sub
        ' An empty first port label is taken to mean the ports have not been read yet, so nothing
        ' runs.
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Get Balance"
        ' DisableCntl here and EnableCntl at the end bracket the whole run, and ReSetUssdOrder
        ' runs before any request is sent.
        DisableCntl()
        ReSetUssdOrder()
        ' Active channels show "#" until their read returns, so a channel that never gets a usable
        ' reply keeps showing "#".
        If (lblNum1.Text.Trim <> "" And chkCh1.Checked) Then : lblBal1.Text = "#" : End If
        If (lblNum2.Text.Trim <> "" And chkCh2.Checked) Then : lblBal2.Text = "#" : End If
        If (lblNum3.Text.Trim <> "" And chkCh3.Checked) Then : lblBal3.Text = "#" : End If
        If (lblNum4.Text.Trim <> "" And chkCh4.Checked) Then : lblBal4.Text = "#" : End If
        If (lblNum5.Text.Trim <> "" And chkCh5.Checked) Then : lblBal5.Text = "#" : End If
        If (lblNum6.Text.Trim <> "" And chkCh6.Checked) Then : lblBal6.Text = "#" : End If
        Do
            lblProgress.BackColor = Color.Red
            I = I + 1
            Application.DoEvents()
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            ' All requests go out before any reply is read, so the modems handle their USSD
            ' sessions at the same time; GetBalVC closes each port and GetBalVCX reopens it to
            ' collect the answer.
            If (lblNum1.Text.Trim <> "" And chkCh1.Checked) Then GetBalVC(lblPort1)
            If (lblNum2.Text.Trim <> "" And chkCh2.Checked) Then GetBalVC(lblPort2)
            If (lblNum3.Text.Trim <> "" And chkCh3.Checked) Then GetBalVC(lblPort3)
            If (lblNum4.Text.Trim <> "" And chkCh4.Checked) Then GetBalVC(lblPort4)
            If (lblNum5.Text.Trim <> "" And chkCh5.Checked) Then GetBalVC(lblPort5)
            If (lblNum6.Text.Trim <> "" And chkCh6.Checked) Then GetBalVC(lblPort6)

            ' Each read overwrites the label with the amount, "E" or "#", so the value shown is
            ' the one from the last pass.
            If (lblNum1.Text.Trim <> "" And chkCh1.Checked) Then lblBal1.Text = GetBalVCX(lblPort1)
            If (lblNum2.Text.Trim <> "" And chkCh2.Checked) Then lblBal2.Text = GetBalVCX(lblPort2)
            If (lblNum3.Text.Trim <> "" And chkCh3.Checked) Then lblBal3.Text = GetBalVCX(lblPort3)
            If (lblNum4.Text.Trim <> "" And chkCh4.Checked) Then lblBal4.Text = GetBalVCX(lblPort4)
            If (lblNum5.Text.Trim <> "" And chkCh5.Checked) Then lblBal5.Text = GetBalVCX(lblPort5)
            If (lblNum6.Text.Trim <> "" And chkCh6.Checked) Then lblBal6.Text = GetBalVCX(lblPort6)
            Application.DoEvents()
            ' The reset handler runs after every pass with the same sender and arguments.
            btnUssdReset_Click(sender, e)
            Application.DoEvents()
            If I > 25 Then Exit Do
        Loop
        ' A reply box is passed on only if it holds more than one character and contains the
        ' cashback text.
        If txtRet01.Text.Length > 1 Then If txtRet01.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet01)
        If txtRet02.Text.Length > 1 Then If txtRet02.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet02)
        If txtRet03.Text.Length > 1 Then If txtRet03.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet03)
        If txtRet04.Text.Length > 1 Then If txtRet04.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet04)
        If txtRet05.Text.Length > 1 Then If txtRet05.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet05)
        If txtRet06.Text.Length > 1 Then If txtRet06.Text.Contains("لمعرفة رصيد الكاش باك") Then setRetboxTOhavecash(txtRet06)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub setRetboxTOhavecash(RtextBox As TextBox)
    End Sub
    ''' <summary>
    ''' Sends "9", then AT+CUSD=0, then the balance request "*9*13#", with half-second pauses after
    ''' the first two. It reads nothing back. Any runtime error jumps to Xexit.
    ''' </summary>
    Private Sub GetBalVC(Exxc As Label)
        On Error GoTo Xexit
        Dim commandText As String, CommandRead As String
        Dim pp1 As New SerialPort
        ' The label's text is used directly as the serial port name.
        pp1.PortName = Exxc.Text
        If Not pp1.IsOpen Then
            pp1.Open()
        End If
        ' GetNumberByPort is used here only to label the progress display.
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Application.DoEvents()
        ' Like every USSD string in this form, "9" is passed through GetCommandCode before being
        ' written with a trailing carriage return.
        CommandRead = "9"
        commandText = GetCommandCode(CommandRead)
        pp1.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        commandText = "AT+CUSD=0"
        pp1.WriteLine(commandText & vbCr)
        Thread.Sleep(500)

        ' There is no wait after this write; the reply is left for GetBalVCX.
        CommandRead = "*9*13#"
        commandText = GetCommandCode(CommandRead)
        pp1.WriteLine(commandText & vbCr)
        Application.DoEvents()
' Xexit is reached both normally and on error. The port is always closed and disposed, so the next
' routine can open the same port name.
Xexit:
        pp1.Close()
        pp1.Dispose()
        pp1 = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Same shape as GetBalVC, but there is no leading "9" step, and the request includes the PIN.
    ''' With txtPassEC holding 1234, the request is "*777*4*1234#". It waits one second after
    ''' sending.
    ''' </summary>
    Private Sub GetBalEC(Exxc As Label)
        On Error GoTo Xexit
        Dim commandText As String, CommandRead As String
        Dim pp1 As New SerialPort
        pp1.PortName = Exxc.Text
        If Not pp1.IsOpen Then
            pp1.Open()
        End If
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Application.DoEvents()

        commandText = "AT+CUSD=0"
        pp1.WriteLine(commandText & vbCr)
        Thread.Sleep(500)

        CommandRead = "*777*4*" & txtPassEC.Text & "#"
        commandText = GetCommandCode(CommandRead)
        pp1.WriteLine(commandText & vbCr)
        Thread.Sleep(1000)
        Application.DoEvents()
Xexit:
        pp1.Close()
        pp1.Dispose()
        pp1 = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Polls one port for the balance reply started by GetBalVC. Partial replies are joined, the
    ''' text is decoded and checked against known answers, and some prompts are answered. Returns
    ''' the amount, "E", or "#".
    ''' </summary>
    Private Function GetBalVCX(Exxc As Label) As String
        On Error GoTo Xexit
        Dim ppx As New SerialPort, Str1 As String, str As String, strX As String, strPart As String, commandText As String, CommandRead As String, indexP As Integer, bytes1() As Byte
        Dim str1bx As String,
            CommandRead2 As String, CommandRead3 As String, CommandRead4 As String, CommandRead5 As String
        ppx.PortName = Exxc.Text
        If Not ppx.IsOpen Then
            ppx.Open()
        End If
        ' These defaults are what an early exit returns. If opening the port fails, str has not
        ' been assigned yet, so the function returns Nothing.
        str = "#" : str1bx = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' CommandRead2 to CommandRead5 act as a silence counter rather than commands. Starting
        ' from four "#" values, each empty read shifts "" in. After four empty reads all four are
        ' "", and the fifth empty read in a row (about 2.5 s of silence) resends "*9*13#" and
        ' refills them with "#".
        CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
        Application.DoEvents()
        Dim X1 = 0.0
        Dim strPend As String = ""
        Do
            Thread.Sleep(500)
            Str1 = strPend & ppx.ReadExisting() : strPend = ""
            ' Setting txt205 to 205 echoes every raw read of two or more characters into txtInfo
            ' for inspection.
            If Val(txt205.Text) = 205 And Len(Str1) >= 2 Then
                txtInfo.Text = Str1 & vbCrLf & txtInfo.Text
            End If
            If UssdReplyCut(Str1) Then
                ' The reply has not fully arrived yet; it is kept and joined to the next read.
                strPend = Str1.Substring(Str1.IndexOf("+CUSD:"))
            ElseIf Str1.Contains("+CUSD:") Then
                indexP = Str1.IndexOf("+CUSD:")
                ' The offset 9 skips "+CUSD:", a space, the one-digit status and the comma. That
                ' leaves the quoted text followed by a comma and the coding scheme, and strPart
                ' takes what lies before that comma, with quotes stripped.
                Str1 = Str1.Substring(indexP + 9, Str1.Length - indexP - 9).Trim()
                Str1 = Str1.Trim(Chr(111)).Trim(Chr(13)).Trim(vbCr).Trim
                indexP = Str1.IndexOf(",")
                strPart = Str1.Substring(0, indexP).Trim()
                strPart = strPart.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                strPart = strPart.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                ' Only text longer than three characters is decoded. A leading "0" is treated as
                ' hex UCS-2 (four hex digits per character, for example "0041" gives "A");
                ' anything else goes to Decode7Bit.
                If strPart.Length > 3 Then
                    If strPart.Substring(0, 1) = "0" Then
                        bytes1 = StrToByteArray(strPart)
                        strX = System.Text.Encoding.BigEndianUnicode.GetString(bytes1)
                    Else
                        strX = Decode7Bit(strPart)
                    End If
                    ' OutBoxDrop receives every decoded reply before it is classified.
                    OutBoxDrop(Exxc, strX)
                    ' For the cashback prompt, the amount is saved and "1" is sent as the answer.
                    ' Continue Do skips the silence bookkeeping and the X1 increment, so these
                    ' rounds do not count toward the pass cap.
                    If strX.Contains("لمعرفة رصيد الكاش") Then
                        ' Reads 10 characters starting one past "الحالي" (6 letters). Val takes
                        ' the leading number, so " 125.50 ..." gives 125.5. If fewer than 10
                        ' characters remain, only those are read.
                        indexP = strX.IndexOf("الحالي") : str1bx = Val(Mid(strX, indexP + 8, 10).Trim(Chr(34)))
                        CommandRead = "1"
                        commandText = GetCommandCode(CommandRead)
                        ppx.WriteLine(commandText & vbCr)
                        Thread.Sleep(500)
                        Continue Do
                    Else
                        ' A plain balance reply uses the same 10-character extraction as the
                        ' cashback prompt and ends the loop.
                        If strX.Contains("الحالي") And Not strX.Contains("رصيد الكاش باك الحال") Then
                            indexP = strX.IndexOf("الحالي") : str1bx = Val(Mid(strX, indexP + 8, 10).Trim(Chr(34)))
                            DisablePort(Exxc)
                            Exit Do
                        End If
                        ' For the final cashback reply, str1bx keeps whatever was saved earlier:
                        ' the amount from the cashback prompt, or "#" if that prompt never came.
                        If strX.Contains("رصيد الكاش باك الحال") Then
                            DisablePort(Exxc)
                            Exit Do
                        End If
                        ' Each refusal text sets "E", calls DisablePort for this channel, and ends
                        ' the loop.
                        If strX.Contains("ادخلته غير صحيح") Then
                            str1bx = "E"
                            DisablePort(Exxc)
                            Exit Do
                        End If
                        If strX.Contains("عفوا هذا الرقم غير مشترك في خدمه فودافون كاش") Then
                            str1bx = "E"
                            DisablePort(Exxc)
                            Exit Do
                        End If
                        If strX.Contains("لا يمكن إتمام العملية بسب") Or
                            strX.Contains("غير متاح حاليا") Or
                            strX.Contains("رسالة برصيد حسابك") Then
                            str1bx = "E"
                            DisablePort(Exxc)
                            Exit Do
                        End If
                    End If

                End If

            End If
            ' An empty read advances the silence counter described above. Any non-empty read
            ' resets it to four "#" values.
            If Str1 = "" Then
                If Str1 = "" And CommandRead2 = "" And CommandRead3 = "" And CommandRead4 = "" And CommandRead5 = "" Then
                    CommandRead = "*9*13#"
                    commandText = GetCommandCode(CommandRead)
                    ppx.WriteLine(commandText & vbCr)
                    Thread.Sleep(2000)
                    CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
                    Application.DoEvents()
                Else
                    CommandRead5 = CommandRead4
                    CommandRead4 = CommandRead3
                    CommandRead3 = CommandRead2
                    CommandRead2 = Str1
                End If
            Else
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
            End If
            ' A reply carrying this encoded text is answered with txtPass's contents, followed by
            ' a one-second wait.
            If Str1.Contains("06440645063906310641062900200641064406480633064") Then
                CommandRead = txtPass.Text & ""
                commandText = GetCommandCode(CommandRead)
                ppx.WriteLine(commandText & vbCr)
                Thread.Sleep(1000)
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
            End If
            ' This encoded text triggers a resend of the balance request and a two-second wait.
            If Str1.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C") Then
                CommandRead = "*9*13#"
                commandText = GetCommandCode(CommandRead)
                ppx.WriteLine(commandText & vbCr)
                Thread.Sleep(2000)
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
                Application.DoEvents()
            End If
            ' A retry message, in plain or encoded form, also resends the request and resets the
            ' silence counter.
            If Str1.Contains("retry operation") Or Str1.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Or Str1.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
                CommandRead = "*9*13#"
                commandText = GetCommandCode(CommandRead)
                ppx.WriteLine(commandText & vbCr)
                Thread.Sleep(2000)
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
                Application.DoEvents()
            End If
            ' This encoded text gives "E" without calling DisablePort.
            If Str1.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then : str1bx = "E" : Exit Do : End If
            Application.DoEvents()
            ' X1 > 20 allows at most 21 counted passes: at least about 10.5 s of half-second
            ' sleeps, plus any resend waits.
            X1 += 1 : If X1 > 20 Then Exit Do
        Loop
        ' str is set only here, so an error inside the loop jumps past this line and returns the
        ' "#" set at the start.
        str = str1bx
Xexit:
        ppx.Close()
        ppx.Dispose()
        ppx = Nothing
        Application.DoEvents()
        Return str
    End Function
    ''' <summary>
    ''' Reads the reply to GetBalEC's PIN-based request. It works like GetBalVCX, but it does not
    ''' join partial replies, does not check length before decoding, and resends the PIN request
    ''' when the line stays silent.
    ''' </summary>
    Private Function GetBalECX(Exxc As Label) As String
        On Error GoTo Xexit
        Dim ppx As New SerialPort, Str1 As String, str As String, strX As String, commandText As String, CommandRead As String, indexP As Integer, bytes1() As Byte
        Dim str1bx As String,
            CommandRead2 As String, CommandRead3 As String, CommandRead4 As String, CommandRead5 As String
        ppx.PortName = Exxc.Text
        If Not ppx.IsOpen Then
            ppx.Open()
        End If
        str = "#" : str1bx = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
        Application.DoEvents()
        Dim X1 = 0.0
        Do

            Thread.Sleep(500)
            Str1 = ppx.ReadExisting()
            If Val(txt205.Text) = 205 And Len(Str1) >= 2 Then
                txtInfo.Text = Str1 & vbCrLf & txtInfo.Text
            End If
            ' A reply carrying this encoded text puts a fixed notice in the channel's outbox and
            ' returns "#".
            If Str1.Contains("0627064406310642064500200627064406330631064A0020063A064A063100200635062D064A062D060C002006280631062C062706210020062506390627062F062900200645062D062706480644062900200636062806370020063106420645064300200627064406330631064A002006450631062900200627062E06310649") Then
                OutBoxDrop(Exxc, "الرقم السري غير صحيح، برجاء إعادة محاولة ضبط رقمك السري مرة اخرى")
                str1bx = "#" : Exit Do
            End If
            If Str1.Contains("+CUSD:") Then
                indexP = Str1.IndexOf("+CUSD:")
                Str1 = Str1.Substring(indexP + 9, Str1.Length - indexP - 9).Trim()
                Str1 = Str1.Trim(Chr(111)).Trim(Chr(13)).Trim(vbCr).Trim
                indexP = Str1.IndexOf(",")
                strX = Str1.Substring(0, indexP).Trim()
                strX = strX.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                strX = strX.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                If strX.Substring(0, 1) = "0" Then
                    bytes1 = StrToByteArray(strX)
                    CommandRead = System.Text.Encoding.BigEndianUnicode.GetString(bytes1)
                Else
                    CommandRead = Decode7Bit(strX)
                End If
                OutBoxDrop(Exxc, CommandRead)
                ' The key word here is spelled with a different final letter from the one
                ' GetBalVCX looks for.
                If CommandRead.Contains("الحالى") Then
                    indexP = CommandRead.IndexOf("الحالى")
                    ' Everything after the word (skipping one character) goes to Val, which reads
                    ' the leading number and skips spaces, so "80 جنيه" gives 80, but "80 5" would
                    ' give 805.
                    str1bx = Val(CommandRead.Substring(indexP + 7, CommandRead.Length - indexP - 7).Trim(Chr(34)))
                    Exit Do
                Else
                    ' A not-subscribed reply ends the loop with "#" rather than "E".
                    If CommandRead.Contains("عزيزي العميل أنت غير مشترك في خدمة اتصالات كاش، للاشتراك") Then
                        str1bx = "#" : Exit Do
                    End If
                End If
            End If
            ' This uses the same five-empty-reads silence counter as GetBalVCX, but the resend is
            ' the PIN request.
            If Str1 = "" Then
                If Str1 = "" And CommandRead2 = "" And CommandRead3 = "" And CommandRead4 = "" And CommandRead5 = "" Then
                    CommandRead = "*777*4*" & txtPassEC.Text & "#"
                    commandText = GetCommandCode(CommandRead)
                    ppx.WriteLine(commandText & vbCr)
                    Thread.Sleep(2000)
                    CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
                    Application.DoEvents()
                Else
                    CommandRead5 = CommandRead4
                    CommandRead4 = CommandRead3
                    CommandRead3 = CommandRead2
                    CommandRead2 = Str1
                End If
            Else
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
            End If
            If Str1.Contains("retry operation") Or Str1.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Or Str1.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
                CommandRead = "*777*4*" & txtPassEC.Text & "#"
                commandText = GetCommandCode(CommandRead)
                ppx.WriteLine(commandText & vbCr)
                Thread.Sleep(2000)
                CommandRead2 = "#" : CommandRead3 = "#" : CommandRead4 = "#" : CommandRead5 = "#"
                Application.DoEvents()
            End If
            Application.DoEvents()
            ' Same cap of 21 passes.
            X1 += 1 : If X1 > 20 Then Exit Do
        Loop
        str = str1bx
Xexit:
        ppx.Close()
        ppx.Dispose()
        ppx = Nothing
        Application.DoEvents()
        Return str

    End Function
    ''' <summary>
    ''' Sends "0", then AT+CUSD=2 (which cancels any USSD session in progress), then "*80*1*1#". It
    ''' reads nothing back and returns the "#" set at the start, or Nothing if the port fails to
    ''' open.
    ''' </summary>
    Private Function GetBalVCRealEts(Exxc As Label) As String
        On Error GoTo Xexit
        Dim ppx As New SerialPort, str As String, commandText As String
        Dim str1bx As String, load205 As String
        ppx.PortName = Exxc.Text
        If Not ppx.IsOpen Then
            ppx.Open()
        End If
        str = "#" : str1bx = "#" : load205 = "0"
        commandText = GetCommandCode(load205)
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()
        commandText = "AT+CUSD=2"
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()

        '******************************************************
        load205 = "*80*1*1#"
        commandText = GetCommandCode(load205)
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(1000)
Xexit:
        ppx.Close()
        ppx.Dispose()
        ppx = Nothing
        Application.DoEvents()
        Return str
    End Function
    ''' <summary>
    ''' Sends and reads in one routine. It first sends "0", then cancels any session with AT+CUSD=2,
    ''' then sets AT+CUSD=0, then sends "*60#". It polls for up to 16 passes and returns the amount,
    ''' "E", "G" or "#".
    ''' </summary>
    Private Function GetBalVCReal(Exxc As Label) As String
        On Error GoTo Xexit
        Dim ppx As New SerialPort, Str1 As String, str As String, strResp As String, strX As String, commandText As String, CommandRead As String, indexP As Integer, bytes1() As Byte
        Dim str1bx As String, load205 As String
        ppx.PortName = Exxc.Text
        If Not ppx.IsOpen Then
            ppx.Open()
        End If
        str = "#" : str1bx = "#" : load205 = "0"
        commandText = GetCommandCode(load205)
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()
        commandText = "AT+CUSD=2"
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()
        commandText = "AT+CUSD=0"
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(500)
        '******************************************************
        load205 = "*60#"
        commandText = GetCommandCode(load205)
        ppx.WriteLine(commandText & vbCr)
        Thread.Sleep(1000)
        Application.DoEvents()
' Jumping back to ret02 re-runs the Dim initializer, so x1 restarts at zero.
ret02:
        Dim x1 = 0.0
        Do
            Thread.Sleep(500)
            Str1 = ppx.ReadExisting()
            If Val(txt205.Text) = 205 And Len(Str1) >= 2 Then
                txtInfo.Text = Str1 & vbCrLf & txtInfo.Text
            End If
            ' Only replies with status 0 are parsed. The offset 9 covers the eight characters of
            ' "+CUSD: 0" plus the comma.
            If Str1.Contains("+CUSD: 0") Then
                indexP = Str1.IndexOf("+CUSD: 0")
                strResp = Str1.Substring(indexP + 9, Str1.Length - indexP - 9).Trim()
                strResp = strResp.Trim(Chr(111)).Trim(Chr(13)).Trim(vbCr).Trim
                indexP = strResp.IndexOf(",")
                strX = strResp.Substring(0, indexP).Trim()
                strX = strX.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                strX = strX.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                ' Unlike GetBalVCX, there is no length check before the first character is tested.
                If strX.Substring(0, 1) = "0" Then
                    bytes1 = StrToByteArray(strX)
                    CommandRead = System.Text.Encoding.BigEndianUnicode.GetString(bytes1)
                Else
                    CommandRead = Decode7Bit(strX)
                End If
                OutBoxDrop(Exxc, CommandRead)
                If CommandRead.Contains("الاساسي") Then
                    ' The key word has seven letters, so indexP + 8 skips one character after it,
                    ' and Val reads the leading number from the rest of the reply.
                    indexP = CommandRead.IndexOf("الاساسي") : str1bx = Val(CommandRead.Substring(indexP + 8, CommandRead.Length - (indexP + 8)).Trim(Chr(34)))
                    Exit Do
                Else
                    If CommandRead.Contains("ادخلته غير صحيح") Then
                        str1bx = "E" : Exit Do
                    End If
                    If CommandRead.Contains("لا يمكن إتمام العملية بسب") Then
                        str1bx = "E" : Exit Do
                    End If
                End If
            End If
            ' This encoded text gives "E" and ends the loop.
            If Str1.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
                str1bx = "E" : Exit Do
            End If
            ' This encoded text gives "G". When chkPay is checked, the routine waits two seconds,
            ' answers "1" and restarts polling with a fresh count, so repeated prompts can keep
            ' the loop going past 16 passes.
            If Str1.Contains("06440642062F0020064606410630062A002006270644064506310627062A0020062706440645062C06270646064A0629002006440645063906310641062900200627064406310635064A062F002006270644064A0") Then
                str1bx = "G"
                If chkPay.Checked = True Then
                    Thread.Sleep(2000)
                    load205 = "1"
                    commandText = GetCommandCode(load205)
                    ppx.WriteLine(commandText & vbCr)
                    GoTo ret02
                End If
                Exit Do
            End If
            Application.DoEvents()
            ' x1 > 15 allows 16 passes per polling round.
            x1 += 1 : If x1 > 15 Then Exit Do
        Loop

        str = str1bx
Xexit:
        ppx.Close()
        ppx.Dispose()
        ppx = Nothing
        Application.DoEvents()
        Return str
    End Function
    '*****************************************************
End Class
