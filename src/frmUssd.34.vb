Imports System.Data.SqlClient
Imports System.Threading.Thread
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Dim TransPortNumber As Integer
    Dim EEmosemove As Boolean

    Private Sub BtnAutoVC_Hez_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoVC_Hez.Click
        Dim LoopX As Integer = 0

        ' Wallet-to-wallet transfer needs licence level 6 or higher. The 365 functions below need
        ' level 7.
        If MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If (lblPort1.Text.Trim.Length = 0) Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Val reads only the leading digits and gives 0 for text that is not a number. Blank or
        ' non-numeric input is therefore refused, as is any amount under 5.
        If (Val(txtMonyMn.Text) < 5) Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        If Not (txtCashNextMaster.Text.Trim.Length = 11) Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If
        If Not (txtTransNum2.Text.Trim.Length = 11) And Not chkChargeOnSame.Checked Then
            MsgBox("ادخل رقم الخط المراد تحويل الهدايا له")
            Exit Sub
        End If
        If chkChargeOnSame.Checked Then
            Dim r As Integer = MsgBox("هل تريد شحن الهدايا على نفس خط الكاش", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            ' MsgBox returns 7 (No) when the operator declines charging gifts on the cash line
            ' itself.
            If r = 7 Then Exit Sub
        End If

        ' Pumping messages here lets a click on chkStop register before any modem work begins.
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub

        ' A line whose number label is empty is unticked, so no pass sends to it or from it.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False
        ' reset Gift amounts

        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        lblGiftV1.Text = "0"
        lblGiftV2.Text = "0"
        lblGiftV3.Text = "0"
        lblGiftV4.Text = "0"
        lblGiftV5.Text = "0"
        lblGiftV6.Text = "0"

        TransPortNumber = 2

        If chkStop.Checked = True Then Exit Sub
        ClearCadsLocs()
        ArrangVClinesCon()
        If chkSqn.Checked = True Then ArrangVCsequnce()
        btnDeSA_Click(sender, e)
        ' Port 1 is ticked after btnDeSA_Click so that it always joins the first pass.
        chkCh1.Checked = True

ReStartVelocash:
        LoopX = LoopX + 1
        If chkStop.Checked = True Then GoTo AtBottom
        lblProgress.Text = "تحويل فودافون كاش "
        If chkCh1.Checked = True Then
            If lblNum2.Text.Trim <> "" And chkCh1.Checked = True And TransPortNumber = 2 Then
                ' Ports are reset on passes 4, 8, 12 and 15: the VC reset on pass 4, the general
                ' reset on the others. Every port block below uses the same schedule.
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, lblNum2.Text, chkCh2, 1)
                If chkCh2.Checked = True Then TransPortNumber += 1

            ElseIf lblNum3.Text.Trim <> "" And chkCh1.Checked = True And TransPortNumber = 3 Then
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, lblNum3.Text, chkCh3, 1)
                If chkCh3.Checked = True Then TransPortNumber += 1

            ElseIf lblNum4.Text.Trim <> "" And chkCh1.Checked = True And TransPortNumber = 4 Then
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, lblNum4.Text, chkCh4, 1)
                If chkCh4.Checked = True Then TransPortNumber += 1

            ElseIf lblNum5.Text.Trim <> "" And chkCh1.Checked = True And TransPortNumber = 5 Then
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, lblNum5.Text, chkCh5, 1)
                If chkCh5.Checked = True Then TransPortNumber += 1

            ElseIf lblNum6.Text.Trim <> "" And chkCh1.Checked = True And TransPortNumber = 6 Then
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, lblNum6.Text, chkCh6, 1)
                If chkCh6.Checked = True Then TransPortNumber += 1
                Application.DoEvents()
            ElseIf chkCh1.Checked = True And TransPortNumber >= 3 Then
                If LoopX = 4 Then ResetUssdCodeVC(lblPort1)
                If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort1)
                ApplyUssdCodeVC_Mex(lblPort1, txtCashNextMaster.Text, cknull, 1)
                Application.DoEvents()
            Else
            End If
            ' The run ends early once the operator stops it or every line checkbox is cleared. The
            ' same test repeats after each port.
            If chkStop.Checked Then GoTo AtBottom
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo AtBottom
        End If

        If chkCh2.Checked Then
            If LoopX = 4 Then ResetUssdCodeVC(lblPort2)
            If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort2)
            ApplyUssdCodeVC_Mex(lblPort2, lblNum1.Text, chkCh1, 1)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If chkStop.Checked Then GoTo AtBottom

        If chkCh3.Checked Then
            If LoopX = 4 Then ResetUssdCodeVC(lblPort3)
            If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort3)
            ApplyUssdCodeVC_Mex(lblPort3, lblNum1.Text, chkCh1, 1)
            Application.DoEvents()
        End If
        If chkStop.Checked Then GoTo AtBottom
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo AtBottom
        Application.DoEvents()

        If chkCh4.Checked Then
            If LoopX = 4 Then ResetUssdCodeVC(lblPort4)
            If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort4)
            ApplyUssdCodeVC_Mex(lblPort4, lblNum1.Text, chkCh1, 1)
            Application.DoEvents()
        End If
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo AtBottom
        If chkStop.Checked Then GoTo AtBottom
        Application.DoEvents()

        If chkCh5.Checked Then
            If LoopX = 4 Then ResetUssdCodeVC(lblPort5)
            If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort5)
            ApplyUssdCodeVC_Mex(lblPort5, lblNum1.Text, chkCh1, 1)
            Application.DoEvents()
        End If
        If chkStop.Checked Then GoTo AtBottom

        If chkCh6.Checked Then
            If LoopX = 4 Then ResetUssdCodeVC(lblPort6)
            If LoopX = 8 Or LoopX = 12 Or LoopX = 15 Then ResetUssdCode(lblPort6)
            ApplyUssdCodeVC_Mex(lblPort6, lblNum1.Text, chkCh1, 1)
            Application.DoEvents()
        End If
        Application.DoEvents()
        If chkStop.Checked Then GoTo AtBottom
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo AtBottom
        ' LoopX is checked after it is incremented, so there are at most 26 passes.
        If LoopX > 25 Then GoTo AtBottom

        GoTo ReStartVelocash
