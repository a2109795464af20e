' Stores and looks up records for this form through the CData object opened on maindb.ngm.
' Received SMS values go into several tables, and each insert is skipped when a matching row
' already exists. Card-charge rows are looked up and their fields shown in labels, list boxes and
' a combo box. Number pairs parsed from port reply text go into StoredSa3ed_Nums. Every query
' writes the shared objDataTabletemp, so Reset must have set objData first, and most subs use On
' Error Resume Next, so a failed query or command does not stop the sub.
Imports System.Management
Imports MySql.Data.MySqlClient

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Opened by Reset on maindb.ngm; every query and command in this file goes through it.
    ''' </summary>
    Dim objData As CData
    ''' <summary>
    ''' Opened by Reset on Data\mainvalue.ngm, a second file beside the main one.
    ''' </summary>
    Dim objDataChg As CData
    ''' <summary>
    ''' Shared result table that every query here overwrites; if a query raises under On Error
    ''' Resume Next, the assignment is skipped and later checks read the table left by the previous
    ''' query.
    ''' </summary>
    Dim objDataTabletemp As DataTable

    Friend WithEvents txtQryOrder As TextBox
    Friend WithEvents lblONnumQ As Label
    Friend WithEvents lblONvQ As Label
    Friend WithEvents lblONmcQ As Label

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal, e.g. O'Neil
    ''' becomes O''Neil; Nothing becomes an empty string.
    ''' </summary>
    Private Function SqlEsc(value As String) As String
        If value Is Nothing Then
            Return ""
        End If
        Return value.Replace("'", "''")
    End Function

    ''' <summary>
    ''' Finds the port by comparing the label's text with lblPort1 to lblPort6; when several match,
    ''' the last one wins, and when none match pp stays 0, so the numbers are stored under port
    ''' index 0.
    ''' </summary>
    Private Sub AddToStoredSa3ed(eIndex As Label, retstr As String)

        Dim pp, rr As Integer
        If eIndex.Text = lblPort1.Text Then
            pp = 1
        End If
        If eIndex.Text = lblPort2.Text Then
            pp = 2
        End If
        If eIndex.Text = lblPort3.Text Then
            pp = 3
        End If
        If eIndex.Text = lblPort4.Text Then
            pp = 4
        End If
        If eIndex.Text = lblPort5.Text Then
            pp = 5
        End If
        If eIndex.Text = lblPort6.Text Then
            pp = 6
        End If

        Dim nnum As String = ""
        Dim iPos As Integer = 0
        Dim allnums As String = ""
        Dim nnax As String

        ' Scans slot markers "1:" to "40:"; for each marker present, only its first occurrence in
        ' retstr is used.
        For rr = 1 To 40
            nnax = rr.ToString & ":"
            If retstr.Contains(nnax) Then

                iPos = retstr.IndexOf(nnax)
                ' The number is the 11 characters starting one past the end of the marker. For "7:
                ' 12345678901" the marker is at 0 and Substring(3, 11) gives "12345678901". If
                ' fewer than 11 characters follow, Substring throws, and this sub has no error
                ' handler.
                nnum = retstr.Substring(iPos + nnax.Length + 1, 11).Trim

                ' Slots whose marker is absent keep whatever number was stored for this port
                ' before.
                StoredSa3ed_Nums(pp, rr) = nnum
                allnums = allnums & vbCrLf & rr.ToString & " - " & nnum & vbCrLf
                ' Lets the form process pending messages while the loop runs.
                Application.DoEvents()
            End If

        Next

        ' The framed block is put before the existing text, so the newest result shows at the top
        ' of the port's box.
        allnums = "--------------------------" & vbCrLf & allnums & vbCrLf & "--------------------------"
        If eIndex.Text = lblPort1.Text Then
            txtRet01.Text = allnums & vbCrLf & txtRet01.Text
        End If
        If eIndex.Text = lblPort2.Text Then
            txtRet02.Text = allnums & vbCrLf & txtRet02.Text
        End If
        If eIndex.Text = lblPort3.Text Then
            txtRet03.Text = allnums & vbCrLf & txtRet03.Text
        End If
        If eIndex.Text = lblPort4.Text Then
            txtRet04.Text = allnums & vbCrLf & txtRet04.Text
        End If
        If eIndex.Text = lblPort5.Text Then
            txtRet05.Text = allnums & vbCrLf & txtRet05.Text
        End If
        If eIndex.Text = lblPort6.Text Then
            txtRet06.Text = allnums & vbCrLf & txtRet06.Text
        End If
    End Sub
    ''' <summary>
    ''' If a CData constructor raises, its assignment is skipped and the field keeps its previous
    ''' value, which is Nothing on the first call.
    ''' </summary>
    Private Sub Reset()
        On Error Resume Next
        objData = New CData(Application.StartupPath & "\maindb.ngm")
        objDataChg = New CData(Application.StartupPath & "\Data\mainvalue.ngm")
    End Sub

    ''' <summary>
    ''' Inserts one row per enum/ecode pair; the amount goes into f1 as quoted text and eproc comes
    ''' from txtEproc. EEmony is an Integer, so it needs no escaping.
    ''' </summary>
    Private Sub AddSmsTofawry(eeTel As String, EEcode As String, EEmony As Integer)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM Smsfawry where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' ")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into Smsfawry "
        kk = kk & "(enum,ecode,f1,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & " '" & EEmony & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' Picks the lookup column by the trimmed length: 5 to 7 characters search eproc, 16 search
    ''' enum and 11 search ecode. For example, "12345" is searched in eproc. Any other length
    ''' changes nothing, so the labels keep their old text. Only the first matching row is shown.
    ''' </summary>
    Private Sub GetCardData(EEOrder As String)
        On Error Resume Next

        EEOrder = EEOrder.Trim

        If EEOrder.Length >= 5 And EEOrder.Length < 8 Then

            objDataTabletemp = objData.QueryDatabase("SELECT * FROM cashyou where eproc = '" & SqlEsc(EEOrder) & "' ")

            If objDataTabletemp.Rows.Count > 0 Then
                lblONnumQ.Text = objDataTabletemp.Rows(0)("ecode")
                lblONmcQ.Text = objDataTabletemp.Rows(0)("enum")
                lblONvQ.Text = objDataTabletemp.Rows(0)("f1")
                ' Fills the query box with the stored eproc, so a search by enum or ecode also
                ' reveals the order value.
                txtQryOrder.Text = objDataTabletemp.Rows(0)("eproc")
                Exit Sub

            Else
                lblONnumQ.Text = ""
                ' The miss is shown in the enum label while the other two labels are cleared.
                lblONmcQ.Text = "Not Found"
                lblONvQ.Text = ""
                Exit Sub
            End If

        End If

        If EEOrder.Length = 16 Then

            objDataTabletemp = objData.QueryDatabase("SELECT * FROM cashyou where enum = '" & SqlEsc(EEOrder) & "' ")

            If objDataTabletemp.Rows.Count > 0 Then
                lblONnumQ.Text = objDataTabletemp.Rows(0)("ecode")
                lblONmcQ.Text = objDataTabletemp.Rows(0)("enum")
                lblONvQ.Text = objDataTabletemp.Rows(0)("f1")
                txtQryOrder.Text = objDataTabletemp.Rows(0)("eproc")
                Exit Sub

            Else
                lblONnumQ.Text = ""
                lblONmcQ.Text = "Not Found"
                lblONvQ.Text = ""
                Exit Sub
            End If

        End If

        If EEOrder.Length = 11 Then

            objDataTabletemp = objData.QueryDatabase("SELECT * FROM cashyou where ecode = '" & SqlEsc(EEOrder) & "' ")

            If objDataTabletemp.Rows.Count > 0 Then
                lblONnumQ.Text = objDataTabletemp.Rows(0)("ecode")
                lblONmcQ.Text = objDataTabletemp.Rows(0)("enum")
                lblONvQ.Text = objDataTabletemp.Rows(0)("f1")
                txtQryOrder.Text = objDataTabletemp.Rows(0)("eproc")
                Exit Sub

            Else
                lblONnumQ.Text = ""
                lblONmcQ.Text = "Not Found"
                lblONvQ.Text = ""
                Exit Sub
            End If

        End If

    End Sub

    ''' <summary>
    ''' No duplicate check is made here. EEmc goes to enum, eeTel to ecode and EEvcc to f1, and
    ''' eproc starts as '0' until UpdateCardData sets it. A failure jumps to L0 and logs "Error"
    ''' with the phone number instead of "Saved".
    ''' </summary>
    Private Sub AddCardDataToDB(eeTel As String, EEmc As String, EEvcc As String)

        On Error GoTo L0
        Dim kq As String
        kq = "Insert Into cashyou "
        kq = kq & "(enum,ecode,f1,eproc)"
        kq = kq & "Values ("

        kq = kq & " '" & SqlEsc(EEmc) & "' , "
        kq = kq & " '" & SqlEsc(eeTel) & "' , "
        kq = kq & " '" & SqlEsc(EEvcc) & "' , "
        kq = kq & "'0') "

        objData.DatabaseCommand(kq)
        txtInfo.Text = "Saved " & eeTel & vbCrLf & txtInfo.Text
        Exit Sub
