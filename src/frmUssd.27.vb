' Drives GSM modems on up to six serial ports with USSD dial codes, and exports a grid with query
' totals to Excel. Button handlers check the license level, that ports were read and that the
' needed inputs are filled, then lock the form with DisableCntl and call per-channel senders; a
' channel takes part only when its number label is filled and its checkbox is ticked. The senders
' open the port named in an lblPort label, write a code converted by GetCommandCode plus a
' carriage return, then poll ReadExisting and decode +CUSD replies as hex UCS-2 or 7-bit text.
' Waits are paired with Application.DoEvents so the form repaints and chkStop can be toggled
' between steps.
Imports System.Management
Imports System.IO.Ports
Imports System.Text
Imports MySql.Data.MySqlClient


Partial Public Class frmUssd
    Inherits Form

    Private Sub btnExport3_Click(sender As Object, e As EventArgs) Handles btnExport3.Click
        ' Any COM or cell error jumps to x, which closes Excel, resets the cursor and shows a message.
        On Error GoTo x
        Dim FFilename As String = ""
        Dim xlApp3 As Object
        Dim xlBook3 As Object
        Dim xlSheet3 As Object
        Dim xrow As Integer
        Dim newX As Double = 1.0
        ' lblSavePath3 holds the target path without extension; ".xls" is appended at save time,
        ' so an empty or one-character path aborts before Excel is started.
        If lblSavePath3.Text.Length <= 1 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        xlApp3 = CreateObject("EXCEL.APPLICATION")
        ' Excel is driven by late binding and fills a template under the startup folder's reports
        ' directory, so the template must exist and contain a sheet named Sheet1.
        xlBook3 = xlApp3.Workbooks.Open(Application.StartupPath & "\reports\xyz4.xls")
        xlApp3.DisplayAlerts = False
        xlSheet3 = xlBook3.Worksheets("Sheet1")
        ' Grid row xrow goes to sheet row newX, which starts at 1, so the first three grid columns
        ' land in A1:C1, A2:C2 and so on; every cell is read through Value.ToString, so an empty
        ' cell raises an error and ends in the handler at x.
        For xrow = 0 To dataViewGrid.RowCount - 1
            xlSheet3.Range("A" + newX.ToString).Value = dataViewGrid.Item(0, xrow).Value.ToString
            xlSheet3.Range("B" + newX.ToString).Value = dataViewGrid.Item(1, xrow).Value.ToString
            xlSheet3.Range("C" + newX.ToString).Value = dataViewGrid.Item(2, xrow).Value.ToString
            newX += 1
        Next
        ' Two increments leave one blank row between the data and the summary rows.
        newX += 1
        newX += 1

        ' The total comes from txtOtotalTrans and the count from txtOTotalTransQ, which
        ' btnOrngAccQry fills, so that query should run before exporting.
        xlSheet3.Range("A" + newX.ToString).Value = "اجمالى"
        xlSheet3.Range("B" + newX.ToString).Value = txtOtotalTrans.Text
        newX += 1

        xlSheet3.Range("A" + newX.ToString).Value = "العدد"
        xlSheet3.Range("B" + newX.ToString).Value = txtOTotalTransQ.Text

        ' newX ends at grid rows + 4. With 3 rows the data fills rows 1-3, the total goes to row 6
        ' and the count to row 7, so newX is 7 and the file is saved; with 0 rows newX is 4 and
        ' nothing is saved.
        If (newX > 4) Then
            xlBook3.SaveAs(lblSavePath3.Text & ".xls")
        Else
            MsgBox("لا توجد اى ارقام ", MsgBoxStyle.Critical)
        End If
        ' Excel is closed and its COM objects are passed to releaseObject on both the success path
        ' and the error path.
        xlBook3.Close()
        xlApp3.Quit()
        releaseObject(xlApp3)
        releaseObject(xlBook3)
        releaseObject(xlSheet3)
        xlApp3 = Nothing

        Me.Cursor = Cursors.Default
        ' Same test as the save, so the success message only appears when a file was written.
        If newX > 4 Then
            MsgBox("تم تصدير جميع العمليات بنجاح", MsgBoxStyle.Information)
        End If
        Exit Sub
