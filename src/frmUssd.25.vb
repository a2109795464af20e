Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs the reply reader over each ticked line in order 1 to 6. Lines with an empty port label
    ''' are left out.
    ''' </summary>
    Private Sub ReturnReadGift()
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "قراءة رد الشبكة"
        Application.DoEvents()
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ReadUssdReturnGft(lblPort1, txtRet01, lblNum1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ReadUssdReturnGft(lblPort2, txtRet02, lblNum2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ReadUssdReturnGft(lblPort3, txtRet03, lblNum3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ReadUssdReturnGft(lblPort4, txtRet04, lblNum4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ReadUssdReturnGft(lblPort5, txtRet05, lblNum5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ReadUssdReturnGft(lblPort6, txtRet06, lblNum6)
        End If
        Application.DoEvents()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Reads whatever reply one line's modem has already buffered after a USSD request, decodes it
    ''' and logs it at the top of Eeret. It sends nothing itself. Every exit runs through L1, so the
    ''' port is always closed again.
    ''' </summary>
    Private Sub ReadUssdReturnGft(ByVal Exxc As Label, ByVal Eeret As TextBox, ByVal Enumtxt As Label)
        On Error GoTo L1
        Dim KSCh1 As String
        Dim KSCh2 As String
        Dim KSCh3 As String
        Dim pos As Integer
        ' A port label shown in white is skipped before any port is opened.
        If Exxc.ForeColor = Color.White Then Return
        ' A new SerialPort with library defaults is opened per call and closed at L1. A COM port
        ' can be held by only one handle at a time, so leaving it open would make the next
        ' routine's Open fail.
        Dim objPort As New SerialPort()
        objPort.PortName = Exxc.Text
        If objPort.IsOpen = False Then objPort.Open()
        Application.DoEvents()
        Dim inByte As String
        ' The buffer is read at most three times, with one second between reads, before giving up
        ' quietly.
        Dim cxx As Integer = 1
nextcmd:
        inByte = objPort.ReadExisting()
        ' When txt205 holds 205, every raw read of two or more characters is also prepended to
        ' txtInfo.
        If Val(txt205.Text) = 205 And Len(inByte) >= 2 Then txtInfo.Text = inByte & vbCrLf & txtInfo.Text
        If inByte.Contains("+CUSD: ") Then
            ' This pattern is matched against the raw, undecoded reply text, so it must stay in
            ' the modem's hex form.
            If inByte.Contains("064406270020064A06450643064600200625062A064506270645002006270644063906450644064A0629002006440639062F064500200648062C0648062F002006310635064A062F0020064306270641064A0020") Then
                Eeret.Text = "لا يمكن إتمام العملية لعدم وجود رصيد كافي في حساب فودافون كاش" & vbCrLf & Eeret.Text
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo L1
            End If
            If inByte.Contains("+CUSD: ") Then
                pos = inByte.IndexOf("+CUSD: ")
            End If
            ' For a reply like +CUSD: 1,"<hex>",72 the ten characters skipped are the prefix, the
            ' mode digit, the comma and the quote. Cutting at the next comma then leaves only the
            ' quoted payload.
            KSCh1 = inByte.Substring(pos + 10, inByte.Length - pos - 10)
            KSCh2 = KSCh1.Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim.Trim(",")
            pos = KSCh2.IndexOf(",")
            KSCh3 = KSCh2.Substring(0, pos).Trim.Trim(Chr(34)).Trim(","c).Trim(Chr(34))

            Dim umstxt As String
            ' A payload starting with 0 is read as big-endian UTF-16 hex, four hex digits per
            ' character. Anything else goes to the 7-bit decoder.
            If KSCh3.Substring(0, 1) = "0" Then
                Dim Ssstr1string As Byte() = StrToByteArray(KSCh3)
                umstxt = System.Text.Encoding.BigEndianUnicode.GetString(Ssstr1string)
            Else
                umstxt = Decode7Bit(KSCh3)
            End If
            Eeret.Text = umstxt & vbCrLf & Eeret.Text
            If umstxt.Contains("تم شحن") Then
                ' Both success texts credit the same amount. A transfer of 100 adds 70 to the
                ' running total.
                txtTotalTransVal.Text = Val(txtTotalTransVal.Text) + Val(txtTransMoney.Text) * 0.7
                GoTo L1
            End If
            If umstxt.Contains("rge mobile of number x is successfu") Then
                txtTotalTransVal.Text = Val(txtTotalTransVal.Text) + Val(txtTransMoney.Text) * 0.7
                GoTo L1
            End If
            GoTo endread
        End If
        ' A retry notice is only logged. Polling continues until the read limit.
        If inByte.Contains("retry operation") Or inByte.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
            Eeret.Text = "retry operation" & vbCrLf & Eeret.Text
            Application.DoEvents()
        End If

        ' These replies end the read at once without logging a decoded message.
        If inByte.Contains("CME ERROR: unknown") Or inByte.Contains("CUSD: 5") Or inByte.Contains("063906410648062700200627064406310642064500200627064406300649002006270") Then
            Application.DoEvents()
            GoTo L1
        End If
        If cxx > 2 Then GoTo endread
        cxx = cxx + 1
        Thread.Sleep(1000)
        Application.DoEvents()
        GoTo nextcmd

endread:
        Application.DoEvents()

L1:
        objPort.Close()
        objPort.Dispose()
        objPort = Nothing
        Thread.Sleep(500)
        Application.DoEvents()

    End Sub

    Private Sub txtMoneyMS2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles txtMoneyMS2.MouseDoubleClick
        ' Copies the second amount to boxes 3 to 6. Box 1 is not touched.
        txtMoneyMS3.Text = txtMoneyMS2.Text
        txtMoneyMS4.Text = txtMoneyMS2.Text
        txtMoneyMS5.Text = txtMoneyMS2.Text
        txtMoneyMS6.Text = txtMoneyMS2.Text
    End Sub

    ''' <summary>
    ''' Only an 11-character number can become the main one. Replacing an existing main number needs
    ''' a Yes.
    ''' </summary>
    Private Sub lblNum1_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum1.MouseDoubleClick
        If lblNum1.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum1.Text.Length = 11 Then lblMain.Text = lblNum1.Text
    End Sub

    ''' <summary>
    ''' Moves wallet funds from every ticked line to txtCashNextMaster, line by line. The run stops
    ''' on chkStop, when no line is ticked, or after 26 passes.
    ''' </summary>
    Private Sub btnTransFromNm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransFromNm.Click
        On Error Resume Next
        Dim sw As New Stopwatch
        Dim cx As Integer = 0
        ' Functions here are gated by MainProgLic. Below 6 only "Inactive function" is shown.
        If MainProgLic < 6 Then lblProgress.Text = "Inactive function" : Exit Sub
        ' An empty first port label means the ports have not been read yet.
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtMonyMn.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        If txtCashNextMaster.Text.Trim.Length <> 11 Then MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى") : Exit Sub
        lblProgress.BackColor = Color.Red
        DisableCntl()
        ClearCadsLocs()
        ArrangVClines()
        While 1 = 1
            ' The USSD order is reset at the start of every pass, before any line is tried.
            ReSetUssdOrder()
            lblProgress.Text = "سحب فودافون كاش "
            cx = cx + 1
            If chkStop.Checked = True Then Exit While
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
            Application.DoEvents()
            'transf from numbers
            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, txtCashNextMaster.Text, chkCh1, 0)
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodeVC_Mex(lblPort2, txtCashNextMaster.Text, chkCh2, 0)
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodeVC_Mex(lblPort3, txtCashNextMaster.Text, chkCh3, 0)
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodeVC_Mex(lblPort4, txtCashNextMaster.Text, chkCh4, 0)
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodeVC_Mex(lblPort5, txtCashNextMaster.Text, chkCh5, 0)
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodeVC_Mex(lblPort6, txtCashNextMaster.Text, chkCh6, 0)
            If cx > 25 Then Exit While
        End While
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Each pass asks every ticked line to send its balance. The returned text replaces that line's
    ''' balance label.
    ''' </summary>
    Private Sub btnTransAllMn_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransAllMn.Click
        Dim cxx As Integer = 0
        If MainProgLic < 6 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If txtCashNextMaster.Text.Trim.Length <> 11 Then MsgBox("حدد رقم لسحب رصيد الكاش علية") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "سحب كامل الرصيد"


        DisableCntl()
        ReSetUssdOrder()
        While 1 = 1
            cxx = cxx + 1
            Application.DoEvents()
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While

            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = GetBalVCXTransferTransAll(lblPort1)
            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = GetBalVCXTransferTransAll(lblPort2)
            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = GetBalVCXTransferTransAll(lblPort3)
            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = GetBalVCXTransferTransAll(lblPort4)
            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = GetBalVCXTransferTransAll(lblPort5)
            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = GetBalVCXTransferTransAll(lblPort6)
            Application.DoEvents()

            ' Besides unticking all lines, the loop ends after its 26th pass.
            If cxx > 25 Then Exit While
        End While

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
        Application.DoEvents()
        ' The beep loop runs until EEmosemove becomes True. Nothing in this method sets it, and
        ' DoEvents lets other handlers run meanwhile.
        If chbeep.Checked = True Then
            EEmosemove = False
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While
        End If
    End Sub

    ''' <summary>
    ''' Asks one line to send its balance to txtCashNextMaster and follows the USSD dialogue. It
    ''' returns the amount offered by the network on success, "&lt;5" when funds are short, or "E"
    ''' on a rejected entry. Any other ending, including a white port label, leaves the return value
    ''' Nothing.
    ''' </summary>
    Private Function GetBalVCXTransferTransAll(ByVal Exxc As Label) As String


        On Error GoTo L3
        If Exxc.ForeColor = Color.White Then Exit Function

        Dim objPort As New SerialPort()
        objPort.PortName = Exxc.Text
        If objPort.IsOpen = False Then objPort.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Dim inByte As String
        Dim pos As Integer
        Dim KSCh1 As String
        Dim KSCh2 As String
        Dim KSCh3 As String

        inByte = objPort.ReadExisting()
        Dim StrCmdUssd As String

        Dim valretru As String
        valretru = "0"
        Dim cxx1 As Integer = 0
Start_Over:
        While 1 = 1
            cxx1 = cxx1 + 1
            ' The request is rebuilt on every send, so an edit to txtCashNextMaster during a run
            ' takes effect on the next resend.
            StrCmdUssd = "*9*7*" & txtCashNextMaster.Text & "*20000#"
            Dim command2 As String = GetCommandCode(StrCmdUssd)
            objPort.WriteLine(command2 & vbCr)
            Thread.Sleep(1000)
            Application.DoEvents()
            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & cxx1 & ")"
Read_one_more_message_ussd:
            Application.DoEvents()
            ' The four history slots start as "#" so that only consecutive empty reads can fill
            ' them with "". One non-empty read resets them all.
            Dim inByte1 As String = "#"
            Dim inByte2 As String = "#"
            Dim inByte3 As String = "#"
            Dim inByte4 As String = "#"
            Dim cxx As Integer = 0
            Do
                Thread.Sleep(800)
                inByte = objPort.ReadExisting()
                If Val(txt205.Text) = 205 And Len(inByte) >= 2 Then txtInfo.Text = inByte & vbCrLf & txtInfo.Text
                If inByte = "" Then
                    ' Five empty reads in a row, about four seconds of silence, count as no
                    ' answer. The request is resent while cxx1 is at most 2, so it goes out at
                    ' most three times.
                    If inByte = "" And inByte1 = "" And inByte2 = "" And inByte3 = "" And inByte4 = "" Then
                        Application.DoEvents()
                        If cxx1 <= 2 Then
                            Thread.Sleep(1000)
                            GoTo Start_Over
                        End If
                        Exit Do
                    End If
                    inByte4 = inByte3
                    inByte3 = inByte2
                    inByte2 = inByte1
                    inByte1 = inByte
                Else
                    inByte1 = "#"
                    inByte2 = "#"
                    inByte3 = "#"
                    inByte4 = "#"
                End If

                If inByte.Contains("+CUSD: ") Then

                    KSCh1 = inByte
                    pos = inByte.IndexOf("+CUSD: ")
                    KSCh1 = inByte.Substring(pos + 10, inByte.Length - pos - 10)
                    KSCh2 = KSCh1.Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim()
                    pos = KSCh2.IndexOf(",")
                    KSCh3 = KSCh2.Substring(0, pos).Trim.Trim(Chr(34)).Trim(","c).Trim(Chr(34))
                    KSCh3 = KSCh3.Trim(Chr(34)).Trim(","c).Trim(Chr(34))
                    ' Payloads of three characters or less are not decoded. Only the raw-pattern
                    ' checks below apply to them.
                    If KSCh3.Length <= 3 Then GoTo passtrans
                    Dim umstxt As String

                    If KSCh3.Substring(0, 1) = "0" Then
                        Dim Ssstr1string As Byte() = StrToByteArray(KSCh3)
                        umstxt = System.Text.Encoding.BigEndianUnicode.GetString(Ssstr1string)
                    Else
                        umstxt = Decode7Bit(KSCh3)
                    End If
                    ' The decoded text is handed to OutBoxDrop before any branch, so every reply
                    ' is recorded whatever its outcome.
                    OutBoxDrop(Exxc, umstxt)
                    ' On the completion text the reply 9 is sent, DisablePort is called and the
                    ' amount captured earlier is returned.
                    If umstxt.Contains("تم تحويل") Then
                        StrCmdUssd = "9"
                        command2 = GetCommandCode(StrCmdUssd)
                        objPort.WriteLine(command2 & vbCr)
                        Thread.Sleep(1000)
                        DisablePort(Exxc)
                        objPort.Close()
                        objPort.Dispose()
                        objPort = Nothing
                        Return valretru
                    ElseIf umstxt.Contains("يمكنك تحويل") Then
                        ' The amount is taken from the ten characters after the word and its
                        ' following space, and Val keeps only the leading number. For a reply
                        ' reading "يمكنك تحويل 1500 ..." this gives 1500.
                        pos = umstxt.IndexOf("تحويل")
                        valretru = Val(umstxt.Substring(pos + 6, 10).Trim(Chr(34)))

                        ' After answering 1, reading restarts with fresh history and a fresh read
                        ' count, but the send count is kept.
                        StrCmdUssd = "1"
                        command2 = GetCommandCode(StrCmdUssd)
                        objPort.WriteLine(command2 & vbCr)
                        Thread.Sleep(2000)
                        Application.DoEvents()

                        GoTo Read_one_more_message_ussd
                    ElseIf umstxt.Contains("لا يوجد رصيد كاف") Then
                        Application.DoEvents()

                        DisablePort(Exxc)
                        objPort.Close()
                        objPort.Dispose()
                        objPort = Nothing
                        Return "<5"
                    ElseIf umstxt.Contains("غير صحيح") Then
                        Application.DoEvents()

                        objPort.Close()
                        objPort.Dispose()
                        objPort = Nothing
                        Return "E"
                    End If


                End If
passtrans:
                ' This raw hex pattern is also tested when decoding was skipped. The text of
                ' txtPass is sent as the answer, and reading then starts over.
                If inByte.Contains("0627062F062E0644002006270644063106420645002006270644") Then
                    StrCmdUssd = txtPass.Text
                    command2 = GetCommandCode(StrCmdUssd)
                    objPort.WriteLine(command2 & vbCr)
                    Thread.Sleep(2000)
                    inByte1 = "#"
                    inByte2 = "#"
                    inByte3 = "#"
                    inByte4 = "#"
                    Application.DoEvents()
                    GoTo Read_one_more_message_ussd
                ElseIf inByte.Contains("+CUSD: 5") Or inByte.Contains("unknown") Or inByte.Contains("00530065007200760069006300650020006900730020006E006F00740020006100760061006900") Or inByte.Contains("retry operation") Or inByte.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                    Application.DoEvents()
                    Exit Do
                End If
                Application.DoEvents()
                cxx = cxx + 1
            Loop While cxx <= 10
            Exit While
        End While
L3:     objPort.Close()
        objPort.Dispose()
        objPort = Nothing
        Application.DoEvents()
    End Function

    Private Sub ClearCadsLocs()
        lblCard1.Text = ""
        lblCard2.Text = ""
        lblCard3.Text = ""
        lblCard4.Text = ""
        lblCard5.Text = ""
        lblCard6.Text = ""
    End Sub

    Private Sub btnTransToNm_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransToNm.Click
        On Error Resume Next
        Dim cx As Integer = 0
        If MainProgLic < 6 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If Val(txtMonyMn.Text) < 5 Then MsgBox("حدد مبلغ للتحويل من فضلك") : Exit Sub
        ' The main number must equal one of the six line numbers. Otherwise chkStop is set so that
        ' running loops halt too.
        If lblMain.Text <> lblNum1.Text And lblMain.Text <> lblNum2.Text And lblMain.Text <> lblNum3.Text And lblMain.Text <> lblNum4.Text And lblMain.Text <> lblNum5.Text And lblMain.Text <> lblNum6.Text Then MsgBox("مشكلة بالاساسى") : chkStop.Checked = True : Exit Sub

        lblProgress.BackColor = Color.Red
        DisableCntl()
        ClearCadsLocs()
        ArrangVClinesCon()
        While chkStop.Checked = False
            cx = cx + 1
            If chkimpsms.Checked = True Then btnClearSMS_Click(sender, e)
            ReSetUssdOrder()
            If chkStop.Checked = True Then Exit While
            lblProgress.Text = "تحويل فودافون كاش "
            'card1
            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, lblNum2.Text, chkCh2, 0) : Application.DoEvents()
            Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, lblNum3.Text, chkCh3, 0) : Application.DoEvents()
            Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, lblNum4.Text, chkCh4, 0) : Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, lblNum5.Text, chkCh5, 0) : Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And chkCh1.Checked = True Then ApplyUssdCodeVC_Mex(lblPort1, lblNum6.Text, chkCh6, 0) : Application.DoEvents()
            If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
            If cx > 25 Then Exit While
        End While
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    Private Sub Button1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Button1.Click
        frmSrvNums.Show()
    End Sub

    Private Sub lblNum2_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum2.MouseDoubleClick
        If lblNum2.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum2.Text.Length = 11 Then lblMain.Text = lblNum2.Text
    End Sub

    Private Sub TabPage8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles TabPage8.Click

    End Sub

    Private Sub btnRefreshMsg_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshMsg.Click
        lstNames.Items.Clear()
        lstNum.Items.Clear()
        fillBoxsWithSrvName()
    End Sub

    Private Sub lstNames_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstNames.SelectedIndexChanged
    End Sub

    Private Sub lblNum3_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum3.MouseDoubleClick
        If lblNum3.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum3.Text.Length = 11 Then lblMain.Text = lblNum3.Text
    End Sub

    Private Sub lblNum4_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum4.MouseDoubleClick
        If lblNum4.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum4.Text.Length = 11 Then lblMain.Text = lblNum4.Text
    End Sub

    Private Sub lblNum5_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum5.MouseDoubleClick
        If lblNum5.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum5.Text.Length = 11 Then lblMain.Text = lblNum5.Text
    End Sub

    Private Sub lblNum6_MouseDoubleClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lblNum6.MouseDoubleClick
        If lblNum6.Text.Length = 11 And lblMain.Text.Trim.Length > 0 Then
            Dim retVal As Integer
            retVal = MsgBox("هل تريد تحديد رقم اساسى اخر", vbYesNo)
            If retVal = vbNo Then Exit Sub
        End If
        If lblNum6.Text.Length = 11 Then lblMain.Text = lblNum6.Text
    End Sub

    Private Sub btnSendSms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSendSms.Click
        On Error Resume Next


        ' Sending messages needs licence level 3, lower than the transfer functions.
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If txtMobnum.Text.Trim = "" Then lblProgress.Text = "حدد رقم خدمة من فضلك" : Exit Sub

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "ارسال رسائل الى خدمة "
        DisableCntl()
        sendSMStoSrv()
        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

End Class
