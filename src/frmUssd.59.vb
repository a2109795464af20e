Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Private Sub Button2_Click(sender As Object, e As EventArgs) Handles Button2.Click
        On Error Resume Next

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Reply By  " & txtReplyPower.Text
        DisableCntl()
        SetUssdOrderByX(txtReplyPower)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' VFPower's two USSD boxes, each sent as box 1 is: txtLoopFVCP times, at least once, a
    ''' second apart, the count shown in txtLoopSVCP.
    ''' </summary>
    Private Sub btnRunPower_Click(sender As Object, e As EventArgs) Handles btnRunPower.Click, btnRunPowe2.Click
        On Error Resume Next
        Dim UssdBox As TextBox = If(sender Is btnRunPowe2, txtUssdP2, txtUssdP1)
        If UssdBox.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply " & UssdBox.Text
        DisableCntl()

        txtLoopSVCP.Text = "0"
        Do
            txtLoopSVCP.Text = Val(txtLoopSVCP.Text) + 1
            Thread.Sleep(1000)
            SetUssdOrder(UssdBox)
            Application.DoEvents()
        Loop While Val(txtLoopSVCP.Text) < Val(txtLoopFVCP.Text)
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnNextItemsP_Click(sender As Object, e As EventArgs) Handles btnNextItemsP.Click
        lblCard1.Text = "" : lblCard2.Text = "" : lblCard3.Text = "" : lblCard4.Text = "" : lblCard5.Text = "" : lblCard6.Text = ""
        txtQtyDoneP.Text = "0"
        fillBoxsWithCardsVCP1()
    End Sub

    ''' <summary>
    ''' VFPower's runs are VFOLd's on VFPower's boxes and list: VFOLd's routines read their own, so
    ''' the two sets swap for the run and swap back after it, leaving the counts and totals the
    ''' run made on VFPower and VFOLd's boxes as they were. The work id and the cash amount are
    ''' VFOLd's, as VFPower has none.
    ''' </summary>
    Private Sub btnAutoSendPower_Click(sender As Object, e As EventArgs) Handles btnAutoSendPower.Click, btnTransValP.Click
        SwapPowerBoxes()
        If sender Is btnTransValP Then btnTransVal_Click(sender, e) Else btnRunAuto_Click(sender, e)
        SwapPowerBoxes()
    End Sub

    Private Sub SwapPowerBoxes()
        SwapTexts({txtTransNum, txtTransMoney, txtTotalTransVal, txtLoopSVC, txtLoopFVC, txtQtyDone}, {txtTransNumP, txtTransMoneyP, txtTotalTransValP, txtLoopSVCP, txtLoopFVCP, txtQtyDoneP})
        Dim Items() As Object = lstNumbers.Items.Cast(Of Object).ToArray()
        lstNumbers.Items.Clear() : lstNumbers.Items.AddRange(lstNumbersP.Items.Cast(Of Object).ToArray())
        lstNumbersP.Items.Clear() : lstNumbersP.Items.AddRange(Items)
    End Sub

    'Swaps the texts of the boxes in a with those of the boxes at the same places in b.
    Private Sub SwapTexts(ByVal a() As Control, ByVal b() As Control)
        Dim Tmp As String
        For n = 0 To a.Length - 1
            Tmp = a(n).Text : a(n).Text = b(n).Text : b(n).Text = Tmp
        Next
    End Sub

    ''' <summary>
    ''' The group run of the VfC Series on VFDec's boxes, which swap with the ones it reads for the
    ''' run. VFDec's main line (lblMainCon) is the run's main (lblMain) while it runs; the chain
    ''' the lines form is shown in txtArrayOut first. After the run the next main is VFDec's main,
    ''' as the run does with lblMain. Until a run has set it, VFDec's main is the VfC main
    ''' (nothing else sets lblMainCon).
    ''' </summary>
    Private Sub btnAutoVCnormCon_Click(sender As Object, e As EventArgs) Handles btnAutoVCnormCon.Click
        Dim Main As String = lblMain.Text
        Dim Vc() As Control = {txtMonyMn, txtCashNextMaster, txtTransNum2}
        Dim Con() As Control = {txtMonyMnCon, txtCashNextMasterCon, txtTransNum2Con}
        If lblMainCon.Text.Trim = "" Then lblMainCon.Text = Main
        lblMain.Text = lblMainCon.Text
        ArrangVClinesCon()
        SetTransChart()
        SwapTexts(Vc, Con)
        BtnAutoVCnorm_Click(sender, e)
        lblMainCon.Text = lblMain.Text : lblMain.Text = Main
        SwapTexts(Vc, Con)
    End Sub

    ''' <summary>
    ''' The normal (airtime) balance of each ticked line into its balance label; "#" stays where no
    ''' answer came. The "normal balance" buttons of VFsetting, Helping and 365_2 all run it.
    ''' </summary>
    Private Sub btnGetBalNM_Click(sender As Object, e As EventArgs) Handles btnGetBalNM.Click, btnGetVodaBal.Click, btnGetVodaBal365.Click
        If MysqlConn.MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Get Balance"
        DisableCntl()
        Dim Ports() As Label = {lblPort1, lblPort2, lblPort3, lblPort4, lblPort5, lblPort6}
        Dim Nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim Bals() As Label = {lblBal1, lblBal2, lblBal3, lblBal4, lblBal5, lblBal6}
        Dim Checks() As CheckBox = {chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}
        For n = 0 To 5
            If Nums(n).Text.Trim <> "" And Checks(n).Checked Then Bals(n).Text = "#" : Bals(n).Text = GetBalVCReal(Ports(n))
            Application.DoEvents()
        Next
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnVodaTrans_Click(sender As Object, e As EventArgs) Handles btnVodaTrans.Click
        On Error Resume Next
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        If txtTransNum.Text.Trim.Length = 0 Then MsgBox("ادخل رقم الخط") : Exit Sub
        If Val(txtTransMoney.Text) = 0 Then MsgBox("ادخل المبلغ المراد تحويلة") : Exit Sub
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تحويل رصيد عادى"
        DisableCntl()
        SetUssdOrderVcashTraVNorm()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Each ticked line with a target in its lblCard and a read balance of 10 or more sends that
    ''' balance less 2 to it. No work id or amount is asked, as the amount is the balance.
    ''' </summary>
    Private Sub btnTransAllMony_Click(sender As Object, e As EventArgs) Handles btnTransAllMony.Click
        On Error Resume Next
        If MainProgLic < 3 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblCard1.Text = "" And lblCard2.Text = "" And lblCard3.Text = "" And lblCard4.Text = "" And lblCard5.Text = "" And lblCard6.Text = "" Then MsgBox("لم يتم تحديد ارقام للتحويل لها") : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then MsgBox("قم بقراءة المنافذ والخطوط اولا") : Exit Sub
        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "تحويل كامل المبلغ كاش"
        SetUssdOrderVcash_EXAll()
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Prints the two numbers typed in the boxes as the two halves of one label.
    ''' </summary>
    Private Sub btnPrintOUT_Click(sender As Object, e As EventArgs) Handles btnPrintOUT.Click
        CreatPrintCodeDIVTSPLDLL(txtPrintOut1.Text, txtPrintOut2.Text)
        lblProgress.Text = "تم الطباعة "
    End Sub

    ''' <summary>
    ''' UP ticks lines 1 to 3 and Dwn lines 4 to 6, each by btnSA's rule (an 11-character number);
    ''' the other half is unticked.
    ''' </summary>
    Private Sub btnUp_Click(sender As Object, e As EventArgs) Handles btnUp.Click, btnSADwn.Click
        Dim Nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim Checks() As CheckBox = {chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}
        For n = 0 To 5
            Checks(n).Checked = (n < 3) = (sender Is btnUp) And Nums(n).Text.Length = 11
        Next
    End Sub

    ''' <summary>
    ''' The withdrawal numbers become the lines' transfer targets: all six from "copy all", or the
    ''' one double-clicked.
    ''' </summary>
    Private Sub btnCopyAll_Click(sender As Object, e As EventArgs) Handles btnCopyAll.Click, txtSpNum1.DoubleClick, txtSpNum2.DoubleClick, txtSpNum3.DoubleClick, txtSpNum4.DoubleClick, txtSpNum5.DoubleClick, txtSpNum6.DoubleClick
        Dim Sp() As TextBox = {txtSpNum1, txtSpNum2, txtSpNum3, txtSpNum4, txtSpNum5, txtSpNum6}
        Dim Cards() As Label = {lblCard1, lblCard2, lblCard3, lblCard4, lblCard5, lblCard6}
        For n = 0 To 5
            If sender Is btnCopyAll Or sender Is Sp(n) Then Cards(n).Text = Sp(n).Text.Trim
        Next
    End Sub

    Private Sub lblCard1_DoubleClick(sender As Object, e As EventArgs) Handles lblCard1.DoubleClick
        ' As txtOCchargeNum1_DoubleClick: the others are filled only while the second holds at
        ' most one character.
        If lblCard2.Text.Length > 1 Then Exit Sub
        lblCard2.Text = lblCard1.Text
        lblCard3.Text = lblCard1.Text
        lblCard4.Text = lblCard1.Text
        lblCard5.Text = lblCard1.Text
        lblCard6.Text = lblCard1.Text
    End Sub

    Private Sub txtNumberToAddinRobot_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtNumberToAddinRobot.KeyPress
        ' Enter with an 11-digit number adds it to the robot's list (or deletes it, as txtWebSign
        ' says) and empties the box.
        If Asc(e.KeyChar) = 13 And txtNumberToAddinRobot.Text.Trim.Length = 11 Then
            AddToRemoteDB_Number(txtNumberToAddinRobot.Text.Trim)
            txtNumberToAddinRobot.Text = ""
        End If
        ' Only digits and Backspace reach the box.
        If Asc(e.KeyChar) <> Keys.Back Then
            If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then
                e.KeyChar = Chr(0)
            End If
        End If
    End Sub

    ''' <summary>
    ''' The Points tab's main line is the VfC main, as double-clicking a number sets it.
    ''' </summary>
    Private Sub lblMain_TextChanged(sender As Object, e As EventArgs) Handles lblMain.TextChanged
        lblMainPoints.Text = lblMain.Text
    End Sub
End Class