x:
        ' Close(False) discards changes so Excel raises no prompt while shutting down after an
        ' error.
        If xlBook3 IsNot Nothing Then xlBook3.Close(False)
        If xlApp3 IsNot Nothing Then
            xlApp3.Quit()
            releaseObject(xlApp3)
        End If
        Me.Cursor = Cursors.Default
        MsgBox("حدث خطء", MsgBoxStyle.Critical)

    End Sub

    Private Sub btnOtransRun_Click(sender As Object, e As EventArgs) Handles btnOtransRun.Click
        ' MainProgLic below 3 turns this and the other USSD actions off.
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If txtOtransACC.Text.Length <= 0 Then
            MsgBox("لم يتم تحديد رقم  حساب للتحويل له")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Val(txtOtransTN.Text) = 0 Then
            MsgBox("حدد رقم عملية من فضلك")
            Exit Sub
        End If
        lblProgress.BackColor = Drawing.Color.Red
        DisableCntl()
        lblProgress.Text = "سداد فاتورة اورنج"

        ' Each pass resets the order and runs SetUssdOrderOrange_Acc. The loop stops once all six
        ' channel checkboxes are clear, or after the eleventh pass, when l reaches 11.
        Dim l As Integer = 0
        Do
            l = l + 1
            ReSetUssdOrder()
            Application.DoEvents()
            SetUssdOrderOrange_Acc()
            Application.DoEvents()
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then
                Exit Do
            End If
            If l > 10 Then
                Exit Do
            End If
        Loop

        EnableCntl()
        lblProgress.BackColor = Drawing.Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Toggles both cancelAllTheProcess and chkStop; the repeating loops below poll chkStop after
    ''' each pass, so a stop takes effect only at the next pass boundary.
    ''' </summary>
    Private Sub btnCancelTrans_Click(sender As Object, e As EventArgs) Handles btnCancelTrans.Click
        If chkStop.Checked = True Then
            cancelAllTheProcess = False
            chkStop.Checked = False
            btnCancelTrans.Text = "STOP"
            btnCancelTrans.BackColor = Drawing.Color.PaleGreen
        Else
            cancelAllTheProcess = True
            chkStop.Checked = True
            btnCancelTrans.Text = "Ready"
            btnCancelTrans.BackColor = Drawing.Color.PaleVioletRed
        End If
    End Sub

    Private Sub btnVC6_Click(sender As Object, e As EventArgs) Handles btnVC6.Click
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Drawing.Color.Red
        lblProgress.Text = "*6#"
        DisableCntl()
        ' txtLoopSvc2 is the visible pass counter and txtLoopFvc2 the target. The counter is
        ' raised before the test, so at least one pass always runs; a target of 3 gives exactly
        ' three passes, and an empty target (Val = 0) gives one.
        txtLoopSvc2.Text = "0"

        ' Here the order is reset once before all passes, whereas the charge handler resets it on
        ' every pass.
        ReSetUssdOrder()

        Do
            txtLoopSvc2.Text = Val(txtLoopSvc2.Text) + 1
            Threading.Thread.Sleep(1000)
            SetUssdOrderVccX()
            Application.DoEvents()
            If Val(txtLoopSvc2.Text) >= Val(txtLoopFvc2.Text) Then Exit Do
            If chkStop.Checked Then Exit Do
        Loop

        EnableCntl()
        lblProgress.BackColor = Drawing.Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnVCChargeToSelf_Click(sender As Object, e As EventArgs) Handles btnVCChargeToSelf.Click
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' The amount text is inserted verbatim into the dial code built by ApplyUssdCodeVCSelfy
        ' and ApplyUssdCodeVCPSelfy.
        If txtMonyMn.Text.Trim.Length = 0 Then
            MsgBox("قم بتحديد المبلغ")
            Exit Sub
        End If
        lblProgress.BackColor = Drawing.Color.Red
        lblProgress.Text = "شحن"
        DisableCntl()
        txtLoopSvc2.Text = "0"

        Do
            txtLoopSvc2.Text = Val(txtLoopSvc2.Text) + 1
            Threading.Thread.Sleep(1000)
            ReSetUssdOrder()
            SetUssdOrderVCcharge()
            Application.DoEvents()

            If Val(txtLoopSvc2.Text) >= Val(txtLoopFvc2.Text) Then Exit Do
            If chkStop.Checked Then Exit Do
        Loop

        EnableCntl()
        lblProgress.BackColor = Drawing.Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Two phases: first the dial code is written to every selected channel, then after a fixed
    ''' wait each selected port is reopened in turn and its reply dialogue is handled. On Error
    ''' Resume Next lets a failure on one port continue with the next.
    ''' </summary>
    Private Sub SetUssdOrderVCcharge()
        On Error Resume Next

        Dim watch As New Stopwatch()
        watch.Start()

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodeVCSelfy(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodeVCSelfy(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodeVCSelfy(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodeVCSelfy(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodeVCSelfy(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodeVCSelfy(lblPort6)

        ' Busy wait of 8 seconds counted from the start of the first phase, pumping events so the
        ' UI stays responsive while the network answers.
        While watch.ElapsedMilliseconds <= 8000
            Application.DoEvents()
        End While

        watch.Stop()

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort1)
        Application.DoEvents()
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort2)
        Application.DoEvents()
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort3)
        Application.DoEvents()
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort4)
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort5)
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodeVCPSelfy(lblPort6)
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Opens the port, writes the charge code and closes it again without reading a reply; the
    ''' reply is read later by ApplyUssdCodeVCPSelfy on the same port.
    ''' </summary>
    Private Sub ApplyUssdCodeVCSelfy(Exxc As Label)
        On Error GoTo fxc

        ' A port whose label has a white fore color is skipped.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim ComockScode5 As String

        Dim ComockS5 As New SerialPort
        ComockS5.PortName = Exxc.Text
        If Not ComockS5.IsOpen Then ComockS5.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Dim mky5 As String
        ' The code has the form *9*0*<amount>#, e.g. an amount of 50 gives *9*0*50#.
        mky5 = "*9*0*" & txtMonyMn.Text & "#"
        ComockScode5 = GetCommandCode(mky5)
        ComockS5.WriteLine(ComockScode5 & Chr(13))
        Threading.Thread.Sleep(1000)
        Application.DoEvents()
' The success path also falls through to this label, so the port is closed and disposed whether or
' not an error occurred.
fxc:
        ComockS5.Close()
        ComockS5.Dispose()
        ComockS5 = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Reads the USSD dialogue on one port and answers it: the password when the reply asks for it,
    ''' a resent dial code on time-outs, errors or long silence, and it stops when the reply reports
    ''' the charge done.
    ''' </summary>
    Private Sub ApplyUssdCodeVCPSelfy(Exxc As Label)
        On Error GoTo err_pl
        Dim ComockScode5, ComockR5x, SecRes, cusdxxv22, ussdcodedetcted2 As String
        Dim ComockS5 As New SerialPort
        Dim iv_filter As Integer
        Dim btx5 As Byte()
        Dim mky5 As String
        ussdcodedetcted2 = ""
        ComockS5.PortName = Exxc.Text
        If Not ComockS5.IsOpen Then ComockS5.Open()

        ' rString1 to rString4 hold the last four reads, newest first. They are set back to "#"
        ' after any non-empty read, so they only become all empty after four empty reads in a row.
        Dim rString1, rString2, rString3, rString4 As String
        Dim loopc3 As Integer = 0
        rString1 = "#"
        rString2 = "#"
        rString3 = "#"
        rString4 = "#"

