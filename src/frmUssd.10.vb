' Drives up to six serial GSM modems with USSD sessions from one form: each routine opens the
' SerialPort named by a port label, writes AT lines (most built by GetCommandCode), polls
' ReadExisting and closes the port before returning. Replies carrying "+CUSD: " are cut down to
' their quoted payload. The payload is decoded as big-endian UTF-16 bytes from StrToByteArray when
' it starts with "0", and by Decode7Bit otherwise. The text then goes to a reply box, OutBoxDrop,
' AddToStoredSa3ed or the balance helpers. The Set* and ReturnRead dispatchers walk the fixed
' pairs lblPort1..6 and chkCh1..6 in order. Thread.Sleep blocks the UI thread between steps, so
' Application.DoEvents is called often to keep the form and chkStop responsive.
Imports System.IO.Ports
Imports System.Text
Imports System.Threading
Imports System.Drawing.Printing
Imports MySql.Data.MySqlClient
Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Sends *37*3#, then polls the port and stores each decoded reply through AddToStoredSa3ed.
    ''' Some raw reply payloads trigger a follow-up menu choice or close the session.
    ''' </summary>
    Private Sub ApplyUssdCodeSa3edDellView(Exxc As Label)
        ' Any exception, such as a busy port or a reply too short for the Substring calls, jumps
        ' to FN, so the port is still closed and disposed.
        On Error GoTo FN
        ' A white label marks a line that is out of use; it is skipped before any port is opened.
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim port As New SerialPort
        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If
' Retry target: jumping here re-sends the request and restarts the For with i = 0, so each retry
' resets the 21-poll limit and only chkStop bounds repeated retries.
RetryDell:
        Dim mystr As String
        Dim UssdCommand As String
        Dim str As String

        mystr = "*37*3#"

        UssdCommand = (GetCommandCode(mystr))
        port.WriteLine(UssdCommand & vbCr)

        For i = 0 To 20
            Thread.Sleep(1000)
            Application.DoEvents()
            If chkStop.Checked = True Then
                Exit For
            End If
            str = port.ReadExisting
            ' Typing 205 in txt205 turns on raw logging: every chunk of two or more characters is
            ' prepended to txtInfo.
            If Val(txt205.Text) = 205 And Len(str) >= 2 Then
                txtInfo.Text = str & vbCrLf & txtInfo.Text
            End If
            If str.Contains("+CUSD: ") Then


                Dim strno2 As String
                Dim mynum As String

                Dim byteArray As Byte()

                Dim p As Integer
                If str.Contains("+CUSD: ") Then p = str.IndexOf("+CUSD: ")
                ' The payload starts 10 characters after the tag, which is the 7 of "+CUSD: " plus
                ' a status digit, a comma and a quote. For +CUSD: 0,"0048",72 with p = 0, the text
                ' from index 10 is 0048",72, and cutting at the next comma leaves 0048" before the
                ' quotes are trimmed.
                strno2 = str.Substring(p + 10, str.Length - p - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim.Trim(",")


                p = strno2.IndexOf(",")


                mynum = strno2.Substring(0, p).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                ' A leading "0" is taken to mean hex-encoded UCS2 text, which the modem sends for
                ' non-Latin replies. Other payloads go to the 7-bit decoder.
                If mynum.Substring(0, 1) = "0" Then
                    byteArray = StrToByteArray(mynum)

                    UssdCommand = Encoding.BigEndianUnicode.GetString(byteArray)
                Else
                    UssdCommand = Decode7Bit(mynum)
                End If


                AddToStoredSa3ed(Exxc, UssdCommand)
                Application.DoEvents()
            End If

            ' These checks match the raw, undecoded reply, so the patterns must stay in the
            ' modem's hex form. A match answers the open menu with choice 1.
            If str.Contains("0644062A06230643064A062F00200627064406270634062A0631062706430020064106") Then
                mystr = "1"
                UssdCommand = (GetCommandCode(mystr))
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)
            End If

            ' On this payload the session is ended with AT+CUSD=0 and then AT+CUSD=2, and the
            ' routine leaves through FN without further polling.
            If str.Contains("064506460020064106360644064300200627062E062A06270") Then
                UssdCommand = "AT+CUSD=0"
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)
                UssdCommand = "AT+CUSD=2"
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)
                GoTo FN
            End If
            Application.DoEvents()

            If str.Contains("0031003A062706360641002006310642064500200644064206270626064506290020063306270639062F06470645000A0032003A062706") Then
                mystr = "2"
                UssdCommand = (GetCommandCode(mystr))
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)
            End If


            ' A network "+CUSD: 5" status or a modem error string waits 400 ms and sends the whole
            ' request again.
            If str.Contains("retry operation") Or str.Contains("+CUSD: 5") Or str.Contains("ERROR: unknown") Then
                Thread.Sleep(400)
                GoTo RetryDell
            End If
            Application.DoEvents()
        Next
