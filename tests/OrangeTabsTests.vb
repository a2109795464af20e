'The Orange tabs' jobs of issue 16 on stand-in Orange modems. Run reads line k's number
'0120000000k from "#119*1#"; scripts answer Orange Cash's menus with the texts the form looks for.
<TestFixture>
Public Class OrangeTabsTests
    Const Pin = "654321", Other = "01299900009"

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60201000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) "#119*1#" & vbTab & "رقمك 0120000000" & (n + 1) & vbLf & s.Replace("|", vbTab)).ToArray)
    End Function

    'A message box left open would hold the test: it is closed, and its text fails the test.
    Private shown As String = ""
    Private WithEvents Boxes As New Timer With {.Interval = 500, .Enabled = True}
    Private Sub Boxes_Tick(sender As Object, e As EventArgs) Handles Boxes.Tick
        Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
        If box Is Nothing Then Return
        shown &= String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text))
        box.Close()
    End Sub

    <TearDown>
    Public Sub NoMessageBox()
        Dim text = shown
        shown = ""
        Assert.That(text, Iz.Empty)
    End Sub

    Private Function Lines(Optional ByVal licence As Integer = 11) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        f.txtOCPass.Text = Pin
        Helpers.Click(f.btnRefresh)
        Return f
    End Function

    Private Function Topups(ByVal rec As String) As Double()
        Dim rdb As New cdataMysql()
        Dim t = rdb.QueryDatabase("select trans_value from drv_topup where rec_number = '" & rec & "' order by mob_number")
        rdb.DatabaseCommand("delete from drv_topup where rec_number = '" & rec & "'")
        Return t.Rows.Cast(Of DataRow).Select(Function(r) CDbl(r(0))).ToArray
    End Function

    <Test>
    Public Sub CashBalanceFromTheRunLoopShowsEachLinesBalance()
        Using m = Sims("#7115*81*" & Pin & "#|رصيد محفظتك 125.5 جنيه", "#7115*81*" & Pin & "#|رصيد محفظتك 40 جنيه")
            Dim f = Helpers.OpenForm(11)
            MysqlConn.OpenDate = Now
            f.txtOCPass.Text = Pin : f.ckbtnOCGetBal.Checked = True
            Helpers.Click(f.btnRefresh)
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"125.5", "40"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TopUpSendsEachLinesAmountToItsNumberAndRecordsIt()
        Dim code = "#7115*31*" & Pin & "*2*" & Other & "*{0}*1*1#|تم شحن {0} جنيه"
        Using m = Sims(String.Format(code, 30), String.Format(code, 25))
            Dim f = Lines()
            f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = Other : f.txtOCTopValue.Text = "0"
            f.lblGiftV1.Text = "30" : f.lblGiftV2.Text = "25"
            Helpers.Click(f.btnOCTopup)
            Dim rows = Topups(Other)
            Assert.That(m.Log(0), Does.Contain("[#7115*31*" & Pin & "*2*" & Other & "*30*1*1#]"))
            Assert.That(m.Log(1), Does.Contain("[#7115*31*" & Pin & "*2*" & Other & "*25*1*1#]"))
            Assert.That(rows, Iz.EqualTo({30, 25}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TopUpToOneSendsFromEveryLineToTheOneNumber()
        Dim code = "#7115*31*" & Pin & "*2*" & Other & "*20*1*1#|تم شحن 20 جنيه"
        Using m = Sims(code, code)
            Dim f = Lines()
            f.txtOCchargeNumOne.Text = Other : f.txtOCTopValue.Text = "20" : f.txtOCtopupDelay.Text = "0"
            Helpers.Click(f.btnOCTopupOne)
            Assert.That(Topups(Other), Iz.EqualTo({20, 20}))
            Assert.That({f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({False, False}))
            f.Hide()
        End Using
    End Sub

    'The USSD transfer code from Orange Cash's menu, and its confirmation, as a script line.
    Private Function Sends(ByVal rec As String, ByVal value As Integer) As String
        Return "#7115*7*" & rec & "*" & value & "*1*" & Pin & "#|تم تحويل " & value & " جنيه" & vbLf
    End Function

    'The drv_transfer rows to these receivers as "sender>receiver=value", deleted.
    Private Function Transfers(ByVal ParamArray recs() As String) As String()
        Dim rdb As New cdataMysql()
        Dim inList = "('" & String.Join("', '", recs) & "')"
        Dim t = rdb.QueryDatabase("select mob_number, rec_number, trans_value from drv_transfer where rec_number in " & inList & " order by id")
        rdb.DatabaseCommand("delete from drv_transfer where rec_number in " & inList)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}>{1}={2}", r(0), r(1), r(2))).ToArray
    End Function

    <Test>
    Public Sub SameAmountGoesFromEachLineWithABalanceToItsNumber()
        Using m = Sims(Sends(Other, 10), "")
            Dim f = Lines()
            f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = Other : f.txtOCValueSame.Text = "10"
            f.lblBal1.Text = "50" : f.lblBal2.Text = "3"
            Helpers.Click(f.btnOCTransferSame)
            Assert.That(Transfers(Other), Iz.EqualTo({"01200000001>" & Other & "=10"}))
            Assert.That(m.Log(1), Does.Not.Contain("#7115*7*"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AmountLabelsStepsAndCopyHelpers()
        Dim f = Helpers.OpenForm(11)
        Helpers.Click(f.lblOCv20)
        Helpers.Click(f.lblOCvPlus)
        Assert.That(f.txtOCTopValue.Text, Iz.EqualTo("25"))
        Helpers.Click(f.lblOCvsub) : Helpers.Click(f.lblOCvsub)
        Assert.That(f.txtOCTopValue.Text, Iz.EqualTo("15"))
        f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = ""
        f.txtOCchargeNum1.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.txtOCchargeNum1, {EventArgs.Empty})
        Assert.That({f.txtOCchargeNum2.Text, f.txtOCchargeNum6.Text}, Iz.EqualTo({Other, Other}))
        f.lblOCMain.Text = "01200000001" : f.txtOCNextMain.Text = Other
        Helpers.Click(f.btnOCExchange)
        Assert.That({f.lblOCMain.Text, f.txtOCNextMain.Text}, Iz.EqualTo({Other, "01200000001"}))
        f.Hide()
    End Sub

    'Run moves the main line (here line 2) to slot 1; each line passes the amount to the next, the
    'last to the next main, which becomes the main.
    <Test>
    Public Sub ChainFromTheRunLoopHopsFromTheMainToTheNextMain()
        Using m = Sims(Sends("01200000003", 50), Sends("01200000001", 50), Sends(Other, 50))
            Dim f = Helpers.OpenForm(11)
            MysqlConn.OpenDate = Now
            f.txtOCPass.Text = Pin : f.ckbtnOCSeries.Checked = True
            f.lblOCMain.Text = "01200000002" : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "50"
            Helpers.Click(f.btnRefresh)
            Assert.That(Transfers("01200000001", "01200000003", Other), Iz.EqualTo({"01200000002>01200000001=50", "01200000001>01200000003=50", "01200000003>" & Other & "=50"}))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo(Other))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChainPerValueRunsTheChainForEachAmountFromTheSameMain()
        Using m = Sims(Sends("01200000002", 50) & Sends("01200000002", 30), Sends("01200000003", 50) & Sends("01200000003", 30), Sends(Other, 50) & Sends(Other, 30))
            Dim f = Helpers.OpenForm(11)
            MysqlConn.OpenDate = Now
            f.txtOCPass.Text = Pin : f.ckbtnOCSeriesMT.Checked = True
            f.lblOCMain.Text = "01200000001" : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "50" : f.txtOCValueMT1.Text = "50" : f.txtOCValueMT2.Text = "30"
            Helpers.Click(f.btnRefresh)
            Assert.That(Transfers("01200000002", "01200000003", Other).Length, Iz.EqualTo(6))
            Assert.That(m.Log(2), Does.Match("\*50\*1\*[\s\S]*\*30\*1\*"))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo("01200000001"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub MainToAllSendsOnceToEachOtherLine()
        Using m = Sims(Sends("01200000002", 20) & Sends("01200000003", 20), "", "")
            Dim f = Lines()
            f.lblOCMain.Text = "01200000001" : f.txtOCValue.Text = "20"
            Dim t As New Timer With {.Interval = 20000}
            AddHandler t.Tick, Sub() f.chkStop.Checked = True
            t.Start()
            Helpers.Click(f.btnOCFromMasterToAll)
            t.Stop()
            Assert.That(Transfers("01200000002", "01200000003"), Iz.EqualTo({"01200000001>01200000002=20", "01200000001>01200000003=20"}))
            f.Hide()
        End Using
    End Sub

    'The main line (here line 2) sends, whatever slot Run read it into.
    <Test>
    Public Sub MainToNextMainSendsFromTheMainLine()
        Using m = Sims("", Sends(Other, 40))
            Dim f = Lines()
            f.lblOCMain.Text = "01200000002" : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "40"
            Helpers.Click(f.btnOCfromMtoN)
            Assert.That(Transfers(Other), Iz.EqualTo({"01200000002>" & Other & "=40"}))
            f.Hide()
        End Using
    End Sub

    'The form with Run's lines and the Auto boxes named ticked, after Run.
    Private Function RunWith(ByVal ParamArray autos() As String) As frmUssd
        Dim f = Helpers.OpenForm(11)
        MysqlConn.OpenDate = Now
        f.txtOCPass.Text = Pin
        For Each a In autos
            CType(f.Controls.Find(a, True)(0), CheckBox).Checked = True
        Next
        Return f
    End Function

    <Test>
    Public Sub NumberListTakesTheLinesATypedNumberAndABatchAndClears()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values ('01211111111', 7716)")
        Dim f = Helpers.OpenForm(11)
        f.lblNum1.Text = "01200000001" : f.lblNum2.Text = "01200000002" : f.lblOCMMain.Text = "01200000001"
        f.lstOCNumbers.Items.Clear() : f.ckVerifyNumber.Checked = False
        Helpers.KeyPress(f.txtOCNumber, "*"c)
        f.txtOCNumber.Text = Other
        Helpers.KeyPress(f.txtOCNumber, ChrW(13))
        f.txtOCNumber.Text = "7716"
        Helpers.KeyPress(f.txtOCNumber, ChrW(13))
        db.DatabaseCommand("delete from vcnums where enums = 7716")
        Assert.That(f.lstOCNumbers.Items, Iz.EqualTo({"01200000002", Other, "01211111111"}))
        f.lstOCNumbers.SelectedIndex = 0
        Helpers.Click(f.btnDelOnePre)
        Assert.That(f.lblCountPre.Text, Iz.EqualTo("2"))
        Helpers.Click(f.btnClearOC)
        Assert.That({f.lstOCNumbers.Items.Count.ToString, f.lblCountPre.Text}, Iz.EqualTo({"0", "0"}))
        Helpers.Click(f.btnAddNumbersToOC)
        Dim add = Application.OpenForms.OfType(Of frmAddVCNums).Single
        add.Hide()
        f.Hide()
    End Sub

    'The master line tops up each listed number from its wallet with the master PIN; a number not
    'topped up is listed.
    <Test>
    Public Sub MasterTopUpToTheListListsTheNumbersNotToppedUp()
        Dim code = "#7115*31*123456*2*{0}*10*1*1#|{1}" & vbLf
        Using m = Sims(String.Format(code, Other, "تم شحن 10 جنيه") & String.Format(code, "01211111111", "رصيدك لا يكفي لشحن 10 جنيه"))
            Dim f = Lines()
            f.txtOCPassMaster.Text = "123456" : f.lblOCMMain.Text = "01200000001" : f.txtTopUpOrangeValue.Text = "10" : f.txtOCtopupDelayM.Text = "0"
            f.lstOCNumbers.Items.AddRange({Other, "01211111111"})
            Helpers.Click(f.btnOCTopUpMulti)
            Assert.That(Topups(Other), Iz.EqualTo({10}))
            Assert.That(f.txtRet02.Text.Trim, Iz.EqualTo("01211111111"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub HawaTopUpSendsTheRawCodeForEachWholeNumber()
        Using m = Sims("#106*1*" & Other & "*10*1*1*1234#|طلبك تحت التنفيذ")
            Dim f = Lines()
            f.txtOTyrPass.Text = "1234" : f.txtTopUpOrangeValue.Text = "10"
            f.lstOCNumbers.Items.AddRange({Other, "0121111"})
            Helpers.Click(f.btnTayerCharge)
            Assert.That(f.txtRet01.Text, Does.Contain(Other & " Done").And.Contain("Error 0121111"))
            Assert.That(f.lblOCDone.Text, Iz.EqualTo("2"))
            f.Hide()
        End Using
    End Sub

    'The master (line 1) withdraws line 2's balance less its fee through the agent menu; then line
    '2 confirms the withdrawal with its PIN.
    <Test>
    Public Sub MasterWithdrawsFromALineAndTheLineConfirms()
        Dim p = "#114*1#>123456>2>01200000002"
        Dim master = "#114*1#|ادخل الرقم السري" & vbLf & "#114*1#>123456|1: ايداع 2: سحب" & vbLf & "#114*1#>123456>2|ادخل رقم العميل" & vbLf &
            p & "|ادخل المبلغ من محفظة العميل" & vbLf & p & ">195|ستقوم بسحب مبلغ 195 جنيه 1: تأكيد" & vbLf & p & ">195>1|عملية السحب بدأت"
        Dim line = "#7115#|لديك عملية سحب بمبلغ 195 جنيه 1: قبول" & vbLf & "#7115#>1|ادخل الرقم السري لتأكيد العملية" & vbLf & "#7115#>1>" & Pin & "|الرقم السري صحيح"
        Using m = Sims(master, line)
            Dim f = Lines()
            f.txtOCPassMaster.Text = "123456" : f.lblOCMMain.Text = "01200000001" : f.lblBal2.Text = "200" : f.txtOCInput.Text = ""
            Helpers.Click(f.btnOCMSeriesInput)
            Assert.That(f.txtRet01.Text, Does.Contain("عملية السحب بدأت"))
            Helpers.Click(f.btnOCMSerieAcceptInput)
            Assert.That(m.Log(1), Does.Contain("[#7115#]").And.Contain("[" & Pin & "]"))
            Assert.That(f.txtRet02.Text, Does.Contain("الرقم السري صحيح"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AcceptFromTheRunLoopAcceptsTheDepositOnTheLinesButTheMaster()
        Dim line = "#7115#|لديك عملية ايداع بمبلغ 50 جنيه 1: قبول" & vbLf & "#7115#>1|ادخل الرقم السري" & vbLf & "#7115#>1>" & Pin & "|تم الايداع بنجاح"
        Using m = Sims("", line)
            Dim f = RunWith("ckbtnOCMSerieAccept")
            f.lblOCMMain.Text = "01200000001"
            Helpers.Click(f.btnRefresh)
            Assert.That(f.txtRet02.Text, Does.Contain("تم الايداع بنجاح"))
            Assert.That(m.Log(0), Does.Not.Contain("#7115#"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OffersCheckAndFreeTransferFromTheRunLoopShowTheReplies()
        Using m = Sims("#012*5#|اودع ب100 جنية واكسب 20 جنية كاش باك هدية" & vbLf & "#770#|تم الاشتراك في عرض التحويل المجاني")
            Dim f = RunWith("ckbtnOCGiftsCheck", "ckbtnOCFreeTransfer")
            Helpers.Click(f.btnRefresh)
            Assert.That(f.txtRet01.Text, Does.Contain("اكسب 20 جنية").And.Contain("التحويل المجاني"))
            Assert.That(f.txtRet01.ForeColor, Iz.EqualTo(Color.Red))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OffersMenuFromTheRunLoopWalksThePagesToTheMainMenu()
        Using m = Sims("#365#|عروض اورنج كاش" & vbLf & "#365#>5|1: اودع  ب150 جنية\n2:التالى" & vbLf & "#365#>5>2|00: القائمة الرئيسية")
            Dim f = RunWith("ckbtnOCGiftsCheckConf")
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0), Does.Match("\[#365#][\s\S]*\[5][\s\S]*\[2][\s\S]*\[00]"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'From the Run loop: the #58# offer, then "Wait Then Get" asks for it again.
    <Test>
    Public Sub Offer58AndWaitThenGetFromTheRunLoop()
        Using m = Sims("#58#|عفوا لا يمكننا تنفيذ طلبك الاّ مرة واحدة")
            Dim f = RunWith("ckbtnOCApply58", "ckbtnTrans1000")
            f.txtDelayToGet58.Text = "1"
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0).Split({"[#58#]"}, StringSplitOptions.None).Length, Iz.EqualTo(3))
            Assert.That(f.lblProgress.Text, Iz.EqualTo("DONE"))
            f.Hide()
        End Using
    End Sub

    'Two-step: line 1 sends to line 2, which becomes the main and sends one less back; then both
    'read their balances and line 1 sends all but 2 to line 2, the new main.
    <Test>
    Public Sub TwoStepTransferSendsThereAndBackThenSweepsToTheMain()
        Dim bal = "#7115*81*" & Pin & "#|رصيد محفظتك {0} جنيه" & vbLf
        Using m = Sims(Sends("01200000002", 50) & String.Format(bal, 30) & Sends("01200000002", 28), Sends("01200000001", 49) & String.Format(bal, 80))
            Dim f = Lines()
            f.lblOCMain.Text = "01200000001" : f.txtOCNextMain.Text = "" : f.txtOCValue.Text = "50"
            Helpers.Click(f.btnTrans100)
            Assert.That(Transfers("01200000001", "01200000002"), Iz.EqualTo({"01200000001>01200000002=50", "01200000002>01200000001=49", "01200000001>01200000002=28"}))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo("01200000002"))
            f.Hide()
        End Using
    End Sub

    'Top up all: the balance job reads the cash-back gift, which the top-up then sends.
    <Test>
    Public Sub TopUpAllSendsTheCashBackTheBalanceShows()
        Using m = Sims("#7115*81*" & Pin & "#|رصيد محفظتك 100 جنيه رصيد كاش باك 15 متاح" & vbLf & "#7115*31*" & Pin & "*2*" & Other & "*15*1*1#|تم شحن 15 جنيه")
            Dim f = Lines()
            f.txtOCchargeNum1.Text = Other
            Helpers.Click(f.btnTranstop)
            Assert.That(Topups(Other), Iz.EqualTo({15}))
            Assert.That(f.lblBal1.Text, Iz.EqualTo("100"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalBalanceFromTheRunLoopAnswersTheMenu()
        Using m = Sims("#100#|للاستعلام عن رصيدك سيتم خصم 4 قروش 1: تأكيد" & vbLf & "#100#>1|رصيدك 12.5 جنيه")
            Dim f = RunWith("ckbtnGetNormalBal")
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0), Does.Contain("[#100#]").And.Contain("[1]"))
            Assert.That({f.txtRet01.Text.Contains("رصيدك 12.5"), f.chkCh1.Checked}, Iz.EqualTo({True, False}))
            f.Hide()
        End Using
    End Sub

    'From the Run loop: the normal balance is read, then the line pays it (scaled by 250/175) to
    'the account through the #147# menu, and the payment is recorded for the account query.
    <Test>
    Public Sub BalanceThenPaymentToTheAccountFromTheRunLoop()
        Dim p = "#147#>5551234"
        Using m = Sims("#100*1*1#|رصيدك دلوقتي 35.5 جنيه" & vbLf & "#147#|ادخل رقم الحساب المدفوع لسداد الفاتورة عن طريق كروت الشحن" & vbLf &
                       p & "|برجاء العلم أن سوف يتم استرداد قيمة الضريبة 1: موافق" & vbLf & p & ">1|ادخل المبلغ من الموجود في رصيد حسابك" & vbLf & p & ">1>50|تم دفع مبلغ 50 جنيه")
            Dim f = RunWith("ckbtnGetOrngBal", "ckbtnOtransRun")
            f.txtOtransACC.Text = "5551234" : f.txtOtransTN.Text = "7716" : f.txtOtransMP.Text = "0" : f.txtOtransRem.Text = "0"
            Helpers.Click(f.btnRefresh)
            Dim db = Helpers.LocalDb()
            Dim t = db.QueryDatabase("select mobnum, evalue from orngtransfers where accname = '5551234' and enums = 7716")
            db.DatabaseCommand("delete from orngtransfers where accname = '5551234'")
            Assert.That(f.lblBal1.Text, Iz.EqualTo("35"))
            Assert.That(m.Log(0), Does.Contain("[50]"))
            Assert.That(t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "=" & r(1)), Iz.EqualTo({"01200000001=50"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub BalanceByAccountShowsTheAccountsBalance()
        Using m = Sims("#147#1*5551234*5551234#|لديك 120.5 جنيه")
            Dim f = Lines()
            f.txtOtransACC.Text = "5551234"
            Helpers.Click(f.btnGetOrngBalAcc)
            Assert.That(f.lblBal1.Text, Iz.EqualTo("120.5"))
            f.Hide()
        End Using
    End Sub

    'The account's payments go to the file chosen in the save dialog, with their total and count.
    <Test>
    Public Sub ExportWritesTheAccountsPaymentsToTheChosenFile()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into orngtransfers (mobnum, xdate, evalue, accname, enums) values ('01200000001', #1/5/2001#, 40, 'TESTEXP', 7716), ('01200000002', #1/5/2001#, 10, 'TESTEXP', 7716)")
        Dim f = Helpers.OpenForm(11)
        f.txtOtransACC.Text = "TESTEXP" : f.txtOtransTN.Text = "7716"
        Helpers.Click(f.btnOrngAccQry)
        db.DatabaseCommand("delete from orngtransfers where accname = 'TESTEXP'")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "orange-export-" & Guid.NewGuid.ToString("N"))
        Boxes.Enabled = False
        Helpers.AnswerInputBox(file & ".xls")
        Helpers.Click(f.btnSaveAS3)
        Boxes.Enabled = True
        Assert.That(f.lblSavePath3.Text, Iz.EqualTo(file))
        Helpers.Click(f.btnExport3)
        Dim rows = IO.File.ReadAllLines(file & ".xls")
        IO.File.Delete(file & ".xls")
        Assert.That(shown, Does.Contain("تم تصدير"))
        shown = ""
        Assert.That({rows(0).Split(vbTab)(1), rows(1).Split(vbTab)(1), rows(4), rows(5)}, Iz.EqualTo({"40", "10", "اجمالى" & vbTab & "50", "العدد" & vbTab & "2"}))
        f.Hide()
    End Sub
End Class