' Jumps back here do not reset loopc3, so the cap of 9 passes applies across all restarts
' together.
StartAgain:
        Do
            loopc3 = loopc3 + 1
            If loopc3 >= 10 Then Exit Do

            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & loopc3 & ")"
            Application.DoEvents()

            Dim ik As Integer = 0
            ' Up to 21 reads one second apart; any empty read leaves this loop through StartAgain,
            ' so finishing it means 21 non-empty reads.
            Do

                Threading.Thread.Sleep(1000)
                ComockR5x = ComockS5.ReadExisting

                ' Typing 205 into txt205 logs each raw read of two or more characters at the top
                ' of txtInfo.
                If Val(txt205.Text) = 205 And Len(ComockR5x) >= 2 Then
                    txtInfo.Text = ComockR5x & vbCrLf & txtInfo.Text
                End If

                If ComockR5x.Contains("+CUSD: ") Then
                    cusdxxv22 = ComockR5x
                    iv_filter = ComockR5x.IndexOf("+CUSD: ")
                    ' Skipping 10 characters past "+CUSD: " moves over the status digit, the comma
                    ' and the opening quote. For +CUSD: 1,"0627...",72 the text is cut to start at
                    ' 0627, and SecRes then keeps the part before the next comma with quotes
                    ' trimmed.
                    cusdxxv22 = ComockR5x.Substring(iv_filter + 10, ComockR5x.Length - iv_filter - 10).Trim.Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim
                    iv_filter = cusdxxv22.IndexOf(",")
                    SecRes = cusdxxv22.Substring(0, iv_filter).Trim.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    SecRes = SecRes.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    ' A payload starting with "0" is treated as hex UCS-2 and turned into bytes
                    ' for big-endian Unicode; anything else goes to Decode7Bit.
                    If SecRes.Substring(0, 1) = "0" Then
                        btx5 = StrToByteArray(SecRes)
                        ussdcodedetcted2 = System.Text.Encoding.BigEndianUnicode.GetString(btx5)
                    Else
                        ussdcodedetcted2 = Decode7Bit(SecRes)
                    End If
                    OutBoxDrop(Exxc, ussdcodedetcted2)

                    ' A prompt for the secret number is answered with txtPass, and the dialogue
                    ' restarts with cleared history.
                    If ussdcodedetcted2.Contains("الرقم السري") Then
                        mky5 = txtPass.Text
                        ComockScode5 = GetCommandCode(mky5)
                        ComockS5.WriteLine(ComockScode5 & Chr(13))
                        Threading.Thread.Sleep(2000)
                        rString1 = "#"
                        rString2 = "#"
                        rString3 = "#"
                        rString4 = "#"


                        Application.DoEvents()
                        GoTo StartAgain
                    ElseIf ussdcodedetcted2.Contains("تم شحن") Then
                        Application.DoEvents()
                        GoTo err_pl
                    End If
                End If

                ' Every empty read restarts and uses up one pass. From a fresh start, empty reads
                ' in passes 1-4 fill the history, passes 5-9 each resend the dial code, and then
                ' loopc3 reaches 10 and the method exits.
                If ComockR5x = "" Then
                    If ComockR5x = "" And rString1 = "" And rString2 = "" And rString3 = "" And rString4 = "" Then
                        mky5 = "*9*0*" & txtMonyMn.Text & "#"
                        ComockScode5 = GetCommandCode(mky5)
                        ComockS5.WriteLine(ComockScode5 & Chr(13))
                        Threading.Thread.Sleep(2000)
                        Application.DoEvents()

                    Else
                        rString4 = rString3
                        rString3 = rString2
                        rString2 = rString1
                        rString1 = ComockR5x
                    End If
                    GoTo StartAgain
                Else
                    rString1 = "#"
                    rString2 = "#"
                    rString3 = "#"
                    rString4 = "#"
                End If
                ' Status 5 is the network time-out result of AT+CUSD; together with the "unknown"
                ' and "retry operation" texts it makes the method resend the dial code and
                ' restart.
                If ComockR5x.Contains("+CUSD: 5") Or ComockR5x.Contains("unknown") Or
                    ComockR5x.Contains("retry operation") Then
                    mky5 = "*9*0*" & txtMonyMn.Text & "#"
                    ComockScode5 = GetCommandCode(mky5)
                    ComockS5.WriteLine(ComockScode5 & Chr(13))
                    Threading.Thread.Sleep(1500)
                    Application.DoEvents()
                    GoTo StartAgain
                End If
                Application.DoEvents()
                ik = ik + 1
            Loop While ik <= 20

            ' Reached only after 21 non-empty reads with no terminal reply; the password is sent
            ' once more and the method ends.
            mky5 = txtPass.Text
            ComockScode5 = GetCommandCode(mky5)
            ComockS5.WriteLine(ComockScode5 & Chr(13))

            Threading.Thread.Sleep(1000)
            Application.DoEvents()
            Exit Do
        Loop
