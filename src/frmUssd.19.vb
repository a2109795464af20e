' Drives GSM modems over serial ports through USSD menu sessions. Each routine writes a command
' built by GetCommandCode, then polls ReadExisting on a fixed delay and decodes any +CUSD reply:
' hex payloads starting with "0" go through StrToByteArray and BigEndianUnicode, all others
' through Decode7Bit. The decoded text goes to OutBoxDrop, and known reply fragments, matched as
' decoded text or as raw hex in the port buffer, pick the next menu answer. Waits block the UI
' thread with Thread.Sleep, and Application.DoEvents lets chkStop and other controls change
' mid-session. Every session ends at a cleanup label that closes and disposes the port.
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Data
Imports System.Threading
Imports System.Security.Cryptography
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs one menu session on an already open port: sends "1", then answers each recognised
    ''' prompt in turn with a menu choice, the TransNum365 number, "1", the amount EEs or the
    ''' txtPass.Text PIN. It stops on a success, refusal or error reply, or after about 18 seconds
    ''' (26 reads of 700 ms).
    ''' </summary>
    Private Sub ChargeFromVCthismony(Exxc As Label, EEs As Integer, SPGGx As IO.Ports.SerialPort, TransNum365 As String)
        ' Any runtime error, such as Substring getting -1 from IndexOf when a reply has no comma,
        ' jumps to L3, so the port is still closed.
        On Error GoTo L3
        ' AutoRes is form-level and counts "+CME ERROR: 10" replies during this call only.
        AutoRes = 0
        Dim DataT As String
        Dim Data_Sub, DivData As String
        Dim DivdestStrInto As String
        Dim XCX As Integer
        Dim XCXIndex As Integer

        Dim params0 As String, params1 As String, params2 As String, params3 As String
        Dim DivByte As Byte()
        Dim XCV, ICX As Integer
        Dim mgmg As String
        Dim CmndCode As String

        Dim Times As Integer
        Times = 0
