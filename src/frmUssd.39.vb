Imports System.Math
Imports System.IO.Ports
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Claims one line's gift. It opens the COM port named by the label text, dials *9*300#, then
    ''' polls the reply about every 500 ms and picks a menu option. Any runtime error jumps to L1,
    ''' so the port is closed on every exit path.
    ''' </summary>
    Private Sub SetUssdOrderVcGiftXON(ByVal Exxc As Label, ByVal EErd As CheckBox)
        On Error GoTo L1
        Dim encodedString As String
        Dim strInput As String
        Dim strInput1 As String
        Dim mycommand As String
        Dim CompletePhoneNumber As String
        Dim acount As Integer = 0
        Dim errcount As Integer = 0
        Dim mycoding As String

        Dim byteArr As Byte()
        Dim CountIndex As Integer
        Dim Index1 As Integer
        Dim Errorcount As Integer
        Dim maxc As Integer
        Dim SerialPort1 As New SerialPort

        SerialPort1.PortName = Exxc.Text
        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)

        ' Every routine here runs on the UI thread. DoEvents keeps the form painting and lets a
        ' click on chkStop register while the loops sleep.
        Application.DoEvents()

        acount = 0
        AutoRes = 0

        strInput = SerialPort1.ReadExisting

        acount = acount + 1
        If acount >= 10 Then GoTo L1

        mycommand = "*9*300#"
        encodedString = GetCommandCode(mycommand)
        SerialPort1.WriteLine(encodedString & Chr(13))

        System.Threading.Thread.Sleep(500)
        Application.DoEvents()


        CountIndex = 0
        CompletePhoneNumber = ""
        maxc = 100
        errcount = 0


        Dim httpString As String
        Do
            lblProgress.Text = "GFT " & GetNumberByPort(Exxc.Text) & "(" & acount & ")"

            System.Threading.Thread.Sleep(500)
            strInput = SerialPort1.ReadExisting

            ' Typing 205 into txt205 turns on a raw trace. Every read of two or more characters is
            ' put at the top of txtInfo, newest first.
            If Val(txt205.Text) = 205 And Len(strInput) >= 2 Then
                txtInfo.Text = strInput & vbCrLf & txtInfo.Text
            End If

            If strInput.Contains("+CUSD: ") Then
                strInput1 = strInput
                Index1 = strInput.IndexOf("+CUSD: ")
                ' The offset of 10 skips the prefix "+CUSD: " plus the status digit, comma and
                ' opening quote. For example, "+CUSD: 1,\"0645...\",72" leaves "0645...\",72", and
                ' the text before the first comma is the payload.
                strInput1 = strInput.Substring(Index1 + 10, strInput.Length - Index1 - 10).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                Index1 = strInput1.IndexOf(",")

                httpString = strInput1.Substring(0, Index1).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))

                httpString = httpString.Trim(Chr(34)).Trim(",").Trim(Chr(34))

                ' Payloads of three characters or fewer are treated as noise. They fall through to
                ' the poll counter at L0.
                If httpString.Length <= 3 Then GoTo L0

                ' Hex UCS2 text starts with "0" whenever its first code point is below 0x1000,
                ' which covers Arabic (06xx) and Latin. Four hex digits make one character, so
                ' "0627" is one letter. Anything else is taken as packed 7-bit GSM text.
                If httpString.Substring(0, 1) = "0" Then
                    byteArr = StrToByteArray(httpString)
                    CompletePhoneNumber = System.Text.Encoding.BigEndianUnicode.GetString(byteArr)
                Else
                    CompletePhoneNumber = Decode7Bit(httpString)
                End If

                OutBoxDrop(Exxc, CompletePhoneNumber)
                Application.DoEvents()

                ' A reply containing "Service" ends the loop without counting a gift.
                If CompletePhoneNumber.Contains("Service") Then
                    Application.DoEvents()
                    Exit Do
                End If

                ' Any decoded reply clears this line's checkbox, so callers see the line as
                ' handled even when no gift is claimed.
                EErd.Checked = False

                ' The option number depends on the matched word and on errcount. errcount counts
                ' the "0" (next page) replies already sent. With errcount 0, a match in the first
                ' 30 characters picks 1 and a later match picks 2. With errcount 1 the picks are 2
                ' and 3, with errcount 2 they are 4 and 5, and with errcount 3 it is 5. Every
                ' claim is recorded with value 50.
                If Mid(CompletePhoneNumber, 1, 30).Contains("فلوس") And errcount = 0 Then
                    mycommand = "1"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)

                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf CompletePhoneNumber.Contains("فلوس") And errcount = 0 Then
                    mycommand = "2"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf Mid(CompletePhoneNumber, 1, 30).Contains("فلوس") And errcount = 1 Then
                    mycommand = "2"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf CompletePhoneNumber.Contains("فلوس") And errcount = 1 Then
                    mycommand = "3"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf Mid(CompletePhoneNumber, 1, 30).Contains("فلوس") And errcount = 2 Then
                    mycommand = "4"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")

                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf CompletePhoneNumber.Contains("فلوس") And errcount = 2 Then
                    mycommand = "5"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf CompletePhoneNumber.Contains("فلوس") And errcount = 3 Then
                    mycommand = "5"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    OutBoxDrop(Exxc, "تاكيد استقبال")
                    Inc_Gift_CountON(Exxc, 50)
                    Exit Do
                ElseIf CompletePhoneNumber.Contains("مزيد") Then
                    mycommand = "0"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(1000)
                    errcount = errcount + 1
                    Continue Do
                Else
                    Exit Do
                End If
            End If

            ' These patterns are compared with the raw hex reply before any decoding. They must
            ' stay in the modem's UCS2 hex form to match.
            If strInput.Contains("0639064106480627064B0020064406270020064A0648062C062F00200647062F0627064A06270020064406470630") Then
                OutBoxDrop(Exxc, "عفواً لا يوجد هدايا لهذا الرقم")
                EErd.Checked = False
                Application.DoEvents()
                Exit Do
            ElseIf strInput.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
                EErd.Checked = False
                Application.DoEvents()
                Exit Do
            ElseIf strInput.Contains("retry operation") Or
                    strInput.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Or
                    strInput.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
                Application.DoEvents()
                Exit Do
            ElseIf strInput.Contains("CME ERROR: unknown") Or strInput.Contains("CUSD: 5") Or
                    strInput.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
                Application.DoEvents()
                Exit Do
            End If
L0:
            Application.DoEvents()
            CountIndex = CountIndex + 1
            ' The cap is 21 polls of 500 ms, about 10.5 s, when no matching reply arrives.
            If CountIndex > 20 Then Exit Do
        Loop

' Both the normal exit and the On Error jump land here. Each routine opens its own SerialPort, so
' the port has to be closed before another routine can open the same COM name.
L1:
        SerialPort1.Close()
        SerialPort1.Dispose()
        SerialPort1 = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Matches the port name against all six port labels. Each matching row gets its gift count
    ''' raised by one and its value label set to Evalue. If no label matches, nothing changes.
    ''' </summary>
    Private Sub Inc_Gift_CountON(ByVal eIndex As Label, ByVal Evalue As Integer)
        If eIndex.Text = lblPort1.Text Then
            lblGifts01.Text = Val(lblGifts01.Text) + 1
            lblGiftV1.Text = Evalue
        End If
        If eIndex.Text = lblPort2.Text Then
            lblGifts02.Text = Val(lblGifts02.Text) + 1
            lblGiftV2.Text = Evalue
        End If
        If eIndex.Text = lblPort3.Text Then
            lblGifts03.Text = Val(lblGifts03.Text) + 1
            lblGiftV3.Text = Evalue
        End If
        If eIndex.Text = lblPort4.Text Then
            lblGifts04.Text = Val(lblGifts04.Text) + 1
            lblGiftV4.Text = Evalue
        End If
        If eIndex.Text = lblPort5.Text Then
            lblGifts05.Text = Val(lblGifts05.Text) + 1
            lblGiftV5.Text = Evalue
        End If
        If eIndex.Text = lblPort6.Text Then
            lblGifts06.Text = Val(lblGifts06.Text) + 1
            lblGiftV6.Text = Evalue
        End If
    End Sub
    ''' <summary>
    ''' Sends AT+CUSD=0 and then the balance request with the password, and reads nothing back. The
    ''' reply is parsed only by a routine that reads the port afterwards.
    ''' </summary>
    Private Sub GetBalOrangeCash(ByVal Exxc As Label)
        On Error GoTo L0

        Dim encodedString As String
        Dim mycommand As String
        Dim SerialPort1 As New SerialPort

        SerialPort1.PortName = Exxc.Text
        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        System.Threading.Thread.Sleep(500)

        encodedString = "AT+CUSD=0"
        SerialPort1.WriteLine(encodedString & Chr(13))

        System.Threading.Thread.Sleep(500)

        ' The password from txtOCPass is placed in the USSD string itself.
        mycommand = "#7115*81*" & txtOCPass.Text.Trim & "#"
        encodedString = GetCommandCode(mycommand)
        SerialPort1.WriteLine(encodedString & Chr(13))
        System.Threading.Thread.Sleep(250)
        Application.DoEvents()
L0:
        SerialPort1.Close()
        SerialPort1.Dispose()
        SerialPort1 = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Returns "#" when no balance was parsed. Every GoTo L3 path skips the assignment below, so
    ''' stop, suspension, wrong-password and error exits all return the "#" set here. The method
    ''' returns "E" when the service is unavailable, and otherwise the parsed amount as text.
    ''' </summary>
    Private Function GetBalOrangeCashX(ByVal Exxc As Label) As String
        On Error GoTo L3

        Dim mycommand As String
        Dim Sum01 As String
        Dim strInput As String
        Dim strMessage As String
        Dim CountIndex As Integer
        Dim mycoding As String
        Dim NewPhone As Integer
        Dim byteArr As Byte()
        Dim processedstring As String
        Dim taks1 As String
        Dim taks2 As String
        Dim taks3 As String
        Dim taks4 As String
        Dim PartInt As Double
        Dim SerialPort1 As New SerialPort
        SerialPort1.PortName = Exxc.Text
        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        GetBalOrangeCashX = "#"
        Sum01 = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)

        Application.DoEvents()

