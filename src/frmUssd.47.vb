' Drives GSM modems on serial ports with USSD commands, reads their +CUSD replies, and also runs a
' multi-line charge-and-handover sequence, a repeated offer code across six channels, and a label
' printout. Each modem method opens its own SerialPort from a port label's text, writes an encoded
' command ending in a carriage return, polls ReadExisting in a timed loop, and closes the port at
' one end label on every exit, including errors. Form controls are the shared state: chkStop acts
' as a cancel flag checked during polling, lblProgress shows progress, and the txtRet boxes hold
' replies that later steps search for success text.
Imports System.Drawing.Drawing2D
Imports System.Threading
Imports MySql.Data.MySqlClient
Imports VB = Microsoft.VisualBasic
Imports System.IO.Ports
Imports System.Management
Partial Public Class frmUssd
    Inherits Form

    ''' <summary>
    ''' Sends a transfer USSD for one modem and answers its menu prompts until a reply ends the
    ''' session. EEFlage selects what happens to ExxcArd and the port on success.
    ''' </summary>
    Private Sub ApplyUssdCodeVC_Tal2a(ByVal Exxc As Label, ByVal UssdCommand As String, ExxcArd As CheckBox, ByVal EEFlage As Integer)
        On Error GoTo L3
        ' A port whose label text is white is skipped entirely.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim AppliedOK As String
        Dim ANum As String
        Dim Unicode As String = ""
        Dim CUSD_CODE As Byte()
        ' The port is created and opened for this call only and is always released at
        ' Tal2aUssdEnd.
        Dim SPort As New SerialPort()
        SPort.PortName = Exxc.Text
        If Not SPort.IsOpen = True Then SPort.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' Reading before the first write drops anything already buffered, so later polls see only
        ' replies to this command.
        AppliedOK = SPort.ReadExisting
        AutoRes = 0
        Dim xcount As Integer = 0
        xcount = xcount + 1
        ' For example, UssdCommand "01012345678" with a value box of "10" gives
        ' "*9*7*01012345678*10#".
        ANum = "*9*7*" & UssdCommand & "*" & txtTl2aVodaValue.Text & "#"
        Dim UCode As String = encoding_mod.GetCommandCode(ANum)
        ' Chr(13) ends the line the modem reads; the command text first goes through
        ' encoding_mod.GetCommandCode.
        SPort.WriteLine(UCode & Chr(13))
        Thread.Sleep(1000) : Application.DoEvents()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & xcount & ")"
repeatussdpass:
        Application.DoEvents()
        ' Eleven polls of 800 ms, about 8.8 seconds. Jumping back to repeatussdpass restarts this
        ' loop, so msgctr starts at 0 again after each PIN is sent.
        For msgctr = 0 To 10 Step 1
            Thread.Sleep(800)
            AppliedOK = SPort.ReadExisting
            ' When txt205 holds 205, every raw reply of two or more characters is prepended to
            ' txtInfo for inspection.
            If VB.Val(txt205.Text) = 205 And VB.Len(AppliedOK) >= 2 Then txtInfo.Text = AppliedOK & vbCrLf & txtInfo.Text
            '***********************************************************************************ON +CUSD: 0
            If AppliedOK.Contains("+CUSD: ") Then
                Dim TXX, XX As String
                Dim idxx As Integer
                TXX = AppliedOK
                idxx = AppliedOK.IndexOf("+CUSD: ")
                ' Skipping 10 characters passes "+CUSD: " plus the status digit, comma and opening
                ' quote. For `+CUSD: 0,"0627...",72` this leaves `0627...",72`.
                TXX = AppliedOK.Substring(idxx + 10, AppliedOK.Length - idxx - 10).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim
                ' The payload ends at the first comma; the quote left before it is trimmed on the
                ' next lines.
                idxx = TXX.IndexOf(",")
                XX = TXX.Substring(0, idxx).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                XX = XX.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' Payloads of three characters or fewer are not decoded or matched.
                If XX.Length > 3 Then
                    ' A leading "0" is treated as hex text of big-endian UTF-16; anything else is
                    ' handed to the 7-bit decoder.
                    If XX.Substring(0, 1) = "0" Then
                        CUSD_CODE = encoding_mod.StrToByteArray(XX)
                        Unicode = System.Text.Encoding.BigEndianUnicode.GetString(CUSD_CODE)
                    Else
                        Unicode = encoding_mod.Decode7Bit(XX)
                    End If
                    OutBoxDrop(Exxc, Unicode)