AtBottom:
        Application.DoEvents()
        ' Gift balances are read only after the transfer passes end, whether they ended by
        ' finishing, by the pass cap, or by every line clearing.
        btnSA_Click(sender, e)
        Application.DoEvents()
        btnRun02_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        Application.DoEvents()
        ' Only lines holding a gift balance of at least 1 stay ticked for the gift transfer that
        ' follows.
        If Val(lblGifts01.Text) >= 1 Then chkCh1.Checked = True Else chkCh1.Checked = False
        If Val(lblGifts02.Text) >= 1 Then chkCh2.Checked = True Else chkCh2.Checked = False
        If Val(lblGifts03.Text) >= 1 Then chkCh3.Checked = True Else chkCh3.Checked = False
        If Val(lblGifts04.Text) >= 1 Then chkCh4.Checked = True Else chkCh4.Checked = False
        If Val(lblGifts05.Text) >= 1 Then chkCh5.Checked = True Else chkCh5.Checked = False
        If Val(lblGifts06.Text) >= 1 Then chkCh6.Checked = True Else chkCh6.Checked = False
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        Application.DoEvents()
        BtnTransGiftAuto_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        If chkTransferAllNormalVoda.Checked = True Then
            btnSA_Click(sender, e)
            Application.DoEvents()
            BtnTransGiftAutoNorm_Click(sender, e)
            Application.DoEvents()
            If chkStop.Checked = True Then Exit Sub
        End If
        lblMain.Text = txtCashNextMaster.Text
        txtCashNextMaster.Text = ""

        Application.DoEvents()
        Application.DoEvents()

        ' This beep loop ends only when EEmosemove turns True in another handler while DoEvents
        ' pumps messages. Nothing inside the loop sets it.
        If chbeep.Checked = True Then
            EEmosemove = False
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While

        End If
        txtCashNextMaster.Focus()
    End Sub
    Private Sub lblPort1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort1.MouseDoubleClick


        lblNum1.Text = ""

    End Sub
    Private Sub lblPort2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort2.MouseDoubleClick


        lblNum2.Text = ""

    End Sub
    Private Sub lblPort3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort3.MouseDoubleClick


        lblNum3.Text = ""

    End Sub
    Private Sub lblPort4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort4.MouseDoubleClick


        lblNum4.Text = ""

    End Sub
    Private Sub lblPort5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort5.MouseDoubleClick


        lblNum5.Text = ""

    End Sub
    Private Sub lblPort6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblPort6.MouseDoubleClick


        lblNum6.Text = ""

    End Sub
    ''' <summary>
    ''' The chosen printer's name is stored as text. cmbPrinter is a TextBox.
    ''' </summary>
    Private Sub btnPrinter_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPrinter.Click
        Dim ff As New PrintDialog
        ff.PrinterSettings = New System.Drawing.Printing.PrinterSettings
        If ff.ShowDialog = Windows.Forms.DialogResult.OK Then cmbPrinter.Text = ff.PrinterSettings.PrinterName
    End Sub
    ''' <summary>
    ''' Double-clicking a gift total restarts the modem on that row's port.
    ''' </summary>
    Private Sub lblGifttotal1_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal1.DoubleClick
        RestartModem(lblPort1.Text)
    End Sub
    ''' <summary>
    ''' This applies the 365 bundle on the lines through SetUssdOrderVc365Baka. The red label and
    ''' disabled controls mark the run in progress.
    ''' </summary>
    Private Sub BtnApply365Bakat_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply365Bakat.Click

        If MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If (lblPort1.Text.Trim.Length = 0) Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "**365\Baka**"
        DisableCntl()
        Application.DoEvents()
        SetUssdOrderVc365Baka()
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
        Application.DoEvents()
        If chbeep.Checked = True Then
            EEmosemove = False
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While
        End If

    End Sub

    Private Sub BtnTransGiftAutoNorm365_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransGiftAutoNorm365.Click
        ' Any error is skipped and execution continues with the next statement, so a failed modem
        ' call does not stop the loop.
        On Error Resume Next

        Dim myWatch1 As Stopwatch = New Stopwatch()
        Dim LoopX As Integer = 0
        ' The selection is saved because it is restored at the start of every outer round, undoing
        ' any unticking done during earlier passes.
        Dim SavedCh1 As Boolean = chkCh1.Checked
        Dim SavedCh2 As Boolean = chkCh2.Checked
        Dim SavedCh3 As Boolean = chkCh3.Checked
        Dim SavedCh4 As Boolean = chkCh4.Checked
        Dim SavedCh5 As Boolean = chkCh5.Checked
        Dim SavedCh6 As Boolean = chkCh6.Checked
        If MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If (lblPort1.Text.Trim.Length = 0) Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Not (txtTransNum2365_n.Text.Trim.Length = 11) Then
            MsgBox("حدد رقم لسحب الرصيد الية")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        DisableCntl()
        ClearCadsLocs()
        ' txtLoopSSD365_2 counts outer rounds, and the run repeats while that count is below
        ' txtLoopFSD365_2. With 3, rounds 1, 2 and 3 run. With a blank or 0 limit, exactly one
        ' round runs.
        txtLoopSSD365_2.Text = "0"