' Reached both after the loop ends and through On Error. Closing is done here so every exit path
' releases the COM port for the next routine.
FN:
        port.Close()
        port.Dispose()
        port = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Cancels any open session, sends *37*3*1#, and steps through the menu: it answers with choice
    ''' 1 or with the number in txtSA3edhmNum when the matching payloads appear. Each decoded reply
    ''' is logged through OutBoxDrop.
    ''' </summary>
    Private Sub ApplyUssdCodeSa3ed(Exxc As Label)
        On Error GoTo FN
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim port As New SerialPort
        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If
        Dim UssdCommand As String
        ' AT+CUSD=2 first closes a session a previous routine may have left open, so the new
        ' request does not land inside an old menu.
        UssdCommand = "AT+CUSD=2"
        port.WriteLine(UssdCommand & vbCr)
        Thread.Sleep(1000)
ReStartSa3ed:
        Dim mystr As String

        mystr = "*37*3*1#"
        UssdCommand = (GetCommandCode(mystr))
        port.WriteLine(UssdCommand & vbCr)

        For i = 0 To 20
            Thread.Sleep(1000)
            Application.DoEvents()
            Dim str As String
            str = port.ReadExisting
            If Val(txt205.Text) = 205 And Len(str) >= 2 Then
                txtInfo.Text = str & vbCrLf & txtInfo.Text
            End If
            If str.Contains("+CUSD: ") Then
                Dim strccu As String = str
                Dim p As Integer
                p = str.IndexOf("+CUSD: ")
                strccu = str.Substring(p + 10, str.Length - p - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim()
                p = strccu.IndexOf(",")
                Dim strno As String = strccu.Substring(0, p).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                Dim myccu As String
                strno = strno.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                ' Payloads of three characters or fewer are not decoded. Control jumps to MqnFn,
                ' so the menu checks below still run on the raw text.
                If strno.Length <= 3 Then
                    GoTo MqnFn
                End If
                If strno.Substring(0, 1) = "0" Then
                    Dim byteArray As Byte()
                    byteArray = StrToByteArray(strno)
                    myccu = Encoding.BigEndianUnicode.GetString(byteArray)
                Else
                    myccu = Decode7Bit(strno)
                End If
                OutBoxDrop(Exxc, myccu)

                ' On the network's Arabic "try again later" reply, it waits one second and
                ' re-sends from ReStartSa3ed unless chkStop is ticked. As with the other retry
                ' label, the poll counter starts over.
                If myccu.Contains("عفوا الرجاء المحاوله فى وقت لاحق") Then
                    Application.DoEvents()
                    Thread.Sleep(1000)
                    If chkStop.Checked = True Then
                        Exit For
                    End If
                    GoTo ReStartSa3ed


                End If
            End If
MqnFn:
            If chkStop.Checked = True Then
                Exit For
            End If
            If str.Contains("0644062A06230643064A062F00200627064406270634062A0631062706430020064106") Then
                mystr = "1"
                UssdCommand = (GetCommandCode(mystr))
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)
            End If

            Application.DoEvents()

            ' On this menu payload the trimmed text of txtSA3edhmNum is sent as the answer, so
            ' that box must hold the target number before the routine runs.
            If str.Contains("062706440631062C0627062100200625062F062E0627064400200627064406310642064500200644064A062A064500200627063606270641062A064700200644064206270626064506290020063306270639062F06470645") Then


                mystr = txtSA3edhmNum.Text.Trim

                UssdCommand = (GetCommandCode(mystr))
                port.WriteLine(UssdCommand & vbCr)
                Thread.Sleep(1000)

            End If

            Application.DoEvents()

            ' The success payload writes a fixed Arabic confirmation through OutBoxDrop and stops
            ' polling at once.
            If str.Contains("062A06450020062A06460641064A063000200637064406280643002006280646062C0627062D") Then

                OutBoxDrop(Exxc, "تم تنفيذ طلبك بنجاح")
                Application.DoEvents()
                Exit For

            End If

            If str.Contains("retry operation") Then
                Thread.Sleep(400)
                GoTo ReStartSa3ed
            End If
        Next
FN:
        port.Close()
        port.Dispose()
        port = Nothing
        Application.DoEvents()

    End Sub

    ''' <summary>
    ''' Writes a caller-built AT line unchanged, without GetCommandCode. It then waits up to 11 ×
    ''' 250 ms ≈ 2.75 s for the first "+CUSD: " reply, which is decoded and prepended to Eeret.
    ''' Unlike its neighbours it does not skip white-labelled lines.
    ''' </summary>
    Private Sub ApplyUssdCodeBy(Exxc As Label, Eeret As TextBox, UssdCommand As String)
        On Error GoTo RetrivFn
        Dim port As New SerialPort

        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If

        port.WriteLine(UssdCommand & vbCr)
        Dim mystr As String
        Dim str As String
        For i = 0 To 10
            Thread.Sleep(250)
            Application.DoEvents()
            str = port.ReadExisting
            If Val(txt205.Text) = 205 And Len(str) >= 2 Then
                txtInfo.Text = str & vbCrLf & txtInfo.Text
            End If
            If str.Contains("+CUSD: ") Then
                Dim byteArray As Byte()

                Dim strno3 As String

                Dim strno2 As String

                Dim p As Integer
                If str.Contains("+CUSD: ") Then p = str.IndexOf("+CUSD: ")
                strno2 = str.Substring(p + 10, str.Length - p - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim.Trim(",")

                p = strno2.IndexOf(",")


                strno3 = strno2.Substring(0, p).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                If strno3.Substring(0, 1) = "0" Then
                    byteArray = StrToByteArray(strno3)

                    mystr = Encoding.BigEndianUnicode.GetString(byteArray)
                Else
                    mystr = Decode7Bit(strno3)
                End If

                Eeret.Text = mystr & vbCrLf & Eeret.Text
                ' The colour checks run in sequence without Else, so when a reply holds several
                ' offer phrases, the last matching If sets the colour.
                If mystr.Contains("حول من علي المحفظة  ب100 جنية واكسب 5") Then
                    Eeret.ForeColor = Color.Gold
                End If

                If mystr.Contains("اودع ب100 جنية واكسب 20 جنية كاش باك هدية") Then
                    Eeret.ForeColor = Color.Green
                End If

                If mystr.Contains("ليك 15 جنيه فلوس على محفظتك") Then
                    Eeret.ForeColor = Color.Blue
                End If
                If mystr.Contains("ليك 25 جنيه فلوس على محفظتك") Then
                    Eeret.ForeColor = Color.Green
                End If
                If mystr.Contains("ليك 35 جنيه فلوس على محفظتك") Then
                    Eeret.ForeColor = Color.Violet
                End If
                If mystr.Contains("ليك 45 جنيه فلوس على محفظتك") Then
                    Eeret.ForeColor = Color.Gold
                End If
                If mystr.Contains("ليك 50 جنيه فلوس على محفظتك") Then
                    Eeret.ForeColor = Color.LightPink
                End If
                Application.DoEvents()
                ' Only the first reply is handled; later chunks stay in the port buffer and are
                ' dropped when the port closes.
                Exit For
            End If
        Next
RetrivFn:
        port.Close()
        port.Dispose()
        port = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends only AT+CUSD=2 to end any open USSD session on the line. The trailing 500 ms pause
    ''' gives the driver time before the same port is opened again.
    ''' </summary>
    Private Sub ResetUssdCode(Exxc As Label)
        On Error GoTo FN
        ' A ticked chkRefref turns the reset off for every line.
        If chkRefref.Checked = True Then
            Exit Sub
        End If
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim port As New SerialPort

        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If

        Dim UssdCommand As String
        UssdCommand = "AT+CUSD=2"
        port.WriteLine(UssdCommand & vbCr)
        Thread.Sleep(500)

FN:
        port.Close()
        port.Dispose()
        port = Nothing
        Thread.Sleep(500)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends *878# and polls 11 times at 200 ms for a reply holding the given hex marker. It
    ''' re-sends on a "+CUSD: 5" status or an "unknown" error.
    ''' </summary>
    Private Sub ResetUssdCodeVC(Exxc As Label)
        On Error GoTo FN
        If chkRefref.Checked = True Then
            Exit Sub
        End If
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim port As New SerialPort

        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If
        Dim str As String
        Dim mystr As String
        Dim UssdCommand As String
        Dim k As Integer = 0
RE:
        ' k counts sends. After the 30th send, the first poll exits the loop whatever the reply,
        ' which caps the re-send loop. A line that never answers simply lets the 11 polls run out.
        k = k + 1
        mystr = "*878#"
        UssdCommand = (GetCommandCode(mystr))
        port.WriteLine(UssdCommand & vbCr)
        For i = 0 To 10
            Thread.Sleep(200)
            str = port.ReadExisting
            If str.Contains("004D005300490053004400") Or k >= 30 Then
                Exit For
            End If
            If str.Contains("+CUSD: 5") Or str.Contains("unknown") Then

                GoTo RE
            End If
        Next
FN:

        ' Drains whatever arrived late so it is not left in the driver buffer; the value is not
        ' used.
        str = port.ReadExisting

        port.Close()
        port.Dispose()
        port = Nothing
    End Sub

    ''' <summary>
    ''' Reads the four characters at positions 14 to 17 as a number and returns it as text. For EE =
    ''' "ABCDEFGHIJKLMN1234XY" the result is "1234", and for "…MN12ab" it is "12". EE shorter than
    ''' 18 characters throws, and there is no handler here.
    ''' </summary>
    Private Function getchargeval(EE As String) As String
        getchargeval = "0"
        getchargeval = Val(EE.Substring(14, 4))
        Return getchargeval
    End Function
    ''' <summary>
    ''' Sends nothing; it reads whatever reply is already buffered, checking twice one second apart.
    ''' The decoded text is prepended to Eeret, and known replies update the balance, the request
    ''' log or the port's state.
    ''' </summary>
    Private Sub ReadUssdReturn(Exxc As Label, Eeret As TextBox, Enumtxt As Label)
        On Error GoTo FN
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim port As New SerialPort
        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If
        Dim mystr As String
        Dim str As String
        Application.DoEvents()

        For i = 1 To 2
            str = port.ReadExisting

            If Val(txt205.Text) = 205 And Len(str) >= 2 Then
                txtInfo.Text = str & vbCrLf & txtInfo.Text
            End If
            If str.Contains("+CUSD: ") Then
                Dim byteArray As Byte()

                Dim strno3 As String

                Dim strno2 As String

                Dim p As Integer
                p = str.IndexOf("+CUSD: ")

                strno2 = str.Substring(p + 10, str.Length - p - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim.Trim(",")

                p = strno2.IndexOf(",")


                strno3 = strno2.Substring(0, p).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                If strno3.Substring(0, 1) = "0" Then
                    byteArray = StrToByteArray(strno3)

                    mystr = Encoding.BigEndianUnicode.GetString(byteArray)
                Else
                    mystr = Decode7Bit(strno3)
                End If

                Eeret.Text = mystr & vbCrLf & Eeret.Text


                ' These payload checks again run on the raw hex text. Each match leaves through
                ' FN, so the balance parsing below is skipped for that reply.
                If str.Contains("0639064106480627064B0020064406270020064A0648062C062F00200647062F0627064A06270020064406470630") Then
                    Eeret.Text = "عفواً لا يوجد هدايا لهذا الرقم" & vbCrLf & Eeret.Text
                    Application.DoEvents()
                    GoTo FN
                End If
                If str.Contains("064506280631064806430020062A0645002006270633062A06440627064500A00647062F064A062A0643002006450646002006410648062F062706410648064600200643062706340020") Then

                    Application.DoEvents()
                    GoTo FN

                End If

                If str.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
                    Eeret.Text = "هذه الخدمة غير متاحة لنظام خطك" & vbCrLf & Eeret.Text
                    ' For these two replies DisablePort is also called on the label, which takes
                    ' the line out of later runs.
                    DisablePort(Exxc)
                    Application.DoEvents()

                    GoTo FN

                End If

                If str.Contains("064406270020064A06450643064600200625062A064506270645002006270644063906450644064A0629002006440639062F064500200648062C0648062F002006310635064A062F0020064306270641064A0020") Then
                    Eeret.Text = "لا يمكن إتمام العملية لعدم وجود رصيد كافي في حساب فودافون كاش" & vbCrLf & Eeret.Text
                    DisablePort(Exxc)
                    Application.DoEvents()

                    GoTo FN

                End If

                If str.Contains("+CUSD: ") Then p = str.IndexOf("+CUSD: ")

                ' The balance is read from up to 10 characters after "لديك" (4 characters long).
                ' For "لديك 25.50 جنيه" the slice " 25.50 جني" trims and passes through Val to
                ' 25.5. If fewer than 10 characters follow, Substring throws and On Error jumps to
                ' FN.
                If mystr.Contains("في رصيد حسابك") Then
                    p = mystr.IndexOf("لديك")

                    Dim balll As String = Val(mystr.Substring(p + 4, 10).Trim)

                    AddToBalBox(Exxc, Val(balll))

                End If
                If mystr.Contains("دلوقتي") Then
                    p = mystr.IndexOf("دلوقتي")

                    ' Same slice after the 6-character word "دلوقتي". Val stops at the first
                    ' non-digit, so trailing words are ignored.
                    Dim balll As String = Val(mystr.Substring(p + 6, 10).Trim)

                    AddToBalBox(Exxc, Val(balll))

                End If
                ' Found by the phrase but sliced after "ده ب". Three characters are read as an
                ' integer amount, so "ده ب20 ج" gives 20, which is logged for the line's number.
                If mystr.Contains("حن انهارده") Then
                    p = mystr.IndexOf("ده ب")

                    Dim barack As Integer = Val(mystr.Substring(p + 4, 3))
                    AddRepTofawryReq(Enumtxt.Text, barack)

                End If

                Exit For
            End If

            ' Retry notices are only noted in Eeret; no request is sent here.
            If str.Contains("retry operation") Or str.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
                Eeret.Text = "retry operation" & vbCrLf & Eeret.Text
                Application.DoEvents()
            End If

            Thread.Sleep(1000)
            Application.DoEvents()
        Next
        Application.DoEvents()
FN:
        port.Close()
        port.Dispose()
        port = Nothing
        Thread.Sleep(500)
        Application.DoEvents()
    End Sub

    Private Sub ReturnRead()
        ' Resume Next lets a failure on one channel continue to the next. The progress label is
        ' red while reading and turns green with "OK" afterwards.
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "قراءة رد الشبكة"
        Application.DoEvents()
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ReadUssdReturn(lblPort1, txtRet01, lblNum1)
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ReadUssdReturn(lblPort2, txtRet02, lblNum2)
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ReadUssdReturn(lblPort3, txtRet03, lblNum3)
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ReadUssdReturn(lblPort4, txtRet04, lblNum4)
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ReadUssdReturn(lblPort5, txtRet05, lblNum5)
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ReadUssdReturn(lblPort6, txtRet06, lblNum6)


        Application.DoEvents()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' For each enabled line that has both a number and a card, sends the charge code and, once it
    ''' is sent, records the card in the charged archive and in txtInfo. No network reply is read in
    ''' this routine.
    ''' </summary>
    Private Sub SetUssdOrderCharge()
        On Error Resume Next
        ' AndAlso calls ApplyUssdCodeCharge only after the number, card and checkbox tests pass.
        ' The function returns False for a white label or on any error, so a failed send archives
        ' nothing.
        If lblNum1.Text.Trim <> "" And lblCard1.Text.Trim <> "" And chkCh1.Checked = True AndAlso ApplyUssdCodeCharge(lblPort1, lblCard1.Text.Trim) Then


            AddCardTochargedarch(lblCard1.Text.Trim, lblNum1.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard1.Text & vbCrLf & lblNum1.Text & vbCrLf & txtInfo.Text

        End If
        If lblNum2.Text.Trim <> "" And lblCard2.Text.Trim <> "" And chkCh2.Checked = True AndAlso ApplyUssdCodeCharge(lblPort2, lblCard2.Text.Trim) Then

            AddCardTochargedarch(lblCard2.Text.Trim, lblNum2.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard2.Text & vbCrLf & lblNum2.Text & vbCrLf & txtInfo.Text
        End If
        If lblNum3.Text.Trim <> "" And lblCard3.Text.Trim <> "" And chkCh3.Checked = True AndAlso ApplyUssdCodeCharge(lblPort3, lblCard3.Text.Trim) Then


            AddCardTochargedarch(lblCard3.Text.Trim, lblNum3.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard3.Text & vbCrLf & lblNum3.Text & vbCrLf & txtInfo.Text
        End If
        If lblNum4.Text.Trim <> "" And lblCard4.Text.Trim <> "" And chkCh4.Checked = True AndAlso ApplyUssdCodeCharge(lblPort4, lblCard4.Text.Trim) Then


            AddCardTochargedarch(lblCard4.Text.Trim, lblNum4.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard4.Text & vbCrLf & lblNum4.Text & vbCrLf & txtInfo.Text
        End If
        If lblNum5.Text.Trim <> "" And lblCard5.Text.Trim <> "" And chkCh5.Checked = True AndAlso ApplyUssdCodeCharge(lblPort5, lblCard5.Text.Trim) Then


            AddCardTochargedarch(lblCard5.Text.Trim, lblNum5.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard5.Text & vbCrLf & lblNum5.Text & vbCrLf & txtInfo.Text
        End If
        If lblNum6.Text.Trim <> "" And lblCard6.Text.Trim <> "" And chkCh6.Checked = True AndAlso ApplyUssdCodeCharge(lblPort6, lblCard6.Text.Trim) Then


            AddCardTochargedarch(lblCard6.Text.Trim, lblNum6.Text)


            txtInfo.Text = "تم شحن الكارت" & vbCrLf & lblCard6.Text & vbCrLf & lblNum6.Text & vbCrLf & txtInfo.Text
        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' RBEts selects the prefix. For card 123 the code is *556*123#, or *858*123# when RBEts is
    ''' off. The same request is written three times, two seconds apart, and the session is then
    ''' cancelled with AT+CUSD=2. It returns True only when all of that was sent.
    ''' </summary>
    Private Function ApplyUssdCodeCharge(Exxc As Label, UssdCommand As String) As Boolean
        On Error GoTo FN
        If Exxc.ForeColor = Color.White Then
            ' Leaving here returns the default False before any port is created.
            Exit Function
        End If
        Dim port As New SerialPort
        port.PortName = Exxc.Text
        If Not port.IsOpen Then
            port.Open()
        End If
        Dim ChargeString As String
        If RBEts.Checked = True Then
            ChargeString = ("*556*") & UssdCommand & ("#")
        Else
            ChargeString = ("*858*") & UssdCommand & ("#")

        End If

        ' The full *prefix*card# string is wrapped by GetCommandCode into the AT line written
        ' three times below.
        Dim myREquest = GetCommandCode(ChargeString)

        port.WriteLine(myREquest & vbCr)
        Thread.Sleep(2000)
        Application.DoEvents()
        port.WriteLine(myREquest & vbCr)
        Thread.Sleep(2000)
        Application.DoEvents()
        port.WriteLine(myREquest & vbCr)
        Thread.Sleep(2000)
        Application.DoEvents()

        Dim UssdCommand1 As String = "AT+CUSD=2"
        port.WriteLine(UssdCommand1 & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()
        ' Set only after the last write and the cancel have succeeded. An exception before this
        ' jumps to FN with the result still False.
        ApplyUssdCodeCharge = True
FN:
        port.Close()
        port.Dispose()
        port = Nothing
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Sends the code from UssdBox to each enabled line. Before sending, only channel 1 has its
    ''' pending reply read into txtRet01.
    ''' </summary>
    Private Sub SetUssdOrder(UssdBox As TextBox)
        On Error Resume Next
        Dim mystr As String
        mystr = UssdBox.Text.Trim
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ReadUssdReturn(lblPort1, txtRet01, lblNum1)
        ' With ckBox ticked every enabled line is sent the code. Otherwise only lines whose reply
        ' box is still blank are sent it, so a rerun skips lines that have already answered.
        If ckBox.Checked = True Then
            If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodesPC(lblPort1, mystr, txtRet01, lblNum1)
            If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodesPC(lblPort2, mystr, txtRet02, lblNum2)
            If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodesPC(lblPort3, mystr, txtRet03, lblNum3)
            If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodesPC(lblPort4, mystr, txtRet04, lblNum4)
            If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodesPC(lblPort5, mystr, txtRet05, lblNum5)
            If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodesPC(lblPort6, mystr, txtRet06, lblNum6)

        Else
            If lblPort1.Text.Trim <> "" And txtRet01.Text.Trim = "" And chkCh1.Checked = True Then ApplyUssdCodesPC(lblPort1, mystr, txtRet01, lblNum1)
            If lblPort2.Text.Trim <> "" And txtRet02.Text.Trim = "" And chkCh2.Checked = True Then ApplyUssdCodesPC(lblPort2, mystr, txtRet02, lblNum2)
            If lblPort3.Text.Trim <> "" And txtRet03.Text.Trim = "" And chkCh3.Checked = True Then ApplyUssdCodesPC(lblPort3, mystr, txtRet03, lblNum3)
            If lblPort4.Text.Trim <> "" And txtRet04.Text.Trim = "" And chkCh4.Checked = True Then ApplyUssdCodesPC(lblPort4, mystr, txtRet04, lblNum4)
            If lblPort5.Text.Trim <> "" And txtRet05.Text.Trim = "" And chkCh5.Checked = True Then ApplyUssdCodesPC(lblPort5, mystr, txtRet05, lblNum5)
            If lblPort6.Text.Trim <> "" And txtRet06.Text.Trim = "" And chkCh6.Checked = True Then ApplyUssdCodesPC(lblPort6, mystr, txtRet06, lblNum6)


        End If
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Calls ApplyUssdCodeSa3edTransfer once per enabled line, channels 1 to 6 in order. Resume
    ''' Next keeps the loop going when one line fails.
    ''' </summary>
    Private Sub SetUssdOrderSa3edTransfer(UssdBox As TextBox)
        On Error Resume Next
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort1)
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort2)
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort3)
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort4)
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort5)
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodeSa3edTransfer(lblPort6)

        Application.DoEvents()
    End Sub

End Class
