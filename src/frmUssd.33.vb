' Drives up to six modem slots from button handlers, each slot being a row of controls numbered 1
' to 6 (number, port, balance and gift labels plus a chkCh selection box). The handlers share
' state only through those controls: the port label text is what gets passed to modem routines,
' the selection boxes choose slots, back colours mark slots, and chkStop lets the user break a
' running loop because Application.DoEvents keeps the form responsive. Most actions follow one
' pattern: check MysqlConn.MainProgLic, require lblPort1 to be filled, call DisableCntl, do the
' work, call EnableCntl, and turn lblProgress from red to LimeGreen with "OK". BtnAuto365_Click
' chains the receive loop and then the transfer handler.
Imports System.Data.SqlClient
Imports System.IO.Ports
Imports System.Threading
Imports System.Management
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Rereads the ports: blanks every slot's number, port and balance, unchecks all slots, clears
    ''' through btnClear_Click, then reconnects through TryToConnectFast.
    ''' </summary>
    Private Sub BtnRefreshComs_Click(sender As Object, e As EventArgs) _
        Handles btnRefreshComs.Click

        ' With errors resumed, a failure while clearing or connecting still lets EnableCntl and
        ' the button re-enable run at the end, so the form is not left locked.
        On Error Resume Next

        DisableCntl()
        btnRefreshComs.Enabled = False
        lblProgress.BackColor = Color.Red

        lblProgress.Text = "جارى الحصول على المنافذ"

        lblNum1.Text = ""
        lblPort1.Text = ""
        lblNum2.Text = ""
        lblPort2.Text = ""
        lblNum3.Text = ""
        lblPort3.Text = ""
        lblNum4.Text = ""
        lblPort4.Text = ""
        lblNum5.Text = ""
        lblPort5.Text = ""
        lblNum6.Text = ""
        lblPort6.Text = ""
        lblBal1.Text = ""
        lblBal2.Text = ""
        lblBal3.Text = ""
        lblBal4.Text = ""
        lblBal5.Text = ""
        lblBal6.Text = ""
        chkCh1.Checked = False
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False
        ' txtEproc is filled with today's date as eight digits (day, month, four-digit year) only
        ' when empty, so a value the user typed is kept.
        If txtEproc.Text.Length <= 0 Then
            txtEproc.Text = Date.Today.Date.ToString("ddMMyyyy")
        End If
        ' Pumps messages so the cleared labels and red progress label are painted before the
        ' blocking connection attempt.
        Application.DoEvents()

        btnClear_Click(sender, e)

        Application.DoEvents()
        TryToConnectFast()
        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen

        btnRefreshComs.Enabled = True
    End Sub

    ''' <summary>
    ''' Resets all gift counters and values to "0" and then restarts only the modems in slots whose
    ''' number label is Green.
    ''' </summary>
    Private Sub BtnGetSimsGifts_Click(sender As Object, e As EventArgs) _
        Handles btnGetSimsGifts.Click
        DisableCntl()
        btnGetSimsGifts.Enabled = False
        lblProgress.BackColor = Color.Red

        lblProgress.Text = "اعادة تشغيل المودمات"
        txtRet01.Text = ""
        txtRet02.Text = ""
        txtRet03.Text = ""
        txtRet04.Text = ""
        txtRet05.Text = ""
        txtRet06.Text = ""
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        txtInfo.Text = ""

        lblGiftV1.Text = "0"
        lblGiftV2.Text = "0"
        lblGiftV3.Text = "0"
        lblGiftV4.Text = "0"
        lblGiftV5.Text = "0"
        lblGiftV6.Text = "0"

        ' A Green number label marks the slot as active. Clearing its number makes later handlers
        ' that test lblNumN.Text skip the slot until the ports are read again, and copying the
        ' port label's fore colour restores the idle look.
        If lblNum1.BackColor = Color.Green Then
            lblNum1.Text = ""
            lblBal1.Text = ""
            lblNum1.BackColor = Color.Black
            lblNum1.ForeColor = lblPort1.ForeColor
            lblGifttotal1.Text = "0"
            RestartModem(lblPort1.Text)
        End If
        If lblNum2.BackColor = Color.Green Then
            lblNum2.Text = ""
            lblBal2.Text = ""
            lblNum2.BackColor = Color.Black
            lblNum2.ForeColor = lblPort2.ForeColor
            lblGifttotal2.Text = "0"
            RestartModem(lblPort2.Text)
        End If
        If lblNum3.BackColor = Color.Green Then
            lblNum3.Text = ""
            lblBal3.Text = ""
            lblNum3.BackColor = Color.Black
            lblNum3.ForeColor = lblPort3.ForeColor
            lblGifttotal3.Text = "0"
            RestartModem(lblPort3.Text)
        End If
        If lblNum4.BackColor = Color.Green Then
            lblNum4.Text = ""
            lblBal4.Text = ""
            lblNum4.BackColor = Color.Black
            lblNum4.ForeColor = lblPort4.ForeColor
            lblGifttotal4.Text = "0"
            RestartModem(lblPort4.Text)
        End If
        If lblNum5.BackColor = Color.Green Then
            lblNum5.Text = ""
            lblBal5.Text = ""
            lblNum5.BackColor = Color.Black
            lblNum5.ForeColor = lblPort5.ForeColor
            lblGifttotal5.Text = "0"
            RestartModem(lblPort5.Text)
        End If
        If lblNum6.BackColor = Color.Green Then
            lblNum6.Text = ""
            lblBal6.Text = ""
            lblNum6.BackColor = Color.Black
            lblNum6.ForeColor = lblPort6.ForeColor
            lblGifttotal6.Text = "0"
            RestartModem(lblPort6.Text)
        End If
        btnGetSimsGifts.Enabled = True
        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen

    End Sub

    ''' <summary>
    ''' Prepends a separator so the newest output stays at the top of txtInfo, then queries gifts
    ''' for each non-blank slot number in slot order 1 to 6.
    ''' </summary>
    Private Sub BtnGetInfo_Click(sender As Object, e As EventArgs) _
        Handles btnGetInfo.Click
        txtInfo.Text = "------------------------------" & vbCrLf & txtInfo.Text
        If lblNum1.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum1.Text)
        If lblNum2.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum2.Text)
        If lblNum3.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum3.Text)
        If lblNum4.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum4.Text)
        If lblNum5.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum5.Text)
        If lblNum6.Text.Trim <> "" Then GetGiftsForThisNumber(lblNum6.Text)

    End Sub

    Private Sub BtnDlGifts_Click(sender As Object, e As EventArgs) _
        Handles btnDlGifts.Click
        ' Deletion proceeds only when the typed text matches the fixed value; otherwise a
        ' not-deleted note is prepended to txtInfo and nothing runs.
        Dim IpPass As String = InputBox("ادخل كلمة مرور الحذف")
        If IpPass <> "205205205" Then
            txtInfo.Text = vbCrLf & "لم يتم الحذف " & vbCrLf & txtInfo.Text
            Return
        End If
        Dim EEXcom As String
        ' The cutoff is written as a #MM/dd/yyyy# literal in invariant culture, so the month and
        ' day order does not depend on the machine's locale. Using .Date drops the time, and the
        ' strict < keeps rows dated on the chosen day itself.
        EEXcom = "delete from numsgifts where xdate < #" & BDatedel.Value.Date.ToString("MM/dd/yyyy", Globalization.CultureInfo.InvariantCulture) & "# "
        objData.DatabaseCommand(EEXcom)
        txtInfo.Text = vbCrLf & "تم الخذف بنجاح " & vbCrLf & txtInfo.Text

    End Sub

    ''' <summary>
    ''' Sends the USSD code typed in txtReplyBy6 through SetUssdOrderByX, showing the code in the
    ''' progress label while it runs.
    ''' </summary>
    Private Sub BtnReplyBy6_Click(sender As Object, e As EventArgs) _
        Handles btnReplyBy6.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy6.Text
        DisableCntl()

        SetUssdOrderByX(txtReplyBy6)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Same as the reply-by-6 handler but driven by txtReplyBy7.
    ''' </summary>
    Private Sub BtnReplyBy7_Click(sender As Object, e As EventArgs) _
        Handles btnReplyBy7.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyBy7.Text
        DisableCntl()

        SetUssdOrderByX(txtReplyBy7)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Sends the 365 order with the target number and amount, selects slots from their port colour,
    ''' and optionally applies the fixed 50 transfer.
    ''' </summary>
    Private Sub BtnApply365_Click(sender As Object, e As EventArgs) _
        Handles btnApply365.Click

        ' License gate: levels below 7 only show "Inactive function" and change nothing else.
        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        ' An empty first port label means the ports have not been read yet, so every slot would be
        ' blank.
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "***365***"
        DisableCntl()

        Application.DoEvents()


        ' Val returns 0 for non-numeric text, so an empty amount box sends an amount of 0 rather
        ' than failing.
        SetUssdOrderVc365(txtTransNum2365.Text, CInt(Val(txtMonyMn365.Text)))

        Application.DoEvents()

        ' After the order, a PaleGreen port label is the selection rule: each chkCh box is set or
        ' cleared to match, so the following transfer acts only on those slots.
        If lblPort1.BackColor = Color.PaleGreen Then chkCh1.Checked = True Else chkCh1.Checked = False
        If lblPort2.BackColor = Color.PaleGreen Then chkCh2.Checked = True Else chkCh2.Checked = False
        If lblPort3.BackColor = Color.PaleGreen Then chkCh3.Checked = True Else chkCh3.Checked = False
        If lblPort4.BackColor = Color.PaleGreen Then chkCh4.Checked = True Else chkCh4.Checked = False
        If lblPort5.BackColor = Color.PaleGreen Then chkCh5.Checked = True Else chkCh5.Checked = False
        If lblPort6.BackColor = Color.PaleGreen Then chkCh6.Checked = True Else chkCh6.Checked = False

        ' Skipped when chkNoCharge50 is checked; otherwise ApplyAllTransferToVC365_50 runs with
        ' 50.
        If Not chkNoCharge50.Checked Then ApplyAllTransferToVC365_50(50)

        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
        Application.DoEvents()
        ' Beeps until EEmosemove becomes True. This method only sets it False, so the loop relies
        ' on DoEvents letting other code change the flag; otherwise it never ends.
        If chbeep.Checked Then
            EEmosemove = False
            Do Until EEmosemove
                Beep()
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Repeats the receive code, and the optional second code, on every selected modem for the
    ''' count in txtLoopFSD365 or until chkStop is checked.
    ''' </summary>
    Private Sub BtnApply36590_Click(sender As Object, e As EventArgs) _
        Handles btnApply36590.Click

        On Error Resume Next

        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If

        lblProgress.BackColor = Color.Red
        DisableCntl()
        ' txtLoopSSD365 is both the round counter and its on-screen display; each round reads it
        ' with Val, adds one and writes it back.
        txtLoopSSD365.Text = "0"
        Do
            txtLoopSSD365.Text = Val(txtLoopSSD365.Text) + 1

            ' An 800 ms pause between rounds; the optional second code waits a further 1500 ms.
            Thread.Sleep(800)

            SetUssdOrder(txtGetgft365)

            ' Stop is tested right after the first code, so a stop request skips the second code
            ' of that round.
            If chkStop.Checked Then Exit Do

            Application.DoEvents()

            If txtGetgft365_2.Text.Trim.Length > 0 Then
                Thread.Sleep(1500)
                SetUssdOrder(txtGetgft365_2)
            End If
            Application.DoEvents()
            ' Ends once the counter reaches the limit. With a limit of 3 the rounds run with
            ' counter 1, 2 and 3; an empty or zero limit still runs one round, because 1 >= 0.
            If Val(txtLoopSSD365.Text) >= Val(txtLoopFSD365.Text) Then Exit Do

        Loop Until chkStop.Checked
        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Transfers a fixed amount from every selected slot to the 11-character number in
    ''' txtTransNum2365Gft, repeating in rounds when the auto box is checked.
    ''' </summary>
    Private Sub BtnTransGiftAutoSpVal365_Click(sender As Object, e As EventArgs) _
            Handles btnTransGiftAutoSpVal365.Click

        On Error Resume Next

        Dim StopWatchXP As New Stopwatch
        Dim CnipgSim As Integer = 0

        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If

        ' The trimmed target must be exactly 11 characters; no digit check is made here.
        If Not txtTransNum2365Gft.Text.Trim.Length = 11 Then
            MsgBox("ادخل رقم الخط المراد التحويل  له")
            Return
        End If

        ' An amount of zero or non-numeric text is rejected before any slot is touched.
        If Val(txtVCForceMony365.Text) = 0 Then
            MsgBox("حدد مبلغ للتحويل")
            Return
        End If

        ' Amounts of 100 or more need an explicit Yes; answering No returns before any control is
        ' disabled.
        If Val(txtVCForceMony365.Text) >= 100 Then
            Dim ttt As Integer = MsgBox("المبلغ المطلوب تحويلة كبير هل انت متاكد من تحويل مبلغ " & vbCrLf _
                                  & txtVCForceMony365.Text & vbCrLf _
                                  & "TopUp على الخط " & vbCrLf _
                                  & txtTransNum2365Gft.Text.Trim & vbCrLf _
                                  & "من جميع الخطوط المحددة", MsgBoxStyle.YesNo)
            If ttt = MsgBoxResult.No Then Return
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل المبلغ رصيد"
        DisableCntl()
        ' FreezAddGift is held True only while the selected slots receive the amount as gift value
        ' and "1" as gift count.
        FreezAddGift = True
        If chkCh1.Checked Then
            lblGiftV1.Text = Val(txtVCForceMony365.Text)
            lblGifts01.Text = "1"
        End If
        If chkCh2.Checked Then
            lblGiftV2.Text = Val(txtVCForceMony365.Text)
            lblGifts02.Text = "1"
        End If
        If chkCh3.Checked Then
            lblGiftV3.Text = Val(txtVCForceMony365.Text)
            lblGifts03.Text = "1"
        End If
        If chkCh4.Checked Then
            lblGiftV4.Text = Val(txtVCForceMony365.Text)
            lblGifts04.Text = "1"
        End If
        If chkCh5.Checked Then
            lblGiftV5.Text = Val(txtVCForceMony365.Text)
            lblGifts05.Text = "1"
        End If
        If chkCh6.Checked Then
            lblGiftV6.Text = Val(txtVCForceMony365.Text)
            lblGifts06.Text = "1"
        End If
        FreezAddGift = False

        ' txtLoopSSD365Gft counts outer rounds; the GoTo below returns to the label to start a new
        ' round without resetting CnipgSim.
        txtLoopSSD365Gft.Text = "0"
ContinueString000:
        txtLoopSSD365Gft.Text = Val(txtLoopSSD365Gft.Text) + 1
        Thread.Sleep(800)

        ' In auto mode, a slot whose gift value equals the amount is selected again. For example,
        ' with an amount of 50 and lblGiftV3 at "50", slot 3 is rechecked even if an earlier pass
        ' cleared it.
        If chkTransGiftAutoSpVal365.Checked Then
            If Val(lblGiftV1.Text) = Val(txtVCForceMony365.Text) Then chkCh1.Checked = True
            If Val(lblGiftV2.Text) = Val(txtVCForceMony365.Text) Then chkCh2.Checked = True
            If Val(lblGiftV3.Text) = Val(txtVCForceMony365.Text) Then chkCh3.Checked = True
            If Val(lblGiftV4.Text) = Val(txtVCForceMony365.Text) Then chkCh4.Checked = True
            If Val(lblGiftV5.Text) = Val(txtVCForceMony365.Text) Then chkCh5.Checked = True
            If Val(lblGiftV6.Text) = Val(txtVCForceMony365.Text) Then chkCh6.Checked = True
        End If
        ' CnipgSim counts passes and is handed to each transfer. On pass 4 a slot first gets
        ' ResetUssdCodeVC; on passes 8, 12 and 15 it gets ResetUssdCode. Those later values are
        ' only reached in later rounds, because the count carries over through the GoTo.
        Do
            CnipgSim += 1
            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And Val(lblGiftV1.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort1)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort1)
                SetUssdOrderVcashTraVXPVaryGift(lblPort1, CInt(Val(lblGiftV1.Text)), CnipgSim, txtTransNum2365Gft.Text)
                ' If the slot's box is no longer checked after its transfer, the pass count
                ' restarts at 0, so the next slot begins its own count of attempts.
                If chkCh1.Checked = False Then CnipgSim = 0
            End If
            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And Val(lblGiftV2.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort2)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort2)
                SetUssdOrderVcashTraVXPVaryGift(lblPort2, CInt(Val(lblGiftV2.Text)), CnipgSim, txtTransNum2365Gft.Text)
                If chkCh2.Checked = False Then CnipgSim = 0
            End If
            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And Val(lblGiftV3.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort3)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort3)
                SetUssdOrderVcashTraVXPVaryGift(lblPort3, CInt(Val(lblGiftV3.Text)), CnipgSim, txtTransNum2365Gft.Text)
                If chkCh3.Checked = False Then CnipgSim = 0
            End If
            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And Val(lblGiftV4.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort4)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort4)
                SetUssdOrderVcashTraVXPVaryGift(lblPort4, CInt(Val(lblGiftV4.Text)), CnipgSim, txtTransNum2365Gft.Text)
                If chkCh4.Checked = False Then CnipgSim = 0
            End If
            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And Val(lblGiftV5.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort5)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort5)
                SetUssdOrderVcashTraVXPVaryGift(lblPort5, CInt(Val(lblGiftV5.Text)), CnipgSim, txtTransNum2365Gft.Text)
                If chkCh5.Checked = False Then CnipgSim = 0
            End If
            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And Val(lblGiftV6.Text) > 0 Then
                If CnipgSim = 4 Then ResetUssdCodeVC(lblPort6)
                If CnipgSim = 8 Or CnipgSim = 12 Or CnipgSim = 15 Then ResetUssdCode(lblPort6)
                SetUssdOrderVcashTraVXPVaryGift(lblPort6, CInt(Val(lblGiftV6.Text)), CnipgSim, txtTransNum2365Gft.Text)
                If chkCh6.Checked = False Then CnipgSim = 0
            End If
            ' Note that VB's And evaluates every operand in the slot tests above, so all three
            ' conditions are always read.
            If chkStop.Checked Then Exit Do

            ' After more than five passes the gifts are reread with ReturnReadGift. Then the
            ' handler either exits (round limit reached, auto box off, or stop checked) or starts
            ' another round. With a limit of 2: round 1 runs passes 1 to 6; the count becomes 2 on
            ' the next pass, 7; 7 > 5 and 2 >= 2, so it exits.
            If CnipgSim > 5 Then
                ReturnReadGift()
                Application.DoEvents()
                If Val(txtLoopSSD365Gft.Text) >= Val(txtLoopFSD365Gft.Text) Or chkTransGiftAutoSpVal365.Checked = False Then Exit Do

                If chkStop.Checked Then Exit Do
                GoTo ContinueString000
            End If

        Loop Until CnipgSim > 5

        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Runs ChangeOldPassNew on each selected, non-blank slot after a single ReSetUssdOrder. It
    ''' requires license level 6 and a password of exactly six characters.
    ''' </summary>
    Private Sub BtnChangePassNew_Click(sender As Object, e As EventArgs) _
        Handles btnChangePassNew.Click

        If MysqlConn.MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        ' The length is checked untrimmed, so spaces count toward the six characters.
        If txtPass.Text.Length <> 6 Then
            lblProgress.Text = "ادخل كلمة السر"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "كلمة السر اول مره"
        DisableCntl()

        ReSetUssdOrder()

        Application.DoEvents()

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            ChangeOldPassNew(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            ChangeOldPassNew(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            ChangeOldPassNew(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            ChangeOldPassNew(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            ChangeOldPassNew(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            ChangeOldPassNew(lblPort6)
        End If

        Application.DoEvents()

        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' One-click flow: validate inputs, drop the selection of empty slots, run the receive loop,
    ''' then transfer only when txtVCForceMony365 is above 0. Stop is checked between steps.
    ''' </summary>
    Private Sub BtnAuto365_Click(sender As Object, e As EventArgs) _
        Handles btnAuto365.Click

        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If

        If txtGetgft365.Text.Trim.Length = 0 Then
            MsgBox("حدد كود الاستقبال")
            Return
        End If

        If Not txtTransNum2365Gft.Text.Trim.Length = 11 Then
            MsgBox("ادخل رقم الخط المراد تحويل الهدايا له")
            Return
        End If

        Application.DoEvents()
        If chkStop.Checked Then
            Return
        End If

        ' Unchecking the blank slots keeps both chained handlers from acting on them, since the
        ' transfer's auto mode rechecks only by gift value.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

        If chkStop.Checked Then
            Return
        End If

        ' The chained handlers repeat their own license and port checks, and each one enables the
        ' controls again when it finishes.
        BtnApply36590_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked Then
            Return
        End If
        If Val(txtVCForceMony365.Text) > 0 Then BtnTransGiftAutoSpVal365_Click(sender, e)
        Application.DoEvents()
        If chbeep.Checked Then
            EEmosemove = False
            Do Until EEmosemove
                Beep()
                Application.DoEvents()
            Loop
        End If
    End Sub

    ''' <summary>
    ''' Collects the numbers of checked slots whose number has exactly 11 characters and prints them
    ''' in pairs.
    ''' </summary>
    Private Sub BtnPrint_Click(sender As Object, e As EventArgs) _
        Handles btnPrint.Click

        Dim n As Integer = 0
        ' Dim finumash(6) gives seven elements (0 to 6). Indexes 0 to 5 start as "0", so an odd
        ' count leaves "0" as the partner of the last number.
        Dim finumash(6) As String
        Dim i As Integer

        For i = 0 To 5
            finumash(i) = "0"
        Next

        If MysqlConn.MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        ' Qualifying numbers are packed in slot order into the lowest free index, so a gap between
        ' selected slots leaves no hole in the array.
        If chkCh1.Checked = True And lblNum1.Text.Length = 11 Then
            finumash(n) = lblNum1.Text
            n += 1
        End If
        If chkCh2.Checked = True And lblNum2.Text.Length = 11 Then
            finumash(n) = lblNum2.Text
            n += 1
        End If
        If chkCh3.Checked = True And lblNum3.Text.Length = 11 Then
            finumash(n) = lblNum3.Text
            n += 1
        End If
        If chkCh4.Checked = True And lblNum4.Text.Length = 11 Then
            finumash(n) = lblNum4.Text
            n += 1
        End If
        If chkCh5.Checked = True And lblNum5.Text.Length = 11 Then
            finumash(n) = lblNum5.Text
            n += 1
        End If
        If chkCh6.Checked = True And lblNum6.Text.Length = 11 Then
            finumash(n) = lblNum6.Text
            n += 1
        End If
        If n = 0 Then Return
        ' Walks the numbers two at a time. With n = 3 the steps are i = 0 (indexes 0 and 1) and i
        ' = 2 (index 2 with the "0" at index 3). At most six numbers exist, so i + 1 never goes
        ' past index 5.
        For i = 0 To n - 1 Step 2
            ' With ck2x1 checked, each pair goes to one call with the second number first.
            ' Otherwise each number of the pair, including a "0" partner, is printed by its own
            ' call.
            If ck2x1.Checked Then
                CreatPrintCodeDIVTSPLDLL(finumash(i + 1), finumash(i))
            Else
                CreatPrintCodeDIVTSPLDLL_2in1(finumash(i))
                CreatPrintCodeDIVTSPLDLL_2in1(finumash(i + 1))
            End If
        Next

        lblProgress.Text = "تم الطباعة "
    End Sub

End Class
