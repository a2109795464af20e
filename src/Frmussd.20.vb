' Drives GSM modems on serial ports through USSD dialogues. Each method opens the port named by a
' label's text and sends a USSD string converted by GetCommandCode. It then polls the port every
' 800 ms and answers or ends the dialogue depending on which known text appears in the reply.
' Replies are handled in two ways: a +CUSD payload is read as big-endian Unicode or passed to
' Decode7Bit and then matched, and other fragments are matched against the raw reply text. Results
' go to OutBoxDrop, the ExxcArd checkbox, DisablePort and AddToRemoteDB_Transfer, and chkStop ends
' a dialogue at its next check. After the port is opened, every exit passes through the Eror
' label, which closes and disposes the port.
Option Strict Off
Option Explicit On

Imports System.Threading
Imports System.Text
Imports System.Management
Imports System.IO.Ports

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Holds the value appended to the *9*100* code in GEtONCode, and is sent again when one
    ''' particular reply fragment appears.
    ''' </summary>
    Friend WithEvents txtOnValue As TextBox

#Region "Modem Comand"

    ''' <summary>
    ''' Counts +CME ERROR: 10 replies within one ApplyUssdCodeVC_Mex_Steper call. Both transfer
    ''' methods reset it to zero on entry, so only replies within a single call add up toward a
    ''' modem restart.
    ''' </summary>
    Private AutoRes As Integer
    ''' <summary>
    ''' Starts a transfer with a single USSD string, *9*7*&lt;UssdCommand&gt;*&lt;amount&gt;#, and
    ''' then handles the replies. On success, EEFlage 0 unchecks ExxcArd, and EEFlage 1 checks it
    ''' and disables the port; any other value leaves both alone.
    ''' </summary>
    Private Sub ApplyUssdCodeVC_Mex(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal ExxcArd As CheckBox, ByVal EEFlage As Integer)
        Dim i As String
        Dim Info As String
        Dim STKComand As String
        Dim BuilUSSDCommand As String
        Dim M1, M2, M3, M4 As String
        Dim ByteArrayToHexString() As Byte
        Dim SerialNumber, SerialNumberzz As String
        Dim serport As New SerialPort

        Dim kk As Integer

        ' Any runtime error jumps straight to the cleanup at Eror, including a failed Open or a
        ' reply the parsing below cannot split.
        On Error GoTo Eror
        ' A label drawn in White marks a port to skip, and the method returns before any port is
        ' opened.
        If Exxc.ForeColor = Color.White Then Exit Sub
        serport.PortName = Exxc.Text
        If (serport.IsOpen = False) Then serport.Open()
        lblProgress.Text = "Trans " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' Discards whatever the modem had buffered, so old output is not taken as a reply to this
        ' command.
        Info = serport.ReadExisting
        AutoRes = 0
StartTrans:
        Dim ssR As Integer
        ' ssR is declared at procedure level with no initializer, so a jump back to StartTrans
        ' keeps its value and it counts the sends 1, 2, 3.
        ssR = ssR + 1
        ' Example: UssdCommand 123 with 50 in txtMonyMn gives *9*7*123*50#.
        STKComand = "*9*7*" & UssdCommand & "*" & txtMonyMn.Text & "#"
        BuilUSSDCommand = GetCommandCode(STKComand)
        ' A carriage return is appended on top of WriteLine's own newline, and GetCommandCode
        ' decides the exact text written.
        serport.WriteLine(BuilUSSDCommand & Chr(13))
        Thread.Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "Trans " & GetNumberByPort(Exxc.Text) & "(" & ssR & ")"