L0:

        Do
            Application.DoEvents()

            PartInt = 0
            Do
                If chkStop.Checked = True Then GoTo L3
                System.Threading.Thread.Sleep(500)
                strInput = SerialPort1.ReadExisting

                If Val(txt205.Text) = 205 And Len(strInput) >= 2 Then
                    txtInfo.Text = strInput & vbCrLf & txtInfo.Text
                End If

                If strInput.Contains("+CUSD:") Then
                    CountIndex = strInput.IndexOf("+CUSD:")
                    ' The match here is "+CUSD:" without the space, so the offset is 9. "+CUSD:
                    ' 1," is 9 characters, and the opening quote left behind is removed by
                    ' Trim(Chr(34)).
                    strInput = strInput.Substring(CountIndex + 9, strInput.Length - CountIndex - 9).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                    CountIndex = strInput.IndexOf(",")
                    processedstring = strInput.Substring(0, CountIndex).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                    processedstring = processedstring.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                    If processedstring.Length <= 3 Then GoTo L1

                    If processedstring.Substring(0, 1) = "0" Then
                        byteArr = StrToByteArray(processedstring)
                        strMessage = System.Text.Encoding.BigEndianUnicode.GetString(byteArr)
                    Else
                        strMessage = Decode7Bit(processedstring)
                    End If
                    OutBoxDrop(Exxc, strMessage)
                    If strMessage.Contains("صيد حساب اورنچ  كاش") Then
                        If strMessage.Contains("جنيه") Then
                            CountIndex = strMessage.IndexOf("كاش")
                            NewPhone = strMessage.IndexOf("جنيه")
                            ' The amount lies between the word ending in "كاش" (3 characters,
                            ' hence +3) and "جنيه". Val skips spaces and stops at the first
                            ' non-numeric character, so " 125.5 " gives 125.5. Sum01 holds the
                            ' result as text.
                            Sum01 = Val(strMessage.Substring(CountIndex + 3, NewPhone - CountIndex - 3).Trim(Chr(34)))

                            mycommand = "#110#"
                            mycoding = GetCommandCode(mycommand)
                            SerialPort1.WriteLine(mycoding & Chr(13))
                            System.Threading.Thread.Sleep(500)

                            Call DisablePort(Exxc)
                            Exit Do
                        Else
                            Call DisablePort(Exxc)
                            Exit Do
                        End If
                    ElseIf strMessage.Contains("رصيد كاش باك") Then
                        ' A cash-back balance is stored for this port, but polling continues and
                        ' does not exit.
                        If strMessage.Contains("متاح") Then
                            CountIndex = strMessage.IndexOf("باك")
                            NewPhone = strMessage.IndexOf("متاح")
                            Sum01 = Val(strMessage.Substring(CountIndex + 3, NewPhone - CountIndex - 3).Trim(Chr(34)))
                            SetGiftForOrange(Exxc, Sum01)
                        End If
                    End If
                    If strMessage.Contains("رصيد محفظتك") Then
                        If strMessage.Contains("جنيه") Then
                            CountIndex = strMessage.IndexOf("محفظتك")
                            NewPhone = strMessage.IndexOf("جنيه")
                            Sum01 = Val(strMessage.Substring(CountIndex + 6, NewPhone - CountIndex - 6).Trim(Chr(34)))

                            mycommand = "#110#"
                            mycoding = GetCommandCode(mycommand)
                            SerialPort1.WriteLine(mycoding & Chr(13))
                            System.Threading.Thread.Sleep(500)

                            Call DisablePort(Exxc)
                            Exit Do
                        Else
                            Call DisablePort(Exxc)
                            Exit Do
                        End If
                    ElseIf strMessage.Contains("اختيار خاطىء") Then
                        mycommand = "0"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))
                        System.Threading.Thread.Sleep(1000)
                        mycommand = "1"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))
                        System.Threading.Thread.Sleep(250)
                        ' Jumping to L0 resets PartInt, which gives the outer loop another 21
                        ' polls after each menu correction.
                        GoTo L0
                    ElseIf strMessage.Contains("رحبا بك فى خدمة اورن") Then
                        mycommand = "1"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))
                        System.Threading.Thread.Sleep(500)

                        mycommand = "#7115*81*" & txtOCPass.Text.Trim & "#"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))
                        System.Threading.Thread.Sleep(250)
                        GoTo L0
                    ElseIf strMessage.Contains("the maximum allowed amount") Or
                       strMessage.Contains("لن يمكنك استخدام هذه الخدمة الان") Or
                       strMessage.Contains("number is suspended") Then
                        Call DisablePort(Exxc)
                        Application.DoEvents()
                        GoTo L3
                    ElseIf strMessage.Contains("لا يمكن إتمام العملية بسب") Or
                        strMessage.Contains("غير متاح حاليا") Or strMessage.Contains("The system is unavailable") Then
                        Sum01 = "E"
                        Call DisablePort(Exxc)
                        Exit Do
                    ElseIf strMessage.Contains("رقم سري خاطئ") Or strMessage.Contains("اختيار خاطىء") Or
                           strMessage.Contains("You are not subscribed to the Orange Cash service") Then
                        Call DisablePort(Exxc)
                        GoTo L3
                    ElseIf strMessage.Contains("Main menu") Then
                        Call DisablePort(Exxc)
                        GoTo L3
                    End If
                End If