err_pl:
        ComockS5.Close()
        ComockS5.Dispose()
        ComockS5 = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Dials *888# on the port and returns the balance found in the reply as text. It returns "E"
    ''' or "G" for two fixed reply texts and "#" when nothing matched within 16 reads 500 ms apart.
    ''' </summary>
    Private Function GetBalEtsReal(Exxc As Label) As String
        On Error GoTo p_l
        Dim ComockScode5, ComockR5x, SecRes, ussdcodedetcted2, code888canelbal As String
        Dim ComockS5 As New SerialPort
        Dim iv_filter As Integer
        Dim btx5 As Byte()
        ComockS5.PortName = Exxc.Text
        If Not ComockS5.IsOpen Then ComockS5.Open()
        Dim balc As String

        ' On an error the result is whatever was last assigned: Nothing if opening the port fails,
        ' "#" after this line.
        GetBalEtsReal = "#"
        balc = "#"
        code888canelbal = "*888#"

        ComockScode5 = GetCommandCode(code888canelbal)
        ComockS5.WriteLine(ComockScode5 & Chr(13))
        Threading.Thread.Sleep(1000)
        Application.DoEvents()

        Dim i As Double
backtobal:
        Do
            i = 0
            Do
                Threading.Thread.Sleep(500)
                ComockR5x = ComockS5.ReadExisting
                If Val(txt205.Text) = 205 And Len(ComockR5x) >= 2 Then
                    txtInfo.Text = ComockR5x & vbCrLf & txtInfo.Text
                End If

                If ComockR5x.Contains("+CUSD:") Then
                    iv_filter = ComockR5x.IndexOf("+CUSD:")
                    ' The offset is 9 here because the match has no trailing space; the text
                    ' starts at the opening quote, which the quote trims below remove.
                    ComockR5x = ComockR5x.Substring(iv_filter + 9, ComockR5x.Length - iv_filter - 9).Trim.Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim
                    iv_filter = ComockR5x.IndexOf(",")
                    SecRes = ComockR5x.Substring(0, iv_filter).Trim.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    SecRes = SecRes.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    If SecRes.Substring(0, 1) = "0" Then
                        btx5 = StrToByteArray(SecRes)
                        ussdcodedetcted2 = System.Text.Encoding.BigEndianUnicode.GetString(btx5)
                    Else
                        ussdcodedetcted2 = Decode7Bit(SecRes)
                    End If
                    OutBoxDrop(Exxc, ussdcodedetcted2)


                    ' The number is taken 8 characters after the keyword (its 7 letters plus one
                    ' separator); Val reads the leading digits, so "... 12.5 ..." gives 12.5 and
                    ' no digits gives 0.
                    If ussdcodedetcted2.Contains("الاساسي") Then
                        iv_filter = ussdcodedetcted2.IndexOf("الاساسي")
                        balc = Val(ussdcodedetcted2.Substring(iv_filter + 8, ussdcodedetcted2.Length - (iv_filter + 8)).Trim(Chr(34)))
                        Exit Do
                    End If
                End If

                ' Matched against the raw hex payload rather than the decoded text, so these fixed
                ' fragments are compared before any decoding.
                If ComockR5x.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
                    balc = "E"
                    Exit Do
                ElseIf ComockR5x.Contains("06440642062F0020064606410630062A002006270644064506310627062A0020062706440645062C06270646064A0629002006440645063906310641062900200627064406310635064A062F002006270644064A0") Then
                    balc = "G"
                    ' With chkPay ticked this reply is answered with "1" and polling restarts; i
                    ' is reset by the outer loop, giving another 16 reads.
                    If chkPay.Checked Then
                        Threading.Thread.Sleep(2000)
                        code888canelbal = "1"
                        ComockScode5 = GetCommandCode(code888canelbal)
                        ComockS5.WriteLine(ComockScode5 & Chr(13))
                        GoTo backtobal
                    End If
                    Exit Do
                End If
                Application.DoEvents()
                i = i + 1
            Loop While i <= 15
            Exit Do
        Loop

        ' Skipped when an error jumps to p_l, so the port is still closed but the function keeps
        ' its earlier value.
        GetBalEtsReal = balc