StartGiftTransfer:
        txtLoopSSD365_2.Text = Val(txtLoopSSD365_2.Text) + 1
        chkCh1.Checked = SavedCh1
        chkCh2.Checked = SavedCh2
        chkCh3.Checked = SavedCh3
        chkCh4.Checked = SavedCh4
        chkCh5.Checked = SavedCh5
        chkCh6.Checked = SavedCh6
Part01:
        ' Each inner pass starts from ReSetUssdOrder before balances are moved.
        ReSetUssdOrder()
        lblProgress.Text = "سحب رصيد فودافون عادى "
        LoopX += 1
        If chkStop.Checked Then
            GoTo EndSetbotton
        End If
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo EndSetbotton
        Application.DoEvents()
        If chkCh1.Checked Then
            TransferAllVodaNormBal365(lblPort1)
        End If
        If chkStop.Checked Then
            GoTo EndSetbotton
        End If
        Application.DoEvents()
        If chkCh2.Checked Then
            TransferAllVodaNormBal365(lblPort2)
        End If
        If chkStop.Checked Then GoTo EndSetbotton
        Application.DoEvents()
        If chkCh3.Checked Then
            TransferAllVodaNormBal365(lblPort3)
        End If

        If chkStop.Checked Then GoTo EndSetbotton
        Application.DoEvents()
        If chkCh4.Checked Then
            TransferAllVodaNormBal365(lblPort4)
        End If

        If chkStop.Checked Then GoTo EndSetbotton
        Application.DoEvents()
        If chkCh5.Checked Then
            TransferAllVodaNormBal365(lblPort5)
        End If
        If chkStop.Checked Then GoTo EndSetbotton
        Application.DoEvents()
        If chkCh6.Checked Then
            TransferAllVodaNormBal365(lblPort6)
        End If

        ' LoopX is not reset between outer rounds. Once the first 36 passes are spent, each later
        ' round runs a single pass.
        If LoopX > 35 Then GoTo EndSetbotton
        GoTo Part01

EndSetbotton:
        Application.DoEvents()
        If Val(txtLoopSSD365_2.Text) < Val(txtLoopFSD365_2.Text) Then
            ' A stop after the last pass still skips the remaining rounds.
            If chkStop.Checked Then GoTo OutOfLOOP Else GoTo StartGiftTransfer
        End If
