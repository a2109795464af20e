' Automates USSD money-transfer sessions over serial GSM modems and decides which modem line sends
' to which number. ApplyUssdCodeVCP handles one session. It opens a port, sends a dial string and
' polls for replies. It decodes any +CUSD text and answers known prompts. The button handlers
' check MainProgLic and the form input, then drive the USSD order routines in timed or repeated
' rounds. The Arrang routines reorder the six lblNum slots through EXchanel, SetTrueNumber records
' the highest filled slot in lblCorrectNumber, and SetTransChart turns that value into the
' port-to-number chain in PortsArray and NumbersArray. All shared state lives in form controls,
' and the blocking sleeps run on the UI thread with DoEvents keeping the form responsive.
Imports System.Data
Imports System.Text
Imports System.Threading
Imports System.Management
Imports System.Net.Mail
Imports Microsoft.Win32

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form


#Region "Main Program"

    ''' <summary>
    ''' Runs one USSD transfer on the modem whose port name is in Exxc.Text, with UssdCommand as the
    ''' target and txtMoney.Text as the amount. Every exit path ends at L3, where the port is closed
    ''' and disposed, including a runtime error sent there by On Error GoTo L3.
    ''' </summary>
    Private Sub ApplyUssdCodeVCP(Exxc As Label, UssdCommand As String)
        On Error GoTo L3

        Dim stt As String
        Dim ExistStr As String
        Dim OutStr As String
        Dim CommnInput As String
        Dim decoded_output As String
        Dim bytes() As Byte
        Dim y As Integer

        ' Only PortName is set, so the port keeps the SerialPort defaults for baud rate, parity
        ' and handshake.
        Dim Serialport1 As New System.IO.Ports.SerialPort()

        Serialport1.PortName = Exxc.Text
        If Not (Serialport1.IsOpen) Then
            Serialport1.Open()
        End If
        lblProgress.Text = "Send " + GetNumberByPort(Exxc.Text)
        Application.DoEvents()


        Dim t0 As String
        Dim t1 As String
        Dim t2 As String
        Dim t3 As String


        ' Countbb counts sends across every return to RepeatSend. It caps resends after silence at
        ' a count of 5 and resends after error replies at a count of 2.
        Dim Countbb As Integer = 0
RepeatSend:
        Countbb += 1
        ' For UssdCommand "0101234567" and amount "50" the dial string is "*9*7*0101234567*50#".
        ' It is rebuilt from txtMoney.Text on each resend.
        CommnInput = "*9*7*" + UssdCommand + "*" + txtMoney.Text + "#"
        stt = encoding_mod.GetCommandCode(CommnInput)
        ' Chr(13) ends the modem command line.
        Serialport1.WriteLine(stt + Chr(13))

        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()

        ' t0 to t3 keep the last four reads, with "#" meaning no read yet; together they detect a
        ' run of empty reads.
        t0 = "#"
        t1 = "#"
        t2 = "#"
        t3 = "#"
' Jumping here restarts the 31-poll loop without sending the dial string again, as happens after
' the password prompt.
rereadSend:

        lblProgress.Text = "Send " + GetNumberByPort(Exxc.Text) + "(" + CStr(Countbb) + ")"
        Application.DoEvents()

        ' Polls once a second, 31 times, so a session lasts about 31 seconds unless a reply
        ' pattern jumps out earlier.
        For i = 0 To 30
            System.Threading.Thread.Sleep(1000)
            ExistStr = Serialport1.ReadExisting()
            ' Typing 205 into txt205 copies every read of two or more characters to the top of
            ' txtInfo.
            If Val(txt205.Text) = 205 And Len(ExistStr) >= 2 Then
                txtInfo.Text = ExistStr + vbCrLf + txtInfo.Text
            End If


            ' A non-empty read resets the history to "#". Each empty read shifts "" in at t0, so
            ' the fifth empty read in a row finds t0 to t3 all "". It then resends while Countbb
            ' is 5 or less and otherwise gives up, which allows six sends in all.
            If ExistStr = "" Then
                If ExistStr = "" And t0 = "" And t1 = "" And t2 = "" And t3 = "" Then
                    Application.DoEvents()
                    If Countbb <= 5 Then
                        GoTo RepeatSend
                    Else
                        GoTo L3
                    End If
                Else
                    t3 = t2
                    t2 = t1
                    t1 = t0
                    t0 = ExistStr
                End If
            Else
                t0 = "#"
                t1 = "#"
                t2 = "#"
                t3 = "#"
            End If

            ' This runs before the prompt checks below, so a matching reply is both shown through
            ' OutBoxDrop and acted on.
            If ExistStr.Contains("+CUSD: ") Then
                OutStr = ExistStr
                y = ExistStr.IndexOf("+CUSD: ")
                ' The offset of 10 skips "+CUSD: " (7 characters) plus three more, such as 1," in
                ' +CUSD: 1,"text", so OutStr starts at the payload.
                OutStr = ExistStr.Substring(y + 10, ExistStr.Length - y - 10).Trim.Trim("o").Trim(vbCr).Trim(ControlChars.CrLf).Trim
                ' The payload ends at the first comma. If OutStr has no comma, IndexOf gives -1,
                ' Substring throws and On Error sends control to L3.
                y = OutStr.IndexOf(",")
                stt = OutStr.Substring(0, y).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                stt = stt.Trim(Chr(34)).Trim(",").Trim(Chr(34))

                ' A payload starting with "0" is treated as hex UCS-2, whose code units below
                ' U+1000, such as 0627 or 0053, begin with 0. The bytes from StrToByteArray are
                ' read as big-endian UTF-16, and any other payload goes to Decode7Bit.
                If stt.Substring(0, 1) = "0" Then
                    bytes = encoding_mod.StrToByteArray(stt)
                    decoded_output = System.Text.Encoding.BigEndianUnicode.GetString(bytes)
                Else
                    decoded_output = encoding_mod.Decode7Bit(stt)
                End If

                OutBoxDrop(Exxc, decoded_output)

            End If

            ' This hex reply is answered with "9", and the session ends without reading further
            ' replies.
            If ExistStr.Contains("062A06450020062A062D0648064A06440020") Then
                CommnInput = "9"
                stt = encoding_mod.GetCommandCode(CommnInput)
                Serialport1.WriteLine(stt + Chr(13))
                System.Threading.Thread.Sleep(500)
                Application.DoEvents()
                GoTo L3
            End If

            ' The port is disabled through DisablePort and a message is passed to OutBoxDrop
            ' before leaving.
            If ExistStr.Contains("064406270020064A0648062C062F002006310635") Then 'No balance 
                DisablePort(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                GoTo L3
            End If


            ' Sends txtPass.Text, waits two seconds, clears the empty-read history and polls again
            ' through rereadSend. Countbb does not change here, so password prompts never count
            ' toward a resend limit.
            If ExistStr.Contains("0627062F062E0644002006270644063106420645002006270644") Then 'Enter pass
                CommnInput = txtPass.Text
                stt = encoding_mod.GetCommandCode(CommnInput)
                Serialport1.WriteLine(stt + Chr(13))
                System.Threading.Thread.Sleep(2000)
                t0 = "#"
                t1 = "#"
                t2 = "#"
                t3 = "#"
                Application.DoEvents()
                GoTo rereadSend
            End If

            ' Status 5, the texts "unknown" or "retry operation", or this hex reply resend the
            ' dial string while Countbb is 2 or less. At most three sends can take this path
            ' before L3.
            If ExistStr.Contains("+CUSD: 5") Or ExistStr.Contains("unknown") Or ExistStr.Contains("retry operation") Or ExistStr.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                If Countbb <= 2 Then
                    GoTo RepeatSend
                Else
                    GoTo L3
                End If
            End If
            Application.DoEvents()
        Next
        ' Reached only when all 31 polls pass without a jump; txtPass.Text is then sent once more
        ' before the port closes.
        CommnInput = txtPass.Text
        stt = encoding_mod.GetCommandCode(CommnInput)
        Serialport1.WriteLine(stt + Chr(13))

        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()
L3:

        Serialport1.Close()                 'Close the Serial Port
        Serialport1.Dispose()
        Serialport1 = Nothing
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Inserts a vcnumsrun row with cardIDx, today's date, the work id from txtWorkID and Telnum,
    ''' then sets evalue on the matching vcnums row to the same work id. On Error Resume Next lets
    ''' the update run even when the insert fails and hides failures of both statements.
    ''' </summary>
    Private Sub AddCardTochargedarchCV(ByVal cardIDx As String, Telnum As String)
        On Error Resume Next

        Dim sql2 = "Insert Into vcnumsrun "
        sql2 = sql2 + "(mobnum,xdate,enums,mobnum2)"
        sql2 = sql2 + "Values ("
        ' Single quotes are doubled, so a value such as a'b is written as 'a''b' and cannot end
        ' the literal early.
        sql2 = sql2 + "'" + Replace(cardIDx, "'", "''") + "' , "
        ' The #MM/dd/yyyy# literal is formatted with the invariant culture, so month and day order
        ' does not follow the machine's regional settings.
        sql2 = sql2 & "#" & Today.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, "
        ' Val turns a blank or non-numeric work id into 0, so the statement still parses.
        sql2 = sql2 & " " & Val(txtWorkID.Text) & "  , "
        sql2 = sql2 + "'" + Replace(Telnum, "'", "''") + "') "

        objData.DatabaseCommand(sql2)

        sql2 = "update  vcnums set evalue = " & Val(txtWorkID.Text) & " where mobnum = '" & Replace(cardIDx, "'", "''") & "'"
        objData.DatabaseCommand(sql2)
    End Sub