GoTO4:
                    ' This prompt gets the PIN from txtPass, then polling restarts with a fresh
                    ' 11-poll window.
                    If Unicode.Contains("بالإضافة") And Unicode.Contains("لتحويل") Then
                        ANum = txtPass.Text
                        UCode = encoding_mod.GetCommandCode(ANum)
                        SPort.WriteLine(UCode & Chr(13))
                        Thread.Sleep(2000) : Application.DoEvents()
                        GoTo repeatussdpass
                    ElseIf Unicode.Contains("تم تحويل") Then
                        ANum = "9"
                        UCode = encoding_mod.GetCommandCode(ANum)
                        SPort.WriteLine(UCode & Chr(13))
                        Thread.Sleep(1000)
                        If EEFlage = 0 Then
                            ExxcArd.Checked = False
                        ElseIf EEFlage = 1 Then
                            ExxcArd.Checked = True
                            DisablePort(Exxc)
                        End If
                        Application.DoEvents()
                        GoTo Tal2aUssdEnd
                    ElseIf Unicode.Contains("قد تم تجاوز الحد الأقصى للمعاملات") Then
                        Application.DoEvents()
                        chkStop.Checked = True
                        GoTo Tal2aUssdEnd
                    ElseIf Unicode.Contains("لا يوجد رصيد كاف في حسابك. يمكنك تحويل") Then
                        ANum = "1"
                        UCode = encoding_mod.GetCommandCode(ANum)
                        SPort.WriteLine(UCode & Chr(13))
                        Thread.Sleep(800)
                        Application.DoEvents()
                        GoTo Tal2aUssdEnd
                    ElseIf Unicode.Contains("لاستخدام فودافون كاش انشئ رقم سري") Or Unicode.Contains("خصم 15.0 ج") Then
                        Application.DoEvents()
                        chkStop.Checked = True
                        GoTo Tal2aUssdEnd
                    ElseIf Unicode.Contains("لا يمكن إتمام العملية") Or Unicode.Contains("غير صحيح") Then
                        Application.DoEvents()
                        GoTo Tal2aUssdEnd
                    End If
                End If
            End If
            '******************************************************************************************OFF +CUSD: 0
            If AppliedOK.Contains("062A06450020062A062D0648064A06440020") Then             'تم التحويل
                ANum = "9"
                UCode = encoding_mod.GetCommandCode(ANum)
                SPort.WriteLine(UCode & Chr(13))
                Thread.Sleep(1000)
                OutBoxDrop(Exxc, "" & "تم التحويل بنجاح")
                If EEFlage = 0 Then
                    ExxcArd.Checked = False
                ElseIf EEFlage = 1 Then
                    ExxcArd.Checked = True
                    DisablePort(Exxc)
                End If
                Application.DoEvents()
                GoTo Tal2aUssdEnd
            ElseIf AppliedOK.Contains("064406270020064A0648062C062F002006310635") Then            '"ﻻ ﻳﻮﺟﺪ ﺭﺻﻴﺪ"
                ' For this reply, both flag values disable the port, but only flag 1 also checks
                ' ExxcArd.
                If EEFlage = 0 Then
                    DisablePort(Exxc)
                ElseIf EEFlage = 1 Then
                    ExxcArd.Checked = True
                    DisablePort(Exxc)
                End If
                OutBoxDrop(Exxc, "" & "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                GoTo Tal2aUssdEnd
            ElseIf AppliedOK.Contains("0623062F062E06440020062706440631064206450020062706") Then        'ﺍﺩﺧﻞ ﺍﻟﺮﻗﻢ ﺍﻟﺴﺮﻱ ﻟﻠﺘﺤﻮﻳﻞ
                ANum = txtPass.Text
                UCode = encoding_mod.GetCommandCode(ANum)
                SPort.WriteLine(UCode & Chr(13))
                Thread.Sleep(2000)
                Application.DoEvents()
                GoTo repeatussdpass
            ElseIf AppliedOK.Contains("+CUSD: 5") Or AppliedOK.Contains("unknown") Or AppliedOK.Contains("00530065007200760069006300650020006900730020006E006F00740020006100760061006900") Or
                AppliedOK.Contains("retry operation") Or AppliedOK.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                GoTo Tal2aUssdEnd
            End If
            ' The stop box is read once per poll, so a stop takes effect within about 800 ms.
            Application.DoEvents() : If chkStop.Checked = True Then GoTo Tal2aUssdEnd
        Next

        ' If all 11 polls pass with no ending reply, the PIN is sent once more before the port is
        ' closed.
        ANum = txtPass.Text
        UCode = encoding_mod.GetCommandCode(ANum)
        SPort.WriteLine(UCode & Chr(13))
        Thread.Sleep(1000)
' Both labels mark the same point; On Error GoTo L3 routes runtime errors here so the port is
' still closed.
L3:
Tal2aUssdEnd:
        SPort.Close()
        SPort.Dispose()
        SPort = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Charges all lines, retries while too few report success, then hands the main role down to a
    ''' line that did not get charged.
    ''' </summary>
    Private Sub btnVodaAuto365_Click(sender As Object, e As EventArgs) Handles btnVodaAuto365.Click
        On Error Resume Next
        Dim OkCount, NextMainFlag As Integer
        Dim TryCount As Integer = 0
        Dim LinesCount As Integer = 0
        ' Each 11-character number label counts as one usable line.
        If lblNum1.Text.Length = 11 Then LinesCount = LinesCount + 1
        If lblNum2.Text.Length = 11 Then LinesCount = LinesCount + 1
        If lblNum3.Text.Length = 11 Then LinesCount = LinesCount + 1
        If lblNum4.Text.Length = 11 Then LinesCount = LinesCount + 1
        If lblNum5.Text.Length = 11 Then LinesCount = LinesCount + 1
        If lblNum6.Text.Length = 11 Then LinesCount = LinesCount + 1
        ' Two fewer than the usable lines must succeed. With 6 lines the target is 4; with 2 or
        ' fewer it is 0 or below, so no retry happens.
        LinesCount = LinesCount - 2
RepeatCharge:
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Transfer"
        TryCount = TryCount + 1
        ' Each try runs three other handlers in order, and the reply boxes they fill are then
        ' searched for the success text.
        btnSA_Click(sender, e)
        If chkStop.Checked = True Then Exit Sub
        Application.DoEvents()
        btnUssdReset_Click(sender, e)
        Application.DoEvents()
        BtnAutoVC_Seres_Click(sender, e)
        OkCount = 0
        If txtRet01.Text.Length > 1 Then
            If txtRet01.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If txtRet02.Text.Length > 1 Then
            If txtRet02.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If txtRet03.Text.Length > 1 Then
            If txtRet03.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If txtRet04.Text.Length > 1 Then
            If txtRet04.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If txtRet05.Text.Length > 1 Then
            If txtRet05.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If txtRet06.Text.Length > 1 Then
            If txtRet06.Text.Contains("تم شحن رصيد") Then OkCount = OkCount + 1
        End If
        If chkStop.Checked = True Then Exit Sub
        ' Retries stop at LinesCount tries. With 6 lines, up to 4 tries are made while fewer than
        ' 4 boxes show success.
        If OkCount < LinesCount Then
            If TryCount < LinesCount Then GoTo RepeatCharge
        End If
NextMain:
        NextMainFlag = 0
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Transfer"
        If txtRet06.Text.Length > 0 Then
            If Not txtRet06.Text.Contains("تم شحن رصيد") And lblNum6.Text = lblMain.Text Then GoTo MainDone
            If txtRet06.Text.Contains("تم شحن رصيد") And lblNum6.Text = lblMain.Text Then
                NextMainFlag = 1
                If Not txtRet01.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum1.Text
                    BtnTransToNextMain_Click(sender, e)
                    ' The new main is read back from txtCashNextMaster after the transfer handler
                    ' runs, and the box is then cleared.
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet02.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum2.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet03.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum3.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet04.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum4.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet05.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum5.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                Else
                    GoTo MainDone
                End If
            End If
        End If
        If txtRet05.Text.Length > 0 Then
            If Not txtRet05.Text.Contains("تم شحن رصيد") And lblNum5.Text = lblMain.Text Then GoTo MainDone
            If txtRet05.Text.Contains("تم شحن رصيد") And lblNum5.Text = lblMain.Text Then
                NextMainFlag = 1
                If Not txtRet01.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum1.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet02.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum2.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet03.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum3.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet04.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum4.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                Else
                    GoTo MainDone
                End If
            End If
        End If
        If txtRet04.Text.Length > 0 Then
            If Not txtRet04.Text.Contains("تم شحن رصيد") And lblNum4.Text = lblMain.Text Then GoTo MainDone
            If txtRet04.Text.Contains("تم شحن رصيد") And lblNum4.Text = lblMain.Text Then
                NextMainFlag = 1
                If Not txtRet01.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum1.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet02.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum2.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet03.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum3.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                Else
                    GoTo MainDone
                End If
            End If
        End If
        If txtRet03.Text.Length > 0 Then
            If Not txtRet03.Text.Contains("تم شحن رصيد") And lblNum3.Text = lblMain.Text Then GoTo MainDone
            If txtRet03.Text.Contains("تم شحن رصيد") And lblNum3.Text = lblMain.Text Then
                NextMainFlag = 1
                If Not txtRet01.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum1.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                ElseIf Not txtRet02.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum2.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                Else
                    GoTo MainDone
                End If
            End If
        End If
        If txtRet02.Text.Length > 0 Then
            If Not txtRet02.Text.Contains("تم شحن رصيد") And lblNum2.Text = lblMain.Text Then GoTo MainDone
            If txtRet02.Text.Contains("تم شحن رصيد") And lblNum2.Text = lblMain.Text Then
                NextMainFlag = 1
                If Not txtRet01.Text.Contains("تم شحن رصيد") Then
                    txtCashNextMaster.Text = lblNum1.Text
                    BtnTransToNextMain_Click(sender, e)
                    lblMain.Text = txtCashNextMaster.Text
                    txtCashNextMaster.Text = ""
                Else
                    GoTo MainDone
                End If
            End If
        End If
        If txtRet01.Text.Length > 0 Then
            If Not txtRet01.Text.Contains("تم شحن رصيد") And lblNum1.Text = lblMain.Text Then GoTo MainDone
        End If
        If NextMainFlag = 1 Then GoTo NextMain
MainDone:
        ' Ends by running btnSA_Click and btnGetBal_Click, unless stop is checked between them,
        ' and shows the chosen main number.
        btnSA_Click(sender, e)
        If chkStop.Checked = True Then Exit Sub
        Application.DoEvents()
        btnGetBal_Click(sender, e)
        lblProgress.Text = "DONE - Next Main " & lblMain.Text
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
    End Sub

    ''' <summary>
    ''' Sends one USSD code to each checked channel in turn, one channel at a time, with each
    ''' channel's reply box.
    ''' </summary>
    Private Sub SetUssdOrderVV(ByVal UssdBox As String)
        On Error Resume Next
        Dim UssdCode As String = UssdBox
        ' A channel is used only when its port label has text and its checkbox is checked.
        If lblPort1.Text.Trim <> "" And chkCh1.Checked Then ApplyUssdCodesPCVVV(lblPort1, UssdCode, txtRet01, lblNum1)
        If lblPort2.Text.Trim <> "" And chkCh2.Checked Then ApplyUssdCodesPCVVV(lblPort2, UssdCode, txtRet02, lblNum2)
        If lblPort3.Text.Trim <> "" And chkCh3.Checked Then ApplyUssdCodesPCVVV(lblPort3, UssdCode, txtRet03, lblNum3)
        If lblPort4.Text.Trim <> "" And chkCh4.Checked Then ApplyUssdCodesPCVVV(lblPort4, UssdCode, txtRet04, lblNum4)
        If lblPort5.Text.Trim <> "" And chkCh5.Checked Then ApplyUssdCodesPCVVV(lblPort5, UssdCode, txtRet05, lblNum5)
        If lblPort6.Text.Trim <> "" And chkCh6.Checked Then ApplyUssdCodesPCVVV(lblPort6, UssdCode, txtRet06, lblNum6)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends UssdCommand and collects decoded replies into Eeret until a stop reply, the stop box,
    ''' or the end of the polling window.
    ''' </summary>
    Private Sub ApplyUssdCodesPCVVV(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal Eeret As TextBox, ByVal Enumtxt As Label)
        On Error GoTo L1
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim ANum, UCode, AppliedOK, TXX, XX, Unicode As String
        Dim CUSD_CODE As Byte()
        Dim idxx, msgctr As Integer
        Dim SPort As New SerialPort()
        SPort.PortName = Exxc.Text
        ' The port is opened here and closed at L1, which On Error GoTo L1 also reaches on errors.
        If Not SPort.IsOpen = True Then SPort.Open()
RepeatUssd:
        ANum = UssdCommand
        UCode = encoding_mod.GetCommandCode(ANum)
        SPort.WriteLine(UCode & Chr(13))
        Thread.Sleep(1000) : Application.DoEvents()
        ' 31 polls of 500 ms, about 15.5 seconds. Each jump to RepeatUssd resends the command and
        ' restarts this count.
        For msgctr = 0 To 30
            Thread.Sleep(500)
            If chkStop.Checked = True Then Exit For
            AppliedOK = SPort.ReadExisting
            If Val(txt205.Text) = 205 And Len(AppliedOK) >= 2 Then txtInfo.Text = AppliedOK & vbCrLf & txtInfo.Text
            If AppliedOK.Contains("+CUSD: 0") Or AppliedOK.Contains("+CUSD: 1") Then
                If AppliedOK.Contains("+CUSD: 0") Then
                    idxx = AppliedOK.IndexOf("+CUSD: 0")
                Else
                    idxx = AppliedOK.IndexOf("+CUSD: 1")
                End If
                ' "+CUSD: 0" is 8 characters, so skipping 9 leaves the opening quote first. That
                ' quote is trimmed from the payload below.
                TXX = AppliedOK.Substring(idxx + 9, AppliedOK.Length - idxx - 9).Trim.Trim("o"c).Trim(vbCr).Trim(vbCr).Trim
                idxx = TXX.IndexOf(",")
                XX = TXX.Substring(0, idxx).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                XX = XX.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' Same rule as the transfer method: a leading "0" means hex big-endian UTF-16;
                ' otherwise the 7-bit decoder is used.
                If XX.Substring(0, 1) = "0" Then
                    CUSD_CODE = encoding_mod.StrToByteArray(XX)
                    Unicode = System.Text.Encoding.BigEndianUnicode.GetString(CUSD_CODE)
                Else
                    Unicode = encoding_mod.Decode7Bit(XX)
                End If
                ' Newest replies go at the top of the channel's box.
                Eeret.Text = Unicode & vbCrLf & Eeret.Text
                ' These two replies disable the port and end polling for this channel.
                If Unicode.Contains("جاري تنفيذ طلبك") Or Unicode.Contains("فواً هذا العرض غير ساري علي نظام خطك") Then
                    DisablePort(Exxc)
                    Application.DoEvents()
                    Exit For
                End If
                ' Matching a fragment of "service is currently unavailable" covers either case of
                ' its first letter.
                If Unicode.Contains("ervice is currently unavailabl") Then GoTo RepeatUssd
                Application.DoEvents()
            End If
            ' Unknown, "+CUSD: 2" and retry replies resend the same code. Repeated replies like
            ' these keep resending until another exit is reached.
            If AppliedOK.Contains("unknown") Or AppliedOK.Contains("+CUSD: 2") Or AppliedOK.Contains("retry operation") Then GoTo RepeatUssd
            Application.DoEvents()
        Next
L1:
        SPort.Close()
        SPort.Dispose()
        SPort = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the offer code on all checked channels for a number of rounds set in txtLoopFSOCG,
    ''' after a licence level and port check.
    ''' </summary>
    Private Sub btnOCApply58_Click(sender As Object, e As EventArgs) Handles btnOCApply58.Click
        On Error Resume Next
        Dim sw As New Stopwatch
        Dim LoopCtr As Integer = 0
        ' A licence level below 11 blocks the function. An empty first port label shows a prompt
        ' to read ports first.
        If MysqlConn.MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
        ElseIf lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا", MsgBoxStyle.OkOnly)
        Else
            lblProgress.BackColor = Color.Red
            lblProgress.Text = "#58#"
            DisableCntl()
            ' Checkbox states are saved here and restored at the start of each round, so a channel
            ' unchecked during one round is used again in the next.
            Dim Ch1 As Boolean = chkCh1.Checked
            Dim Ch2 As Boolean = chkCh2.Checked
            Dim Ch3 As Boolean = chkCh3.Checked
            Dim Ch4 As Boolean = chkCh4.Checked
            Dim Ch5 As Boolean = chkCh5.Checked
            Dim Ch6 As Boolean = chkCh6.Checked
            txtLoopSSOCG.Text = "0"
            ' Runs at least once. With txtLoopFSOCG at 3, the rounds are 1, 2 and 3, unless stop
            ' is checked.
            Do
                txtLoopSSOCG.Text = CStr(Val(txtLoopSSOCG.Text) + 1)
                chkCh1.Checked = Ch1
                chkCh2.Checked = Ch2
                chkCh3.Checked = Ch3
                chkCh4.Checked = Ch4
                chkCh5.Checked = Ch5
                chkCh6.Checked = Ch6
                LoopCtr = 0
                ReSetUssdOrder()
                Do
                    LoopCtr = LoopCtr + 1
                    ' When every channel has been unchecked, the round ends early.
                    If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
                    ' Each pass sends to all selected channels first, then runs the Ret step on
                    ' the same channels. Selection is by number label, not port label.
                    If lblNum1.Text.Trim <> "" And chkCh1.Checked Then ApplyUssdOCGIFTS58(lblPort1)
                    If lblNum2.Text.Trim <> "" And chkCh2.Checked Then ApplyUssdOCGIFTS58(lblPort2)
                    If lblNum3.Text.Trim <> "" And chkCh3.Checked Then ApplyUssdOCGIFTS58(lblPort3)
                    If lblNum4.Text.Trim <> "" And chkCh4.Checked Then ApplyUssdOCGIFTS58(lblPort4)
                    If lblNum5.Text.Trim <> "" And chkCh5.Checked Then ApplyUssdOCGIFTS58(lblPort5)
                    If lblNum6.Text.Trim <> "" And chkCh6.Checked Then ApplyUssdOCGIFTS58(lblPort6)
                    If chkStop.Checked = True Then Exit Do
                    If lblNum1.Text.Trim <> "" And chkCh1.Checked Then ApplyUssdOCGIFTS58Ret(lblPort1)
                    If lblNum2.Text.Trim <> "" And chkCh2.Checked Then ApplyUssdOCGIFTS58Ret(lblPort2)
                    If lblNum3.Text.Trim <> "" And chkCh3.Checked Then ApplyUssdOCGIFTS58Ret(lblPort3)
                    If lblNum4.Text.Trim <> "" And chkCh4.Checked Then ApplyUssdOCGIFTS58Ret(lblPort4)
                    If lblNum5.Text.Trim <> "" And chkCh5.Checked Then ApplyUssdOCGIFTS58Ret(lblPort5)
                    If lblNum6.Text.Trim <> "" And chkCh6.Checked Then ApplyUssdOCGIFTS58Ret(lblPort6)
                    If chkStop.Checked = True Then Exit Do
                    ' The USSD order is reset on the 2nd, 5th and 8th pass, and LoopCtr above 10
                    ' ends the inner loop. LoopCtr is reset to 0 at the start of each outer
                    ' round.
                    If LoopCtr = 2 Or LoopCtr = 5 Or LoopCtr = 8 Then
                        ReSetUssdOrder()
                        Application.DoEvents()
                    End If
                    ' Ends the round after the 11th pass, since LoopCtr counts from 1.
                    If LoopCtr > 10 Then
                        Application.DoEvents()
                        Exit Do
                    End If
                Loop
                Application.DoEvents()
            Loop While Val(txtLoopSSOCG.Text) < Val(txtLoopFSOCG.Text) And Not chkStop.Checked
            EnableCntl()
            lblProgress.BackColor = Color.LimeGreen
            lblProgress.Text = "OK"
        End If
    End Sub

    ''' <summary>
    ''' Prints the text in txtPrintStr as a font line and as a barcode on one label, through the
    ''' printer named in cmbPrinter.
    ''' </summary>
    Private Sub btnPrintstr_Click(sender As Object, e As EventArgs) Handles btnPrintstr.Click
        Dim HalfH As Double = Val(txtH.Text) / 2
        openport(cmbPrinter.Text.Trim)
        clearbuffer()
        ' The fourth setup argument is txtHn read as a number and turned back into text, so a
        ' blank or non-numeric box gives "0".
        setup("70", "25", "6.0", Val(txtHn.Text).ToString, "0", "3", "0")
        sendcommand("DIRECTION 1")
        ' The text is drawn with the Windows "ARIAL" font at position 40,16.
        windowsfont(40, 16, 50, 0, 0, 0, "ARIAL", txtPrintStr.Text.ToString)
        ' The barcode type argument is "128". The last two numeric arguments come from
        ' Format(Val(...), "0"), which rounds, so "2.6" becomes "3".
        barcode(Format(40, "####"), Format(80, "####"), "128", Format(96, "####"), "0", "0", Format(Val(txtBar_tk.Text), "0"), Format(Val(txtBar_tn.Text), "0"), txtPrintStr.Text.Trim)
        printlabel("1", "1")
        ' The port opened for this label is closed after one label is printed.
        closeport()
    End Sub
End Class