' Re-entered after the PIN is sent, which resets the silence history and starts the 21 polls over.
WtagainSS:

        Application.DoEvents()
        ' M1 to M4 hold the last four reads. They start as "#", so only consecutive empty reads
        ' can make all four empty.
        M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
        ' Up to 21 polls 800 ms apart, about 17 seconds, before the fallback after the loop.
        For kk = 0 To 20
            Thread.Sleep(800)
            Info = serport.ReadExisting

            ' When txt205 holds 205, each read of two or more characters is prepended to txtInfo,
            ' so the newest reply shows first.
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then
                txtInfo.Text = Info & vbNewLine & txtInfo.Text
            End If
            If Info = "" Then
                ' Trace from a fresh start: empty reads one to four shift "" into M1 through M4,
                ' and the fifth consecutive empty read finds all four empty. The command is then
                ' resent, but once ssR is above 2, that is after the third send, the method gives
                ' up instead.
                If Info = "" And M1 = "" And M2 = "" And M3 = "" And M4 = "" Then
                    Application.DoEvents()
                    If ssR > 2 Then
                        GoTo Eror
                    Else
                        Thread.Sleep(1000)
                        GoTo StartTrans
                    End If
                End If
                M4 = M3
                M3 = M2
                M2 = M1
                M1 = Info
            Else
                ' Any non-empty read, even noise, restarts the count of silent reads.
                M1 = "#"
                M2 = "#"
                M3 = "#"
                M4 = "#"
            End If
            Dim I_Info, I_Msg As String
            Dim Index As Integer
            If Info.Contains("+CUSD: ") Then
                I_Info = Info
                Index = Info.IndexOf("+CUSD: ")
                ' Skips the 7 characters of "+CUSD: " plus three more (the status digit, comma and
                ' opening quote). For +CUSD: 1,"<payload>",72 the text then starts at the payload,
                ' and the part before the next comma is the payload.
                I_Info = Info.Substring(Index + 10, Info.Length - Index - 10).Trim.Trim("o"c).Trim(Chr(13)).Trim(Chr(13)).Trim
                ' If no comma follows, IndexOf returns -1 and Substring raises an error, which
                ' goes to Eror.
                Index = I_Info.IndexOf(",")
                SerialNumber = I_Info.Substring(0, Index).Trim.Trim(""""c).Trim(","c).Trim(""""c)
                SerialNumber = SerialNumber.Trim(""""c).Trim(","c).Trim(""""c)
                ' Payloads of three characters or fewer are neither shown nor matched.
                If SerialNumber.Length > 3 Then
                    ' A leading 0 is taken as hex text that StrToByteArray turns into bytes read
                    ' as big-endian Unicode. Any other payload goes to Decode7Bit.
                    If SerialNumber.Substring(0, 1) = "0" Then
                        ByteArrayToHexString = StrToByteArray(SerialNumber)
                        SerialNumberzz = System.Text.Encoding.BigEndianUnicode.GetString(ByteArrayToHexString)
                    Else
                        SerialNumberzz = Decode7Bit(SerialNumber)
                    End If
                    ' Every decoded payload of four or more characters is shown for this port
                    ' before matching.
                    OutBoxDrop(Exxc, SerialNumberzz)
                    ' The Arabic "transfer done" text: 9 is sent, the transfer is recorded,
                    ' EEFlage is applied and the dialogue ends.
                    If SerialNumberzz.Contains("تم تحويل") Then
                        STKComand = "9"
                        BuilUSSDCommand = GetCommandCode(STKComand)
                        serport.WriteLine(BuilUSSDCommand & Chr(13))
                        AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, Val(txtMonyMn.Text))
                        Thread.Sleep(1000)
                        If EEFlage = 0 Then
                            ExxcArd.Checked = False
                        ElseIf EEFlage = 1 Then
                            ExxcArd.Checked = True
                            DisablePort(Exxc)
                        End If
                        Application.DoEvents()
                        GoTo Eror
                    ElseIf (SerialNumberzz.Contains("خصم 15.0 ج") Or SerialNumberzz.Contains("قد تم تجاوز الحد الأقصى للمعاملات")) Then
                        Application.DoEvents()
                        chkStop.Checked = True
                        GoTo Eror
                    ElseIf SerialNumberzz.Contains("بالإضافة") And SerialNumberzz.Contains("لتحويل") Then
                        STKComand = txtPass.Text & ""
                        BuilUSSDCommand = GetCommandCode(STKComand)
                        serport.WriteLine(BuilUSSDCommand & Chr(13))
                        Thread.Sleep(2000)
                        M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
                        Application.DoEvents()
                        GoTo WtagainSS
                    ElseIf SerialNumberzz.Contains("لا يوجد رصيد كاف في حسابك. يمكنك تحويل") Then
                        STKComand = "1"
                        BuilUSSDCommand = GetCommandCode(STKComand)
                        serport.WriteLine(BuilUSSDCommand & Chr(13))
                        Thread.Sleep(800)
                        Application.DoEvents()
                        GoTo Eror
                    ElseIf SerialNumberzz.Contains("لاستخدام فودافون كاش انشئ رقم سري") Or SerialNumberzz.Contains("خصم 15.0 ج") Then
                        Application.DoEvents()
                        chkStop.Checked = True
                        GoTo Eror
                    ElseIf (SerialNumberzz.Contains("لا يمكن إتمام العملية") Or SerialNumberzz.Contains("غير صحيح")) Then

                        Application.DoEvents()

                        GoTo Eror
                    ElseIf SerialNumberzz.Contains("برجاء إختيار رقم صحيح") Then
                        Application.DoEvents()

                        GoTo Eror
                    End If
                End If
            End If
            ' These fragments are matched against the raw reply text, so they apply whatever the
            ' +CUSD parse did. This one is handled like the decoded success case.
            If Info.Contains("062A06450020062A062D0648064A06440020") Then
                STKComand = "9"
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(1000)
                AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, Val(txtMonyMn.Text))
                OutBoxDrop(Exxc, "تم التحويل بنجاح")
                If EEFlage = 0 Then
                    ExxcArd.Checked = False
                ElseIf EEFlage = 1 Then
                    ExxcArd.Checked = True
                    DisablePort(Exxc)
                End If
                Application.DoEvents()
                GoTo Eror
            ElseIf Info.Contains("064406270020064A0648062C062F002006310635") Then
                If EEFlage = 0 Then

                    DisablePort(Exxc)
                ElseIf EEFlage = 1 Then
                    ExxcArd.Checked = True
                    DisablePort(Exxc)
                End If
                AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, Val(txtMonyMn.Text))
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                GoTo Eror
            ElseIf Info.Contains("0623062F062E06440020062706440631064206450020062706") Then
                STKComand = txtPass.Text & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(2000)
                M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
                Application.DoEvents()

                GoTo WtagainSS
            ElseIf Info.Contains("+CUSD: 5") Or Info.Contains("unknown") Or
                Info.Contains("00530065007200760069006300650020006900730020006E006F00740020006100760061006900") Or
            Info.Contains("retry operation") Or Info.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                ' Status 5, "unknown", "retry operation" or either listed fragment ends the
                ' dialogue with no report.
                Application.DoEvents()
                GoTo Eror
            End If
            Application.DoEvents()
            ' Checked once per poll, so a stop request takes effect within about 800 ms plus the
            ' handling of the current read.
            If chkStop.Checked Then GoTo Eror

        Next

        ' Reached only when all 21 polls pass with no exit: the PIN is sent once more before the
        ' port is closed.
        STKComand = txtPass.Text & ""
        BuilUSSDCommand = GetCommandCode(STKComand)
        serport.WriteLine(BuilUSSDCommand & Chr(13))
        Thread.Sleep(1000)
