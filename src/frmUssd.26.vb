' Drives up to six GSM modem channels from a Windows form and stores their results through the
' shared objData database helper. The service-number lists load rows into the text boxes, and
' sendSMStoSrv builds PDUs from the chosen message and sends them with AT+CMGS on each checked
' channel's serial port. The balance buttons first mark each selected channel's balance label with
' "#", then run a request pass over all channels and a read pass that writes the labels. Each
' label's TextChanged handler then inserts the new value into numsBal. Every query here overwrites
' the shared objDataTabletemp, so its rows are only valid until the next query runs.
Imports System.IO
Imports System.IO.Ports
Imports System.Threading
Imports DraveTo.SMS.Encoder.SMS


Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reset to 0 at the start of every SetCallSpSMSSrv call and passed to GetPDU through Val.
    ''' </summary>
    Dim DataCodingSchem As Integer
    ''' <summary>
    ''' Holds the PDU strings built by the latest SetCallSpSMSSrv call; each call replaces the whole
    ''' array.
    ''' </summary>
    Dim PDUCodes() As String

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, e.g. it's
    ''' becomes it''s; Nothing gives an empty string, so the SQL builders never concatenate Nothing.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Sends the service message on every channel whose port label is filled and whose checkbox is
    ''' ticked, one channel after another, each on its own port opened and closed by
    ''' SetCallSpSMSSrv.
    ''' </summary>
    Private Sub sendSMStoSrv()

        ' With Resume Next, a channel whose port fails to open or write does not stop the channels
        ' after it.
        On Error Resume Next
        Dim strNmc As String
        strNmc = txtSrvMsg.Text
        '------------------------------------------------------------
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            SetCallSpSMSSrv(lblPort1, strNmc)
        End If

        '------------------------------
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            SetCallSpSMSSrv(lblPort2, strNmc)
        End If

        '------------------------------
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            SetCallSpSMSSrv(lblPort3, strNmc)
        End If

        '------------------------------
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            SetCallSpSMSSrv(lblPort4, strNmc)
        End If

        '------------------------------
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            SetCallSpSMSSrv(lblPort5, strNmc)
        End If

        '-----------------------------------------------------------------
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            SetCallSpSMSSrv(lblPort6, strNmc)
        End If
        '----------------------------------------------------------------------
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Builds the PDUs for the number and message in the text boxes and writes each one to the
    ''' modem on the port named by the label. The UI thread blocks 600 ms per PDU plus 1 s at the
    ''' end, so 2 PDUs on 3 channels take about 6.6 s.
    ''' </summary>
    Private Sub SetCallSpSMSSrv(ByVal Exxc As Label, ByVal ExNum As String)
        On Error Resume Next
        Dim sendString As String
        Dim i As Integer
        Dim ASMs As Integer
        ' A new local port per call; only PortName is set, so baud rate and framing stay at the
        ' SerialPort defaults.
        Dim SrvGSM As New SerialPort

        ASMs = 0

        DataCodingSchem = 0
        SrvGSM.PortName = Exxc.Text

        If SrvGSM.IsOpen = False Then SrvGSM.Open()

        ' The number in txtMobnum is both the key for GetSmsCenter and the destination, and the
        ' message is read from txtSrvMsg directly.
        PDUCodes = GetPDU(GetSmsCenter(txtMobnum.Text), txtMobnum.Text, Val(DataCodingSchem), _
                          Val(ENUM_TP_VALID_PERIOD.Maximum), 0, False, txtSrvMsg.Text)
        Application.DoEvents()

        For i = 0 To -1 + PDUCodes.Length
            ' The PDU's first two hex digits give the SMSC field length in octets; AT+CMGS needs
            ' the octet count of the rest. E.g. 60 hex chars starting "07": (60 - 7*2 - 2) / 2 =
            ' 22.
            sendString = "AT+CMGS=" + ((PDUCodes(i).Length - Val("&H" + Mid(PDUCodes(i), 1, 2)) * 2 - 2) / 2).ToString
            SrvGSM.WriteLine(sendString + vbCr)
            ' Fixed pauses stand in for reading the modem's prompt; DoEvents keeps the form
            ' repainting during them, though other handlers can run meanwhile.
            Thread.Sleep(300)
            Application.DoEvents()
            sendString = PDUCodes(i)
            ' Ctrl-Z (character 26) ends the PDU text and tells the modem to send it.
            SrvGSM.WriteLine(sendString + Chr(26))
            Thread.Sleep(300)
            Application.DoEvents()
        Next
        ' Gives the modem time to take the last PDU before the port is closed.
        Thread.Sleep(1000)
        '--------------- CLOSE PORT NOW ------------------
        SrvGSM.Close()
        SrvGSM.Dispose()
        SrvGSM = Nothing

    End Sub

    Private Sub lblBal1_Click(ByVal sender As System.Object, _
                              ByVal e As System.EventArgs) _
                              Handles lblBal1.Click

    End Sub

    ''' <summary>
    ''' Fills lstNum and lstNames in parallel from svrnums, so index i in each list refers to the
    ''' same row; an empty table leaves lstNum empty.
    ''' </summary>
    Private Sub fillBoxsWithSrvName()
        On Error Resume Next
        Dim i As Integer
        i = 0
        lstNum.Items.Clear()
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM svrnums")
        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        For i = 0 To -1 + objDataTabletemp.Rows.Count
            lstNum.Items.Add(objDataTabletemp.Rows(i).Item("mobnum"))
            lstNames.Items.Add(objDataTabletemp.Rows(i).Item("edscrp"))
        Next
    End Sub

    ''' <summary>
    ''' Loads the first svrnums row whose description matches into the four text boxes; with no
    ''' match the boxes keep whatever the caller left in them.
    ''' </summary>
    Private Sub GetsrvNumByName(ByVal EEEX As String)
        On Error Resume Next
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM svrnums where edscrp = '" + SqlText(EEEX) + "'")

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        ' Under Resume Next a failing assignment, such as one from a null column, is skipped and
        ' the remaining boxes are still filled.
        txtMobnum.Text = objDataTabletemp.Rows(0).Item("mobnum")
        txtEnote.Text = objDataTabletemp.Rows(0).Item("enote")
        txtSrvMsg.Text = objDataTabletemp.Rows(0).Item("srvmsg")
        txtSvrName.Text = objDataTabletemp.Rows(0).Item("edscrp")

    End Sub

    Private Sub GetsrvNumByNum(ByVal EEEX As String)
        On Error Resume Next
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM svrnums where mobnum = '" + SqlText(EEEX) + "'")

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        txtMobnum.Text = objDataTabletemp.Rows(0).Item("mobnum")
        txtEnote.Text = objDataTabletemp.Rows(0).Item("enote")
        txtSrvMsg.Text = objDataTabletemp.Rows(0).Item("srvmsg")
        txtSvrName.Text = objDataTabletemp.Rows(0).Item("edscrp")

    End Sub

    ''' <summary>
    ''' Blanks the four boxes before the lookup, so a name with no row shows empty fields instead of
    ''' the previous entry.
    ''' </summary>
    Private Sub lstNames_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstNames.MouseClick
        If lstNames.SelectedIndex < 0 Then Exit Sub
        txtMobnum.Text = ""
        txtEnote.Text = ""
        txtSrvMsg.Text = ""
        txtSvrName.Text = ""
        GetsrvNumByName(lstNames.SelectedItem)
    End Sub

    ''' <summary>
    ''' Same as the name list but looks the row up by the number.
    ''' </summary>
    Private Sub lstNum_MouseClick(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lstNum.MouseClick
        If lstNum.SelectedIndex < 0 Then Exit Sub
        txtMobnum.Text = ""
        txtEnote.Text = ""
        txtSrvMsg.Text = ""
        txtSvrName.Text = ""
        GetsrvNumByNum(lstNum.SelectedItem)
    End Sub

    ''' <summary>
    ''' Appends one balance row: number, today's date, the value and the text of txtEproc as enums.
    ''' </summary>
    Private Sub AddBalToDb(ByVal eeTel As String, ByVal EEx As Double)

        On Error Resume Next
        Dim strexx As String

        ' Only numbers of exactly 11 characters are stored; anything else, including an empty
        ' label, writes nothing.
        If eeTel.Length <> 11 Then Exit Sub
        strexx = "Insert Into numsBal "
        strexx = strexx & "(mobnum,xdate,evalue,enums)"
        strexx = strexx & "Values ("
        strexx = strexx & " '" & SqlText(eeTel) & "' , "
        ' Today is written month/day/year inside the #...# literal. EEx is turned into text with
        ' the current culture, so its decimal separator follows the machine settings.
        strexx = strexx & "#" & Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, "
        strexx = strexx & " " & EEx & " , "
        strexx = strexx & "'" & SqlText(txtEproc.Text) & "') "

        objData.DatabaseCommand(strexx)

    End Sub

    ''' <summary>
    ''' Records the number in smssave04, under the same 11-character rule.
    ''' </summary>
    Private Sub AddThisNumber(ByVal eeTel As String)

        On Error Resume Next
        Dim strexx As String

        If eeTel.Length <> 11 Then Exit Sub
        strexx = "Insert Into smssave04 "
        strexx = strexx & "(enum)"
        strexx = strexx & "Values ("
        strexx = strexx & " '" & SqlText(eeTel) & "') "

        objData.DatabaseCommand(strexx)

    End Sub

    ''' <summary>
    ''' Shows this month's numsgifts rows for the number at the top of txtInfo, with a header line
    ''' naming the number.
    ''' </summary>
    Private Sub GetGiftsForThisNumber(ByVal eeTel As String)
        On Error Resume Next
        Dim X As Integer
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM numsgifts where  mobnum = '" + SqlText(eeTel) + "' and enums = " + _
            CStr(Month(Today)) + " order by xdate")
        If objDataTabletemp.Rows.Count > 0 Then
            For X = 0 To -1 + objDataTabletemp.Rows.Count
                ' Rows come in ascending xdate and each is prepended, so the newest ends up on
                ' top; e.g. rows dated the 1st then the 5th show the 5th above the 1st.
                txtInfo.Text = "" & vbNewLine & objDataTabletemp.Rows(X).Item("evalue") & _
                "     -     " & Format(objDataTabletemp.Rows(X).Item("xdate"), "yyyy/MM/dd") & txtInfo.Text
            Next
            ' Prepended after the loop, so the header sits above all rows and above the earlier
            ' content of txtInfo.
            txtInfo.Text = "" & vbNewLine & "--------- " & objDataTabletemp.Rows(0).Item("mobnum") & " ---------" & txtInfo.Text
        End If
    End Sub

    ''' <summary>
    ''' Appends a transfer row with the account from txtOtransACC and the transfer text from
    ''' txtOtransTN, under the 11-character rule.
    ''' </summary>
    Private Sub AddOrangeBalTrans(ByVal eeTel As String, ByVal EEx As Double)

        On Error Resume Next
        Dim strexx As String

        If eeTel.Length <> 11 Then Exit Sub
        strexx = "Insert Into orngtransfers "
        strexx = strexx & "(mobnum,xdate,evalue,accname,dateinf,dateyear,enums)"
        strexx = strexx & "Values ("
        strexx = strexx & " '" & SqlText(eeTel) & "' , "
        strexx = strexx & "#" & Today.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "#, "
        strexx = strexx & " " & EEx & " , "
        strexx = strexx & "'" & SqlText(txtOtransACC.Text) & "' , "
        ' Month and day digits are joined without padding, e.g. March 5 gives 35 and December 1
        ' gives 121.
        strexx = strexx & " " & Today.Month.ToString + Today.Day.ToString & " , "
        strexx = strexx & " " & Today.Year & " , "
        strexx = strexx & "'" & SqlText(txtOtransTN.Text) & "') "

        objData.DatabaseCommand(strexx)

    End Sub

    ''' <summary>
    ''' Any new text other than "#" is logged; Val takes the leading number, so "12.5 units" stores
    ''' 12.5 and text with no leading digits stores 0.
    ''' </summary>
    Private Sub lblBal1_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
       Handles lblBal1.TextChanged
        On Error Resume Next
        If lblBal1.Text <> "#" Then AddBalToDb(lblNum1.Text, Val(lblBal1.Text))
    End Sub

    Private Sub lblBal2_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblBal2.TextChanged
        On Error Resume Next
        If lblBal2.Text <> "#" Then AddBalToDb(lblNum2.Text, Val(lblBal2.Text))
    End Sub

    Private Sub lblBal3_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblBal3.TextChanged
        On Error Resume Next
        If lblBal3.Text <> "#" Then AddBalToDb(lblNum3.Text, Val(lblBal3.Text))
    End Sub

    Private Sub lblBal4_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblBal4.TextChanged
        On Error Resume Next
        If lblBal4.Text <> "#" Then AddBalToDb(lblNum4.Text, Val(lblBal4.Text))
    End Sub

    Private Sub lblBal5_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles lblBal5.TextChanged
        On Error Resume Next
        If lblBal5.Text <> "#" Then AddBalToDb(lblNum5.Text, Val(lblBal5.Text))
    End Sub

    ''' <summary>
    ''' Lists the vcnums numbers for the group typed in txtEnumsVCQry, each paired with a "#"
    ''' placeholder at the same index in lstQryBal.
    ''' </summary>
    Private Sub fillBoxsWithQry()
        On Error Resume Next
        Dim i As Integer
        i = 0
        lstQryNumbers.Items.Clear()
        lstQryBal.Items.Clear()

        ' Val turns the box text into a number before it enters the SQL, e.g. "5abc" becomes 5.
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT mobnum FROM vcnums where   enums = " + _
             CStr(Val(txtEnumsVCQry.Text)))
        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        For i = 0 To -1 + objDataTabletemp.Rows.Count
            lstQryNumbers.Items.Add(objDataTabletemp.Rows(i).Item("mobnum"))
            lstQryBal.Items.Add("#")
        Next

    End Sub

    Private Sub btnGetQry_Click(ByVal sender As System.Object, _
                                           ByVal e As System.EventArgs) Handles btnGetQry.Click
        ' Clears the total only when a group above 0 is asked for, so btnQryQry_Click starts
        ' summing from zero.
        If Val(txtEnumsVCQry.Text) > 0 Then
            lblQryTotal.Text = ""
            fillBoxsWithQry()
        End If
    End Sub

    Private Sub btnQryQry_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnQryQry.Click
        ' License levels below 3 block the query.
        If MysqlConn.MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        Dim A As Integer
        Dim oNum As String

        For A = 0 To -1 + lstQryNumbers.Items.Count
            ' A "#" result means no numsBal row, so the placeholder and the total stay as they
            ' were.
            oNum = GetMobBal(lstQryNumbers.Items(A))
            If oNum <> "#" Then
                lstQryBal.Items(A) = oNum
                ' Running sum of the found balances, e.g. 10 and 2.5 give 12.5; without a prior
                ' reset it adds to the old total.
                lblQryTotal.Text = CStr(Val(lblQryTotal.Text) + Val(oNum))
            End If
        Next
    End Sub

    Private Sub lblBal6_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblBal6.TextChanged
        On Error Resume Next
        If lblBal6.Text <> "#" Then AddBalToDb(lblNum6.Text, Val(lblBal6.Text))
    End Sub

    ''' <summary>
    ''' Shows the numsBal history of the number in txtNumQry as value and date columns, newest
    ''' first.
    ''' </summary>
    Private Sub GetAllQryBalZ()
        On Error Resume Next

        Dim A As Integer
        Dim Restbl As New DataTable("temp")
        Dim rowX As DataRow
        Dim EBal As Integer
        Restbl.Columns.Add("المبلغ")
        Restbl.Columns.Add("التاريخ")
        EBal = 0
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM numsBal where mobnum = '" + SqlText(txtNumQry.Text.Trim) + "' order by eid")
        If objDataTabletemp.Rows.Count > 0 Then
            ' Rows arrive in ascending eid, so walking backwards puts the highest eid at the top
            ' of the grid.
            For A = objDataTabletemp.Rows.Count - 1 To 0 Step -1
                rowX = Restbl.NewRow()
                rowX(0) = objDataTabletemp.Rows(A).Item("evalue")
                rowX(1) = objDataTabletemp.Rows(A).Item("xdate")
                Restbl.Rows.Add(rowX)
                rowX = Nothing
            Next
        End If
        ' The widths are set after binding because the grid creates its columns from Restbl's two
        ' columns; with no rows it still shows both.
        dataViewGridQryBal.DataSource = Restbl
        dataViewGridQryBal.Columns.Item(0).Width = 80
        dataViewGridQryBal.Columns.Item(1).Width = 250

    End Sub

    ''' <summary>
    ''' Returns the evalue of the highest-eid numsBal row for the number as text, or "#" when the
    ''' number has no row.
    ''' </summary>
    Private Function GetMobBal(ByVal EEx As String) As String
        On Error Resume Next
        Dim blXAC As String
        objDataTabletemp = objData.QueryDatabase _
            ("SELECT * FROM numsBal where mobnum = '" + SqlText(EEx) + "'  order by eid desc")
        If objDataTabletemp.Rows.Count > 0 Then
            blXAC = objDataTabletemp.Rows(0).Item("evalue").ToString
        Else
            blXAC = "#"
        End If

        Return blXAC
    End Function

    ''' <summary>
    ''' Same layout as GetAllQryBalZ, but reads the charge table shahnT through objDataChg, with
    ''' emony as value and ckdate as date, newest id first.
    ''' </summary>
    Private Sub GetAllQryBalCh()
        On Error Resume Next

        Dim A As Integer
        Dim Restbl As New DataTable("temp")
        Dim rowX As DataRow
        Dim EBal As Integer
        Restbl.Columns.Add("المبلغ")
        Restbl.Columns.Add("التاريخ")
        EBal = 0
        objDataTabletemp = objDataChg.QueryDatabase("SELECT * FROM shahnT where telnum = '" + SqlText(txtNumQry.Text.Trim) + "'  order by id")

        If objDataTabletemp.Rows.Count > 0 Then
            For A = objDataTabletemp.Rows.Count - 1 To 0 Step -1
                rowX = Restbl.NewRow()
                rowX(0) = objDataTabletemp.Rows(A).Item("emony")
                rowX(1) = objDataTabletemp.Rows(A).Item("ckdate")
                Restbl.Rows.Add(rowX)
                rowX = Nothing
            Next
        End If
        dataViewGridQryChrg.DataSource = Restbl
        dataViewGridQryChrg.Columns.Item(0).Width = 80
        dataViewGridQryChrg.Columns.Item(1).Width = 250

    End Sub

    Private Sub lblMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lblMain.Click
        ' The clipboard is always cleared, and only text longer than 5 characters is copied, so a
        ' short label leaves it empty.
        Clipboard.Clear()
        If lblMain.Text.Length > 5 Then
            Clipboard.SetText(lblMain.Text)
        End If
    End Sub

    Private Sub btnPast_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnPast.Click
        ' Accepts only clipboard text of exactly 11 characters and then loads both histories for
        ' it.
        If Clipboard.GetText.Length = 11 Then
            txtNumQry.Text = Clipboard.GetText
            ' Checked again after trimming, so 10 digits plus a space pass the first test but load
            ' nothing.
            If txtNumQry.Text.Trim.Length = 11 Then
                GetAllQryBalZ()
                GetAllQryBalCh()
            End If
        End If
    End Sub

    Private Sub lblSavePath3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles lblSavePath3.Click
    End Sub

#Region "Read Orng Bal"

    ''' <summary>
    ''' Reads the balance of every selected channel in two passes and shows each result in that
    ''' channel's label.
    ''' </summary>
    Private Sub btnGetOrngBal_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetOrngBal.Click
        If MysqlConn.MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        ' An empty first port label means the ports and lines have not been read yet.
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Get Balance"
        ' Controls stay disabled until the read pass and the USSD reset finish, so the run cannot
        ' be started twice.
        DisableCntl()

        ReSetUssdOrder()
        '-------------------------------------------------------------------
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = "#"

        ' Lets the "#" marks repaint; every selected channel then gets GetBalOrng before any
        ' channel's result is read with GetBalOrngX.
        Application.DoEvents()
        '-------------------------------------------------------------------
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then GetBalOrng(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then GetBalOrng(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then GetBalOrng(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then GetBalOrng(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then GetBalOrng(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then GetBalOrng(lblPort6)

        ' Each assignment fires the label's TextChanged and saves the value to numsBal; the
        ' earlier "#" mark makes it a change even when the balance equals the old text.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = GetBalOrngX(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = GetBalOrngX(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = GetBalOrngX(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = GetBalOrngX(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = GetBalOrngX(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = GetBalOrngX(lblPort6)
        Application.DoEvents()
        ' The USSD reset runs after all channels are read, before the controls are enabled again.
        btnUssdReset_Click(sender, e)
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Same two-pass flow as btnGetOrngBal_Click, using the account variants GetBalOrngAcc and
    ''' GetBalOrngXAcc.
    ''' </summary>
    Private Sub btnGetOrngBalAcc_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnGetOrngBalAcc.Click
        If MysqlConn.MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' An account number is required before any channel is touched.
        If txtOtransACC.Text.Trim.Length < 1 Then
            lblProgress.Text = "ادخل رقم حساب استعلام"
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Get Balance"
        DisableCntl()

        ReSetUssdOrder()
        '-------------------------------------------------------------------
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = "#"

        Application.DoEvents()
        '-------------------------------------------------------------------
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then GetBalOrngAcc(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then GetBalOrngAcc(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then GetBalOrngAcc(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then GetBalOrngAcc(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then GetBalOrngAcc(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then GetBalOrngAcc(lblPort6)

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then lblBal1.Text = GetBalOrngXAcc(lblPort1)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then lblBal2.Text = GetBalOrngXAcc(lblPort2)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then lblBal3.Text = GetBalOrngXAcc(lblPort3)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then lblBal4.Text = GetBalOrngXAcc(lblPort4)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then lblBal5.Text = GetBalOrngXAcc(lblPort5)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then lblBal6.Text = GetBalOrngXAcc(lblPort6)
        Application.DoEvents()
        btnUssdReset_Click(sender, e)
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
#End Region

#Region "Save Gantt Data As File"
    ''' <summary>
    ''' Asks OpensaveAs for a path with a name built from today's date and shows the chosen path,
    ''' minus its extension, in lblSavePath3.
    ''' </summary>
    Private Sub btnSaveAS3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) _
        Handles btnSaveAS3.Click
        Dim strSaveTxt As String
        Dim strDays As String
        strSaveTxt = ""
        ' The name is always at least 5 characters, e.g. X_3_7 on March 7.
        strDays = "X_" + Today.Month.ToString + "_" + Today.Day.ToString
        If Len(strDays) > 2 Then
            strSaveTxt = OpensaveAs(strDays)
        Else
            Exit Sub
        End If
        ' An empty result from OpensaveAs means nothing was chosen.
        If strSaveTxt = "" Then Exit Sub

        ' Each Trim strips that character from both ends, case-sensitive; e.g. C:\data\X_3_7.xls
        ' becomes C:\data\X_3_7, while .XLS is left as it is.
        lblSavePath3.Text = strSaveTxt.Trim("s"c).Trim("l"c).Trim("x"c).Trim("."c)

    End Sub

#End Region
End Class
