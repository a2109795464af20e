'The jobs of the Orange tabs on stand-in Orange modems: Run reads line k's number
'0120000000k from "#119*1#"; the scripts answer with the texts the form looks for ("|" is a TAB).
<TestFixture>
Public Class OrangeTabsTests
    Const Pin = "654321", Ms = "123456", N1 = "01200000001", N2 = "01200000002", N3 = "01200000003", Other = "01299900009"

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60201000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) "#119*1#|رقمك 0120000000" & (n + 1) & vbLf & s).Select(Function(s) s.Replace("|", vbTab)).ToArray)
    End Function

    'A message box would hold the test: it is closed, and its text fails the test.
    Private shown As String = ""
    Private WithEvents Boxes As New Timer With {.Interval = 500, .Enabled = True}
    Private Sub Boxes_Tick(sender As Object, e As EventArgs) Handles Boxes.Tick
        Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
        If box Is Nothing Then Return
        shown &= String.Join(" ", box.Controls.Cast(Of Control).Select(Function(c) c.Text))
        box.Close()
    End Sub

    <OneTimeTearDown>
    Public Sub StopClosingBoxes()
        Boxes.Stop()
    End Sub

    <TearDown>
    Public Sub NoMessageBox()
        Dim text = shown
        shown = ""
        Assert.That(text, Iz.Empty)
    End Sub

    'The form at licence 11 with the PINs set and the named Auto boxes ticked, before Run.
    Private Function Form(ByVal ParamArray autos() As String) As frmUssd
        Dim f = Helpers.OpenForm(11)
        MysqlConn.OpenDate = Now
        f.txtOCPass.Text = Pin : f.txtOCPassMaster.Text = Ms
        For Each a In autos
            CType(f.Controls.Find(a, True)(0), CheckBox).Checked = True
        Next
        Return f
    End Function

    'The form after Run has read the lines.
    Private Function Lines() As frmUssd
        Dim f = Form()
        Helpers.Click(f.btnRefresh)
        Return f
    End Function

    'A transfer's code and its confirmation, as a script line.
    Private Function Sends(ByVal rec As String, ByVal value As Integer) As String
        Return "#7115*7*" & rec & "*" & value & "*1*" & Pin & "#|تم تحويل " & value & " جنيه" & vbLf
    End Function

    'The rows of drv_transfer or drv_topup to these receivers as "sender>receiver=value", deleted.
    Private Function Recorded(ByVal table As String, ByVal ParamArray recs() As String) As String()
        Dim where = " from drv_" & table & " where rec_number in (@p" & String.Join(", @p", Enumerable.Range(0, recs.Length)) & ")"
        Dim t = Remote("select mob_number, rec_number, trans_value" & where & " order by id", recs)
        Remote("delete" & where, recs)
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}>{1}={2}", r(0), r(1), r(2))).ToArray
    End Function

    <Test>
    Public Sub CashBalanceFromTheRunLoop()
        Using m = Sims("#7115*81*" & Pin & "#|رصيد محفظتك 125.5 جنيه", "#7115*81*" & Pin & "#|رصيد محفظتك 40 جنيه")
            Dim f = Form("ckbtnOCGetBal")
            Helpers.Click(f.btnRefresh)
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"125.5", "40"}))
            f.Hide()
        End Using
    End Sub

    'Each line tops up its own number with its own amount, and each is recorded with that amount.
    <Test>
    Public Sub TopUpSendsEachLinesAmountToItsNumber()
        Dim code = "#7115*31*" & Pin & "*2*{0}*{1}*1*1#|تم شحن {1} جنيه"
        Using m = Sims(String.Format(code, Other, 30), String.Format(code, N3, 25))
            Dim f = Lines()
            f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = N3 : f.txtOCTopValue.Text = "0"
            f.lblGiftV1.Text = "30" : f.lblGiftV2.Text = "25"
            Helpers.Click(f.btnOCTopup)
            Assert.That(Recorded("topup", Other, N3), Iz.EqualTo({N1 & ">" & Other & "=30", N2 & ">" & N3 & "=25"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TopUpToOneFromTheRunLoop()
        Dim code = "#7115*31*" & Pin & "*2*" & Other & "*20*1*1#|تم شحن 20 جنيه"
        Using m = Sims(code, code)
            Dim f = Form("ckbtnOCTopupOne")
            f.txtOCchargeNumOne.Text = Other : f.txtOCTopValue.Text = "20" : f.txtOCtopupDelay.Text = "0"
            Helpers.Click(f.btnRefresh)
            Assert.That(Recorded("topup", Other), Iz.EqualTo({N1 & ">" & Other & "=20", N2 & ">" & Other & "=20"}))
            f.Hide()
        End Using
    End Sub

    'Line 2's balance is too low for the network, line 3's for the form: only line 1's is recorded.
    <Test>
    Public Sub SameAmountGoesFromEachLineWithABalance()
        Using m = Sims(Sends(Other, 10), "#7115*7*" & Other & "*10*1*" & Pin & "#|رصيدك غير كاف اعمل شحن", "")
            Dim f = Lines()
            f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = Other : f.txtOCchargeNum3.Text = Other : f.txtOCValueSame.Text = "10"
            f.lblBal1.Text = "50" : f.lblBal2.Text = "50" : f.lblBal3.Text = "3"
            Helpers.Click(f.btnOCTransferSame)
            Assert.That(Recorded("transfer", Other), Iz.EqualTo({N1 & ">" & Other & "=10"}))
            Assert.That(m.Log(2), Does.Not.Contain("#7115*7*"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AmountLabelsStepsAndCopyHelpers()
        Dim f = Helpers.OpenForm(11)
        Helpers.Click(f.lblOCv20) : Helpers.Click(f.lblOCvPlus)
        Assert.That(f.txtOCTopValue.Text, Iz.EqualTo("25"))
        Helpers.Click(f.lblOCvsub) : Helpers.Click(f.lblOCvsub)
        Assert.That(f.txtOCTopValue.Text, Iz.EqualTo("15"))
        f.txtOCchargeNum1.Text = Other : f.txtOCchargeNum2.Text = ""
        f.txtOCchargeNum1.GetType().GetMethod("OnDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.txtOCchargeNum1, {EventArgs.Empty})
        Assert.That({f.txtOCchargeNum2.Text, f.txtOCchargeNum6.Text}, Iz.EqualTo({Other, Other}))
        f.lblOCMain.Text = N1 : f.txtOCNextMain.Text = Other
        Helpers.Click(f.btnOCExchange)
        Assert.That({f.lblOCMain.Text, f.txtOCNextMain.Text}, Iz.EqualTo({Other, N1}))
        f.Hide()
    End Sub

    'Run moves the main (line 2) to slot 1; each line passes the amount on, the last to the next
    'main, which becomes the main.
    <Test>
    Public Sub ChainFromTheRunLoopHopsFromTheMainToTheNextMain()
        Using m = Sims(Sends(N3, 50), Sends(N1, 50), Sends(Other, 50))
            Dim f = Form("ckbtnOCSeries")
            f.lblOCMain.Text = N2 : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "50"
            Helpers.Click(f.btnRefresh)
            Assert.That(Recorded("transfer", N1, N3, Other), Iz.EqualTo({N2 & ">" & N1 & "=50", N1 & ">" & N3 & "=50", N3 & ">" & Other & "=50"}))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo(Other))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChainPerValueFromTheRunLoopRunsTheChainForEachAmount()
        Using m = Sims(Sends(N2, 50) & Sends(N2, 30), Sends(N3, 50) & Sends(N3, 30), Sends(Other, 50) & Sends(Other, 30))
            Dim f = Form("ckbtnOCSeriesMT")
            f.lblOCMain.Text = N1 : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "50" : f.txtOCValueMT1.Text = "50" : f.txtOCValueMT2.Text = "30"
            Helpers.Click(f.btnRefresh)
            Assert.That(Recorded("transfer", N2, N3, Other).Last, Iz.EqualTo(N3 & ">" & Other & "=30"))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo(N1))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub MainToAllSendsOnceToEachOtherLine()
        Using m = Sims(Sends(N2, 20) & Sends(N3, 20), "", "")
            Dim f = Lines()
            f.lblOCMain.Text = N1 : f.txtOCValue.Text = "20"
            Helpers.Click(f.btnOCFromMasterToAll)
            Assert.That(Recorded("transfer", N2, N3), Iz.EqualTo({N1 & ">" & N2 & "=20", N1 & ">" & N3 & "=20"}))
            f.Hide()
        End Using
    End Sub

    'The main (line 2) sends, whatever slot Run read it into.
    <Test>
    Public Sub MainToNextMainSendsFromTheMainLine()
        Using m = Sims("", Sends(Other, 40))
            Dim f = Lines()
            f.lblOCMain.Text = N2 : f.txtOCNextMain.Text = Other : f.txtOCValue.Text = "40"
            Helpers.Click(f.btnOCfromMtoN)
            Assert.That(Recorded("transfer", Other), Iz.EqualTo({N2 & ">" & Other & "=40"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NumberListTakesTheLinesATypedNumberAndABatchAndClears()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values (@p0, @p1)", "01211111111", 7716)
        Dim f = Helpers.OpenForm(11)
        f.lblNum1.Text = N1 : f.lblNum2.Text = N2 : f.lblOCMMain.Text = N1
        f.lstOCNumbers.Items.Clear() : f.ckVerifyNumber.Checked = False
        Helpers.KeyPress(f.txtOCNumber, "*"c)
        f.txtOCNumber.Text = Other
        Helpers.KeyPress(f.txtOCNumber, ChrW(13))
        f.txtOCNumber.Text = "7716"
        Helpers.KeyPress(f.txtOCNumber, ChrW(13))
        db.DatabaseCommand("delete from vcnums where enums = @p0", 7716)
        Assert.That(f.lstOCNumbers.Items, Iz.EqualTo({N2, Other, "01211111111"}))
        f.lstOCNumbers.SelectedIndex = 0
        Helpers.Click(f.btnDelOnePre)
        Assert.That(f.lblCountPre.Text, Iz.EqualTo("2"))
        Helpers.Click(f.btnClearOC)
        Assert.That({f.lstOCNumbers.Items.Count.ToString, f.lblCountPre.Text}, Iz.EqualTo({"0", "0"}))
        Helpers.Click(f.btnAddNumbersToOC)
        Application.OpenForms.OfType(Of frmAddVCNums).Single.Hide()
        f.Hide()
    End Sub

    'The master (line 1) tops up each listed number with the master PIN; one not topped up is listed.
    <Test>
    Public Sub MasterTopUpListsTheNumbersNotToppedUp()
        Dim code = "#7115*31*" & Ms & "*2*{0}*10*1*1#|{1}" & vbLf
        Using m = Sims(String.Format(code, Other, "تم شحن 10 جنيه") & String.Format(code, N3, "رصيدك لا يكفي لشحن 10 جنيه"))
            Dim f = Lines()
            f.lblOCMMain.Text = N1 : f.txtTopUpOrangeValue.Text = "10" : f.txtOCtopupDelayM.Text = "0"
            f.lstOCNumbers.Items.AddRange({Other, N3})
            Helpers.Click(f.btnOCTopUpMulti)
            Assert.That(Recorded("topup", Other), Iz.EqualTo({N1 & ">" & Other & "=10"}))
            Assert.That(f.txtRet02.Text.Trim, Iz.EqualTo(N3))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub HawaTopUpSendsTheCodeForEachWholeNumber()
        Using m = Sims("#106*1*" & Other & "*10*1*1*1234#|طلبك تحت التنفيذ")
            Dim f = Lines()
            f.txtOTyrPass.Text = "1234" : f.txtTopUpOrangeValue.Text = "10"
            f.lstOCNumbers.Items.AddRange({Other, "0121111"})
            Helpers.Click(f.btnTayerCharge)
            Assert.That(f.txtRet01.Text, Does.Contain(Other & " Done").And.Contain("Error 0121111"))
            f.Hide()
        End Using
    End Sub

    'The master (line 1) withdraws line 2's balance less the fee (200 - 3 - 2) through the agent
    'menu; then line 2 confirms with its PIN.
    <Test>
    Public Sub MasterWithdrawsFromALineAndTheLineConfirms()
        Dim p = "#114*1#>" & Ms & ">2>" & N2
        Using m = Sims("#114*1#|ادخل الرقم السري" & vbLf & "#114*1#>" & Ms & "|1: ايداع 2: سحب" & vbLf & "#114*1#>" & Ms & ">2|ادخل رقم العميل" & vbLf &
                       p & "|ادخل المبلغ من محفظة العميل" & vbLf & p & ">195|ستقوم بسحب مبلغ 195 جنيه" & vbLf & p & ">195>1|عملية السحب بدأت",
                       "#7115#|لديك عملية سحب 1: قبول" & vbLf & "#7115#>1|ادخل الرقم السري لتأكيد العملية" & vbLf & "#7115#>1>" & Pin & "|الرقم السري صحيح")
            Dim f = Lines()
            f.lblOCMMain.Text = N1 : f.lblBal2.Text = "200" : f.txtOCInput.Text = ""
            Helpers.Click(f.btnOCMSeriesInput)
            Assert.That(f.txtRet01.Text, Does.Contain("عملية السحب بدأت"))
            Helpers.Click(f.btnOCMSerieAcceptInput)
            Assert.That(f.txtRet02.Text, Does.Contain("الرقم السري صحيح"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AcceptFromTheRunLoopOnTheLinesButTheMaster()
        Using m = Sims("", "#7115#|لديك عملية ايداع 1: قبول" & vbLf & "#7115#>1|ادخل الرقم السري" & vbLf & "#7115#>1>" & Pin & "|تم الايداع بنجاح")
            Dim f = Form("ckbtnOCMSerieAccept")
            f.lblOCMMain.Text = N1
            Helpers.Click(f.btnRefresh)
            Assert.That(f.txtRet02.Text, Does.Contain("تم الايداع بنجاح"))
            Assert.That(m.Log(0), Does.Not.Contain("#7115#"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OffersCheckAndFreeTransferFromTheRunLoop()
        Using m = Sims("#012*5#|اودع ب100 جنية واكسب 20 جنية كاش باك هدية" & vbLf & "#770#|تم الاشتراك في التحويل المجاني")
            Dim f = Form("ckbtnOCGiftsCheck", "ckbtnOCFreeTransfer")
            Helpers.Click(f.btnRefresh)
            Assert.That(f.txtRet01.Text, Does.Contain("اكسب 20 جنية").And.Contain("التحويل المجاني"))
            Assert.That(f.txtRet01.ForeColor, Iz.EqualTo(Color.Red))
            f.Hide()
        End Using
    End Sub

    'The stand-in answers a session path alike each time, so an accepted offer would be offered
    'again: the menu is walked to the main menu.
    <Test>
    Public Sub OffersMenuFromTheRunLoopWalksThePages()
        Using m = Sims("#365#|عروض اورنج كاش" & vbLf & "#365#>5|1: اودع  ب150 جنية\n2:التالى" & vbLf & "#365#>5>2|00: القائمة الرئيسية")
            Dim f = Form("ckbtnOCGiftsCheckConf")
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0), Does.Match("\[#365#][\s\S]*\[5][\s\S]*\[2][\s\S]*\[00]"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'The #58# offer, then "Wait Then Get" asks for it again.
    <Test>
    Public Sub Offer58AndWaitThenGetFromTheRunLoop()
        Using m = Sims("#58#|عفوا لا يمكننا تنفيذ طلبك الاّ مرة واحدة")
            Dim f = Form("ckbtnOCApply58", "ckbtnTrans1000")
            f.txtDelayToGet58.Text = "1"
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0).Split({"[#58#]"}, StringSplitOptions.None).Length, Iz.EqualTo(3))
            Assert.That(f.lblProgress.Text, Iz.EqualTo("DONE"))
            f.Hide()
        End Using
    End Sub

    'Line 1 sends to line 2, which becomes the main and sends one less back; both read their
    'balances and line 1 sends all but 2 to line 2, the new main.
    <Test>
    Public Sub TwoStepFromTheRunLoopSendsThereAndBackThenSweeps()
        Dim bal = "#7115*81*" & Pin & "#|رصيد محفظتك {0} جنيه" & vbLf
        Using m = Sims(Sends(N2, 50) & String.Format(bal, 30) & Sends(N2, 28), Sends(N1, 49) & String.Format(bal, 80))
            Dim f = Form("ckbtnTrans100")
            f.lblOCMain.Text = N1 : f.txtOCNextMain.Text = "" : f.txtOCValue.Text = "50"
            Helpers.Click(f.btnRefresh)
            Assert.That(Recorded("transfer", N1, N2), Iz.EqualTo({N1 & ">" & N2 & "=50", N2 & ">" & N1 & "=49", N1 & ">" & N2 & "=28"}))
            Assert.That(f.lblOCMain.Text, Iz.EqualTo(N2))
            f.Hide()
        End Using
    End Sub

    'The balance job reads the cash-back gift, which the top-up then sends.
    <Test>
    Public Sub TopUpAllFromTheRunLoopSendsTheCashBack()
        Using m = Sims("#7115*81*" & Pin & "#|رصيد محفظتك 100 جنيه رصيد كاش باك 15 متاح" & vbLf & "#7115*31*" & Pin & "*2*" & Other & "*15*1*1#|تم شحن 15 جنيه")
            Dim f = Form("ckbtnTranstop")
            f.txtOCchargeNum1.Text = Other
            Helpers.Click(f.btnRefresh)
            Assert.That(Recorded("topup", Other), Iz.EqualTo({N1 & ">" & Other & "=15"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalBalanceFromTheRunLoopAnswersTheMenu()
        Using m = Sims("#100#|للاستعلام عن رصيدك سيتم خصم 4 قروش 1: تأكيد" & vbLf & "#100#>1|رصيدك 12.5 جنيه")
            Dim f = Form("ckbtnGetNormalBal")
            Helpers.Click(f.btnRefresh)
            Assert.That({f.txtRet01.Text.Contains("رصيدك 12.5"), f.chkCh1.Checked}, Iz.EqualTo({True, False}))
            f.Hide()
        End Using
    End Sub

    'The balance is read, then paid (scaled by 250/175) to the account through the #147# menu;
    'the payment is recorded for the account query.
    <Test>
    Public Sub BalanceThenPaymentToTheAccountFromTheRunLoop()
        Dim p = "#147#>5551234"
        Using m = Sims("#100*1*1#|رصيدك دلوقتي 35.5 جنيه" & vbLf & "#147#|ادخل رقم الحساب المدفوع لسداد الفاتورة عن طريق كروت الشحن" & vbLf &
                       p & "|برجاء العلم أن سوف يتم استرداد قيمة الضريبة" & vbLf & p & ">1|ادخل المبلغ الموجود في رصيد حسابك" & vbLf & p & ">1>50|تم دفع مبلغ 50 جنيه")
            Dim f = Form("ckbtnGetOrngBal", "ckbtnOtransRun")
            f.txtOtransACC.Text = "5551234" : f.txtOtransTN.Text = "7716" : f.txtOtransMP.Text = "0" : f.txtOtransRem.Text = "0"
            Helpers.Click(f.btnRefresh)
            Dim db = Helpers.LocalDb()
            Dim t = db.QueryDatabase("select mobnum, evalue from orngtransfers where accname = @p0 and enums = @p1", "5551234", 7716)
            db.DatabaseCommand("delete from orngtransfers where accname = @p0", "5551234")
            Assert.That(f.lblBal1.Text, Iz.EqualTo("35"))
            Assert.That(t.Rows.Cast(Of DataRow).Select(Function(r) r(0) & "=" & r(1)), Iz.EqualTo({N1 & "=50"}))
            f.Hide()
        End Using
    End Sub

    'A menu that keeps timing out is asked again once, not without end, in each of the job's
    'eleven rounds.
    <Test>
    Public Sub PaymentAsksAgainOnceWhenTheMenuTimesOut()
        Using m = Sims("#100*1*1#|رصيدك دلوقتي 35.5 جنيه" & vbLf & "#147#|لم نتلقى اختيارك في المدة المحددة")
            Dim f = Form("ckbtnGetOrngBal", "ckbtnOtransRun")
            f.txtOtransACC.Text = "5551234" : f.txtOtransTN.Text = "7716" : f.txtOtransMP.Text = "0" : f.txtOtransRem.Text = "0"
            Helpers.Click(f.btnRefresh)
            Assert.That(m.Log(0).Split({"[#147#]"}, StringSplitOptions.None).Length - 1, Iz.EqualTo(22))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub BalanceByAccount()
        Using m = Sims("#147#1*5551234*5551234#|لديك 120.5 جنيه")
            Dim f = Lines()
            f.txtOtransACC.Text = "5551234"
            Helpers.Click(f.btnGetOrngBalAcc)
            Assert.That(f.lblBal1.Text, Iz.EqualTo("120.5"))
            f.Hide()
        End Using
    End Sub

    'The account's payments go to the file picked in the save dialog, with their total and count.
    <Test>
    Public Sub ExportWritesTheAccountsPaymentsToThePickedFile()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into orngtransfers (mobnum, xdate, evalue, accname, enums) values (@p0, @p2, @p3, @p5, @p6), (@p1, @p2, @p4, @p5, @p6)", N1, N2, #1/5/2001#, 40, 10, "TESTEXP", 7716)
        Dim f = Helpers.OpenForm(11)
        f.txtOtransACC.Text = "TESTEXP" : f.txtOtransTN.Text = "7716"
        Helpers.Click(f.btnOrngAccQry)
        db.DatabaseCommand("delete from orngtransfers where accname = @p0", "TESTEXP")
        Dim file = IO.Path.Combine(IO.Path.GetTempPath(), "orange-export-" & Guid.NewGuid.ToString("N"))
        Dim t As New Timer With {.Interval = 200, .Enabled = True}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                               If box Is Nothing Then Return
                               t.Stop()
                               Dim all As New List(Of Control) From {box}
                               For i = 0 To 1000
                                   If i < all.Count Then all.AddRange(all(i).Controls.Cast(Of Control))
                               Next
                               all.OfType(Of ComboBox).First(Function(c) c.Text.StartsWith("X_")).Text = file & ".xls"
                               box.AcceptButton.PerformClick()
                           End Sub
        Boxes.Enabled = False
        Helpers.Click(f.btnSaveAS3)
        Boxes.Enabled = True
        Assert.That(f.lblSavePath3.Text, Iz.EqualTo(file))
        Helpers.Click(f.btnExport3)
        shown = "" 'its closing message
        Dim rows = IO.File.ReadAllLines(file & ".xls")
        IO.File.Delete(file & ".xls")
        Assert.That({rows(0).Split(vbTab)(1), rows(1).Split(vbTab)(1), rows(4), rows(5)}, Iz.EqualTo({"40", "10", "اجمالى" & vbTab & "50", "العدد" & vbTab & "2"}))
        f.Hide()
    End Sub
End Class