' Restart point. Times caps restarts: silence on attempts 1 and 2 resends "1", and silence on
' attempt 3 ends the session.
LoopStart:
        Times = Times + 1
        mgmg = "1"
        CmndCode = GetCommandCode(mgmg)
        SPGGx.WriteLine(CmndCode & Chr(13))
        Thread.Sleep(1000)
        Application.DoEvents()

        lblProgress.Text = "(" & Times & ")"
        Application.DoEvents()
        Application.DoEvents()
        ' The four params hold the last four reads. "#" means "not silent", so a run of empty
        ' reads has to refill all four before it counts as silence.
        params0 = "#"
        params1 = "#"
        params2 = "#"
        params3 = "#"
        For XCV = 0 To 25
            Thread.Sleep(700)
            DataT = SPGGx.ReadExisting
            If Val(txt205.Text) = 205 And Len(DataT) >= 2 Then
                txtInfo.Text = DataT & vbCrLf & txtInfo.Text
            End If

            ' Silence trace: from all "#", four empty reads shift "" into params0..params3, and
            ' the fifth empty read (about 3.5 s) finds all four empty and restarts. Any non-empty
            ' read resets the run.
            If DataT = "" Then
                If DataT = "" And params0 = "" And params1 = "" And _
                    params2 = "" And params3 = "" Then
                    Application.DoEvents()
                    If Times <= 2 Then
                        Thread.Sleep(1000)
                        GoTo LoopStart
                    End If
                    GoTo L3
                End If
                params3 = params2
                params2 = params1
                params1 = params0
                params0 = DataT
            Else
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            End If

            ' These raw hex fragments are checked before any +CUSD parsing. On a match the port is
            ' disabled, a fixed Arabic notice is logged, and the session ends.
            If DataT.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") _
             Or _
            DataT.Contains("064406270020064A0648062C062F002006310635064A062F00") _
             Then
                DisablePort(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للشحن")
                Application.DoEvents()
                GoTo L3
            End If

            If DataT.Contains("+CUSD: ") Then
                Data_Sub = DataT
                XCXIndex = DataT.IndexOf("+CUSD: ")
                ' Skips 10 characters from the marker: the 7 of "+CUSD: " plus status digit, comma
                ' and opening quote. For example, +CUSD: 1,"0627...",72 leaves 0627...",72.
                ' Trim(ChrW(111)) strips 'o' characters from both ends.
                Data_Sub = DataT.Substring(XCXIndex + 10, DataT.Length - XCXIndex - 10).Trim.Trim(ChrW(111)).Trim(ChrW(13)).Trim(ChrW(13)).Trim
                XCXIndex = Data_Sub.IndexOf(",")
                ' Cuts at the first comma, which ends the payload before the coding-scheme field,
                ' then strips leftover quotes and commas.
                DivData = Data_Sub.Substring(0, XCXIndex).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                DivData = DivData.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                ' Payloads of 3 characters or fewer are not decoded, and the read falls through to
                ' the hex-fragment checks below.
                If DivData.Length > 3 Then
                    ' A leading "0" is taken as UCS-2 hex, since the code units of Arabic and
                    ' Latin text both begin with 0. Anything else is treated as packed 7-bit GSM
                    ' text.
                    If DivData.Substring(0, 1) = "0" Then
                        DivByte = StrToByteArray(DivData)
                        DivdestStrInto = Encoding.BigEndianUnicode.GetString(DivByte)

                    ElseIf DivData.Substring(0, 1) <> "0" Then
                        DivdestStrInto = Decode7Bit(DivData)
                    End If
                    OutBoxDrop(Exxc, DivdestStrInto)
                    ' On the first phrase the menu is closed with "9" and the port disabled. On
                    ' the second, "9" is sent but the port stays enabled.
                    If DivdestStrInto.Contains("تم شحن") Then
                        mgmg = "9"
                        CmndCode = GetCommandCode(mgmg)
                        SPGGx.WriteLine(CmndCode & Chr(13))
                        Thread.Sleep(500)
                        DisablePort(Exxc)
                        GoTo L3
                    ElseIf DivdestStrInto.Contains("لا يمكن") Then
                        mgmg = "9"
                        CmndCode = GetCommandCode(mgmg)
                        SPGGx.WriteLine(CmndCode & Chr(13))
                        Thread.Sleep(500)
                        GoTo L3
                    End If
                End If
            End If
' L1 dispatches on raw hex fragments. Each prompt branch sends one answer and resets the params,
' so the silence count starts over after every answer.
L1:
            If DataT.Contains("0634062D0646002006310635064A062F003A000") Then
                ' chkChargeOnSame365 picks the menu option: unchecked answers "2", checked answers
                ' "1".
                If chkChargeOnSame365.Checked = False Then
                    mgmg = "2"
                Else
                    mgmg = "1"
                End If
                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            ElseIf DataT.Contains("06280631062C0627062100200627062F062E06270644002006310642064500") Then
                mgmg = TransNum365
                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            ElseIf DataT.Contains("0633064A062A06450020062706440634062D06460020064406440631") Then
                'send 1
                mgmg = "1"
                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            ElseIf DataT.Contains("064506460020064106360644064300200627062F062E06440020064506280644063A0020") Then
                ' EEs is an Integer put into a String, so it is sent as its decimal digits, e.g.
                ' 25 becomes "25".
                mgmg = EEs
                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            ElseIf DataT.Contains("0627062F062E064400200627064406310642064500200627064406330631064A00200") Then
                mgmg = txtPass.Text

                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                Application.DoEvents()
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            ElseIf DataT.Contains("062A06450020062A062D0648064A06440020") Then

                mgmg = "9"
                CmndCode = GetCommandCode(mgmg)
                SPGGx.WriteLine(CmndCode & Chr(13))
                Thread.Sleep(500)
                ' Sends "9" to leave the menu before logging success and disabling the port.
                OutBoxDrop(Exxc, "تم الشحن بنجاح")
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo L3

            Else
                ' Error 10 replies add to AutoRes across reads. chkStop ends the session at once,
                ' and the modem-restart path runs only from the third error on, with chkAutoRes
                ' checked.
                If DataT.Contains("+CME ERROR: 10") Then
                    AutoRes += 1
                    If chkStop.Checked Then
                        GoTo L3
                    End If
                    If (AutoRes >= 3) And chkAutoRes.Checked = True Then
' Restart path: logs, calls OutBoxDropNumber, then waits 41 × 250 ms (about 10 s) while still
' honouring chkStop.
LOOOPRES1:
                        OutBoxDrop(Exxc, "جارى اعادة التشغيل للمودم")

                        OutBoxDropNumber(Exxc)
                        Application.DoEvents()

                        For XCX = 0 To 40
                            Thread.Sleep(250)
                            If chkStop.Checked Then
                                GoTo L3
                            End If
                            Application.DoEvents()
                        Next


                        OutBoxDrop(Exxc, "جارى البحث عن الشريحة ")
                        Thread.Sleep(250)
                        If chkStop.Checked Then
                            GoTo L3
                        End If
                        Application.DoEvents()
                        ' A non-white ForeColor calls OutOfgetnumber and ends the session. White
                        ' retries this path while ICX is 0 to 3, so there are five passes before
                        ' giving up.
                        If Exxc.ForeColor <> Color.White Then
                            OutOfgetnumber(Exxc)
                        Else
                            If ICX > 3 Then
                                GoTo L3
                            Else
                                ICX += 1
                                GoTo LOOOPRES1
                            End If

                        End If
                        GoTo L3

                    End If
                End If
                ' Terminal replies: USSD status 5, "unknown", "retry operation" or the hex
                ' fragment all end the session without sending anything.
                If DataT.Contains("+CUSD: 5") Or DataT.Contains("unknown") Or DataT.Contains("retry operation") Or DataT.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                    Application.DoEvents()
                    GoTo L3
                End If
            End If
            Application.DoEvents()
        Next
        ' Runs only when all 26 reads pass with no terminal reply. txtPass.Text is sent once more
        ' before the port is closed.
        mgmg = txtPass.Text
        CmndCode = GetCommandCode(mgmg)
        SPGGx.WriteLine(CmndCode & Chr(13))
        Thread.Sleep(500)
        Application.DoEvents()
' Cleanup target for every exit path, including errors. SPGGx is passed ByVal, so setting it to
' Nothing clears only the local reference, but the caller's port object is already disposed.
L3:
        SPGGx.Close()
        SPGGx.Dispose()
        SPGGx = Nothing
        Application.DoEvents()
        Exit Sub


    End Sub
    ''' <summary>
    ''' Same start and silence-restart logic as ChargeFromVCthismony, but it acts only on decoded
    ''' +CUSD text. Two fixed phrases send "9", disable the port and end the session; every other
    ''' reply is only logged.
    ''' </summary>
    Private Sub ChargeFromVCthismony50(Exxc As Label, EEs As Integer, SPGGx As IO.Ports.SerialPort, TransNum365 As String)
        On Error GoTo L3
        AutoRes = 0
        Dim DataT As String
        Dim Data_Sub, DivData As String
        Dim DivdestStrInto As String
        Dim XCX As Integer
        Dim XCXIndex As Integer

        Dim params0 As String, params1 As String, params2 As String, params3 As String
        Dim DivByte As Byte()
        Dim XCV, ICX As Integer
        Dim mgmg As String
        Dim CmndCode As String

        Dim Times As Integer
        Times = 0
LoopStart:
        Times = Times + 1
        mgmg = "1"
        CmndCode = GetCommandCode(mgmg)
        SPGGx.WriteLine(CmndCode & Chr(13))
        Thread.Sleep(1000)
        Application.DoEvents()
        ' OKhave50 is form-level and cleared at the start of each attempt.
        OKhave50 = 0
        lblProgress.Text = "(" & Times & ")"
        Application.DoEvents()
        Application.DoEvents()
        params0 = "#"
        params1 = "#"
        params2 = "#"
        params3 = "#"
        For XCV = 0 To 25
            Thread.Sleep(700)
            DataT = SPGGx.ReadExisting
            If Val(txt205.Text) = 205 And Len(DataT) >= 2 Then
                txtInfo.Text = DataT & vbCrLf & txtInfo.Text
            End If

            If DataT = "" Then
                If DataT = "" And params0 = "" And params1 = "" And _
                    params2 = "" And params3 = "" Then
                    Application.DoEvents()
                    If Times <= 2 Then
                        Thread.Sleep(1000)
                        GoTo LoopStart
                    End If
                    GoTo L3
                End If
                params3 = params2
                params2 = params1
                params1 = params0
                params0 = DataT
            Else
                params0 = "#"
                params1 = "#"
                params2 = "#"
                params3 = "#"
            End If

            If DataT.Contains("+CUSD: ") Then
                Data_Sub = DataT
                XCXIndex = DataT.IndexOf("+CUSD: ")
                Data_Sub = DataT.Substring(XCXIndex + 10, DataT.Length - XCXIndex - 10).Trim.Trim(ChrW(111)).Trim(ChrW(13)).Trim(ChrW(13)).Trim
                XCXIndex = Data_Sub.IndexOf(",")
                DivData = Data_Sub.Substring(0, XCXIndex).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                DivData = DivData.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                ' A short payload jumps to L1 and skips the terminal-reply check for that read.
                If DivData.Length > 3 Then
                    If DivData.Substring(0, 1) = "0" Then
                        DivByte = StrToByteArray(DivData)
                        DivdestStrInto = Encoding.BigEndianUnicode.GetString(DivByte)

                    ElseIf DivData.Substring(0, 1) <> "0" Then
                        DivdestStrInto = Decode7Bit(DivData)
                    End If
                    OutBoxDrop(Exxc, DivdestStrInto)

                    If DivdestStrInto.Contains("جاري تنفيذ") Then
                        mgmg = "9"
                        CmndCode = GetCommandCode(mgmg)
                        SPGGx.WriteLine(CmndCode & Chr(13))
                        Thread.Sleep(500)
                        DisablePort(Exxc)
                        GoTo L3
                    ElseIf DivdestStrInto.Contains("لاستخدام فودافون كاش انشئ رقم سري مكون من 6 أرقام (غير متشابهين أو متتاليين)") Then
                        mgmg = "9"
                        CmndCode = GetCommandCode(mgmg)
                        SPGGx.WriteLine(CmndCode & Chr(13))
                        Thread.Sleep(500)
                        DisablePort(Exxc)
                        GoTo L3
                    End If
                Else
                    GoTo L1
                End If
            End If

            ' Ends the session on the same terminal replies as the first routine.
            If DataT.Contains("+CUSD: 5") Or DataT.Contains("unknown") Or DataT.Contains("retry operation") Or DataT.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                GoTo L3
            End If
L1:
            Application.DoEvents()
        Next
        ' Unlike ChargeFromVCthismony, nothing is sent once the read loop runs out.
        Application.DoEvents()
L3:
        SPGGx.Close()
        SPGGx.Dispose()
        SPGGx = Nothing
        Application.DoEvents()
        Exit Sub


    End Sub

    ''' <summary>
    ''' Finds the first "3 ", takes the next 5 characters, trims them and stores their Val in
    ''' PassGiftValue, returning 3. For example, "x 3 12.50 EGP" gives 12.5. At least five
    ''' characters must follow the marker, or Substring throws.
    ''' </summary>
    Private Function GetTypeOfmessageLast2(EEr As String) As Integer
        ' PassGiftValue is cleared first, so a text without the marker leaves it at 0 and returns
        ' 0.
        PassGiftValue = 0
        If EEr.Contains("3 ") Then

            Dim XCXIn = EEr.IndexOf("3 ")
            EEr = EEr.Substring(XCXIn + 2, 5).Trim
            PassGiftValue = Val(EEr)
            Return 3

        Else
            Return 0
        End If
    End Function
    ''' <summary>
    ''' Same parsing as GetTypeOfmessageLast2, keyed on "5 " and returning 5.
    ''' </summary>
    Private Function GetTypeOfmessageLast3(EEr As String) As Integer
        PassGiftValue = 0
        If EEr.Contains("5 ") Then

            Dim XCXIn = EEr.IndexOf("5 ")
            EEr = EEr.Substring(XCXIn + 2, 5).Trim
            PassGiftValue = Val(EEr)
            Return 5

        Else
            Return 0
        End If
    End Function

    ''' <summary>
    ''' Repeats a send-then-read cycle: SetUssdOrderVcashTraV, a wait of txtwait milliseconds, then
    ''' ReturnReadGift, until txtLoopSVC reaches txtLoopFVC or chkStop is checked.
    ''' </summary>
    Private Sub btnTransVal_Click(sender As Object, e As EventArgs) Handles btnTransVal.Click
        ' Resume Next lets later statements run after an error, so EnableCntl at the end is still
        ' reached.
        On Error Resume Next
        Dim SW As New Stopwatch

        ' The button does nothing while MainProgLic is below 3.
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If Me.lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Me.txtTransNum.Text.Trim.Length = 0 Then
            MsgBox("ادخل رقم الخط")
            Exit Sub
        End If
        If Val(Me.txtTransMoney.Text) = 0 Then
            MsgBox("ادخل المبلغ المراد تحويلة")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل الهدية رصيد"
        DisableCntl()

        Me.txtTotalTransVal.Text = "0"
        Me.txtLoopSVC.Text = "0"
LoopXS:
        Me.txtLoopSVC.Text = Val(txtLoopSVC.Text) + 1
        Thread.Sleep(500)
        SW.Restart()


        SetUssdOrderVcashTraV()
        ' Busy-wait that keeps pumping messages. A non-numeric txtwait gives Val 0, so the loop
        ' exits almost at once.
        While SW.ElapsedMilliseconds <= Val(Me.txtwait.Text)
            Application.DoEvents()
        End While
        SW.Stop()
        ReturnReadGift()

        Application.DoEvents()
        ' Example: with txtLoopFVC = 3, passes run at counts 1, 2 and 3; the third pass fails the
        ' check and the loop ends.
        If Val(txtLoopSVC.Text) < Val(txtLoopFVC.Text) Then
            If chkStop.Checked = False Then
                GoTo LoopXS
            End If

        End If

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Opens the port named by the label text and dials a single USSD string: PIN from txtPassEC,
    ''' amount, the target number twice, and "1#". It then polls up to 31 × 500 ms per round and
    ''' answers the fee prompt with "1". Final outcomes uncheck ExxcArd and check ExxcArdTo.
    ''' </summary>
    Private Sub ApplyUssdCodeEC_Mex(Exxc As Label, Tnumber As String, Moneytotrasfer As Double,
                                    ExxcArd As CheckBox, ExxcArdTo As CheckBox)
        On Error GoTo L2

        ' Labels with a white ForeColor are skipped before any port is opened.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim DataT As String
        Dim Data_Sub, DivData As String
        Dim DivdestStrInto As String
        Dim XCXIndex As Integer
        Dim DivByte As Byte()
        Dim XCV, YVM As Integer
        Dim mgmg As String
        Dim CmndCode As String
        ' Only PortName is set, so every other port setting keeps the SerialPort defaults.
        Dim SPGG As New IO.Ports.SerialPort
        SPGG.PortName = Exxc.Text
        If SPGG.IsOpen = False Then
            SPGG.Open()
        End If

        Dim NumberOfTimesG As Integer
        NumberOfTimesG = 0

        NumberOfTimesG = NumberOfTimesG + 1

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' Moneytotrasfer is turned into text with the invariant culture, so 12.5 is sent as
        ' "12.5" whatever the machine's culture.
        mgmg = "*777*1*" & txtPassEC.Text & "*" & Moneytotrasfer.ToString(Globalization.CultureInfo.InvariantCulture) & "*" & Tnumber & "*" & Tnumber & "*1#"
        CmndCode = GetCommandCode(mgmg)
        SPGG.WriteLine(CmndCode & Chr(13))
        Thread.Sleep(800)
        Application.DoEvents()
        Dim Timessize As Integer
        Timessize = 0

' Each fee-prompt answer starts a new polling round. Once Timessize reaches 10 the session ends,
' so there are at most 9 rounds.
LoopAgi:
        Timessize = Timessize + 1
        If Timessize >= 10 Then
            GoTo L2
        Else
            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & Timessize & ")"
        End If

        Application.DoEvents()

        For XCV = 0 To 30
            Thread.Sleep(500)
            DataT = SPGG.ReadExisting
            If Val(txt205.Text) = 205 And Len(DataT) >= 2 Then
                txtInfo.Text = DataT & vbCrLf & txtInfo.Text
            End If
            If DataT.Contains("+CUSD: ") Then

                Data_Sub = DataT
                XCXIndex = DataT.IndexOf("+CUSD: ")
                Data_Sub = DataT.Substring(XCXIndex + 10, DataT.Length - XCXIndex - 10).Trim.Trim(ChrW(111)).Trim(ChrW(13)).Trim(ChrW(13)).Trim
                XCXIndex = Data_Sub.IndexOf(",")
                DivData = Data_Sub.Substring(0, XCXIndex).Trim.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                DivData = DivData.Trim(ChrW(34)).Trim(",").Trim(ChrW(34))
                ' This routine has no length check. An empty payload makes Substring(0, 1) raise
                ' an error, which On Error routes to L2.
                If DivData.Substring(0, 1) = "0" Then
                    DivByte = StrToByteArray(DivData)
                    DivdestStrInto = Encoding.BigEndianUnicode.GetString(DivByte)
                Else
                    DivdestStrInto = Decode7Bit(DivData)
                End If
                OutBoxDrop(Exxc, DivdestStrInto)
                If DivdestStrInto.Contains("تم تحويل") Then
                    Application.DoEvents()
                    ExxcArd.Checked = False
                    ExxcArdTo.Checked = True
                    GoTo L2

                ElseIf DivdestStrInto.Contains("تكلفة المعاملة المطلوبة") Then
                    mgmg = "1"
                    CmndCode = GetCommandCode(mgmg)
                    SPGG.WriteLine(CmndCode & Chr(13))
                    Thread.Sleep(800)
                    Application.DoEvents()
                    GoTo LoopAgi
                End If
            End If
            ' Raw hex checks also catch replies outside the +CUSD parse. Both the success fragment
            ' and the insufficient-balance fragment flip the same two checkboxes, which therefore
            ' show that the number got a final reply, not that it succeeded.
            If DataT.Contains("062A06450020062A062D0648064A0644002006270644064506280644063A002006280646062C0627062D") Then
                OutBoxDrop(Exxc, "تم تحويل المبلغ بنجاح")
                ExxcArd.Checked = False
                ExxcArdTo.Checked = True
                Application.DoEvents()
                GoTo L2

            ElseIf DataT.Contains("064406270020064A0648062C062F002006310635064A062F0020064306270641064A002006440625062A0") Then
                OutBoxDrop(Exxc, "لا يوجد رصيد كافي لإتمام العملية")
                ExxcArd.Checked = False
                ExxcArdTo.Checked = True
                Application.DoEvents()
                GoTo L2
            ElseIf DataT.Contains("+CUSD: 5") Or DataT.Contains("unknown") Or DataT.Contains("retry operation") Then
                Application.DoEvents()
                GoTo L2
            End If
            Application.DoEvents()
        Next
        Application.DoEvents()
' Cleanup for every exit path. SPGG is local to this routine, so nothing else holds the disposed
' port.
L2:

        SPGG.Close()
        SPGG.Dispose()
        SPGG = Nothing
        Application.DoEvents()

    End Sub

End Class