L1:
                ' The taks1..taks4 variables start as Nothing, and VB's = treats Nothing as equal
                ' to "". The first silent read therefore resends the request and fills all four
                ' with "#". Each later silent read shifts one "" in, so after four more silent
                ' reads all four are empty again and the next one resends. Any non-empty read
                ' marks all four with "#" again.
                If strInput = "" Then
                    If strInput = "" And taks1 = "" And taks2 = "" And taks3 = "" And taks4 = "" Then
                        mycommand = "#7115*81*" & txtOCPass.Text.Trim & "#"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))
                        System.Threading.Thread.Sleep(2000)
                        taks1 = "#"
                        taks2 = "#"
                        taks3 = "#"
                        taks4 = "#"
                        Application.DoEvents()
                    Else
                        taks4 = taks3
                        taks3 = taks2
                        taks2 = taks1
                        taks1 = strInput
                    End If
                Else
                    taks1 = "#"
                    taks2 = "#"
                    taks3 = "#"
                    taks4 = "#"
                End If

                ' A "retry operation" reply resends the request and resets the silence history as
                ' well.
                If strInput.Contains("retry operation") Then
                    mycommand = "#7115*81*" & txtOCPass.Text.Trim & "#"
                    mycoding = GetCommandCode(mycommand)
                    SerialPort1.WriteLine(mycoding & Chr(13))
                    System.Threading.Thread.Sleep(2000)
                    taks1 = "#"
                    taks2 = "#"
                    taks3 = "#"
                    taks4 = "#"
                    Application.DoEvents()
                End If

                If chkStop.Checked = True Then
                    GoTo L3
                End If
                Application.DoEvents()

                PartInt = PartInt + 1
            Loop Until PartInt > 20

            Exit Do
        Loop
        GetBalOrangeCashX = Sum01
