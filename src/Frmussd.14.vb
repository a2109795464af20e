' Handles the form's button clicks for up to six modem ports (lblPort1–6, each with a channel
' checkbox and a number label) and keeps a remote MySQL record of numbers, transfers and top-ups.
' Remote work goes through objDataRemote, which DBconnRemote creates during Load, so every remote
' helper depends on Load having run first. The query helpers share objDataTabletemp as a scratch
' result table, so each new query replaces the previous one's rows. Long actions disable the
' controls and turn lblProgress red, then re-enable and turn it green. Most handlers use On Error
' Resume Next, so a failing step moves on to the next one.
Imports System.Net.Mail
Imports MySql.Data.MySqlClient
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Turns Nothing into an empty string so the concatenated SQL never meets a null, then escapes
    ''' the text with MySqlHelper. Only values placed inside quotes go through it; RD_name and the
    ''' numeric parts are concatenated as they are.
    ''' </summary>
    Private Shared Function EscapeSqlValue(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return MySqlHelper.EscapeString(value)
    End Function
    ''' <summary>
    ''' Resets the display through btnClear_Click, then calls DelSMSSM30E for each port whose label
    ''' is non-empty and whose channel box is checked. With Resume Next, a failure on one port moves
    ''' on to the next, and EnableCntl still runs at the end.
    ''' </summary>
    Private Sub btnClearSMS_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClearSMS.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "SMS Cleared"
        DisableCntl()
        btnClear_Click(sender, e)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            DelSMSSM30E(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            DelSMSSM30E(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            DelSMSSM30E(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            DelSMSSM30E(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            DelSMSSM30E(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            DelSMSSM30E(lblPort6)
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub frmUssd_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        ' End stops the whole process, so frmfawrysms, frmAddCards and any other open forms go
        ' down with this one.
        On Error Resume Next
        End
    End Sub
    Private Sub DBconnRemote()
        ' Runs once from Load. Every remote query and command in the form uses this shared
        ' instance.
        objDataRemote = New cdataMysql
    End Sub
    ''' <summary>
    ''' Returns True only when the number has a row in the RD_name &amp; "_nums" table. It returns
    ''' False when remote storage is switched off with "NO" or when the query raises.
    ''' </summary>
    Private Function VerifyMasterNumber(ByVal EEtel As String) As Boolean
        On Error Resume Next
        If RD_name = "NO" Then Return False
        objDataTabletemp = objDataRemote.QueryDatabase("SELECT mob_number FROM " & RD_name & "_nums  where  mob_number = '" & EscapeSqlValue(EEtel) & "'")
        If Err.Number <> 0 Then Return False
        ' Lets the UI repaint between the remote round trip and reading its result.
        Application.DoEvents()
        If objDataTabletemp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Returns True when the _transfer table already holds a row with this sender (EEtel1) and
    ''' receiver (EEtel2). It returns False when the pair is missing, remote storage is off, or the
    ''' query fails.
    ''' </summary>
    Private Function ChekSequnce(ByVal EEtel1 As String, ByVal EEtel2 As String) As Boolean
        On Error Resume Next
        If RD_name = "NO" Then Return False
        objDataTabletemp = objDataRemote.QueryDatabase("SELECT mob_number FROM " & RD_name & "_transfer  where  mob_number = '" & EscapeSqlValue(EEtel1) & "' and rec_number = '" & EscapeSqlValue(EEtel2) & "'")
        If Err.Number <> 0 Then Return False
        Application.DoEvents()
        If objDataTabletemp.Rows.Count > 0 Then
            Return True
        Else
            Return False
        End If
    End Function
    ''' <summary>
    ''' Operator is the first three characters of the number, so "0123456789" gives "012". A number
    ''' shorter than three characters makes Substring raise, and Resume Next then skips the whole
    ''' insert. Day and month are stored as separate numbers, with no year.
    ''' </summary>
    Private Sub AddNumberToRobot(ByVal Mob_number_to_save As String)
        On Error Resume Next
        objDataRemote.DatabaseCommand("INSERT INTO " & RD_name & "_nums (mob_number,Operator,eday,emonth,websign,cli_name) Values ('" & EscapeSqlValue(Mob_number_to_save) & "' , '" & EscapeSqlValue(Mob_number_to_save.Substring(0, 3)) & "' ,  " & Today.Day & "  ,  " & Today.Month & "  , '" & EscapeSqlValue(txtWebSign.Text) & "'  , '" & EscapeSqlValue(Client_Reg_Name) & "' )")
    End Sub
    ''' <summary>
    ''' Refreshes the stored day, month and client name. WebSign is only overwritten when the box
    ''' holds something other than "0".
    ''' </summary>
    Private Sub UpdateNumberDataToRobot(ByVal Mob_number_to_save As String)
        On Error Resume Next
        Dim SqlSt As String
        SqlSt = "UPDATE " & RD_name & "_nums SET eday = " & Today.Day & " , emonth = " & Today.Month & " , cli_name = '" & EscapeSqlValue(Client_Reg_Name) & "' "
        If txtWebSign.Text <> "0" Then
            SqlSt = SqlSt & " , WebSign = '" & EscapeSqlValue(txtWebSign.Text) & "' "
        End If
        SqlSt = SqlSt & " where mob_number = '" & EscapeSqlValue(Mob_number_to_save) & "' "
        objDataRemote.DatabaseCommand(SqlSt)
    End Sub
    ''' <summary>
    ''' txtWebSign works as a mode switch: "DEL" deletes the number, "ADD" updates an existing row
    ''' or inserts a new one, and any other text does nothing. Errors inside UpdateNumberDataToRobot
    ''' and AddNumberToRobot are absorbed by their own Resume Next, so only this method's own query
    ''' and delete can reach L0.
    ''' </summary>
    Private Sub AddToRemoteDB_Number(ByVal Mob_number_to_save As String)
        On Error GoTo L0
        If RD_name = "NO" Then Exit Sub
        If txtWebSign.Text = "DEL" Then
            objDataRemote.DatabaseCommand("DELETE FROM  " & RD_name & "_nums where mob_number = '" & EscapeSqlValue(Mob_number_to_save) & "'")
        ElseIf txtWebSign.Text = "ADD" Then
            ' Checks for an existing row first, so repeated "ADD" calls for one number refresh
            ' that row instead of inserting another.
            objDataTabletemp = objDataRemote.QueryDatabase("SELECT * FROM " & RD_name & "_nums where mob_number = '" & EscapeSqlValue(Mob_number_to_save) & "'")
            If objDataTabletemp.Rows.Count > 0 Then
                UpdateNumberDataToRobot(Mob_number_to_save)
            Else
                AddNumberToRobot(Mob_number_to_save)
            End If
        End If
        Exit Sub
L0:
        ' Prepends the message, so the newest notice appears at the top of txtInfo.
        txtInfo.Text = "Check Internet" & vbCrLf & txtInfo.Text
    End Sub
    ''' <summary>
    ''' Writes one transfer row tagged with Client_Reg_Name as dev_name. A failure shows "Check
    ''' Internet" instead of raising to the caller.
    ''' </summary>
    Private Sub AddToRemoteDB_Transfer(ByVal Mob_number_to_save As String, ByVal Rec_number_to_save As String, ByVal Value_to_save As Double)
        On Error GoTo L0
        If RD_name = "NO" Then Exit Sub
        objDataRemote.DatabaseCommand("INSERT INTO  " & RD_name & "_transfer(dev_name,mob_number,rec_number,trans_value) Values ('" & EscapeSqlValue(Client_Reg_Name) & "', '" & EscapeSqlValue(Mob_number_to_save) & "', '" & EscapeSqlValue(Rec_number_to_save) & "',  " & Value_to_save & "  )")
        Exit Sub
L0:
        txtInfo.Text = "Check Internet" & vbCrLf & txtInfo.Text
    End Sub
    ''' <summary>
    ''' Builds "count-sum-transfers" from two queries. For example, 3 top-ups totalling 30 and 2
    ''' transfers give "3-30-2". If remote storage is off or either query fails, it returns the
    ''' single field "0", so callers that split on "-" must handle one part.
    ''' </summary>
    Private Function GetGiftCountForThisNumber(ByVal eeTel As String) As String
        On Error Resume Next
        If RD_name = "NO" Then Return "0"
        objDataTabletemp = objDataRemote.QueryDatabase("SELECT sum(trans_value) , count(trans_value)  FROM " & RD_name & "_topup  where  mob_number = '" & EscapeSqlValue(eeTel) & "'")
        If Err.Number <> 0 Then Return "0"
        Application.DoEvents()
        Dim OutTxt As String
        If objDataTabletemp.Rows.Count > 0 Then
            OutTxt = objDataTabletemp.Rows(0).Item(1) & "-" & objDataTabletemp.Rows(0).Item(0)
        Else
            OutTxt = "0-0"
        End If
        ' Clears any error left by reading the first result, so the check below reflects only the
        ' second query.
        Err.Clear()
        objDataTabletemp = objDataRemote.QueryDatabase("SELECT  count(mob_number)  FROM " & RD_name & "_transfer  where  mob_number = '" & EscapeSqlValue(eeTel) & "'")
        If Err.Number <> 0 Then Return "0"
        Application.DoEvents()
        If objDataTabletemp.Rows.Count > 0 Then
            OutTxt = OutTxt & "-" & objDataTabletemp.Rows(0).Item(0)
        Else
            OutTxt = OutTxt & "-0"
        End If
        Return OutTxt
    End Function
    ''' <summary>
    ''' Same shape as the transfer insert, plus an Operator column taken from the first three
    ''' characters of the sender's number. A sender shorter than three characters makes Substring
    ''' raise and jumps to L0.
    ''' </summary>
    Private Sub AddToRemoteDB_TOPUP(ByVal Mob_number_to_save As String, ByVal Rec_number_to_save As String, ByVal Value_to_save As Double)
        On Error GoTo L0
        If RD_name = "NO" Then Exit Sub
        objDataRemote.DatabaseCommand("INSERT INTO  " & RD_name & "_topup(dev_name,mob_number,rec_number,Operator	,trans_value) Values ('" & EscapeSqlValue(Client_Reg_Name) & "', '" & EscapeSqlValue(Mob_number_to_save) & "', '" & EscapeSqlValue(Rec_number_to_save) & "', '" & EscapeSqlValue(Mob_number_to_save.Substring(0, 3)) & "',  " & Value_to_save & "  )")
        Exit Sub
L0:
        txtInfo.Text = "Check Internet" & vbCrLf & txtInfo.Text
    End Sub
    ''' <summary>
    ''' The order matters: Reset, then the remote connection, then the stored values and settings,
    ''' then the boxes filled from service names. Every remote helper needs objDataRemote to exist
    ''' before it can run.
    ''' </summary>
    Private Sub frmUssd_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        On Error Resume Next
        ' Cleared on every load. btnFawrySms_Click sets it back to True.
        fawrySms = False '' Default value

        Call Reset()
        Call DBconnRemote()
        btnCancelTrans.BackColor = Color.PaleGreen
        Call GetEvalues()
        Call GetDataFromRegNN()
        txtWorkID.Text = Today.Month.ToString
        ' Today's date as eight digits, day then month then year.
        txtOtransTN.Text = Date.Today.Date.ToString("ddMMyyyy")
        fillBoxsWithSrvName()
        cancelAllTheProcess = False
        Me.Text = "ZTE " & Maintitletxt & "Step " & MainProgLic
        OpenDate = Date.Now()
        chkSafeMode.Enabled = True
        btnInvertSelection.Enabled = True
        tab365.Enabled = True
        tab365_2.Enabled = True
        chbeep.Enabled = True
        ckUse910.Visible = True

        chkUse365inprcss.Enabled = True
        chkNoCharge50.Visible = True

        chkTransGiftAutoSpVal365.Visible = True
        txtLoopFSD365Gft.Visible = True
        txtLoopSSD365Gft.Visible = True
        chkUse365inprcss10.Enabled = True
        lblChargeDone1.Visible = True
        lblChargeDone2.Visible = True
        lblChargeDone3.Visible = True
        lblChargeDone4.Visible = True
        lblChargeDone5.Visible = True
        lblChargeDone6.Visible = True
        ' Shows the serial, client name and remote table prefix, separated by "//".
        txtRet02.Text = "//" & Cli_sn & "//" & Client_Reg_Name & "//" & RD_name & "//"
        ' Pins the lock group box to the form's top-left corner. It stays visible unless the
        ' license is 100.
        gboxLock.Left = 0
        gboxLock.Top = 0
        ' License gating. A value of 100 hides the lock box and skips all removals. A value up to
        ' 14 drops tabEzoo and hides the 100/1000/top transfer buttons and the SMS group. A value
        ' from 15 to 50 drops tabTayer and tabEzoo and hides the SMS group. For example, 30 takes
        ' the ElseIf branch. Values above 50 other than 100 keep every tab but leave gboxLock
        ' visible.
        If MainProgLic = 100 Then
            gboxLock.Visible = False
            Exit Sub
        End If
        If MainProgLic <= 14 Then
            MainTC.TabPages.Remove(MainTC.TabPages("tabEzoo"))
            btnTrans100.Visible = False
            ckbtnTrans100.Visible = False
            btnTrans1000.Visible = False
            ckbtnTrans1000.Visible = False
            btnTranstop.Visible = False
            ckbtnTranstop.Visible = False
            gboxSms.Visible = False
        ElseIf MainProgLic <= 50 Then
            MainTC.TabPages.Remove(MainTC.TabPages("tabTayer"))
            MainTC.TabPages.Remove(MainTC.TabPages("tabEzoo"))
            gboxSms.Visible = False
        End If
    End Sub
    Private Sub btnRefreshEmpty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshEmpty.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Refresh"
        Application.DoEvents()
        DisableCntl()
        Call ReSetUssdOrderEmpty()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub btnGetOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetOut.Click
        On Error Resume Next
        Call GetDataFromRegNN()
        lblProgress.Text = "Get data - Done"
    End Sub
    Private Sub btnSaveOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnSaveOut.Click
        On Error Resume Next
        Call SetDataInRegVCash()
        lblProgress.Text = "Save data - Done"
    End Sub
    Private Sub txtReplyBy_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtReplyBy.TextChanged
        ' Val gives 0 for empty or non-numeric text, so anything that isn't a positive number
        ' becomes "1". Writing "1" raises TextChanged again, but the value passes the check, so
        ' there is no loop.
        If Val(txtReplyBy.Text) <= 0 Then
            txtReplyBy.Text = "1"
        End If
    End Sub
    ''' <summary>
    ''' Shared by two buttons, both of which run SetUssdOrderBy2.
    ''' </summary>
    Private Sub btnReplyBy2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplyBy2.Click, btnSA3edhmR2.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By " & txtReplyBy2.Text
        DisableCntl()
        Call SetUssdOrderBy2()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub btnFawrySms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnFawrySms.Click
        On Error Resume Next
        ' The flag is raised before the form is shown and stays True until the next Load.
        fawrySms = True
        frmfawrysms.Show()
    End Sub
    ''' <summary>
    ''' Exits at once when all six number labels are filled. Otherwise it makes two passes over the
    ''' same ports: SetNumberForIndex, then a 2-second wait, then GetNumberForIndex. A port
    ''' qualifies when its label is non-empty and not white, and its number is either empty or does
    ''' not start with "01".
    ''' </summary>
    Private Sub btnNumbers2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumbers2.Click
        On Error Resume Next
        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            Exit Sub
        End If
        DisableCntl()

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Geting Missed Numbers 2"
        Application.DoEvents()

        If lblPort1.Text.Trim <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim <> "" Then
                If lblNum1.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort1, lblNum1)
                End If
            Else
                SetNumberForIndex(lblPort1, lblNum1)
            End If
        End If
        Application.DoEvents()
        If lblPort2.Text.Trim <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort2, lblNum2)
                End If
            Else
                SetNumberForIndex(lblPort2, lblNum2)
            End If
        End If
        If lblPort3.Text.Trim <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort3, lblNum3)
                End If
            Else
                SetNumberForIndex(lblPort3, lblNum3)
            End If
        End If
        Application.DoEvents()
        If lblPort4.Text.Trim <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort4, lblNum4)
                End If
            Else
                SetNumberForIndex(lblPort4, lblNum4)
            End If
        End If
        Application.DoEvents()
        If lblPort5.Text.Trim <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort5, lblNum5)
                End If
            Else
                SetNumberForIndex(lblPort5, lblNum5)
            End If
        End If
        Application.DoEvents()
        If lblPort6.Text.Trim <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndex(lblPort6, lblNum6)
                End If
            Else
                SetNumberForIndex(lblPort6, lblNum6)
            End If
        End If
        Application.DoEvents()
        ' Gives the ports time between the two passes. The second pass re-checks every condition
        ' rather than reusing the first pass's choices.
        Threading.Thread.Sleep(2000)
        If lblPort1.Text.Trim <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim <> "" Then
                If lblNum1.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort1, lblNum1)
                End If
            Else
                GetNumberForIndex(lblPort1, lblNum1)
            End If
        End If
        If lblPort2.Text.Trim <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort2, lblNum2)
                End If
            Else
                GetNumberForIndex(lblPort2, lblNum2)
            End If
        End If
        Application.DoEvents()
        If lblPort3.Text.Trim <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort3, lblNum3)
                End If
            Else
                GetNumberForIndex(lblPort3, lblNum3)
            End If
        End If
        Application.DoEvents()
        If lblPort4.Text.Trim <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort4, lblNum4)
                End If
            Else
                GetNumberForIndex(lblPort4, lblNum4)
            End If
        End If
        If lblPort5.Text.Trim <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort5, lblNum5)
                End If
            Else
                GetNumberForIndex(lblPort5, lblNum5)
            End If
        End If
        Application.DoEvents()
        If lblPort6.Text.Trim <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort6, lblNum6)
                End If
            Else
                GetNumberForIndex(lblPort6, lblNum6)
            End If
        End If
        ' Finishes by running btnSA_Click with the same sender and event arguments.
        Call btnSA_Click(sender, e)
        EnableCntl()

        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
        Application.DoEvents()
    End Sub
    Private Sub lblNum1_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum1.Click
        On Error Resume Next
        ' Clears the clipboard first, so clicking a label of five characters or fewer leaves the
        ' clipboard empty rather than holding older text.
        Clipboard.Clear()
        If lblNum1.Text.Length > 5 Then Clipboard.SetText(lblNum1.Text)
    End Sub
    Private Sub lblNum2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum2.Click
        On Error Resume Next
        Clipboard.Clear()
        If lblNum2.Text.Length > 5 Then Clipboard.SetText(lblNum2.Text)
    End Sub
    Private Sub lblNum3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum3.Click
        On Error Resume Next
        Clipboard.Clear()
        If lblNum3.Text.Length > 5 Then Clipboard.SetText(lblNum3.Text)
    End Sub
    Private Sub lblNum4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum4.Click
        On Error Resume Next
        Clipboard.Clear()
        If lblNum4.Text.Length > 5 Then Clipboard.SetText(lblNum4.Text)
    End Sub
    Private Sub lblNum5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum5.Click
        On Error Resume Next
        Clipboard.Clear()
        If lblNum5.Text.Length > 5 Then Clipboard.SetText(lblNum5.Text)
    End Sub
    Private Sub lblNum6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblNum6.Click
        On Error Resume Next
        Clipboard.Clear()
        If lblNum6.Text.Length > 5 Then Clipboard.SetText(lblNum6.Text)
    End Sub
    Private Sub btnReplyBy3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReplyBy3.Click, btnSA3edhmR3.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy3.Text
        DisableCntl()
        Call SetUssdOrderBy3()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub btnAddCards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAddCards.Click
        On Error Resume Next
        ' Licenses below 2 only get a status message.
        If MainProgLic < 2 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        frmAddCards.Show()
    End Sub
    Private Sub btnApplyCards_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApplyCards.Click
        On Error Resume Next
        If MainProgLic < 2 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        ' Blanks the card labels before validating, so even an early exit leaves them empty.
        lblCard1.Text = "" : lblCard2.Text = "" : lblCard3.Text = "" : lblCard4.Text = "" : lblCard5.Text = "" : lblCard6.Text = ""
        ' Checks run in a fixed order: port 1 must be read, at least one number must be present,
        ' ckCards must be ticked, lblCardsQty must be at least 1, and cmbEvalue must be positive.
        ' The first check that fails shows its message and stops.
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If lblNum1.Text.Trim.Length = 0 And lblNum2.Text.Trim.Length = 0 And lblNum3.Text.Trim.Length = 0 And lblNum4.Text.Trim.Length = 0 And lblNum5.Text.Trim.Length = 0 And lblNum6.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة الخطوط اولا")
            Exit Sub
        End If
        If ckCards.Checked = False Then
            MsgBox("قم بتحديد امان الشحن من اسفل")
            Exit Sub
        End If
        If Val(lblCardsQty.Text) < 1 Then
            MsgBox("عدد الكروت اقل من 1")
            Exit Sub
        End If
        If Val(cmbEvalue.Text) <= 0 Then
            MsgBox("حدد فئة الكارت اولا")
            Exit Sub
        End If
        fillBoxsWithCards()
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "شحن "
        DisableCntl()
        ' txtLoopS is the pass counter. Because the test comes after each pass, at least one
        ' charge always runs. For example, txtLoopF "3" runs passes 1, 2 and 3, and an empty or
        ' zero txtLoopF runs one pass.
        txtLoopS.Text = "0"

Charge_Again:
        txtLoopS.Text = Val(txtLoopS.Text) + 1
        Call SetUssdOrderCharge()
        ' Waits 5 seconds after each charge order before ReturnRead collects the replies.
        Threading.Thread.Sleep(5000)
        Call ReturnRead()
        Application.DoEvents()
        If Val(txtLoopS.Text) < Val(txtLoopF.Text) Then GoTo Charge_Again
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
        ' Refreshes the values for the selected card category so the display reflects the charges
        ' just made.
        If Val(cmbEvalue.Text) > 0 Then
            Call GetEvaluesForVal(cmbEvalue.Text)
        End If
    End Sub
    ''' <summary>
    ''' Reloads the values whenever a different card category is picked.
    ''' </summary>
    Private Sub cmbEvalue_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbEvalue.SelectedIndexChanged
        On Error Resume Next
        GetEvaluesForVal(cmbEvalue.Text)
    End Sub
End Class