#End Region 'Main program


    ''' <summary>
    ''' Runs transfer rounds. Each round resets and sets the USSD order, waits txtwait milliseconds,
    ''' then calls ReturnRead. With txtLoopFVC at 3 the counter goes 1, 2, 3 and three rounds run,
    ''' and a value of 0 or less still gives one round.
    ''' </summary>
    Private Sub btnTransInv_Click(sender As Object, e As EventArgs) Handles btnTransInv.Click
        Dim sw As New Stopwatch
        ' A MainProgLic value below 3 disables this feature.
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        ' تحويل فواتير هديه
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If txtTransNum.Text.Trim.Length = 0 Then
            MsgBox("ادخل رقم الخط")
            Exit Sub
        End If
        If Val(txtTransMoney.Text) = 0 Then
            MsgBox("ادخل المبلغ المراد تحويلة")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل الهدية فاتورة"
        DisableCntl()
        txtLoopSVC.Text = "0"
vcTransDe:
        txtLoopSVC.Text = Val(txtLoopSVC.Text) + 1
        System.Threading.Thread.Sleep(1000)
        ReSetUssdOrder()
        sw.Restart()
        SetUssdOrderVcashTraInv()
        ' Busy-waits with DoEvents instead of sleeping, so the form stays responsive and chkStop
        ' can be ticked during the wait. A blank or zero txtwait ends the wait at once.
        While True
            If sw.ElapsedMilliseconds > Val(txtwait.Text) Then
                Exit While
            End If
            Application.DoEvents()
        End While
        sw.Stop()
        ReturnRead()

        Application.DoEvents()
        If Val(txtLoopSVC.Text) < Val(txtLoopFVC.Text) Then
            ' chkStop is read only between rounds, so a round that has started always finishes.
            If chkStop.Checked = False Then
                GoTo vcTransDe
            End If
        End If

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Deals the next entries of lstNumbers into lblCard1 to lblCard6, starting at index txtQtyDone
    ''' and wrapping to 0 after the last entry. Only slots whose lblNum text is longer than 10
    ''' characters get a card; the other lblCard values stay as they were.
    ''' </summary>
    Private Sub btnExnums_Click(sender As Object, e As EventArgs) Handles btnExnums.Click
        Dim ex As Integer
        Dim F As Integer

        F = lstNumbers.Items.Count - 1
        ' An empty list gives F = -1, so a txtQtyDone of 0 already ends the cycle here.
        If Val(txtQtyDone.Text) >= F + 1 Then
            MsgBox("انتهت الدورة")
            Exit Sub
        End If
        ex = Val(txtQtyDone.Text)

        If lblNum1.Text.Length > 10 Then
            lblCard1.Text = lstNumbers.Items(ex)
            If ex < F Then
                ex = ex + 1
            Else
                ex = 0
            End If
        End If

        If lblNum2.Text.Length > 10 Then
            lblCard2.Text = lstNumbers.Items(ex)
            If ex < F Then
                ex = ex + 1
            Else
                ex = 0
            End If
        End If

        If lblNum3.Text.Length > 10 Then
            lblCard3.Text = lstNumbers.Items(ex)
            If ex < F Then
                ex = ex + 1
            Else
                ex = 0
            End If
        End If

        If lblNum4.Text.Length > 10 Then
            lblCard4.Text = lstNumbers.Items(ex)
            If ex < F Then
                ex = ex + 1
            Else
                ex = 0
            End If
        End If

        If lblNum5.Text.Length > 10 Then
            lblCard5.Text = lstNumbers.Items(ex)
            If ex < F Then
                ex = ex + 1
            Else
                ex = 0
            End If
        End If

        ' Slot 6 is the last slot, so the index is not advanced after it.
        If lblNum6.Text.Length > 10 Then
            lblCard6.Text = lstNumbers.Items(ex)
        End If

        ' The start index moves by one per call, not by the number of cards dealt, so the cards
        ' dealt by successive calls overlap.
        txtQtyDone.Text = Val(txtQtyDone.Text) + 1

    End Sub

    ''' <summary>
    ''' Checks that a card target is set, that the ports are read, that a work id is chosen and that
    ''' the amount is at least 5. It then runs SetUssdOrderVcash with the other controls disabled.
    ''' Under On Error Resume Next an error inside that call is skipped, and the controls are still
    ''' re-enabled.
    ''' </summary>
    Private Sub bt_Click(sender As Object, e As EventArgs) Handles bt.Click
        On Error Resume Next

        Dim sw As New Stopwatch
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblCard1.Text = "" And lblCard2.Text = "" And lblCard3.Text = "" And lblCard4.Text = "" And lblCard5.Text = "" And lblCard6.Text = "" Then
            MsgBox("لم يتم تحديد ارقام للتحويل لها")
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        If Val(txtWorkID.Text) = 0 Then
            MsgBox("حدد رقم تشغيل من فضلك")
            Exit Sub
        End If

        ' Val makes a blank or non-numeric amount 0, so such an amount is refused here as well.
        If Val(txtMoney.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "تحويل فودافون كاش "


        SetUssdOrderVcash()
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Each round transfers with bt_Click, runs btnRun02_Click, then deals the next cards with
    ''' btnExnums_Click. A failed check in bt_Click only shows its message box; the round still goes
    ''' on and txtQtyDone still advances.
    ''' </summary>
    Private Sub btnRunAll_Click(sender As Object, e As EventArgs) Handles btnRunAll.Click
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        ' Only btnExnums_Click raises txtQtyDone. The loop ends at 6 or at the list size.
        Do While Val(txtQtyDone.Text) < 6 And Val(txtQtyDone.Text) < lstNumbers.Items.Count

            bt_Click(sender, e)
            System.Threading.Thread.Sleep(500)

            btnRun02_Click(sender, e)
            System.Threading.Thread.Sleep(500)

            btnExnums_Click(sender, e)
            System.Threading.Thread.Sleep(500)

        Loop
    End Sub

    ''' <summary>
    ''' Works in three blocks. First, while ChekSequnce(lblNum1, lblNum2) is True, it finds the
    ''' first of slots 3 to 6 for which ChekSequnce with lblNum1 is False and exchanges that slot
    ''' with slot 2. The same search then runs for lblNum2 against slots 3 to 6 into slot 3, and for
    ''' lblNum3 against slots 4 to 6 into slot 4.
    ''' </summary>
    Private Sub ArrangVCsequnce()
        Dim tRstet As Boolean
        ' A blank slot along the search ends that block with no exchange and no stop. For example,
        ' with slot 4 blank, lblNum1 is compared with slots 2 and 3 only.
        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" Then
            tRstet = ChekSequnce(lblNum1.Text, lblNum2.Text)
            If tRstet = True Then
                If lblNum3.Text.Trim <> "" Then
                    tRstet = ChekSequnce(lblNum1.Text, lblNum3.Text)
                    If tRstet = False Then
                        EXchanel(2, 3)
                    Else
                        If lblNum4.Text.Trim <> "" Then
                            tRstet = ChekSequnce(lblNum1.Text, lblNum4.Text)
                            If tRstet = False Then
                                EXchanel(2, 4)
                            Else
                                If lblNum5.Text.Trim <> "" Then
                                    tRstet = ChekSequnce(lblNum1.Text, lblNum5.Text)
                                    If tRstet = False Then
                                        EXchanel(2, 5)
                                    Else
                                        If lblNum6.Text.Trim <> "" Then
                                            tRstet = ChekSequnce(lblNum1.Text, lblNum6.Text)
                                            If tRstet = False Then
                                                EXchanel(2, 6)
                                            Else
                                                ' When every filled later slot gives True, a message
                                                ' for the number goes to the top of txtInfo. chkStop
                                                ' is also checked, which btnTransInv_Click reads
                                                ' between rounds.
                                                txtInfo.Text = "الرقم " + lblNum1.Text + vbCrLf + "حول من قبل لكل الخطوط" + vbCrLf + txtInfo.Text
                                                chkStop.Checked = True
                                                Exit Sub
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        '=========================================

        If lblNum3.Text.Trim <> "" Then
            tRstet = ChekSequnce(lblNum2.Text, lblNum3.Text)
            If tRstet = True Then
                If lblNum4.Text.Trim <> "" Then
                    tRstet = ChekSequnce(lblNum2.Text, lblNum4.Text)
                    If tRstet = False Then
                        EXchanel(3, 4)
                    Else
                        If lblNum5.Text.Trim <> "" Then
                            tRstet = ChekSequnce(lblNum2.Text, lblNum5.Text)
                            If tRstet = False Then
                                EXchanel(3, 5)
                            Else
                                If lblNum6.Text.Trim <> "" Then
                                    tRstet = ChekSequnce(lblNum2.Text, lblNum6.Text)
                                    If tRstet = False Then
                                        EXchanel(3, 6)
                                    Else
                                        txtInfo.Text = "الرقم " + lblNum2.Text + vbCrLf + "حول من قبل لكل الخطوط" + vbCrLf + txtInfo.Text
                                        chkStop.Checked = True
                                        Exit Sub
                                    End If

                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If
        '========================================
        If lblNum4.Text.Trim <> "" Then
            tRstet = ChekSequnce(lblNum3.Text, lblNum4.Text)
            If tRstet = True Then
                If lblNum5.Text.Trim <> "" Then
                    tRstet = ChekSequnce(lblNum3.Text, lblNum5.Text)
                    If tRstet = False Then
                        EXchanel(4, 5)
                    Else
                        If lblNum6.Text.Trim <> "" Then
                            tRstet = ChekSequnce(lblNum3.Text, lblNum6.Text)
                            If tRstet = False Then
                                EXchanel(4, 6)
                            Else
                                ' Unlike the first two blocks this one has no Exit Sub, but it is
                                ' the last step of the method anyway.
                                txtInfo.Text = "الرقم " + lblNum3.Text + vbCrLf + "حول من قبل لكل الخطوط" + vbCrLf + txtInfo.Text
                                chkStop.Checked = True
                            End If
                        End If
                    End If
                End If
            End If
        End If
    End Sub

    ''' <summary>
    ''' When slot 1 holds a number other than lblMain.Text, the slot holding lblMain.Text is
    ''' exchanged into slot 1. Slots are checked from 6 down to 2.
    ''' </summary>
    Private Sub ArrangVClines()
        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> lblMain.Text Then
                If lblNum6.Text.Trim <> "" Then
                    If lblNum6.Text = lblMain.Text Then
                        EXchanel(1, 6)
                    End If
                End If
                '=========================
                If lblNum5.Text.Trim <> "" Then
                    If lblNum5.Text = lblMain.Text Then
                        EXchanel(1, 5)
                    End If
                End If
                '=============================
                If lblNum4.Text.Trim <> "" Then
                    If lblNum4.Text = lblMain.Text Then
                        EXchanel(1, 4)
                    End If
                End If
                '=================================
                If lblNum3.Text.Trim <> "" Then
                    If lblNum3.Text = lblMain.Text Then
                        EXchanel(1, 3)
                    End If
                End If
                '=============================
                If lblNum2.Text.Trim <> "" Then
                    If lblNum2.Text = lblMain.Text Then
                        EXchanel(1, 2)
                    End If
                End If
            End If
        End If
    End Sub
    ''' <summary>
    ''' Exchanges slots 1 and 2 when the number in slot 2 starts with "011", for example
    ''' "01112345678". Both numbers must be longer than 10 characters, which also keeps Substring(0,
    ''' 3) in range.
    ''' </summary>
    Private Sub ArrangTal2a()
        If lblNum1.Text.Length <= 10 Or lblNum2.Text.Length <= 10 Then
            Exit Sub
        End If
        If lblNum2.Text.Trim.Substring(0, 3) = "011" Then
            EXchanel(1, 2)
        End If

    End Sub

    ''' <summary>
    ''' Packs the filled lines to the front. Each empty slot from 1 to 5 takes the highest filled
    ''' slot above it, stopping at the first gap with nothing above. For example, with slots 1, 3
    ''' and 6 filled, slot 2 takes 6 and slot 4 finds nothing, leaving slots 1 to 3 filled and
    ''' lblCorrectNumber at 3. The lblMain line is then moved to slot 1, as in ArrangVClines.
    ''' </summary>
    Private Sub ArrangVClinesCon()
        Dim xy As Integer
        If lblNum1.Text.Trim = "" Then
            xy = GetReqFn(1)
            If xy > 0 Then
                EXchanel(xy, 1)
            Else
                GoTo L0
            End If
        End If

        If lblNum2.Text.Trim = "" Then
            xy = GetReqFn(2)
            If xy > 0 Then
                EXchanel(xy, 2)
            Else
                GoTo L0
            End If
        End If

        If lblNum3.Text.Trim = "" Then
            xy = GetReqFn(3)
            If xy > 0 Then
                EXchanel(xy, 3)
            Else
                GoTo L0
            End If
        End If

        If lblNum4.Text.Trim = "" Then
            xy = GetReqFn(4)
            If xy > 0 Then
                EXchanel(xy, 4)
            Else
                GoTo L0
            End If
        End If

        If lblNum5.Text.Trim = "" Then
            xy = GetReqFn(5)
            If xy > 0 Then
                EXchanel(xy, 5)
            Else
                GoTo L0
            End If
        End If
L0:
        SetTrueNumber()

        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> lblMain.Text Then
                If lblNum6.Text.Trim <> "" Then
                    If lblNum6.Text = lblMain.Text Then
                        EXchanel(1, 6)
                    End If
                End If
                '=========================
                If lblNum5.Text.Trim <> "" Then
                    If lblNum5.Text = lblMain.Text Then
                        EXchanel(1, 5)
                    End If
                End If
                '=============================
                If lblNum4.Text.Trim <> "" Then
                    If lblNum4.Text = lblMain.Text Then
                        EXchanel(1, 4)
                    End If
                End If
                '=================================
                If lblNum3.Text.Trim <> "" Then
                    If lblNum3.Text = lblMain.Text Then
                        EXchanel(1, 3)
                    End If
                End If
                '=============================
                If lblNum2.Text.Trim <> "" Then
                    If lblNum2.Text = lblMain.Text Then
                        EXchanel(1, 2)
                    End If
                End If
            End If
        End If

    End Sub

    ''' <summary>
    ''' Returns the highest filled slot numbered above EErs, or 0 when there is none; for example,
    ''' EErs 3 with slots 4 and 5 filled gives 5. Slot 1 is never returned, and the shown caller
    ''' only passes 1 to 5.
    ''' </summary>
    Private Function GetReqFn(ByVal EErs As Integer) As Integer
        If lblNum6.Text.Trim <> "" And EErs < 6 Then
            Return 6
        End If

        If lblNum5.Text.Trim <> "" And EErs < 5 Then
            Return 5
        End If

        If lblNum4.Text.Trim <> "" And EErs < 4 Then
            Return 4
        End If

        If lblNum3.Text.Trim <> "" And EErs < 3 Then
            Return 3
        End If

        If lblNum2.Text.Trim <> "" And EErs < 2 Then
            Return 2
        End If
        Return 0
    End Function

    ''' <summary>
    ''' Writes the highest filled slot number, not the count of filled slots, into lblCorrectNumber.
    ''' With only slots 1 and 4 filled it writes 4, and with none filled it writes 0.
    ''' </summary>
    Private Sub SetTrueNumber()
        If lblNum6.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "6"
            Exit Sub
        End If

        If lblNum5.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "5"
            Exit Sub
        End If

        If lblNum4.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "4"
            Exit Sub
        End If

        If lblNum3.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "3"
            Exit Sub
        End If

        If lblNum2.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "2"
            Exit Sub
        End If

        If lblNum1.Text.Trim <> "" Then
            Me.lblCorrectNumber.Text = "1"
            Exit Sub
        End If

        Me.lblCorrectNumber.Text = "0"

    End Sub

    ''' <summary>
    ''' Builds the send chain from N = lblCorrectNumber: entry i pairs lblPort(i+1) with
    ''' lblNum(i+2), except that entry N-1 sends to txtCashNextMasterCon.Text. For N = 3 the lines
    ''' read port1 &gt;&gt; num2, port2 &gt;&gt; num3 and port3 &gt;&gt; the txtCashNextMasterCon
    ''' number, then the method exits.
    ''' </summary>
    Private Sub SetTransChart()
        txtArrayOut.Text = ""

        ' Clears eight entries, so PortsArray and NumbersArray must hold at least eight; entries 6
        ' and 7 are never filled here.
        For i = 0 To 7

            PortsArray(i) = ""
            NumbersArray(i) = ""

        Next

        Dim NowI As Integer = 0

        ' Each step fills its entry only while N is above the step index. For N = 0 no step
        ' matches, and all six lines are written as " >> " with blanks.
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort1.Text
            NumbersArray(NowI) = lblNum2.Text
        End If

        If Val(lblCorrectNumber.Text) = NowI + 1 Then
            NumbersArray(NowI) = txtCashNextMasterCon.Text
            ' Each line is prefixed with vbCrLf, so txtArrayOut starts with an empty line.
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
            Exit Sub
        Else
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)

        End If
        NowI = 1
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort2.Text
            NumbersArray(NowI) = lblNum3.Text
        End If

        If Val(lblCorrectNumber.Text) = NowI + 1 Then
            NumbersArray(NowI) = txtCashNextMasterCon.Text
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
            Exit Sub
        Else
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
        End If

        NowI = 2
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort3.Text
            NumbersArray(NowI) = lblNum4.Text
        End If

        If Val(lblCorrectNumber.Text) = NowI + 1 Then
            NumbersArray(NowI) = txtCashNextMasterCon.Text
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
            Exit Sub
        Else
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
        End If

        NowI = 3
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort4.Text
            NumbersArray(NowI) = lblNum5.Text
        End If

        If Val(lblCorrectNumber.Text) = NowI + 1 Then
            NumbersArray(NowI) = txtCashNextMasterCon.Text
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
            Exit Sub
        Else
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
        End If


        NowI = 4
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort5.Text
            NumbersArray(NowI) = lblNum6.Text
        End If

        If Val(lblCorrectNumber.Text) = NowI + 1 Then
            NumbersArray(NowI) = txtCashNextMasterCon.Text
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)

            Exit Sub
        Else
            txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)
        End If
        NowI = 5
        ' This step is reached only when N is 0 or at least 6; for 6, port 6 sends to
        ' txtCashNextMasterCon.Text.
        If Val(lblCorrectNumber.Text) > NowI Then
            PortsArray(NowI) = lblPort6.Text
            NumbersArray(NowI) = txtCashNextMasterCon.Text
        End If
        txtArrayOut.Text = txtArrayOut.Text + vbCrLf + PortsArray(NowI) + " >> " + NumbersArray(NowI)

        Application.DoEvents()

    End Sub

End Class
