' Drives GSM modems on serial ports from a Windows form. Button handlers check the per-slot port
' and number labels, disable the controls, call modem helpers such as SetNumberForIndexOrng,
' SetUssdOrderCharge or ReturnRead, then re-enable the controls and set lblProgress to red while
' busy and green "OK" when done. Balance checks come in pairs. A sender opens the port named by a
' label, writes a USSD request and closes the port. A reader reopens the port, polls the modem
' output, resends the request when the line stays silent or asks for a retry, and parses the +CUSD
' reply into a number. All shared state lives in the form's labels and text boxes.
Imports System.Data.OleDb
Imports System.Drawing.Drawing2D
Imports System.IO.Ports
Imports System.Management
Imports System.Runtime.InteropServices
Imports System.Text
Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills in missing line numbers for slots 1 to 6. A slot is handled only when its port label
    ''' is non-empty and not painted white, and its number is empty or does not start with "01". The
    ''' set pass runs over all six slots before the read pass, with a 2 s pause between them.
    ''' </summary>
    Private Sub btnNumbers3_Click(sender As Object, e As EventArgs) Handles btnNumbers3.Click
        On Error Resume Next
        ' The And operator does not short-circuit, so all six labels are tested. The handler
        ' leaves only when every number already starts with "01".
        If lblNum1.Text.StartsWith("01") And lblNum2.Text.StartsWith("01") And lblNum3.Text.StartsWith("01") And lblNum4.Text.StartsWith("01") And lblNum5.Text.StartsWith("01") And lblNum6.Text.StartsWith("01") Then Exit Sub

        DisableCntl()
        Application.DoEvents()
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Geting Missed Numbers 3"
        Application.DoEvents()
        If lblPort1.Text.Trim() <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim() <> "" Then
                If lblNum1.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort1, lblNum1)
            Else
                SetNumberForIndexOrng(lblPort1, lblNum1)
            End If
        End If
        Application.DoEvents()
        If lblPort2.Text.Trim() <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim() <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort2, lblNum2)
            Else
                SetNumberForIndexOrng(lblPort2, lblNum2)
            End If
        End If
        If lblPort3.Text.Trim() <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim() <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort3, lblNum3)
            Else
                SetNumberForIndexOrng(lblPort3, lblNum3)
            End If
        End If
        Application.DoEvents()
        If lblPort4.Text.Trim() <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim() <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort4, lblNum4)
            Else
                SetNumberForIndexOrng(lblPort4, lblNum4)
            End If
        End If
        Application.DoEvents()
        If lblPort5.Text.Trim() <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim() <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort5, lblNum5)
            Else
                SetNumberForIndexOrng(lblPort5, lblNum5)
            End If
        End If
        Application.DoEvents()
        If lblPort6.Text.Trim() <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim() <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then SetNumberForIndexOrng(lblPort6, lblNum6)
            Else
                SetNumberForIndexOrng(lblPort6, lblNum6)
            End If
        End If
        Application.DoEvents()
        ' Gives the modems time to act on every set request before any slot is read back.
        Thread.Sleep(2000)
        ' The same slot conditions are tested again here, so a number that the set pass made start
        ' with "01" is skipped in this read pass.
        If lblPort1.Text.Trim() <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim() <> "" Then
                If lblNum1.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort1, lblNum1)
            Else
                GetNumberForIndex(lblPort1, lblNum1)
            End If
        End If
        If lblPort2.Text.Trim() <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim() <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort2, lblNum2)
            Else
                GetNumberForIndex(lblPort2, lblNum2)
            End If
        End If
        Application.DoEvents()
        If lblPort3.Text.Trim() <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim() <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort3, lblNum3)
            Else
                GetNumberForIndex(lblPort3, lblNum3)
            End If
        End If
        Application.DoEvents()
        If lblPort4.Text.Trim() <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim() <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort4, lblNum4)
            Else
                GetNumberForIndex(lblPort4, lblNum4)
            End If
        End If
        If lblPort5.Text.Trim() <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim() <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort5, lblNum5)
            Else
                GetNumberForIndex(lblPort5, lblNum5)
            End If
        End If
        Application.DoEvents()
        If lblPort6.Text.Trim() <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim() <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then GetNumberForIndex(lblPort6, lblNum6)
            Else
                GetNumberForIndex(lblPort6, lblNum6)
            End If
        End If


        ' Re-ticks the channel boxes, so only slots whose number is now exactly 11 characters are
        ' selected.
        btnSA_Click(sender, e)
        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
        Application.DoEvents()

    End Sub


    ''' <summary>
    ''' Sends the USSD code typed in txtUssd through SetUssdOrderGG and then collects the replies
    ''' with ReturnRead.
    ''' </summary>
    Private Sub btnRunUssdGG_Click(sender As Object, e As EventArgs) Handles btnRunUssdGG.Click
        On Error Resume Next

        ' With an empty code nothing is sent and the controls are never disabled.
        If txtUssd.Text.Trim() = "" Then lblProgress.Text = "No Ussd Code" : Exit Sub

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  1"
        DisableCntl()
        SetUssdOrderGG(txtUssd)
        ' Waits 2 s so the modem can answer before ReturnRead runs.
        Thread.Sleep(2000)
        ReturnRead()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Shared by two buttons. Both send the reply held by SetUssdOrderBy. txtReplyBy appears only
    ''' in the status text.
    ''' </summary>
    Private Sub btnReplyBy_Click(sender As Object, e As EventArgs) Handles btnSA3edhmR1.Click, btnReplyBy.Click
        On Error Resume Next

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy.Text
        DisableCntl()
        SetUssdOrderBy()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Leaving the box empty fills it with today's date as eight digits, two for the day, two for
    ''' the month and four for the year.
    ''' </summary>
    Private Sub txtEproc_LostFocus(sender As Object, e As EventArgs) Handles txtEproc.LostFocus
        If txtEproc.Text.Length <= 0 Then
            txtEproc.Text = Today.Date.ToString("ddMMyyyy")
        End If
    End Sub

    ''' <summary>
    ''' Repeats the charge request a number of times set by txtLoopF. It needs licence level 2 or
    ''' higher, a read port in slot 1, at least one read number and the ckCards confirmation box
    ''' ticked.
    ''' </summary>
    Private Sub btnApplyCards2_Click(sender As Object, e As EventArgs) Handles btnApplyCards2.Click


        On Error Resume Next
        If MainProgLic < 2 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        ' The Arabic message asks the user to read the ports and lines first. The next two checks
        ' likewise ask for the lines to be read and for the confirmation box below to be ticked.
        If lblPort1.Text.Trim().Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If lblNum1.Text.Trim().Length = 0 And lblNum2.Text.Trim().Length = 0 And lblNum3.Text.Trim().Length = 0 And lblNum4.Text.Trim().Length = 0 And lblNum5.Text.Trim().Length = 0 And lblNum6.Text.Trim().Length = 0 Then MsgBox("قم بقراءة الخطوط اولا") : Exit Sub
        If ckCards.Checked = False Then MsgBox("قم بتحديد امان الشحن من اسفل") : Exit Sub

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "شحن "
        DisableCntl()


        ' txtLoopS is the visible pass counter. It is reset here and increased before each pass.
        txtLoopS.Text = 0