L3:
        SerialPort1.Close()
        SerialPort1.Dispose()
        SerialPort1 = Nothing
        Application.DoEvents()
    End Function

    ''' <summary>
    ''' Transfers only from the lblOCMain line, moved to port 1, to txtOCNextMain. The password
    ''' must be six characters, the amount at least 5, and both numbers eleven characters.
    ''' </summary>
    Private Sub btnOCfromMtoN_Click(sender As Object, e As EventArgs) Handles btnOCfromMtoN.Click
        ' With On Error Resume Next, a failing call here is skipped and the loop goes on.
        On Error Resume Next

        Dim ch01 As Integer = 0

        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش")
            Exit Sub
        Else
            If lblPort1.Text.Trim.Length = 0 Then
                MsgBox("قم بقراءة المنافذ والخطوط اولا")
                Exit Sub
            End If
            If Val(txtOCValue.Text) < 5 Then
                MsgBox("حدد مبلغ للتحويل من فضلك")
                Exit Sub
            Else
                If lblOCMain.Text.Trim.Length <> 11 Then
                    MsgBox("حدد الرقم الاساسى")
                    Exit Sub
                Else
                    If txtOCNextMain.Text.Trim.Length <> 11 Then
                        MsgBox("حدد الرقم الاساسى التالى")
                        Exit Sub
                    Else
                        lblProgress.BackColor = Color.Red
                        ' Each pass calls the transfer with flag 0, and a confirmed transfer
                        ' unchecks chkCh1. The loop therefore ends after one success, a tick on
                        ' chkStop, or 26 attempts, when ch01 passes 25.
                        Call DisableCntl()
                        Call ClearCadsLocs()
                        Call ArrangOClines()
                        chkCh1.Checked = True
                        chkCh2.Checked = False
                        chkCh3.Checked = False
                        chkCh4.Checked = False
                        chkCh5.Checked = False
                        chkCh6.Checked = False