OutOfLOOP:
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub BtnApply36590_f_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnApply36590_f.Click
        ' Errors are skipped silently, as in the other 365 handler.
        On Error Resume Next
        If MainProgLic < 7 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If (lblPort1.Text.Trim.Length = 0) Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        DisableCntl()
        ' txtLoopSSD365_f counts rounds up to txtLoopFSD365_f. At least one round always runs.
        txtLoopSSD365_f.Text = "0"
StartGiftTransfer:
        txtLoopSSD365_f.Text = Val(txtLoopSSD365_f.Text) + 1
RStartVelocash:
        ' Sleep holds the UI thread for 800 ms before each round, so chkStop is only seen between
        ' rounds.
        Sleep(800)
        SetUssdOrder(txtGetgft365_f)
        If chkStop.Checked Then GoTo OutOfLOOP

EndSetbotton:
        Application.DoEvents()
        If Val(txtLoopSSD365_f.Text) < Val(txtLoopFSD365_f.Text) Then
            If chkStop.Checked Then
                GoTo OutOfLOOP
            Else
                GoTo StartGiftTransfer
            End If
        End If
OutOfLOOP:
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' SetUssdOrderTarfehy is given txtUssd and runs for every port it handles. Errors are skipped.
    ''' </summary>
    Private Sub BtnDelTarfehy_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnDelTarfehy.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "الغاء الخدمات"
        DisableCntl()
        SetUssdOrderTarfehy(txtUssd)
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    Private Sub lblGifttotal2_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal2.DoubleClick
        RestartModem(lblPort2.Text)
    End Sub
    Private Sub lblGifttotal3_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal3.DoubleClick
        RestartModem(lblPort3.Text)
    End Sub
    ''' <summary>
    ''' This swaps the main and the next master numbers. The next-master box then holds whatever the
    ''' main label showed.
    ''' </summary>
    Private Sub BtnExchangeNN_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnExchangeNN.Click, lblMain.DoubleClick
        Dim XX As String = lblMain.Text
        lblMain.Text = txtCashNextMaster.Text
        txtCashNextMaster.Text = XX
    End Sub
    ''' <summary>
    ''' *9# is sent to each ticked port that has a port name, and each reply goes to that row's
    ''' return box. Port 1 has its pending reply read first.
    ''' </summary>
    Private Sub BtnChkNewSims_Click(sender As Object, e As EventArgs) Handles btnChkNewSims.Click
        Dim UU As String = "*9#"
        lblProgress.Text = "اختبار محفظة"
        lblProgress.BackColor = Color.Red
        DisableCntl()
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ReadUssdReturn(lblPort1, txtRet01, lblNum1)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdCodesPC(lblPort1, UU, txtRet01, lblNum1)
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdCodesPC(lblPort2, UU, txtRet02, lblNum2)
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdCodesPC(lblPort3, UU, txtRet03, lblNum3)
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdCodesPC(lblPort4, UU, txtRet04, lblNum4)
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdCodesPC(lblPort5, UU, txtRet05, lblNum5)
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdCodesPC(lblPort6, UU, txtRet06, lblNum6)
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Only a line with an 11-character number can be toggled. Any other line is always unticked.
    ''' </summary>
    Private Sub BtnInvertSelection_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnInvertSelection.Click
        If lblNum1.Text.Length = 11 Then chkCh1.Checked = Not chkCh1.Checked Else chkCh1.Checked = False
        If lblNum2.Text.Length = 11 Then chkCh2.Checked = Not chkCh2.Checked Else chkCh2.Checked = False
        If lblNum3.Text.Length = 11 Then chkCh3.Checked = Not chkCh3.Checked Else chkCh3.Checked = False
        If lblNum4.Text.Length = 11 Then chkCh4.Checked = Not chkCh4.Checked Else chkCh4.Checked = False
        If lblNum5.Text.Length = 11 Then chkCh5.Checked = Not chkCh5.Checked Else chkCh5.Checked = False
        If lblNum6.Text.Length = 11 Then chkCh6.Checked = Not chkCh6.Checked Else chkCh6.Checked = False

    End Sub

    Private Sub lblGifttotal4_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal4.DoubleClick
        RestartModem(lblPort4.Text)
    End Sub

    ''' <summary>
    ''' The clicked label's own text becomes the forced amount. sender.text is late-bound and needs
    ''' Option Strict Off.
    ''' </summary>
    Private Sub lbl05_Click(sender As Object, e As EventArgs) Handles lbl05.Click, lbl10.Click, lbl20.Click, lbl30.Click, lbl50.Click, lbl100.Click
        txtVCForceMony.Text = sender.text
    End Sub
End Class
