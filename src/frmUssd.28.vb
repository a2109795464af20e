' Runs USSD operations for up to six modem lines and reports their results on the form. Each line
' has a number label, a port label, a checkbox and balance or gift labels. Most handlers follow
' the same pattern. They check the license level in MainProgLic and the input, turn lblProgress
' red and call DisableCntl. They then run USSD helpers on each checked line, call EnableCntl, and
' turn the indicator green with "OK". Other code fills a grid from transfer records, picks a save
' path with SFD, exports query results to an Excel workbook through COM, and filters keystrokes to
' digits.
Imports System.Management

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

#Region " Declare Varaibles "
#End Region 'End of Declare Varaibles Region

    ''' <summary>
    ''' Builds a three-column table (number, amount, date) from orngtransfers rows that match the
    ''' account and count text boxes, then binds it to dataViewGrid. Because of On Error Resume
    ''' Next, a failing statement is skipped and execution carries on with the next one.
    ''' </summary>
    Private Sub SetAllCatPays()
        On Error Resume Next
        Dim x As Integer
        Dim objDataRow As DataRow
        Dim objDataTable As New DataTable("temp")
        Dim kount As Integer
        objDataTable.Columns.Add("الرقم")
        objDataTable.Columns.Add("المبلغ")
        objDataTable.Columns.Add("التاريخ")

        ' Backslashes and single quotes in the account text are doubled before it goes inside the
        ' quoted SQL literal. Val turns the count box into a number, giving 0 for blank or
        ' non-numeric text. Rows come back ordered by number and then by date.
        objDataTabletemp = objData.QueryDatabase("SELECT mobnum , evalue , xdate FROM orngtransfers where  accname = '" & txtOtransACC.Text.Trim.Replace("\", "\\").Replace("'", "''") & "' and enums = " & Val(txtOtransTN.Text.Trim) & " order by mobnum , xdate")
        kount = 0

        If objDataTabletemp.Rows.Count > 0 Then
            For x = 0 To objDataTabletemp.Rows.Count - 1
                objDataRow = objDataTable.NewRow()
                objDataRow.Item(0) = objDataTabletemp.Rows(x).Item(0)
                ' The amount goes through Val, so a non-numeric stored value shows as 0 in the
                ' grid.
                objDataRow.Item(1) = Val(objDataTabletemp.Rows(x).Item(1))
                objDataRow.Item(2) = objDataTabletemp.Rows(x).Item(2)
                ' Adds one per row to whatever txtOTotalTransQ already holds, so repeated calls
                ' keep adding onto the earlier total. kount tracks the same count locally.
                txtOTotalTransQ.Text = Val(txtOTotalTransQ.Text) + 1
                kount = kount + 1
                objDataTable.Rows.Add(objDataRow)
                objDataRow = Nothing
            Next
        End If
        dataViewGrid.DataSource = objDataTable
        ' Widths are set after binding because the grid creates its columns from the bound table.
        ' The columns exist even when the table has no rows.
        dataViewGrid.Columns(0).Width = 130
        dataViewGrid.Columns(1).Width = 60
        dataViewGrid.Columns(2).Width = 120

        System.Windows.Forms.Application.DoEvents()

    End Sub

    Private Sub btnBalGetEts_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' Needs license level 3 or higher, and the ports must already be read, which is shown by
        ' lblPort1 having text.
        If MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red

        DisableCntl()
        lblProgress.Text = "Get Balance"
        ' The first pass marks every active, checked line with "#". The DoEvents that follows
        ' paints these marks, so the user can see which lines are waiting before the slow balance
        ' queries begin.
        If lblNum1.Text.Trim <> "" And (chkCh1.Checked = True) Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And (chkCh2.Checked = True) Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And (chkCh3.Checked = True) Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And (chkCh4.Checked = True) Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And (chkCh5.Checked = True) Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And (chkCh6.Checked = True) Then lblBal6.Text = "#"

        System.Windows.Forms.Application.DoEvents()
        ' Lines are queried one at a time, from 1 to 6, on their port labels. DoEvents after each
        ' query shows that balance right away.
        If lblNum1.Text.Trim <> "" And (chkCh1.Checked = True) Then lblBal1.Text = GetBalVCRealEts(lblPort1)
        System.Windows.Forms.Application.DoEvents()
        If lblNum2.Text.Trim <> "" And (chkCh2.Checked = True) Then lblBal2.Text = GetBalVCRealEts(lblPort2)
        System.Windows.Forms.Application.DoEvents()
        If lblNum3.Text.Trim <> "" And (chkCh3.Checked = True) Then lblBal3.Text = GetBalVCRealEts(lblPort3)
        System.Windows.Forms.Application.DoEvents()
        If lblNum4.Text.Trim <> "" And (chkCh4.Checked = True) Then lblBal4.Text = GetBalVCRealEts(lblPort4)
        System.Windows.Forms.Application.DoEvents()
        If lblNum5.Text.Trim <> "" And (chkCh5.Checked = True) Then lblBal5.Text = GetBalVCRealEts(lblPort5)
        System.Windows.Forms.Application.DoEvents()
        If lblNum6.Text.Trim <> "" And (chkCh6.Checked = True) Then lblBal6.Text = GetBalVCRealEts(lblPort6)
        System.Windows.Forms.Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

#Region " SA3edhm "

    Private Sub btnSA3edhmReg_Click(sender As Object, e As EventArgs) Handles btnSA3edhmReg.Click
        On Error Resume Next
        ' A number of exactly 11 characters is required. The message goes in front of the existing
        ' txtInfo text, so the newest message stays on top.
        If txtSA3edhmNum.Text.Trim.Length <> 11 Then txtInfo.Text = "ادخل رقم صحيح للاضافة فى قائمة ساعدهم" + vbNewLine + txtInfo.Text : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "اشتراك فى ساعدهم"
        DisableCntl()
        SetUssdOrderSa3ed(txtUssd)
        ' Waits one second after the USSD request before the controls are enabled again.
        System.Threading.Thread.Sleep(1000)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnSA3edhmRAdd_Click(sender As Object, e As EventArgs) Handles btnSA3edhmRAdd.Click
        ' Same 11-character check as registration. This handler has no On Error Resume Next, so an
        ' exception from SetUssdOrderSa3edAdd is not swallowed here.
        If txtSA3edhmNum.Text.Trim.Length <> 11 Then txtInfo.Text = "ادخل رقم صحيح للاضافة فى قائمة ساعدهم" + vbNewLine + txtInfo.Text : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "اضافة الى ساعدهم"
        DisableCntl()
        SetUssdOrderSa3edAdd(txtUssd)
        System.Threading.Thread.Sleep(1000)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub txtNumQry_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumQry.KeyPress
        On Error Resume Next
        ' Enter (13) starts a query. Both balance lookups run only when the license is level 3 or
        ' higher and the box holds exactly 11 characters, because every colon-joined statement
        ' after Then in a one-line If belongs to that If.
        If Asc(e.KeyChar) = 13 Then
            If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
            If txtNumQry.Text.Trim.Length = 11 Then GetAllQryBalZ() : GetAllQryBalCh()
        End If
        ' Only Backspace (8) and the digits 0–9 (48–57) get through. Any other key, including
        ' Enter after its query, is replaced with ChrW(0), which cancels it.
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    Private Sub btnSaveAS_Click(sender As Object, e As EventArgs) Handles btnSaveAS.Click
        Dim sfName As String = ""
        Dim tempFilename As String
        ' The default name is built from today's month and day. For example, March 7 gives
        ' "X_3_7".
        tempFilename = "X_" & Today.Month.ToString & "_" & Today.Day.ToString
        If Len(tempFilename) > 2 Then
            sfName = OpensaveAs(tempFilename)
        Else
            Exit Sub
        End If
        If sfName = "" Then Exit Sub
        ' Trim with a character removes that character from both ends, one call after another. So
        ' "C:\r\a.xls" becomes "C:\r\a". Letters at the end of the base name that match s, l, x or
        ' a dot are also removed. The export adds ".xls" back.
        lblSavePath.Text = sfName.Trim("s").Trim("l").Trim("x").Trim(".")
    End Sub

    Private Sub btnExport2_Click(sender As Object, e As EventArgs) Handles btnExport2.Click
        ' Any COM or file error jumps to the handler, which closes Excel, restores the cursor and
        ' shows a generic message.
        On Error GoTo err_handler
        Dim sTmp = ""
        Dim oExcel, oBook, oSheet
        Dim iIndex As Double = 0
        Dim iCount As Double = 0
        Dim m As Double = 1

        ' Export needs a save path of at least two characters. Otherwise the handler returns
        ' without starting Excel.
        If lblSavePath.Text.Length <= 1 Then Exit Sub
        Cursor = Cursors.WaitCursor
        oExcel = CreateObject("EXCEL.APPLICATION")
        ' Opens a template workbook from the reports folder under the startup path. It fills
        ' Sheet1 starting at row 1 and saves under a new name, so the template itself is not
        ' changed.
        oBook = oExcel.Workbooks.Open(Application.StartupPath & "\reports\xyz3.xls")
        oExcel.DisplayAlerts = False
        oSheet = oBook.Worksheets("Sheet1")
        iIndex = 0
        ' lstQryNumbers and lstQryBal are read with the same index, so the balance list must have
        ' at least as many items as the number list.
        While iIndex <= (lstQryNumbers.Items.Count - 1)

            oSheet.Range("A" & m.ToString).Value = lstQryNumbers.Items(iIndex)
            oSheet.Range("B" & m.ToString).Value = lstQryBal.Items(iIndex)
            m = m + 1
            iIndex = iIndex + 1
        End While
        ' Leaves one blank row before the total. For example, with three numbers, rows 1–3 hold
        ' data, m is 4 after the loop, and the total goes on row 6.
        m = m + 1
        m = m + 1
        oSheet.Range("A" & m.ToString).Value = "اجمالى"
        oSheet.Range("B" & m.ToString).Value = lblQryTotal.Text
        ' With an empty list, m only reaches 3. So m > 3 means at least one number was written,
        ' and only then is the workbook saved.
        If m > 3 Then
            oBook.SaveAs(lblSavePath.Text & ".xls")
        Else
            MsgBox("لا توجد اى ارقام ", MsgBoxStyle.Critical)
        End If
        oBook.Close()
        oExcel.Quit()
        ' COM references are released and collection is forced, so the Excel process does not stay
        ' alive after Quit.
        releaseObject(oExcel)
        releaseObject(oBook)
        releaseObject(oSheet)
        oExcel = Nothing
        Cursor = Cursors.Default
        If m > 3 Then MsgBox("تم تصدير جميع الارقام بنجاح", MsgBoxStyle.Information)
        Exit Sub
err_handler:
        If oBook IsNot Nothing Then oBook.Close(False)
        If oExcel IsNot Nothing Then
            oExcel.Quit()
            releaseObject(oExcel)
        End If
        Cursor = Cursors.Default
        MsgBox("حدث خطء", MsgBoxStyle.Critical)
        Exit Sub
    End Sub

    ''' <summary>
    ''' Calls ReleaseComObject to drop the wrapper's reference. obj is set to Nothing on both the
    ''' success and error paths, so Finally always runs a full collection and waits for pending
    ''' finalizers. obj is ByVal, so the caller's variable is not changed.
    ''' </summary>
    Private Sub releaseObject(obj As Object)
        Try
            System.Runtime.InteropServices.Marshal.ReleaseComObject(obj)
            obj = Nothing
        Catch ex As Exception
            obj = Nothing
        Finally
            If obj IsNot Nothing Then
                Dim currentGeneration As Integer = GC.GetGeneration(obj)
                GC.Collect(currentGeneration)
            Else
                GC.Collect()
                GC.WaitForPendingFinalizers()
            End If
        End Try
    End Sub

    Private Sub btnSA3edhmRDell_Click(sender As Object, e As EventArgs) Handles btnSA3edhmRDell.Click
        ' Removal runs without checking the number, unlike registration and add.
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "حذف من ساعدهم"
        DisableCntl()
        SetUssdOrderSa3edDell(txtUssd)
        System.Threading.Thread.Sleep(1000)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnSA3edhmTrans_Click(sender As Object, e As EventArgs) Handles btnSA3edhmTrans.Click
        On Error Resume Next
        ' The amount must be between 5 and 50 inclusive, read with Val. The target serial must be
        ' above 0.
        If Val(txtSa3edhmV.Text) < 5 Or Val(txtSa3edhmV.Text) > 50 Then txtInfo.Text = " ادخل المبلغ المراد تحويلة من 5 الى 50 جنية" + vbNewLine + txtInfo.Text : Exit Sub
        If Val(txtSA3edhmReq.Text) <= 0 Then txtInfo.Text = " ادخل مسلسل الخط المطلوب التحويل لة" + vbNewLine + txtInfo.Text : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل بواسطة ساعدهم"
        DisableCntl()
        ' The counter starts at 0 and is incremented before each transfer, and the limit is tested
        ' only after the call. A target of 3 sends three transfers, while a blank or 0 target
        ' still sends one. Checking chkStop ends the loop early.
        txtLoopSSD.Text = "0"
        Do
            txtLoopSSD.Text = Val(txtLoopSSD.Text) + 1
            SetUssdOrderSa3edTransfer(txtUssd)
            System.Threading.Thread.Sleep(1000)
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Do
            If Val(txtLoopSSD.Text) >= Val(txtLoopFSD.Text) Then Exit Do
        Loop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnViewSa3edList_Click(sender As Object, e As EventArgs) Handles btnViewSa3edList.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "ارقام ساعدهم"
        DisableCntl()
        ' Clears the stored list before asking for the list view, then resets the USSD order state
        ' afterward.
        ClearStoredSa3ed()
        SetUssdOrderSa3edDellView(txtUssd)
        ReSetUssdOrder()
        System.Threading.Thread.Sleep(1000)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnSA3edhmCancel_Click(sender As Object, e As EventArgs) Handles btnSA3edhmCancel.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "حذف من ساعدهم"
        DisableCntl()
        ' Only resets the USSD order state. The progress text is the same one the removal handler
        ' shows.
        ReSetUssdOrder()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnChkOK_Click(sender As Object, e As EventArgs) Handles btnChkOK.Click
        CkStoredSa3ed()
    End Sub