' Cleanup for every exit after Open. Each call creates, closes and disposes its own SerialPort.
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Walks the transfer step by step: it sends *9# and answers each menu prompt it recognises in
    ''' the raw reply. Each prompt gets a fixed choice, the UssdCommand passed in, the amount from
    ''' txtMonyMn or the PIN. Silence handling, resends and decoded-reply handling follow
    ''' ApplyUssdCodeVC_Mex. A third +CME ERROR: 10 in one call can restart the modem when
    ''' chkAutoRes is checked.
    ''' </summary>
    Private Sub ApplyUssdCodeVC_Mex_Steper(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal ExxcArd As CheckBox, ByVal EEFlage As Integer)
        ' Counts restart retries within this call, starting at 0. Restarts end once it is above 3.
        Dim RestartCount As Integer
        Dim i As String
        Dim Info As String
        Dim STKComand As String
        Dim BuilUSSDCommand As String
        Dim M1, M2, M3, M4 As String
        Dim ByteArrayToHexString() As Byte
        Dim SerialNumber, SerialNumberzz As String
        Dim serport As New SerialPort

        Dim kk As Integer
        Dim WaitStep As Integer

        On Error GoTo Eror
        If Exxc.ForeColor = Color.White Then Exit Sub
        serport.PortName = Exxc.Text
        If (serport.IsOpen = False) Then serport.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Info = serport.ReadExisting
        AutoRes = 0
StartTrans:
        Dim ssR As Integer
        ssR = ssR + 1
        ' Only the menu root is sent here, and the choices, number, amount and PIN follow one
        ' reply at a time.
        STKComand = "*9#"
        BuilUSSDCommand = GetCommandCode(STKComand)
        serport.WriteLine(BuilUSSDCommand & Chr(13))
        Thread.Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & ssR & ")"
WtagainSS:

        Application.DoEvents()
        M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
        For kk = 0 To 20
            Thread.Sleep(800)
            Info = serport.ReadExisting

            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then
                txtInfo.Text = Info & vbNewLine & txtInfo.Text
            End If
            If Info = "" Then
                If Info = "" And M1 = "" And M2 = "" And M3 = "" And M4 = "" Then
                    Application.DoEvents()
                    If ssR > 2 Then
                        GoTo Eror
                    Else
                        Thread.Sleep(1000)
                        GoTo StartTrans
                    End If
                End If
                M4 = M3
                M3 = M2
                M2 = M1
                M1 = Info
            Else
                M1 = "#"
                M2 = "#"
                M3 = "#"
                M4 = "#"
            End If
            Dim I_Info, I_Msg As String
            Dim Index As Integer
            If Info.Contains("+CUSD: ") Then
                I_Info = Info
                Index = Info.IndexOf("+CUSD: ")
                I_Info = Info.Substring(Index + 10, Info.Length - Index - 10).Trim.Trim("o"c).Trim(Chr(13)).Trim(Chr(13)).Trim
                Index = I_Info.IndexOf(",")
                SerialNumber = I_Info.Substring(0, Index).Trim.Trim(""""c).Trim(","c).Trim(""""c)
                SerialNumber = SerialNumber.Trim(""""c).Trim(","c).Trim(""""c)
                If SerialNumber.Length > 3 Then
                    If SerialNumber.Substring(0, 1) = "0" Then
                        ByteArrayToHexString = StrToByteArray(SerialNumber)
                        SerialNumberzz = System.Text.Encoding.BigEndianUnicode.GetString(ByteArrayToHexString)
                    Else
                        SerialNumberzz = Decode7Bit(SerialNumber)
                    End If
                    OutBoxDrop(Exxc, SerialNumberzz)
                    If SerialNumberzz.Contains("تم تحويل") Then
                        STKComand = "9"
                        BuilUSSDCommand = GetCommandCode(STKComand)
                        serport.WriteLine(BuilUSSDCommand & Chr(13))
                        ' Arguments here are passed as the modem number first and UssdCommand
                        ' second.
                        AddToRemoteDB_Transfer(GetNumberByPort(Exxc.Text), UssdCommand, Val(txtMonyMn.Text))
                        Thread.Sleep(1000)
                        If EEFlage = 0 Then
                            ExxcArd.Checked = False
                        ElseIf EEFlage = 1 Then
                            ExxcArd.Checked = True
                            DisablePort(Exxc)
                        End If
                        Application.DoEvents()
                        GoTo Eror
                    ElseIf (SerialNumberzz.Contains("لا يمكن إتمام العملية") Or SerialNumberzz.Contains("لاستخدام فودافون كاش انشئ رقم سري") Or SerialNumberzz.Contains("غير صحيح")) Then

                        Application.DoEvents()
                        DisablePort(Exxc)
                        GoTo Eror
                    End If
                End If
            End If
            ' Each prompt branch writes one answer and stays in the same For loop, so kk keeps
            ' counting. The whole menu dialogue must fit in the 21 polls unless the later PIN
            ' branch jumps back to WtagainSS.
            If Info.Contains("06410648062F06270641064806460020064306270634000A0031002E062A062D0648064A064400200") Then
                STKComand = "1"
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
            ElseIf Info.Contains("0031002E0625062F062E06270644002006270644063106420645") Then
                STKComand = "1"
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
            ElseIf Info.Contains("064506460020064106360644064300200627062F062E06440020063106420645002") Then
                ' This prompt is answered with UssdCommand itself.
                STKComand = UssdCommand & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
            ElseIf Info.Contains("06310642064500200627064406470627062A0641002006470648000A0030003100") Then
                STKComand = "1"
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
            ElseIf Info.Contains("0627062F062E06440020062706440642064A06450629002006270644064506310627062F0020062A062D") Then
                ' This prompt is answered with the amount text from txtMonyMn.
                STKComand = txtMonyMn.Text & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
            ElseIf Info.Contains("0020064506460020064106360644064300200627062F062E064400200627064406310642064500200627") Then
                ' This prompt is answered with the PIN, and the poll count is not restarted.
                STKComand = txtPass.Text & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
            Else
                ' The result replies are checked only when none of the prompt fragments above
                ' matched this read.
                If Info.Contains("062A06450020062A062D0648064A06440") Then
                    STKComand = "9"
                    BuilUSSDCommand = GetCommandCode(STKComand)
                    serport.WriteLine(BuilUSSDCommand & Chr(13))
                    Thread.Sleep(1000)
                    ' This success path shows a message and applies EEFlage but makes no
                    ' AddToRemoteDB_Transfer call. Only the decoded +CUSD success above records
                    ' the transfer here.
                    OutBoxDrop(Exxc, "تم التحويل بنجاح")
                    If EEFlage = 0 Then
                        ExxcArd.Checked = False
                    ElseIf EEFlage = 1 Then
                        ExxcArd.Checked = True
                        DisablePort(Exxc)
                    End If
                    Application.DoEvents()
                    GoTo Eror
                ElseIf Info.Contains("064406270020064A0648062C062F002006310635") Then
                    If EEFlage = 0 Then

                        DisablePort(Exxc)
                    ElseIf EEFlage = 1 Then
                        ExxcArd.Checked = True
                        DisablePort(Exxc)
                    End If
                    OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                    Application.DoEvents()
                    GoTo Eror
                ElseIf Info.Contains("0627062F062E0644002006270644063106420645002006270644") Then
                    STKComand = txtPass.Text & ""
                    BuilUSSDCommand = GetCommandCode(STKComand)
                    serport.WriteLine(BuilUSSDCommand & Chr(13))
                    Thread.Sleep(2000)
                    M1 = "#" : M2 = "#" : M3 = "#" : M4 = "#"
                    Application.DoEvents()

                    GoTo WtagainSS
                ElseIf Info.Contains("+CME ERROR: 10") Then
                    ' AutoRes persists across resends within this call.
                    AutoRes = AutoRes + 1
                    If chkStop.Checked Then GoTo Eror
                    ' Example: the third +CME ERROR: 10 reply in this call makes AutoRes 3. With
                    ' chkAutoRes checked the modem is restarted; otherwise polling continues.
                    If AutoRes >= 3 And chkAutoRes.Checked Then
RestartCard:
                        OutBoxDrop(Exxc, "جارى اعادة التشغيل للمودم")

                        OutBoxDropNumber(Exxc)


                        Application.DoEvents()

                        ' RestartModem receives the port name. The loop below then waits 41 times
                        ' 250 ms, about 10 seconds, while still honouring chkStop.
                        RestartModem(Exxc.Text)

                        For WaitStep = 0 To 40
                            Thread.Sleep(250)
                            If chkStop.Checked Then GoTo Eror
                            Application.DoEvents()
                        Next
                        OutBoxDrop(Exxc, "جارى البحث عن الشريحة ")

                        ' After re-identification, a label still drawn in White is the same state
                        ' that makes the method skip a port at entry.
                        TryToIdntyThisModem(Exxc)
                        Thread.Sleep(250)
                        If chkStop.Checked Then GoTo Eror
                        Application.DoEvents()
                        ' The modem was found again, so OutOfgetnumber takes over and this call
                        ' ends.
                        If Not Exxc.ForeColor = Color.White Then
                            OutOfgetnumber(Exxc)

                        Else
                            ' RestartCount rises from 0 to 4 through the retries, so at most five
                            ' restarts run before giving up.
                            If Not RestartCount > 3 Then
                                RestartCount = RestartCount + 1
                                GoTo RestartCard
                            End If
                        End If
                        ' Whatever the restart's outcome, this call ends, and no transfer step is
                        ' resumed.
                        GoTo Eror
                    End If
                End If
                ' Also reached after a +CME ERROR: 10 that did not lead to a restart.
                If Info.Contains("+CUSD: 5") Or Info.Contains("unknown") Or
                    Info.Contains("00530065007200760069006300650020006900730020006E006F00740020006100760061006900") Or
                Info.Contains("retry operation") Or Info.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                    Application.DoEvents()
                    GoTo Eror
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then GoTo Eror

        Next

        ' Fallback after 21 polls with no exit: the PIN is sent once more before closing.
        STKComand = txtPass.Text & ""
        BuilUSSDCommand = GetCommandCode(STKComand)
        serport.WriteLine(BuilUSSDCommand & Chr(13))
        Thread.Sleep(1000)
' Cleanup for every exit after Open, including errors caught by On Error.
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Runs the *9*100*&lt;txtOnValue&gt;# dialogue on the port named by Exxc. Unlike the transfer
    ''' methods, it skips no White label, tracks no silent reads and never resends the first
    ''' command. It polls up to 31 times, 800 ms apart. Two known prompts are answered with
    ''' txtOnValue or the PIN, and the poll count restarts after each answer.
    ''' </summary>
    Private Sub GEtONCode(ByVal Exxc As Label)
        Dim i As String
        Dim Info As String
        Dim STKComand As String
        Dim BuilUSSDCommand As String
        Dim M1, M2, M3, M4 As String
        Dim ByteArrayToHexString() As Byte
        Dim SerialNumber, SerialNumberzz As String
        Dim serport As New SerialPort

        Dim kk As Integer

        On Error GoTo Eror
        serport.PortName = Exxc.Text
        If (serport.IsOpen = False) Then serport.Open()
        lblProgress.Text = "ON " & Exxc.Text
        Application.DoEvents()
        STKComand = "*9*100*" & txtOnValue.Text & "#"
        BuilUSSDCommand = GetCommandCode(STKComand)
        serport.WriteLine(BuilUSSDCommand & Chr(13))
        Thread.Sleep(1000)
        Application.DoEvents()
WtagainSS:
        ' WtagainSS is re-entered after each answered prompt, so chkStop is checked first and the
        ' 31 polls start over.
        If chkStop.Checked Then GoTo Eror
        lblProgress.Text = "ONPss " & Exxc.Text
        Application.DoEvents()
        For kk = 0 To 30
            ' Checked before every poll as well, so a stop request skips the next 800 ms wait.
            If chkStop.Checked Then GoTo Eror

            Thread.Sleep(800)
            Info = serport.ReadExisting
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then
                txtInfo.Text = Info & vbNewLine & txtInfo.Text
            End If
            Dim I_Info, I_Msg As String
            Dim Index As Integer
            If Info.Contains("+CUSD: ") Then
                I_Info = Info
                Index = Info.IndexOf("+CUSD: ")
                I_Info = Info.Substring(Index + 10, Info.Length - Index - 10).Trim.Trim("o"c).Trim(Chr(13)).Trim(Chr(13)).Trim
                Index = I_Info.IndexOf(",")
                SerialNumber = I_Info.Substring(0, Index).Trim.Trim(""""c).Trim(","c).Trim(""""c)
                SerialNumber = SerialNumber.Trim(""""c).Trim(","c).Trim(""""c)
                ' There is no length check here, so an empty payload makes Substring raise an
                ' error, which goes to Eror.
                If SerialNumber.Substring(0, 1) = "0" Then
                    ByteArrayToHexString = StrToByteArray(SerialNumber)
                    SerialNumberzz = System.Text.Encoding.BigEndianUnicode.GetString(ByteArrayToHexString)
                Else
                    SerialNumberzz = Decode7Bit(SerialNumber)
                End If
                OutBoxDrop(Exxc, SerialNumberzz)
                ' A decoded reply containing the Arabic "card data" phrase ends the dialogue.
                If SerialNumberzz.Contains("بيانات الكارت") Then
                    GoTo Eror
                End If
            End If
            ' Matched on the raw reply: 9 is sent and the dialogue ends.
            If Info.Contains("0041002000760061006C00690064006100740069006F006E0020006F00630063007500720072006500640020007700680069006C0065002000700061007200730069006E0067003A002000760061006C006900640061007400690") Then
                STKComand = "9"
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                GoTo Eror
            ElseIf Info.Contains("064406270020064A0648062C062F002006310635") Then
                DisablePort(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                GoTo Eror
            ElseIf Info.Contains("062D062F062F002006270644064506280644063A002006270644062306420635064A002006440644063406310627062100200628064306270631062A002006270644062F064106390020062") Then
                ' Answered with txtOnValue again, then polling restarts at WtagainSS.
                STKComand = txtOnValue.Text & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(1500)
                Application.DoEvents()
                GoTo WtagainSS
            ElseIf Info.Contains("0627062F062E06440020063106420645064300200627064406330631064A00200628062706440644063A062900200627064406270646062C0644064A0632064A062900200644062E06") Then
                ' Answered with the PIN, then polling restarts at WtagainSS.
                STKComand = txtPass.Text & ""
                BuilUSSDCommand = GetCommandCode(STKComand)
                serport.WriteLine(BuilUSSDCommand & Chr(13))
                Thread.Sleep(1500)
                Application.DoEvents()
                GoTo WtagainSS
            ElseIf Info.Contains("+CUSD: 5") Or Info.Contains("unknown") Or
        Info.Contains("retry operation") Or Info.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                ' Status 5, "unknown", "retry operation" or the listed fragment ends the dialogue
                ' with no report.
                Application.DoEvents()
                GoTo Eror
            End If
            Application.DoEvents()

        Next
        ' After 31 polls with no match the port is simply closed, and unlike the transfer methods
        ' no PIN is sent.
        Application.DoEvents()
Eror:


        ' Cleanup for every exit after Open: the port is closed and disposed.
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()


    End Sub

#End Region
End Class