L0:
        txtInfo.Text = "Error " & eeTel & vbCrLf & txtInfo.Text
    End Sub

    ''' <summary>
    ''' Sets eproc on every cashyou row whose enum matches, which is the value GetCardData later
    ''' finds for 5 to 7 character searches; the outcome goes to the top of txtInfo.
    ''' </summary>
    Private Sub UpdateCardData(EEmc As String, EEOrder As String)

        On Error GoTo L0
        Dim kq As String
        kq = "update cashyou set eproc ="
        kq = kq & " '" & SqlEsc(EEOrder) & "' where enum ="
        kq = kq & " '" & SqlEsc(EEmc) & "'"


        objData.DatabaseCommand(kq)
        txtInfo.Text = "Saved " & EEOrder & vbCrLf & txtInfo.Text
        Exit Sub
L0:
        txtInfo.Text = "Error " & EEOrder & vbCrLf & txtInfo.Text
    End Sub
    ''' <summary>
    ''' Same pattern as AddSmsTofawry, but targets smssave05 and always stores '0' in f1.
    ''' </summary>
    Private Sub AddSmsToAman(eeTel As String, EEcode As String)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smssave05 where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' ")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smssave05 "
        kk = kk & "(enum,ecode,f1,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & " '0' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' Skips the insert only when smsvoda already has this exact enum and ecode pair.
    ''' </summary>
    Private Sub AddSmsToVoda(eeTel As String, EEcode As String, EEmony As Integer)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smsvoda where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' ")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smsvoda "
        kk = kk & "(enum,ecode,f1,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & " '" & EEmony & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' Writes to the same smsvoda table as AddSmsToVoda but checks ecode alone, so a code already
    ''' saved from any number is not stored again.
    ''' </summary>
    Private Sub AddSmsToVodaShebs(eeTel As String, EEcode As String, EEmony As Integer)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smsvoda where ecode = '" & SqlEsc(EEcode) & "' ")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smsvoda "
        kk = kk & "(enum,ecode,f1,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & " '" & EEmony & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' The combo is cleared before the query, so an empty result leaves it empty; it lists each
    ''' distinct value among rows with estatus 0.
    ''' </summary>
    Private Sub GetEvalues()
        On Error Resume Next
        cmbEvalue.Items.Clear()

        objDataTabletemp = objData.QueryDatabase("SELECT distinct evalue FROM cardscharge where estatus = 0 ")

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        Dim qq As Integer
        For qq = 0 To objDataTabletemp.Rows.Count - 1
            cmbEvalue.Items.Add(objDataTabletemp.Rows(qq)("evalue"))
        Next
    End Sub

    ''' <summary>
    ''' The radio button chooses eets 0 when checked and 1 otherwise; the count of rows with estatus
    ''' 0 and the given value is put in lblCardsQty.
    ''' </summary>
    Private Sub GetEvaluesForVal(EEval As Integer)
        On Error Resume Next

        If RBEts.Checked = True Then
            objDataTabletemp = objData.QueryDatabase("SELECT evalue FROM cardscharge where eets = 0 and estatus = 0 and evalue = " & EEval)
        Else
            objDataTabletemp = objData.QueryDatabase("SELECT evalue FROM cardscharge where eets = 1 and  estatus = 0 and evalue = " & EEval)
        End If

        ' The row count is assigned to the label's text through implicit conversion, e.g. 3 rows
        ' shows "3".
        lblCardsQty.Text = objDataTabletemp.Rows.Count

    End Sub

    ''' <summary>
    ''' Val reads the leading numeric part of the text box, e.g. "12ab" gives 12 and non-numeric
    ''' text gives 0, so the SQL always gets a number.
    ''' </summary>
    Private Sub fillBoxsWithCardsVCP1()
        On Error Resume Next

        Dim qq As Integer = 0
        lstNumbersP.Items.Clear()

        objDataTabletemp = objData.QueryDatabase("SELECT mobnum FROM vcnums where enums = " & Val(txtEnumsVCP.Text))

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        For qq = 0 To objDataTabletemp.Rows.Count - 1
            lstNumbersP.Items.Add(objDataTabletemp.Rows(qq)("mobnum"))
        Next
    End Sub

    ''' <summary>
    ''' Same as fillBoxsWithCardsVCP1 but reads txtEnumsVC and fills lstNumbers.
    ''' </summary>
    Private Sub fillBoxsWithCardsVC()
        On Error Resume Next

        Dim qq As Integer = 0
        lstNumbers.Items.Clear()

        objDataTabletemp = objData.QueryDatabase("SELECT mobnum FROM vcnums where   enums = " & Val(txtEnumsVC.Text))

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If
        For qq = 0 To objDataTabletemp.Rows.Count - 1
            lstNumbers.Items.Add(objDataTabletemp.Rows(qq)("mobnum"))
        Next
    End Sub

    ''' <summary>
    ''' Hands out card ids in row order only to slots whose number label is not blank; blank slots
    ''' use no card and keep their old card text. Example: with 2 rows, lblNum1 blank and lblNum2
    ''' and lblNum3 filled, card 2 gets row 0, card 3 gets row 1, then qq equals 2 and the sub
    ''' exits.
    ''' </summary>
    Private Sub fillBoxsWithCards()
        On Error Resume Next
        Dim qq As Integer = 0

        If RBEts.Checked = True Then
            ' estatus comes from txtChSS through Val, so the same sub can list cards in either
            ' status.
            objDataTabletemp = objData.QueryDatabase("SELECT cardid FROM cardscharge where  eets = 0 and estatus = " & Val(txtChSS.Text) & " and evalue = " & Val(cmbEvalue.Text))
        Else
            objDataTabletemp = objData.QueryDatabase("SELECT cardid FROM cardscharge where  eets = 1 and estatus = " & Val(txtChSS.Text) & " and evalue = " & Val(cmbEvalue.Text))
        End If

        If objDataTabletemp.Rows.Count < 1 Then
            Exit Sub
        End If

        If lblNum1.Text.Trim.Length > 0 Then
            lblCard1.Text = objDataTabletemp.Rows(qq)("cardid")
            qq = qq + 1
        End If
        ' Each check stops the sub once the rows run out, so a later slot never reads past the
        ' last row.
        If qq = objDataTabletemp.Rows.Count Then
            Exit Sub
        End If
        If lblNum2.Text.Trim.Length > 0 Then
            lblCard2.Text = objDataTabletemp.Rows(qq)("cardid")
            qq = qq + 1
        End If
        If qq = objDataTabletemp.Rows.Count Then
            Exit Sub
        End If
        If lblNum3.Text.Trim.Length > 0 Then
            lblCard3.Text = objDataTabletemp.Rows(qq)("cardid")
            qq = qq + 1
        End If
        If qq = objDataTabletemp.Rows.Count Then
            Exit Sub
        End If
        If lblNum4.Text.Trim.Length > 0 Then
            lblCard4.Text = objDataTabletemp.Rows(qq)("cardid")
            qq = qq + 1
        End If
        If qq = objDataTabletemp.Rows.Count Then
            Exit Sub
        End If
        If lblNum5.Text.Trim.Length > 0 Then
            lblCard5.Text = objDataTabletemp.Rows(qq)("cardid")
            qq = qq + 1
        End If
        If qq = objDataTabletemp.Rows.Count Then
            Exit Sub
        End If
        ' No count check follows, because slot 6 is the last one.
        If lblNum6.Text.Trim.Length > 0 Then
            lblCard6.Text = objDataTabletemp.Rows(qq)("cardid")
        End If

    End Sub

    ''' <summary>
    ''' Archives the card with today's date and phone number, then sets its estatus to 1. Because of
    ''' On Error Resume Next, the update still runs if the insert fails.
    ''' </summary>
    Private Sub AddCardTochargedarch(cardIDx As String, Telnum As String)
        On Error Resume Next

        Dim kq As String
        kq = "Insert Into cardschargearch "
        kq = kq & "(cardid,xdate,etel)"
        kq = kq & "Values ("

        kq = kq & "'" & SqlEsc(cardIDx) & "' , "
        ' Date.Today becomes text in month/day/year format inside the #...# literal.
        kq = kq & "#" & Date.Today.ToString("MM/dd/yyyy", System.Globalization.CultureInfo.InvariantCulture) & "#, "
        kq = kq & "'" & SqlEsc(Telnum) & "') "

        objData.DatabaseCommand(kq)

        ' After this, the queries here that filter on estatus = 0 no longer return the card.
        kq = "update  cardscharge set estatus = 1 where cardid = '" & SqlEsc(cardIDx) & "'"
        objData.DatabaseCommand(kq)

    End Sub

    ''' <summary>
    ''' Skips the insert only when smssave01 has this enum and ecode pair, whatever its eproc.
    ''' </summary>
    Private Sub AddRepTofawryReq(eeTel As String, EEcode As String)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smssave01 where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "'")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smssave01 "
        kk = kk & "(enum,ecode,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' The duplicate check also matches eproc from txtEproc, so the same pair under a different
    ''' eproc is stored again.
    ''' </summary>
    Private Sub AddRepToWechatReq(eeTel As String, EEcode As String)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smssave03 where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' and eproc = '" & SqlEsc(txtEproc.Text) & "'")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smssave03 "
        kk = kk & "(enum,ecode,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' Same three-column duplicate check as AddRepToWechatReq, applied to smssave02.
    ''' </summary>
    Private Sub AddRepToCaremReq(eeTel As String, EEcode As String)
        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smssave02 where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' and eproc = '" & SqlEsc(txtEproc.Text) & "'")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smssave02 "
        kk = kk & "(enum,ecode,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

    ''' <summary>
    ''' Same three-column duplicate check, applied to smssave04.
    ''' </summary>
    Private Sub AddRepTowhatsReq(eeTel As String, EEcode As String)

        On Error Resume Next

        objDataTabletemp = objData.QueryDatabase("SELECT enum FROM smssave04 where enum = '" & SqlEsc(eeTel) & "' and ecode = '" & SqlEsc(EEcode) & "' and eproc = '" & SqlEsc(txtEproc.Text) & "'")

        If objDataTabletemp.Rows.Count > 0 Then
            Exit Sub
        End If

        Dim kk As String
        kk = "Insert Into smssave04 "
        kk = kk & "(enum,ecode,eproc)"
        kk = kk & "Values ("

        kk = kk & " '" & SqlEsc(eeTel) & "' , "
        kk = kk & " '" & SqlEsc(EEcode) & "' , "
        kk = kk & "'" & SqlEsc(txtEproc.Text) & "') "

        objData.DatabaseCommand(kk)

    End Sub

End Class