LoopS:
        txtLoopS.Text = Val(txtLoopS.Text) + 1
        SetUssdOrderCharge()
        Thread.Sleep(5000)
        ReturnRead()
        Application.DoEvents()
        ' The test comes after the body, so the body runs at least once. For example, txtLoopF = 3
        ' gives counter values 1, 2 and 3, and the third pass stops because 3 < 3 is false. An
        ' empty or zero txtLoopF gives Val 0 and a single pass. Each pass waits 5 s before
        ' reading.
        If Val(txtLoopS.Text) < Val(txtLoopF.Text) Then GoTo LoopS

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub


    ''' <summary>
    ''' Ticks a channel box only when its number label holds exactly 11 characters and clears it
    ''' otherwise. Eight slots are covered.
    ''' </summary>
    Private Sub btnSA_Click(sender As Object, e As EventArgs) Handles btnSA.Click
        If lblNum1.Text.Length = 11 Then chkCh1.Checked = True Else chkCh1.Checked = False
        If lblNum2.Text.Length = 11 Then chkCh2.Checked = True Else chkCh2.Checked = False
        If lblNum3.Text.Length = 11 Then chkCh3.Checked = True Else chkCh3.Checked = False
        If lblNum4.Text.Length = 11 Then chkCh4.Checked = True Else chkCh4.Checked = False
        If lblNum5.Text.Length = 11 Then chkCh5.Checked = True Else chkCh5.Checked = False
        If lblNum6.Text.Length = 11 Then chkCh6.Checked = True Else chkCh6.Checked = False
        If lblNum7.Text.Length = 11 Then chkCh7.Checked = True Else chkCh7.Checked = False
        If lblNum8.Text.Length = 11 Then chkCh8.Checked = True Else chkCh8.Checked = False
    End Sub

    ''' <summary>
    ''' Clears the channel boxes for slots 1 to 6.
    ''' </summary>
    Private Sub btnDeSA_Click(sender As Object, e As EventArgs) Handles btnDeSA.Click
        chkCh1.Checked = False
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False
    End Sub

    ''' <summary>
    ''' Sends the reply held in txtReplyBy0 through SetUssdOrderByX, which takes the text box
    ''' itself. Handlers 4 and 5 below follow the same pattern with their own boxes.
    ''' </summary>
    Private Sub btnReplyBy0_Click(sender As Object, e As EventArgs) Handles btnReplyBy0.Click
        On Error Resume Next

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy0.Text
        DisableCntl()
        SetUssdOrderByX(txtReplyBy0)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Keeps this box at a positive number. Setting the text raises TextChanged again, but "1"
    ''' passes the check, so the handler does not loop.
    ''' </summary>
    Private Sub txtReplyBy2_TextChanged(sender As Object, e As EventArgs) Handles txtReplyBy2.TextChanged
        ' Val returns 0 for "", "abc" or "0", and a negative number for "-3". Each of these
        ' becomes "1".
        If Val(txtReplyBy2.Text) <= 0 Then txtReplyBy2.Text = "1"
    End Sub

    Private Sub txtReplyBy3_TextChanged(sender As Object, e As EventArgs) Handles txtReplyBy3.TextChanged
        If Val(txtReplyBy3.Text) <= 0 Then txtReplyBy3.Text = "1"
    End Sub

    Private Sub btnReplyBy4_Click(sender As Object, e As EventArgs) Handles btnSA3edhmR4.Click, btnReplyBy4.Click
        On Error Resume Next

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy4.Text
        DisableCntl()
        SetUssdOrderByX(txtReplyBy4)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnReplyBy5_Click(sender As Object, e As EventArgs) Handles btnSA3edhmR5.Click, btnReplyBy5.Click
        On Error Resume Next

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy5.Text
        DisableCntl()
        SetUssdOrderByX(txtReplyBy5)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Returns the next work id. The query sorts the distinct enums values in ascending order. The
    ''' loop starts at the last row and returns on its first pass, so the result is the largest
    ''' value plus one. For example, rows 1, 2 and 5 give 6.
    ''' </summary>
    Private Function GetNextenums() As Integer
        On Error Resume Next
        objDataTabletemp = objData.QueryDatabase("SELECT distinct enums FROM vcnumsrun order by enums")
        For X = objDataTabletemp.Rows.Count - 1 To 0 Step -1
            Return Val(objDataTabletemp.Rows(X)("enums")) + 1
        Next
        ' Reached only when the table has no rows, so the first id is 1.
        Return 1
    End Function
    ''' <summary>
    ''' Opens the item-entry form. It needs licence level 3 or higher.
    ''' </summary>
    Private Sub btnAddItems_Click(sender As Object, e As EventArgs) Handles btnAddItems.Click
        If MainProgLic < 3 Then

            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        frmAddVCNums.Show()
    End Sub

    Private Sub btnWorkID_Click(sender As Object, e As EventArgs) Handles btnWorkID.Click
        txtWorkID.Text = GetNextenums()
    End Sub

    ''' <summary>
    ''' Clears the six card labels and the done counter, then loads the next batch of cards into the
    ''' boxes.
    ''' </summary>
    Private Sub btnNextItems_Click(sender As Object, e As EventArgs) Handles btnNextItems.Click
        lblCard1.Text = "" : lblCard2.Text = "" : lblCard3.Text = "" : lblCard4.Text = "" : lblCard5.Text = "" : lblCard6.Text = ""
        txtQtyDone.Text = "0"
        fillBoxsWithCardsVC()
    End Sub

    ''' <summary>
    ''' Sends the balance request to the modem on the port named by Exxc.Text and closes the port
    ''' without reading the answer. GetBalOrngX reopens the port to read the answer.
    ''' </summary>
    Private Sub GetBalOrng(Exxc As Label)
        ' Any failure, including a failed Open, jumps to L0, so the port is always closed and
        ' disposed.
        On Error GoTo L0

        Dim myPort As New SerialPort

        Dim strCommand As String

        Dim strCode As String


        myPort.PortName = Exxc.Text
        If Not myPort.IsOpen Then

            myPort.Open()

        End If

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()

        Application.DoEvents()
        ' "9" is passed through GetCommandCode before the request. It is not a raw AT command.
        strCommand = "9"
        strCode = GetCommandCode(strCommand)
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(500)
        ' Written raw, without GetCommandCode. A 500 ms pause separates each write.
        strCode = "AT+CUSD=0"
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(500)
        strCommand = "#100*1*1#"
        strCode = GetCommandCode(strCommand)
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(1000)
        Application.DoEvents()


' Both the normal path and the error path end here.
L0:

        myPort.Close()
        myPort.Dispose()
        myPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Polls the modem for up to 21 passes of at least 500 ms each and returns the balance. The
    ''' result is "0" for one fixed low-credit reply, the whole-number balance when a +CUSD reply
    ''' matches, or "#" when nothing matches or parsing throws, because FinalA starts as "#" and
    ''' errors jump to L0.
    ''' </summary>
    Private Function GetBalOrngX(Exxc As Label) As String

        On Error GoTo L0

        Dim mystr As String
        Dim mystrs As String
        Dim strrec As String
        Dim FinalA As String
        Dim CheckBalance As Integer
        Dim intIndex As Integer
        Dim intIndex2 As Integer
        Dim myencmes As Byte()
        Dim myPort As New SerialPort

        Dim strCommand As String

        Dim strCode As String


        myPort.PortName = Exxc.Text
        If Not myPort.IsOpen Then

            myPort.Open()

        End If

        FinalA = "#"
        strrec = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' lastl to lastl4 hold the last four reads, newest first. "#" means "not known to be
        ' empty", so a non-empty read clears the history.
        Dim lastl = "#"
        Dim lastl2 = "#"
        Dim lastl3 = "#"
        Dim lastl4 = "#"
        Application.DoEvents()
        CheckBalance = 0

        Do
            Thread.Sleep(500)
            mystr = myPort.ReadExisting

            ' Debug echo. When txt205 holds 205, each read of two or more characters is placed at
            ' the top of txtInfo.
            If Val(txt205.Text) = 205 And Len(mystr) >= 2 Then txtInfo.Text = mystr & vbNewLine & txtInfo.Text

            If mystr = "" Then

                ' Resends only after five reads in a row come back empty. Tracing from all "#":
                ' after reads 1 to 4 the history fills with "", and read 5 finds all five empty.
                ' That is about 2.5 s of silence. The history is then reset.
                If mystr = "" And lastl = "" And lastl2 = "" And lastl3 = "" And lastl4 = "" Then

                    strCommand = "#100*1*1#"
                    strCode = GetCommandCode(strCommand)
                    myPort.WriteLine(strCode & vbCr)
                    Thread.Sleep(2000)
                    lastl = "#"
                    lastl2 = "#"
                    lastl3 = "#"
                    lastl4 = "#"
                    Application.DoEvents()

                Else

                    lastl4 = lastl3
                    lastl3 = lastl2
                    lastl2 = lastl
                    lastl = mystr

                End If

            Else

                lastl = "#"
                lastl2 = "#"
                lastl3 = "#"
                lastl4 = "#"

            End If


            ' This fixed hex reply is treated as a final answer. The balance becomes "0" and the
            ' Arabic note placed in the outbox says the balance is too low for the query.
            If mystr.Contains("06310635064A062F0643002006270644062D0627064406490020064406270020064A064306410649000A002D0020002D0020002D000A00300030003A062706440642062706260645062900200627064406310626064A0633064A0629000A0030003A062706440642062706260645062900200627064406330627062806420629") Then

                strrec = "0"
                OutBoxDrop(Exxc, "رصيدك الحالى لا يكفى للاستعلام")
                Exit Do

            End If

            ' This fixed hex reply is a menu. It is answered with "1" and the poll continues.
            If mystr.Contains("0644064406270633062A0639064406270645002006390646002006310635064A062F064300200633064A062A06450020062E063506450020003400200642063106480634000A0031003A0020062A06230643064A062F000A0032003A002006250644063A06270621000A002D0020002D0020002D000A00300030003A062706440642062706260645062900200627064406310626064A0633064A0629") Then

                strCommand = "1"
                strCode = GetCommandCode(strCommand)
                myPort.WriteLine(strCode & vbCr)
                Thread.Sleep(2000)
                lastl = "#"
                lastl2 = "#"
                lastl3 = "#"
                lastl4 = "#"
                Application.DoEvents()

            End If


            ' A retry prompt, written either in plain text or as this fixed pattern, triggers the
            ' same resend as a silent line.
            If mystr.Contains("retry operation") Or mystr.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then

                strCommand = "#100*1*1#"
                strCode = GetCommandCode(strCommand)
                myPort.WriteLine(strCode & vbCr)
                Thread.Sleep(2000)
                lastl = "#"
                lastl2 = "#"
                lastl3 = "#"
                lastl4 = "#"
                Application.DoEvents()

            End If

            If mystr.Contains("+CUSD:") Then

                intIndex = mystr.IndexOf("+CUSD:")
                ' Skips nine characters from "+CUSD:", which assumes one space and a one-digit
                ' status. For example, `+CUSD: 0,"0031",72` leaves `"0031",72`.
                mystrs = mystr.Substring(intIndex + 9, mystr.Length - intIndex - 9).Trim().Trim("o").Trim(vbCr).Trim(vbCr).Trim()

                intIndex = mystrs.IndexOf(",")
                ' Keeps the text before the first comma and strips the quotes, so the example
                ' becomes 0031. A reply with no comma makes Substring throw, and the function
                ' returns "#".
                mystrs = mystrs.Substring(0, intIndex).Trim().Trim(Chr(34)).Trim(",").Trim(Chr(34))
                mystrs = mystrs.Trim(Chr(34)).Trim(",").Trim(Chr(34))


                ' A leading "0" marks the payload as hex. The bytes from StrToByteArray are read
                ' as big-endian UTF-16, and any other payload goes to Decode7Bit. An empty payload
                ' throws here.
                If mystrs.Substring(0, 1) = "0" Then
                    myencmes = encoding_mod.StrToByteArray(mystrs)
                    mystrs = System.Text.Encoding.BigEndianUnicode.GetString(myencmes)

                Else

                    mystrs = encoding_mod.Decode7Bit(mystrs)

                End If


                OutBoxDrop(Exxc, mystrs)


                ' Takes the text after "دلوقتي" and its following space, dropping the last
                ' character. Val reads the leading number, so "12.75 ..." gives 12.75.
                If mystrs.Contains("رصيدك دلوقتي") Then

                    intIndex = mystrs.IndexOf("دلوقتي")
                    intIndex2 = mystrs.Length
                    strrec = Val(mystrs.Substring(intIndex + 7, mystrs.Length - 8 - intIndex).Trim(Chr(34)))
                    Exit Do

                ElseIf mystrs.Contains("صيدك") And Not mystrs.Contains("للاستعلام") Then

                    ' The second form reads the text between "صيدك" plus one character and "ج ".
                    ' Replies that also contain "للاستعلام" are skipped.
                    intIndex = mystrs.IndexOf("صيدك")
                    intIndex2 = mystrs.IndexOf("ج ")
                    strrec = Val(mystrs.Substring(intIndex + 5, intIndex2 - intIndex - 5).Trim(Chr(34)))
                    Exit Do

                End If

            End If


            ' This fixed hex reply stops the poll and marks the result as "E".
            If mystr.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then


                strrec = "E"
                Exit Do

            End If

            Application.DoEvents()


            ' The counter runs from 0 to 21, so at most 21 passes occur, each followed by this
            ' count.
            CheckBalance = CheckBalance + 1

        Loop While CheckBalance <= 20


        ' Fix drops the fraction, so a strrec of "12.75" returns "12".
        FinalA = Fix(strrec)

' Reached either after the loop or from any runtime error. FinalA then holds its last value, which
' is "#" if it was never set.
L0:

        myPort.Close()
        myPort.Dispose()
        myPort = Nothing
        Application.DoEvents()

        Return FinalA

    End Function
    ''' <summary>
    ''' Sends the account query for the account in txtOtransACC, using the same three-write sequence
    ''' as GetBalOrng, then closes the port. GetBalOrngXAcc reads the answer.
    ''' </summary>
    Private Sub GetBalOrngAcc(Exxc As Label)
        On Error GoTo L0

        Dim myPort As New SerialPort

        Dim strCommand As String

        Dim strCode As String


        myPort.PortName = Exxc.Text
        If Not myPort.IsOpen Then

            myPort.Open()

        End If

        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()

        Application.DoEvents()
        strCommand = "9"
        strCode = GetCommandCode(strCommand)
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(500)
        strCode = "AT+CUSD=0"
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(500)
        ' The account number appears twice. For example, account 1234 gives #147#1*1234*1234#.
        strCommand = "#147#1*" & txtOtransACC.Text & "*" & txtOtransACC.Text & "#"
        strCode = GetCommandCode(strCommand)
        myPort.WriteLine(strCode & vbCr)
        Thread.Sleep(1000)
        Application.DoEvents()


L0:

        myPort.Close()
        myPort.Dispose()
        myPort = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Reads the account query's answer. This version parses a +CUSD reply before idle tracking,
    ''' has no menu or low-credit cases, and returns strrec without Fix, so fractions survive.
    ''' Silence or a retry prompt resends the account query using the same five-empty-reads rule as
    ''' GetBalOrngX.
    ''' </summary>
    Private Function GetBalOrngXAcc(Exxc As Label) As String

        On Error GoTo L0

        Dim mystr As String
        Dim mystrs As String
        Dim strrec As String
        Dim FinalA As String
        Dim CheckBalance As Integer
        Dim intIndex As Integer


        Dim myencmes As Byte()
        Dim myPort As New SerialPort

        Dim strCommand As String

        Dim strCode As String


        myPort.PortName = Exxc.Text
        If Not myPort.IsOpen Then

            myPort.Open()

        End If

        FinalA = "#"
        strrec = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Dim lastl = "#"
        Dim lastl2 = "#"
        Dim lastl3 = "#"
        Dim lastl4 = "#"
        Application.DoEvents()
        CheckBalance = 0

        Do
            Thread.Sleep(500)
            mystr = myPort.ReadExisting

            If Val(txt205.Text) = 205 And Len(mystr) >= 2 Then txtInfo.Text = mystr & vbNewLine & txtInfo.Text

            ' The +CUSD parsing and decoding here match GetBalOrngX, including its nine-character
            ' skip and its comma and empty-payload failures.
            If mystr.Contains("+CUSD:") Then

                intIndex = mystr.IndexOf("+CUSD:")
                mystrs = mystr.Substring(intIndex + 9, mystr.Length - intIndex - 9).Trim().Trim("o").Trim(vbCr).Trim(vbCr).Trim()

                intIndex = mystrs.IndexOf(",")
                mystrs = mystrs.Substring(0, intIndex).Trim().Trim(Chr(34)).Trim(",").Trim(Chr(34))
                mystrs = mystrs.Trim(Chr(34)).Trim(",").Trim(Chr(34))


                If mystrs.Substring(0, 1) = "0" Then
                    myencmes = encoding_mod.StrToByteArray(mystrs)
                    mystrs = System.Text.Encoding.BigEndianUnicode.GetString(myencmes)

                Else

                    mystrs = encoding_mod.Decode7Bit(mystrs)

                End If


                OutBoxDrop(Exxc, mystrs)


                If mystrs.Contains("لديك") Then
                    intIndex = mystrs.IndexOf("لديك")
                    ' Takes exactly nine characters after "لديك". If fewer remain, Substring
                    ' throws and the function returns "#". Val stops at the first non-numeric
                    ' character, so a trailing label is ignored.
                    strrec = Val(mystrs.Substring(intIndex + 4, 9).Trim(Chr(34)))
                    Exit Do

                End If

            End If


            If mystr = "" Then

                If mystr = "" And lastl = "" And lastl2 = "" And lastl3 = "" And lastl4 = "" Then


                    strCommand = "#147#1*" & txtOtransACC.Text & "*" & txtOtransACC.Text & "#"
                    strCode = GetCommandCode(strCommand)
                    myPort.WriteLine(strCode & vbCr)
                    Thread.Sleep(2000)
                    lastl = "#"
                    lastl2 = "#"
                    lastl3 = "#"
                    lastl4 = "#"
                    Application.DoEvents()


                Else

                    lastl4 = lastl3
                    lastl3 = lastl2
                    lastl2 = lastl
                    lastl = mystr

                End If

            Else

                lastl = "#"
                lastl2 = "#"
                lastl3 = "#"
                lastl4 = "#"

            End If

            If mystr.Contains("retry operation") Or mystr.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then

                strCommand = "#147#1*" & txtOtransACC.Text & "*" & txtOtransACC.Text & "#"
                strCode = GetCommandCode(strCommand)
                myPort.WriteLine(strCode & vbCr)
                Thread.Sleep(2000)
                lastl = "#"
                lastl2 = "#"
                lastl3 = "#"
                lastl4 = "#"
                Application.DoEvents()

            End If


            Application.DoEvents()


            CheckBalance = CheckBalance + 1

        Loop While CheckBalance <= 20


        ' Stays "#" when 21 passes end without a matching reply.
        FinalA = strrec

L0:

        myPort.Close()
        myPort.Dispose()
        myPort = Nothing
        Application.DoEvents()

        Return FinalA

    End Function

End Class