L0:
                        lblProgress.BackColor = Color.Red
                        ch01 = ch01 + 1
                        If chkStop.Checked = True Then GoTo L1
                        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo L1
                        lblProgress.Text = "تحويل اورنج كاش "
                        Call ApplyUssdCodeOC_Mex(lblPort1, txtOCNextMain.Text.Trim, chkCh1, 0, Val(txtOCValue.Text))
                        Application.DoEvents()
                        If ch01 > 25 Then GoTo L1
                        GoTo L0
L1:
                        Application.DoEvents()
                        Call EnableCntl()
                        lblProgress.BackColor = Color.LimeGreen
                        lblProgress.Text = "OK"
                    End If
                End If

            End If
        End If
    End Sub

    ''' <summary>
    ''' Sends one transfer of EEEvalue to UssdCommand and waits for the outcome. A port whose label
    ''' is drawn in white is skipped. With EEFlage 0, a confirmed transfer unchecks ExxcArd. With
    ''' EEFlage 1, it leaves ExxcArd checked and disables the port.
    ''' </summary>
    Private Sub ApplyUssdCodeOC_Mex(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal ExxcArd As CheckBox, ByVal EEFlage As Integer, ByVal EEEvalue As Double)
        On Error GoTo L2
        If Exxc.ForeColor = Color.White Then Exit Sub

        Dim mycommand As String
        Dim mycoding As String
        Dim strInput As String
        Dim CompletePhoneNumber As String
        Dim encodedString As String
        Dim Index1 As Integer
        Dim byteArr As Byte()
        Dim processedstring As String

        Dim SerialPort1 As New SerialPort
        SerialPort1.PortName = Exxc.Text
        If SerialPort1.IsOpen = False Then
            SerialPort1.Open()
        End If

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        strInput = SerialPort1.ReadExisting
        AutoRes = 0

        Dim QQActive2 As Integer

        Dim ACount As Integer = 0

        If EEEvalue < 1 Then Exit Sub
L0:
        Do
            ACount = ACount + 1

            ' For example, with amount 100 the request becomes
            ' "#7115*7*<number>*100*1*<password>#". EEEvalue is concatenated as a Double, so 12.5
            ' is sent as "12.5".
            mycommand = "#7115*7*" & UssdCommand & "*" & EEEvalue.ToString(Globalization.CultureInfo.InvariantCulture) & "*1*" & txtOCPass.Text.Trim & "#"
            encodedString = GetCommandCode(mycommand)

            SerialPort1.WriteLine(encodedString & Chr(13))

            System.Threading.Thread.Sleep(500)
            Application.DoEvents()

            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & ACount & ")"
            Application.DoEvents()

            QQActive2 = 0

            Do
                If chkStop.Checked = True Then Exit Do
                System.Threading.Thread.Sleep(500)
                strInput = SerialPort1.ReadExisting

                If Val(txt205.Text) = 205 And Len(strInput) >= 2 Then
                    txtInfo.Text = strInput & vbCrLf & txtInfo.Text
                End If

                If strInput.Contains("+CUSD: ") Then
                    processedstring = strInput
                    Index1 = strInput.IndexOf("+CUSD: ")
                    processedstring = strInput.Substring(Index1 + 10, strInput.Length - Index1 - 10).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim
                    Index1 = processedstring.IndexOf(",")
                    CompletePhoneNumber = processedstring.Substring(0, Index1).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                    CompletePhoneNumber = CompletePhoneNumber.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                    If CompletePhoneNumber.Length <= 3 Then GoTo L1

                    If CompletePhoneNumber.Substring(0, 1) = "0" Then
                        byteArr = StrToByteArray(CompletePhoneNumber)
                        processedstring = System.Text.Encoding.BigEndianUnicode.GetString(byteArr)
                    Else
                        processedstring = Decode7Bit(CompletePhoneNumber)
                    End If
                    OutBoxDrop(Exxc, processedstring)
                    ' After a confirmation the routine sends "9" and writes one remote record with
                    ' the sender's number, the receiver and the amount. The transfer happens
                    ' before the record, so a failed write leaves a completed transfer unrecorded.
                    If processedstring.Contains("م تحويل") Then
                        mycommand = "9"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))

                        AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, EEEvalue)
                        System.Threading.Thread.Sleep(1000)

                        If EEFlage = 0 Then
                            ExxcArd.Checked = False
                        ElseIf EEFlage = 1 Then
                            ExxcArd.Checked = True
                            DisablePort(Exxc)
                        End If
                        Application.DoEvents()
                        Exit Do
                    ElseIf processedstring.Contains("رصيدك غير كاف اعمل") Then
                        If ckOCSubAuto.Checked = False Then
                            If EEFlage = 0 Then
                                DisablePort(Exxc)
                            ElseIf EEFlage = 1 Then
                                ExxcArd.Checked = True
                                DisablePort(Exxc)
                            End If
                            Application.DoEvents()
                            Exit Do
                        Else
                            ' With auto reduction on, the stored amount becomes value minus
                            ' txtOCSub plus txtOCAdd. For example, 500 - 50 + 0 = 450. Falling
                            ' below 5 ticks chkStop, which ends the caller's loop.
                            txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                            If Val(txtOCValue.Text) < 5 Then chkStop.Checked = True
                            Application.DoEvents()
                            System.Threading.Thread.Sleep(1000)
                            ' The retry through L0 resends EEEvalue unchanged. The reduced amount
                            ' takes effect on the caller's next pass, which reads txtOCValue
                            ' again. ACount limits this to three requests per call.
                            If ACount <= 2 Then
                                GoTo L0
                            End If
                        End If
                    End If
                    ' The welcome menu gets option 1, and then the transfer is requested again
                    ' under the same three-request limit.
                    If processedstring.Contains("رحبا بك فى خدمة اورن") Then
                        mycommand = "1"
                        mycoding = GetCommandCode(mycommand)
                        SerialPort1.WriteLine(mycoding & Chr(13))

                        System.Threading.Thread.Sleep(500)
                        If ACount <= 2 Then
                            GoTo L0
                        End If
                    End If
                    If processedstring.Contains("لا يمكن إتمام العملية") Or
                       processedstring.Contains("غير صحيح") Or
                       processedstring.Contains("You are not subscribed to the Orange Cash service") Then
                        Application.DoEvents()
                        Exit Do
                    ElseIf processedstring.Contains("the maximum allowed amount") Or
                       processedstring.Contains("لن يمكنك استخدام هذه الخدمة الان") Or
                       processedstring.Contains("number is suspended") Then
                        Call DisablePort(Exxc)
                        Application.DoEvents()
                        Exit Do
                    ElseIf processedstring.Contains("General Error") Then
                        Call DisablePort(Exxc)
                        ' General errors and unregistered receivers also tick chkStop, so the
                        ' caller stops retrying.
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit Do
                    ElseIf processedstring.Contains("Receiver is not registered") Then
                        Call DisablePort(Exxc)
                        chkStop.Checked = True
                        Application.DoEvents()
                        Exit Do
                    End If
                End If
L1:
                ' A modem error, a network-ended session ("+CUSD: 5") or any "unknown" text ends
                ' the wait for this attempt.
                If strInput.Contains("+CME ERROR") Or
                    strInput.Contains("+CUSD: 5") Or strInput.Contains("unknown") Or
                    strInput.Contains("retry operation") Then
                    Application.DoEvents()
                    Exit Do
                End If

                Application.DoEvents()

                If chkStop.Checked = True Then Exit Do
                QQActive2 = QQActive2 + 1
                ' The wait is at most 11 polls of 500 ms each.
                If QQActive2 > 10 Then Exit Do
            Loop
            ' The outer loop runs once, and repeats only through GoTo L0.
            Exit Do
        Loop
L2:
        SerialPort1.Close()
        SerialPort1.Dispose()
        SerialPort1 = Nothing
        Application.DoEvents()
    End Sub

End Class
