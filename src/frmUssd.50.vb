' Drives a bank of serial modems and two phone-number lists from one form. SendSmsToThisNumber
' turns text into PDU chunks, sends each with AT+CMGS over the named port, then polls for the
' reply and reports it through OutBoxDropCon. Typed or looked-up 11-digit numbers go through
' AddBoxToLstPre into lstOCNumbers. A remote MySQL query fills lstWebQry, and btnExport2qry copies
' that list into an Excel template. btnSaveASqry must run first, because the export reads its
' target path from lblSavePath.
Imports MySql.Data.MySqlClient

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Remote MySQL wrapper used by the web query; its table name is built from RD_name.
    ''' </summary>
    Private objDataRemote As cdataMysql

    ''' <summary>
    ''' Errors are skipped and execution carries on, so a port that fails to open still runs the
    ''' wait loop.
    ''' </summary>
    Private Sub SendSmsToThisNumber(ByVal Exxc As Label, ByVal ExNum As String, ByVal SmsTextToSend As String)
        On Error Resume Next
        Dim Inputstr As String, ResponseStr As String
        Dim And_Index As Integer
        Dim ASerialPort As New IO.Ports.SerialPort
        And_Index = 0
        DataCodingSchem = 0

        ASerialPort.PortName = Exxc.Text
        If ASerialPort.IsOpen = False Then ASerialPort.Open()

        ' The PDUs are built with the SMS center that GetSmsCenter finds for ExNum and the number
        ' typed in txtSMStothisnumber. One PDU string is produced per chunk.
        PDUCodes = GetPDU(GetSmsCenter(ExNum), txtSMStothisnumber.Text, Val(DataCodingSchem), Val(SMS.Encoder.SMS.ENUM_TP_VALID_PERIOD.Maximum), 0, False, SmsTextToSend)

        Application.DoEvents()

        For And_Index = 0 To PDUCodes.Length - 1
            ' AT+CMGS takes the TPDU length in octets, excluding the SMS-center prefix. The first
            ' hex byte gives that prefix's octet count. For a 60-char PDU starting "07": (60 - 7*2
            ' - 2)/2 = 22.
            Inputstr = "AT+CMGS=" & ((PDUCodes(And_Index).Length - Val("&H" & Mid(PDUCodes(And_Index), 1, 2)) * 2 - 2) / 2).ToString
            ASerialPort.WriteLine(Inputstr & vbCr)
            Threading.Thread.Sleep(300)
            Application.DoEvents()
            Inputstr = PDUCodes(And_Index)
            ' Chr(26) (Ctrl-Z) ends the PDU body. The 300 ms pauses give the modem time to show
            ' its prompt and take the data.
            ASerialPort.WriteLine(Inputstr & Chr(26))
            Threading.Thread.Sleep(300)
            Application.DoEvents()

        Next

        ' Polls up to 31 times at 500 ms, about 15.5 s. ERROR is tested before +CMGS and OK, so a
        ' reply holding both counts as an error. The first match stops polling.
        For And_Index = 0 To 30
            Threading.Thread.Sleep(500)
            ResponseStr = ASerialPort.ReadExisting
            If ResponseStr.Contains("ERROR") = True Then
                OutBoxDropCon(Exxc.Text, "Error")
                Exit For
            End If
            If ResponseStr.Contains("+CMGS: ") = True Then
                OutBoxDropCon(Exxc.Text, "OK")
                Exit For
            End If
            If ResponseStr.Contains("OK") = True Then
                OutBoxDropCon(Exxc.Text, "OK")
                Exit For
            End If
            Application.DoEvents()
            lblProgress.Text = "Waiting " & And_Index.ToString
        Next
        ASerialPort.Close()
        ASerialPort.Dispose()
        ASerialPort = Nothing
    End Sub

    Private Sub btnSaveASqry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveASqry.Click
        Dim fileName As String = ""
        ' Suggested name is X_<month>_<day>, e.g. X_5_3 on 3 May.
        Dim sPath As String = "X_" & Today.Month.ToString & "_" & Today.Day.ToString
        If Len(sPath) > 2 Then
            fileName = OpensaveAs(sPath)
        Else
            Exit Sub
        End If
        If fileName = "" Then Exit Sub

        ' Trim removes the given character from both ends, one character set at a time.
        ' "C:\out\X_5_3.xls" loses s, l, x and the dot in turn, giving "C:\out\X_5_3".
        lblSavePath.Text = fileName.Trim("s").Trim("l").Trim("x").Trim(".")
    End Sub

    Private Sub btnExport2qry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExport2qry.Click
        On Error GoTo L0
        Dim pic_name As String = ""
        Dim EXCEl, EXCELWORKBOOK, EXCELWORKSHEET As Object
        Dim i As Double = 0
        Dim j As Double = 0
        Dim cnd As Double = 1

        ' Requires a path chosen through btnSaveASqry first.
        If lblSavePath.Text.Length <= 1 Then Exit Sub

        Me.Cursor = Cursors.WaitCursor

        EXCEl = CreateObject("EXCEL.APPLICATION")
        ' Always starts from the xyz2.xls template in the reports folder under the program's
        ' startup path, so the template itself is never overwritten.
        EXCELWORKBOOK = EXCEl.Workbooks.Open(Application.StartupPath & "\reports\" & "xyz2.xls") ' insert The Path Of The Program To File
        EXCEl.DisplayAlerts = False
        EXCELWORKSHEET = EXCELWORKBOOK.Worksheets("Sheet1")

        For i = 0 To lstWebQry.Items.Count - 1
            ' Items fill column A from row 1 down; cnd ends one past the last row written.
            EXCELWORKSHEET.Range("A" & cnd.ToString).Value = lstWebQry.Items(i)
            cnd += 1
        Next
        If cnd > 1 Then
            ' The item count is appended to the name, e.g. 40 numbers saved to
            ' "C:\out\X_5_3_40.xls".
            EXCELWORKBOOK.SaveAs(lblSavePath.Text & "_" & lstWebQry.Items.Count.ToString & ".xls")
        Else
            MsgBox("لا توجد اى ارقام ", MsgBoxStyle.Critical)
        End If
        EXCELWORKBOOK.Close()
        EXCEl.Quit()
        releaseObject(EXCEl)
        releaseObject(EXCELWORKBOOK)
        releaseObject(EXCELWORKSHEET)
        EXCEl = Nothing
        Me.Cursor = Cursors.Default
        If cnd > 1 Then MsgBox("تم تصدير جميع الارقام بنجاح", MsgBoxStyle.Information)
        Exit Sub
L0:
        ' GoTo -1 clears the active error so the cleanup below can use Resume Next without leaving
        ' the handler.
        On Error GoTo -1
        On Error Resume Next
        If EXCELWORKBOOK IsNot Nothing Then EXCELWORKBOOK.Close(False)
        If EXCEl IsNot Nothing Then EXCEl.Quit()
        releaseObject(EXCEl)
        releaseObject(EXCELWORKBOOK)
        releaseObject(EXCELWORKSHEET)
        EXCEl = Nothing
        Me.Cursor = Cursors.Default
        MsgBox("حدث خطء", MsgBoxStyle.Critical)
    End Sub

    Private Sub AddBoxToLstPre(ByVal EER As String)
        On Error Resume Next
        Dim iii As Integer = 0
        ' Only 11-character numbers are accepted; anything else is ignored silently.
        If EER.Length <> 11 Then Exit Sub

        ' FindString matches by prefix without regard to case and returns -1 when nothing matches.
        ' Because every accepted entry is 11 characters, a hit means the number is already listed.
        iii = lstOCNumbers.FindString(EER)
        If iii >= 0 Then
        Else
            lstOCNumbers.Items.Add(EER)
        End If
        lblCountPre.Text = lstOCNumbers.Items.Count
        Application.DoEvents()
    End Sub

    Private Sub txtOCNumber_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOCNumber.KeyPress
        Dim i As Integer = 0
        ' 42 is '*': gathers the six port numbers, skipping whichever equals lblOCMMain.
        If Asc(e.KeyChar) = 42 Then
            If lblNum1.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum1.Text.Trim)
            If lblNum2.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum2.Text.Trim)
            If lblNum3.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum3.Text.Trim)
            If lblNum4.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum4.Text.Trim)
            If lblNum5.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum5.Text.Trim)
            If lblNum6.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum6.Text.Trim)
        End If

        If Asc(e.KeyChar) = 13 Then
            ' An 11-digit entry is added when it passes VerifyMasterNumber or when verification is
            ' unchecked; the box is then cleared.
            If txtOCNumber.Text.Trim.Length = 11 Then
                If VerifyMasterNumber(txtOCNumber.Text) = True Or ckVerifyNumber.Checked = False Then
                    AddBoxToLstPre(txtOCNumber.Text.Trim)
                    txtOCNumber.Text = ""
                Else
                    MsgBox("هذا الرقم غير موجود بالنظام" & vbCrLf & "تاكد انه رقمك", MsgBoxStyle.Critical)
                End If
            End If
            ' Input of up to 4 characters, including an empty box, is treated as a code. Its
            ' mobile numbers are pulled from vcnums; Val of empty text gives 0.
            If txtOCNumber.Text.Trim.Length <= 4 Then

                objDataTabletemp = objData.QueryDatabase("SELECT mobnum FROM vcnums where   enums = " & Val(txtOCNumber.Text))
                If objDataTabletemp.Rows.Count >= 1 Then
                    For i = 0 To objDataTabletemp.Rows.Count - 1
                        AddBoxToLstPre(objDataTabletemp.Rows(i)("mobnum"))
                    Next
                End If
            End If
        End If
        ' Every key except Backspace and the digits 0-9 is replaced by Chr(0), which cancels it.
        ' This includes '*' and Enter once they are handled above.
        If Asc(e.KeyChar) <> Keys.Back Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = Chr(0)
            End If
        End If

    End Sub

    Private Sub btnClearOC_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        On Error Resume Next
        lstOCNumbers.Items.Clear()
        lblCountPre.Text = "0"
    End Sub

    Private Sub btn2G_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btn2G.Click
        lblProgress.BackColor = Color.Red
        ' Controls stay disabled while each filled port in order 1 to 6 is switched with
        ' SetThisModenTo2F and then restarted.
        DisableCntl()

        If lblPort1.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort1.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort1)
            RestartModem(lblPort1.Text)
        End If
        If lblPort2.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort2.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort2)
            RestartModem(lblPort2.Text)
        End If
        If lblPort3.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort3.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort3)
            RestartModem(lblPort3.Text)
        End If
        If lblPort4.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort4.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort4)
            RestartModem(lblPort4.Text)
        End If
        If lblPort5.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort5.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort5)
            RestartModem(lblPort5.Text)
        End If
        If lblPort6.Text.Trim <> "" Then
            lblProgress.Text = "2G Network ... " & lblPort6.Text
            Application.DoEvents()
            SetThisModenTo2F(lblPort6)
            RestartModem(lblPort6.Text)
        End If
        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
        Application.DoEvents()
    End Sub

    Private Sub btnwebQry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnwebQry.Click
        On Error GoTo L0
        ' RD_name "NO" disables the remote query; the operator filter needs at least 3 characters.
        If RD_name = "NO" Then Exit Sub
        Dim vqry As String = ""
        Dim cnd As Double
        If txtWebQryOperator.Text.Length < 3 Then Exit Sub

        btnwebQry.Enabled = False

        ' Each optional filter adds an AND clause. The sign applies only when it is not "ADD", and
        ' day and month pass through Val. Sign "DEL" with day 5 adds " and websign = 'DEL'  and
        ' eday = 5".
        If txtWebQrySign.Text <> "ADD" Then vqry &= " and websign = '" & MySqlHelper.EscapeString(txtWebQrySign.Text) & "' "
        If txtWebQryDay.Text <> "" Then vqry &= " and eday =  " & Val(txtWebQryDay.Text) & "  "
        If txtWebQryMonth.Text <> "" Then vqry &= " and emonth =  " & Val(txtWebQryMonth.Text) & "  "

        objDataTabletemp = objDataRemote.QueryDatabase("SELECT mob_number  FROM " & RD_name & "_nums where Operator  = '" & MySqlHelper.EscapeString(txtWebQryOperator.Text) & "' " & vqry)

        If objDataTabletemp.Rows.Count > 0 Then
            lblQryCount.Text = objDataTabletemp.Rows.Count
            Application.DoEvents()
            For cnd = 0 To objDataTabletemp.Rows.Count - 1
                ' Rows are appended, so earlier query results stay in lstWebQry.
                lstWebQry.Items.Add(objDataTabletemp.Rows(cnd)("mob_number"))
                lbladdedtoQry.Text = cnd + 1
                Application.DoEvents()
            Next
        End If
        btnwebQry.Enabled = True
        Exit Sub
L0:
        ' Any failure, including a lost connection, is reported here and the button is enabled
        ' again.
        txtInfo.Text = "Check Internet" & vbCrLf & txtInfo.Text
        btnwebQry.Enabled = True
        Exit Sub
    End Sub

    Private Sub txtWebQrySign_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebQrySign.TextChanged
        ' Red marks DEL, lime marks ADD, and any other text shows white.
        If txtWebQrySign.Text = "DEL" Then
            txtWebQrySign.BackColor = Color.Red
        ElseIf txtWebQrySign.Text = "ADD" Then
            txtWebQrySign.BackColor = Color.Lime
        Else
            txtWebQrySign.BackColor = Color.White
        End If
    End Sub

    Private Sub txtOCchargeNum1_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtOCchargeNum1.DoubleClick, Label74.DoubleClick
        ' Copies box 1 to boxes 2-6 only when box 2 holds at most one character, so a filled set
        ' is not overwritten.
        If txtOCchargeNum2.Text.Length > 1 Then Exit Sub
        txtOCchargeNum2.Text = txtOCchargeNum1.Text
        txtOCchargeNum3.Text = txtOCchargeNum1.Text
        txtOCchargeNum4.Text = txtOCchargeNum1.Text
        txtOCchargeNum5.Text = txtOCchargeNum1.Text
        txtOCchargeNum6.Text = txtOCchargeNum1.Text
    End Sub

    Private Sub txtWebSign_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtWebSign.TextChanged
        If txtWebSign.Text = "DEL" Then
            txtWebSign.BackColor = Color.Red
        ElseIf txtWebSign.Text = "ADD" Then
            txtWebSign.BackColor = Color.Lime
        Else
            txtWebSign.BackColor = Color.White
        End If
    End Sub
End Class