#End Region 'End of SA3edhm

#Region "Transfer Gift"
    ''' <summary>
    ''' Shared by two buttons and needs license level 6 or higher.
    ''' </summary>
    Private Sub BtnTransGiftAuto_Click(sender As Object, e As EventArgs) Handles btnTransGiftAuto.Click, btnONtopup.Click
        On Error Resume Next
        Dim im As Integer = 0
        If MainProgLic < 6 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا", MsgBoxStyle.OkOnly)
            Exit Sub
        End If
        ' Stops with a message only when neither number box has 11 characters and chkChargeOnSame
        ' is unchecked.
        If txtTransNum2.Text.Trim.Length <> 11 And txtTransNum2Con.Text.Trim.Length <> 11 And chkChargeOnSame.Checked = False Then MsgBox("ادخل رقم الخط المراد تحويل الهدايا له", MsgBoxStyle.OkOnly) : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل الهدية رصيد"
        DisableCntl()
        ' When ckTrans is checked, any line with a zero gift value gets 5 as its value and 1 as
        ' its count, so the loop below includes it.
        If ckTrans.Checked = True Then
            If Val(lblGiftV1.Text) = 0 Then lblGiftV1.Text = "5" : lblGifts01.Text = "1"
            If Val(lblGiftV2.Text) = 0 Then lblGiftV2.Text = "5" : lblGifts02.Text = "1"
            If Val(lblGiftV3.Text) = 0 Then lblGiftV3.Text = "5" : lblGifts03.Text = "1"
            If Val(lblGiftV4.Text) = 0 Then lblGiftV4.Text = "5" : lblGifts04.Text = "1"
            If Val(lblGiftV5.Text) = 0 Then lblGiftV5.Text = "5" : lblGifts05.Text = "1"
            If Val(lblGiftV6.Text) = 0 Then lblGiftV6.Text = "5" : lblGifts06.Text = "1"
        End If
        Do
            im = im + 1
            ' Ends the loop when no line's checkbox is checked.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do

            If lblNum1.Text.Trim <> "" And (chkCh1.Checked = True) And Val(lblGiftV1.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort1)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort1)
                SetUssdOrderVcashTraVXPVaryGift(lblPort1, Val(lblGiftV1.Text), im, txtTransNum2.Text)
                ' If the line's checkbox is no longer checked after the call, im goes back to 0,
                ' which restarts the reset schedule and the round limit.
                If chkCh1.Checked = False Then im = 0
            End If


            If lblNum2.Text.Trim <> "" And (chkCh2.Checked = True) And Val(lblGiftV2.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort2)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort2)
                SetUssdOrderVcashTraVXPVaryGift(lblPort2, Val(lblGiftV2.Text), im, txtTransNum2.Text)
                If chkCh2.Checked = False Then im = 0
            End If


            If lblNum3.Text.Trim <> "" And (chkCh3.Checked = True) And Val(lblGiftV3.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort3)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort3)
                SetUssdOrderVcashTraVXPVaryGift(lblPort3, Val(lblGiftV3.Text), im, txtTransNum2.Text)
                If chkCh3.Checked = False Then im = 0
            End If


            If lblNum4.Text.Trim <> "" And (chkCh4.Checked = True) And Val(lblGiftV4.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort4)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort4)
                SetUssdOrderVcashTraVXPVaryGift(lblPort4, Val(lblGiftV4.Text), im, txtTransNum2.Text)
                If chkCh4.Checked = False Then im = 0
            End If


            If lblNum5.Text.Trim <> "" And (chkCh5.Checked = True) And Val(lblGiftV5.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort5)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort5)
                SetUssdOrderVcashTraVXPVaryGift(lblPort5, Val(lblGiftV5.Text), im, txtTransNum2.Text)
                If chkCh5.Checked = False Then im = 0
            End If


            If lblNum6.Text.Trim <> "" And (chkCh6.Checked = True) And Val(lblGiftV6.Text) > 0 Then
                '== V-Cash Transfer V X <> Points 
                If im = 4 Then ResetUssdCodeVC(lblPort6)
                If im = 8 Or im = 12 Or im = 15 Then ResetUssdCode(lblPort6)
                SetUssdOrderVcashTraVXPVaryGift(lblPort6, Val(lblGiftV6.Text), im, txtTransNum2.Text)
                If chkCh6.Checked = False Then im = 0
            End If

            If chkStop.Checked = True Then Exit Do
            ' Without a reset, the loop ends after round 36, once im goes above 35, or sooner if
            ' chkStop is checked.
            If im > 35 Then Application.DoEvents() : Exit Do
        Loop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
#End Region

#Region "Opensave "
    ''' <summary>
    ''' Returns the chosen path. It returns an empty string when the dialog is cancelled, when the
    ''' name is two characters or shorter, or when an error is skipped.
    ''' </summary>
    Private Function OpensaveAs(ByVal tempFilename As String) As String
        On Error Resume Next
        SFD.Title = "Save File AS"
        SFD.Filter = "Excel - (*.xls)|*.xls"
        SFD.FilterIndex = 1
        SFD.FileName = tempFilename
        If (SFD.ShowDialog = DialogResult.OK) Then
            If Len(SFD.FileName) > 2 Then
                OpensaveAs = SFD.FileName

                Exit Function
            End If
        End If
        OpensaveAs = ""
    End Function
#End Region 'End of Opensave Region

#Region "txtMoney_KeyPress"
    ''' <summary>
    ''' Allows only Backspace (8) and the digits 48–57. Any other key becomes ChrW(0) and is
    ''' dropped.
    ''' </summary>
    Private Sub txtMoney_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMoney.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub
#End Region 'End of txtMoney_KeyPress Region

    ''' <summary>
    ''' Same digit filter, which keeps the amount numeric for the 5–50 check in
    ''' btnSA3edhmTrans_Click.
    ''' </summary>
    Private Sub txtSa3edhmV_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSa3edhmV.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter for the target serial, which must be above 0 under Val before a transfer
    ''' starts.
    ''' </summary>
    Private Sub txtSA3edhmReq_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSA3edhmReq.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' Same digit filter, so the 11-character check in the register and add handlers counts digits
    ''' only.
    ''' </summary>
    Private Sub txtSA3edhmNum_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtSA3edhmNum.KeyPress
        If Asc(e.KeyChar) <> 8 Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = ChrW(0)
            End If
        End If
    End Sub

#Region "ETS"
    '== v-Cash Transfer V X Points Gift
    Private Sub SetUssdOrderVcashTraVXPVaryGift(ByVal Exxc As Label, ByVal EEs As Integer, ByVal Retnum As Integer, ByVal Etransnumberto As String)
        ' Passes the port label, amount and target number on to the Normal variant. The round
        ' number is not passed.
        SetUssdOrderVcashTraVXPVaryGiftNormal(Exxc, EEs, Etransnumberto)
    End Sub
    '== v-Cash Transfer V X Points Gift
    Private Sub SetUssdOrderVcashTraVXPVaryPoints(ByVal Exxc As Label, ByVal EEs As Integer, ByVal Retnum As Integer, ByVal Etransnumberto As String, ByVal Ech As CheckBox, ByVal txtInfx As TextBox)
        ' Passes the port, amount and target number on, along with the checkbox and info box that
        ' the Points variant receives.
        SetUssdOrderVcashTraVXPVaryGiftPoints(Exxc, EEs, Etransnumberto, Ech, txtInfx)
    End Sub

#End Region
End Class