p_l:
        ComockS5.Close()
        ComockS5.Dispose()
        ComockS5 = Nothing
        Application.DoEvents()
    End Function

    Private Sub btnVCtransFrom3Up_Click(sender As Object, e As EventArgs) Handles btnVCtransFrom3Up.Click
        Dim i333 As Integer
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Val of an empty or non-numeric amount is 0, so a transfer needs an amount of 5 or more.
        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        lblProgress.BackColor = Drawing.Color.Red
        DisableCntl()

        ClearCadsLocs()
        i333 = i333 + 1
        ReSetUssdOrder()
        lblProgress.Text = "تحويل فودافون كاش "

        ' Channels are paired: port 1 sends to the number on channel 4, port 2 to channel 5, port
        ' 3 to channel 6. A pair runs only when both of its checkboxes are ticked and the
        ' receiving number is filled.
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And chkCh1.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort1, lblNum4.Text, chkCh4, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And chkCh2.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort2, lblNum5.Text, chkCh5, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And chkCh3.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort3, lblNum6.Text, chkCh6, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Drawing.Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnVCtransFrom3Dn_Click(sender As Object, e As EventArgs) Handles btnVCtransFrom3Dn.Click
        Dim i333 As Integer
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        DisableCntl()


        ClearCadsLocs()

        i333 = i333 + 1
        ReSetUssdOrder()
        lblProgress.Text = "تحويل فودافون كاش "

        ' Reverse direction: ports 4-6 send to the numbers on channels 1-3, with the same rule
        ' that both checkboxes of a pair must be ticked.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And chkCh4.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort4, lblNum1.Text, chkCh1, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If lblNum2.Text.Trim <> "" And chkCh5.Checked = True And chkCh2.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort5, lblNum2.Text, chkCh2, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If lblNum3.Text.Trim <> "" And chkCh6.Checked = True And chkCh3.Checked = True Then
            ApplyUssdCodeVC_Mex(lblPort6, lblNum3.Text, chkCh3, 0)
            Application.DoEvents()
        End If
        Application.DoEvents()
        Application.DoEvents()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub txtNumQry_TextChanged(sender As Object, e As EventArgs) Handles txtNumQry.TextChanged


    End Sub

    Private Sub SetTotalPay()
        On Error Resume Next
        Dim strc4 As String
        ' The account name is escaped with MySqlHelper.EscapeString, and the transaction number
        ' goes through Val and an invariant-culture format, so non-numeric input becomes 0 and
        ' decimals always use a dot.
        strc4 = "SELECT sum(evalue)  FROM orngtransfers where  accname = '" & MySqlHelper.EscapeString(txtOtransACC.Text.Trim) & "' and enums = " & Val(txtOtransTN.Text.Trim).ToString(Globalization.CultureInfo.InvariantCulture)
        objDataTabletemp = objData.QueryDatabase(strc4 & "")
        ' The row count check avoids indexing an empty table; errors are ignored by Resume Next,
        ' so txtOtotalTrans keeps the empty value set by the caller.
        If objDataTabletemp.Rows.Count > 0 Then
            txtOtotalTrans.Text = objDataTabletemp.Rows(0).Item(0)
            Application.DoEvents()
        End If
    End Sub

    Private Sub btnOrngAccQry_Click(sender As Object, e As EventArgs) Handles btnOrngAccQry.Click
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If txtOtransACC.Text.Trim.Length < 1 Then
            lblProgress.Text = "ادخل رقم حساب استعلام"
            Exit Sub
        End If
        If txtOtransTN.Text.Trim.Length < 1 Then
            lblProgress.Text = "ادخل رقم العملية"
            Exit Sub
        End If
        ' The button is disabled so a second click cannot start a second query while the first
        ' runs; the totals are cleared first so stale values are not exported by btnExport3.
        btnOrngAccQry.Enabled = False
        txtOtotalTrans.Text = ""
        txtOTotalTransQ.Text = "0"

        SetTotalPay()
        SetAllCatPays()

        btnOrngAccQry.Enabled = True

    End Sub

End Class
