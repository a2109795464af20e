Imports System.IO
Imports System.Reflection

'The handlers written for events that had none, each clicked on the form.
<TestFixture>
Public Class HandlersTests
    'Modems with these reply scripts ("|" for a TAB); line k on modem k as Run leaves it: port,
    'Vodafone colour, number 0100000000k, ticked.
    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60202000000000" & (n + 1)).ToArray, scripts.Select(Function(s) s.Replace("|", vbTab)).ToArray)
    End Function

    Private Function Lines(ByVal m As Modems, ByVal count As Integer, ByVal licence As Integer) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 1 To 6
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = k <= count
            If k > count Then Continue For
            f.Controls.Find("lblPort" & k, True)(0).Text = m.Port(k - 1)
            f.Controls.Find("lblPort" & k, True)(0).ForeColor = Color.Red
            f.Controls.Find("lblNum" & k, True)(0).Text = "0100000000" & k
        Next
        f.txtPass.Text = "606060"
        Return f
    End Function

    Private Sub Raise(ByVal c As Control, ByVal handler As String, ByVal e As EventArgs)
        c.GetType().GetMethod(handler, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, New Object() {e})
    End Sub

    <Test>
    Public Sub PowerBoxesSendTheirCodesAndReplyBy()
        Using m = Sims("*1*2#|1 Power" & vbLf & "*1*2#>1|Power on" & vbLf & "*1*15*0#|Power off")
            Dim f = Lines(m, 1, 100)
            f.txtLoopFVCP.Text = "2"
            Helpers.Click(f.btnRunPower)
            f.txtReplyPower.Text = "1"
            Helpers.Click(f.Button2)
            Helpers.Click(f.btnRunPowe2)
            Assert.That(m.Log(0), Does.Match("\[\*1\*2#][\s\S]*\[\*1\*2#][\s\S]*\[1][\s\S]*\[\*1\*15\*0#]"))
            Assert.That(f.txtRet01.Text, Does.Contain("Power on").And.Contain("Power off"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PowerGiftTransferUsesThePowerBoxes()
        Using m = Sims("*7000*3*01000000009*5#|ادخل الرقم السري" & vbLf & "*7000*3*01000000009*5#>606060|تم شحن 5")
            Dim f = Lines(m, 1, 100)
            f.txtTransNum.Text = "01000000008" : f.txtTotalTransVal.Text = "7"
            f.txtTransNumP.Text = "01000000009" : f.txtTransMoneyP.Text = "5" : f.txtwait.Text = "500"
            Helpers.Click(f.btnTransValP)
            Assert.That(m.Log(0), Does.Contain("[*7000*3*01000000009*5#]").And.Contain("[606060]"))
            Assert.That({f.txtTotalTransValP.Text, f.txtTransNum.Text, f.txtTotalTransVal.Text}, Iz.EqualTo({"3.5", "01000000008", "7"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PowerListIsLoadedAndSentToAsTheAutoRunSends()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values (@p0, @p1)", "01011111111", 78)
        Using m = Sims("*9*7*01011111111*10#|ادخل الرقم السري" & vbLf & "*9*7*01011111111*10#>606060|تم تحويل 10")
            Dim f = Lines(m, 1, 7)
            f.txtEnumsVCP.Text = "78"
            Helpers.Click(f.btnNextItemsP)
            f.txtWorkID.Text = "78" : f.txtMoney.Text = "10" : f.chkGetgift.Checked = False : f.txtTransNumP.Text = "01000000009" : f.txtTransMoneyP.Text = "5"
            Helpers.Click(f.btnAutoSendPower)
            db.DatabaseCommand("delete from vcnums where enums = @p0", 78)
            db.DatabaseCommand("delete from vcnumsrun where mobnum2 = @p0", "01000000001")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01011111111*10#]").And.Contain("[606060]"))
            Assert.That({f.lstNumbersP.Items.Count, f.lstNumbers.Items.Count, Val(f.txtQtyDoneP.Text)}, Iz.EqualTo({1, 0, 1}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalBalanceReadsStarSixtyIntoTheTickedLines()
        Using m = Sims("*60#|رصيدك الاساسي 27.5 جنيه|0", "*60#|رصيدك الاساسي 3 جنيه|0")
            Dim f = Lines(m, 2, 100)
            f.chkCh2.Checked = False : f.lblBal2.Text = "5"
            Helpers.Click(f.btnGetVodaBal)
            Helpers.LocalDb().DatabaseCommand("delete from numsBal where mobnum in (@p0, @p1)", "01000000001", "01000000002")
            Assert.That(m.Log(0), Does.Contain("[*60#]"))
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"27.5", "5"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalCreditTransferConfirmsStar868()
        Using m = Sims("*868*2*01000000009*10#|لتأكيد تحويل 10" & vbLf & "*868*2*01000000009*10#>1|تم تحويل الرصيد بنجاح")
            Dim f = Lines(m, 1, 100)
            f.txtTransNum.Text = "01000000009" : f.txtTransMoney.Text = "10"
            Helpers.Click(f.btnVodaTrans)
            Assert.That(m.Log(0), Does.Match("\[\*868\*2\*01000000009\*10#][\s\S]*\[1]"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub WholeCashSendsTheBalanceLessTwoToTheTarget()
        Using m = Sims("*9*7*01000000009*50#|ادخل الرقم السري" & vbLf & "*9*7*01000000009*50#>606060|تم تحويل 50", "", "")
            Dim f = Lines(m, 3, 100)
            f.lblBal1.Text = "52.5" : f.lblCard1.Text = "01000000009"
            ' Line 2 is under 10 and line 3 is disabled (white port): nothing is sent on them, and
            ' the click returns.
            f.lblBal2.Text = "8" : f.lblCard2.Text = "01000000009"
            f.lblBal3.Text = "20" : f.lblCard3.Text = "01000000009" : f.lblPort3.ForeColor = Color.White
            Helpers.Click(f.btnTransAllMony)
            Helpers.LocalDb().DatabaseCommand("delete from numsBal where mobnum like @p0", "0100000000_")
            Assert.That(m.Log(0), Does.Match("\[\*9\*7\*01000000009\*50#][\s\S]*\[606060]"))
            Assert.That({m.Log(1), m.Log(2), f.lblProgress.Text}, Iz.EqualTo({"", "", "OK"}))
            f.Hide()
        End Using
    End Sub

    'The sources give CashBack to Cash no code of its own: it runs *777*111# and takes its
    '"100% كاش باك" entry.
    <Test>
    Public Sub CashBackToCashTakesTheHundredPercentEntry()
        Using m = Sims("*777*111#|1: 100% كاش باك\n2: N/A" & vbLf & "*777*111#>1|جاري تنفيذ طلبكم")
            Dim f = Lines(m, 1, 11)
            Helpers.Click(f.btnECConvertTocash)
            Assert.That(m.Log(0), Does.Match("\[\*777\*111#][\s\S]*\[1]"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PrintOutsidePrintsBothBoxesOnOneLabel()
        Dim printer = Path.GetTempFileName()
        Dim f = Helpers.OpenForm(100)
        f.cmbPrinter.Text = printer
        f.txtPrintOut1.Text = "01000000001" : f.txtPrintOut2.Text = "01000000002"
        Helpers.Click(f.btnPrintOUT)
        Dim tspl = File.ReadAllText(printer)
        File.Delete(printer)
        Assert.That(tspl, Does.Match("BARCODE [^\n]*""01000000001""[\s\S]*BARCODE [^\n]*""01000000002""[\s\S]*PRINT 1,1"))
        f.Hide()
    End Sub

    <Test>
    Public Sub UpAndDwnTickOneHalfByTheNumberRule()
        Dim f = Helpers.OpenForm(100)
        Dim nums = {f.lblNum1, f.lblNum2, f.lblNum3, f.lblNum4, f.lblNum5, f.lblNum6}
        Dim checks = {f.chkCh1, f.chkCh2, f.chkCh3, f.chkCh4, f.chkCh5, f.chkCh6}
        For n = 0 To 5
            nums(n).Text = If(n = 1 Or n = 4, "0100", "0100000000" & n)
        Next
        Helpers.Click(f.btnUp)
        Assert.That(checks.Select(Function(c) c.Checked), Iz.EqualTo({True, False, True, False, False, False}))
        Helpers.Click(f.btnSADwn)
        Assert.That(checks.Select(Function(c) c.Checked), Iz.EqualTo({False, False, False, True, False, True}))
        f.Hide()
    End Sub

    <Test>
    Public Sub WithdrawalNumbersBecomeTheTargetsOneOrAll()
        Dim f = Helpers.OpenForm(100)
        Dim sp = {f.txtSpNum1, f.txtSpNum2, f.txtSpNum3, f.txtSpNum4, f.txtSpNum5, f.txtSpNum6}
        Dim cards = {f.lblCard1, f.lblCard2, f.lblCard3, f.lblCard4, f.lblCard5, f.lblCard6}
        For n = 0 To 5
            sp(n).Text = "0110000000" & n : cards(n).Text = ""
        Next
        Raise(f.txtSpNum3, "OnDoubleClick", EventArgs.Empty)
        Assert.That(cards.Select(Function(c) c.Text), Iz.EqualTo({"", "", "01100000002", "", "", ""}))
        Helpers.Click(f.btnCopyAll)
        Assert.That(cards.Select(Function(c) c.Text), Iz.EqualTo(sp.Select(Function(t) t.Text)))
        f.Hide()
    End Sub

    <Test>
    Public Sub RobotNumberTakesDigitsAndEnterAddsIt()
        Dim f = Helpers.OpenForm(100)
        Dim letter As New KeyPressEventArgs("x"c)
        Raise(f.txtNumberToAddinRobot, "OnKeyPress", letter)
        f.txtWebSign.Text = "ADD" : f.txtNumberToAddinRobot.Text = "01099999999"
        Helpers.KeyPress(f.txtNumberToAddinRobot, Chr(13))
        Dim rows = Helpers.Remote("select websign from drv_nums where mob_number = @p0", "01099999999")
        Helpers.Remote("delete from drv_nums where mob_number = @p0", "01099999999")
        Assert.That({AscW(letter.KeyChar) & "", rows.Rows.Count & "", rows.Rows(0)(0), f.txtNumberToAddinRobot.Text}, Iz.EqualTo({"0", "1", "ADD", ""}))
        f.Hide()
    End Sub

    <Test>
    Public Sub ConditionalRunUsesTheVFDecBoxesAndPromotesItsNextMain()
        Dim done = "|تم تحويل 100 جنيه"
        Using m = Sims("*9*7*01000000002*100#" & done & vbLf & "*9*7*01000000009*100#" & done, "*9*7*01000000009*100#" & done)
            Dim f = Lines(m, 2, 100)
            f.lblMain.Text = "01000000002" : f.txtMonyMn.Text = "7" : f.chkGetgift.Checked = False : f.chkChargeOnSame.Checked = False
            f.lblMainCon.Text = "01000000001" : f.txtMonyMnCon.Text = "100" : f.txtCashNextMasterCon.Text = "01000000009" : f.txtTransNum2Con.Text = "01000000008"
            Helpers.Click(f.btnAutoVCnormCon)
            Helpers.Remote("delete from drv_transfer where mob_number like @p0", "0100000000_")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01000000002*100#]"))
            Assert.That(m.Log(1), Does.Contain("[*9*7*01000000009*100#]"))
            Assert.That(f.txtArrayOut.Text, Does.Contain(">> 01000000002").And.Contain(">> 01000000009"))
            Assert.That({f.lblMainCon.Text, f.txtCashNextMasterCon.Text, f.lblMain.Text, f.txtMonyMn.Text}, Iz.EqualTo({"01000000009", "", "01000000002", "7"}))
            f.Hide()
        End Using
    End Sub
End Class
