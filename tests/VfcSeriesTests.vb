Imports System.Text.RegularExpressions

'The Vodafone Cash jobs of the "VfC Series" panel (issue 14) on stand-in modems, answering with
'the texts the form looks for ("\n" is a line break); Run reads the numbers 01055500001, ...
<TestFixture>
Public Class VfcSeriesTests
    Const Done = "تم تحويل"

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60202000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) "*878#" & vbTab & "Your number is 0105550000" & (n + 1) & vbLf & s.Replace("|", vbTab)).ToArray)
    End Function

    'Opens the form at the licence with the chains' side steps off, lets the test set its boxes,
    'then clicks Run, which reads the lines and runs the ticked Auto jobs.
    Private Function Run(ByVal licence As Integer, Optional ByVal boxes As Action(Of frmUssd) = Nothing) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        For Each c In {f.chkGetgift, f.chkTransGift, f.ckbtnTransGiftAutoSpValAll0, f.chkTransferAllNormalVoda, f.chkUse365inprcss, f.chbeep, f.chkSqn, f.ckTransP, f.chkChargeOnSame, f.chkimpsms, f.ckTrans, f.chkAutoMain}
            c.Checked = False
        Next
        f.ckUseNextMain.Checked = True : f.txtLoopF.Text = "1" : f.txtPass.Text = "606060"
        f.lblMain.Text = "01055500001" : f.txtCashNextMaster.Text = "01055500009" : f.txtTransNum2.Text = "01055500008" : f.txtMonyMn.Text = "50"
        If boxes IsNot Nothing Then boxes(f)
        Helpers.Click(f.btnRefresh)
        Return f
    End Function

    'The USSD requests modem n got, in order and space-separated, without *878# and the closing "9"s.
    Private Function Sent(ByVal m As Modems, ByVal n As Integer) As String
        Return String.Join(" ", Regex.Matches(m.Log(n), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).Where(Function(x) x <> "9" And x <> "*878#"))
    End Function

    Private Function Transfers() As String()
        Dim rdb As New cdataMysql()
        Dim t = rdb.QueryDatabase("select mob_number, rec_number, trans_value from drv_transfer where mob_number like '0105550000_' order by id")
        rdb.DatabaseCommand("delete from drv_transfer where mob_number like '0105550000_'")
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}>{1}:{2}", r(0), r(1), r(2))).ToArray()
    End Function

    'V1 from Run: the cash hops 1 > 2 > 3 > the next master, and the next master becomes the main.
    <Test>
    Public Sub ChainFromRunHopsAlongTheLinesToTheNextMaster()
        Using m = Sims("*9*7*01055500002*50#|" & Done, "*9*7*01055500003*50#|" & Done, "*9*7*01055500009*50#|" & Done)
            Dim f = Run(7, Sub(x) x.chAutoGooo.Checked = True)
            Assert.That(Transfers(), Iz.EqualTo({"01055500001>01055500002:50", "01055500002>01055500003:50", "01055500003>01055500009:50"}))
            Assert.That({f.lblMain.Text, f.txtCashNextMaster.Text}, Iz.EqualTo({"01055500009", ""}))
            f.Hide()
        End Using
    End Sub

    'V2: the main sends to line 2, takes it back, then line 3 the same, then all goes to the next master.
    <Test>
    Public Sub BackAndForthReturnsEachHopToTheMainThenPassesItOn()
        Using m = Sims("*9*7*01055500002*50#|" & Done & vbLf & "*9*7*01055500003*50#|" & Done & vbLf & "*9*7*01055500009*50#|" & Done,
                       "*9*7*01055500001*50#|" & Done, "*9*7*01055500001*50#|" & Done)
            Dim f = Run(7)
            Helpers.Click(f.btnAutoVC_Hez)
            Assert.That({Sent(m, 0), Sent(m, 1), Sent(m, 2)}, Iz.EqualTo({"*9*7*01055500002*50# *9*7*01055500003*50# *9*7*01055500009*50#", "*9*7*01055500001*50#", "*9*7*01055500001*50#"}))
            Assert.That(f.lblMain.Text, Iz.EqualTo("01055500009"))
            Transfers()
            f.Hide()
        End Using
    End Sub

    'V3: main to line 2, then both lines to the next master.
    <Test>
    Public Sub GroupRunFillsTheLinesThenEmptiesThemToTheNextMaster()
        Using m = Sims("*9*7*01055500002*50#|" & Done & vbLf & "*9*7*01055500009*50#|" & Done, "*9*7*01055500009*50#|" & Done)
            Dim f = Run(7)
            Helpers.Click(f.btnAutoVCnorm)
            Assert.That({Sent(m, 0), Sent(m, 1)}, Iz.EqualTo({"*9*7*01055500002*50# *9*7*01055500009*50#", "*9*7*01055500009*50#"}))
            Assert.That(f.lblMain.Text, Iz.EqualTo("01055500009"))
            Transfers()
            f.Hide()
        End Using
    End Sub

    'V4 from Run: the main (line 1) sends the amount to each other line, the PIN when asked.
    <Test>
    Public Sub MainToLinesFromRunPaysEachLine()
        Using m = Sims("*9*7*01055500002*50#|أدخل الرقم السري" & vbLf & "*9*7*01055500002*50#>606060|" & Done & vbLf & "*9*7*01055500003*50#|" & Done, "", "")
            Dim f = Run(11, Sub(x) x.ckbtnTransToNm.Checked = True)
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*7*01055500002*50# 606060 *9*7*01055500003*50#"))
            Assert.That(Transfers(), Iz.EqualTo({"01055500001>01055500002:50", "01055500001>01055500003:50"}))
            f.Hide()
        End Using
    End Sub

    'V5 from Run: every line sends the amount to the next master.
    <Test>
    Public Sub LinesToNextMasterFromRunEmptiesEachLine()
        Using m = Sims("*9*7*01055500009*50#|" & Done, "*9*7*01055500009*50#|" & Done)
            Dim f = Run(11, Sub(x) x.ckbtnTransFromNm.Checked = True)
            Assert.That(Transfers(), Iz.EqualTo({"01055500001>01055500009:50", "01055500002>01055500009:50"}))
            Assert.That({f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({False, False}))
            f.Hide()
        End Using
    End Sub

    'V6 from Run: asks for 20000, accepts the most the network offers, shows it as the balance.
    <Test>
    Public Sub SweepCashFromRunTakesTheOfferedMaximum()
        Using m = Sims("*9*7*01055500009*20000#|لا يوجد رصيد كاف في حسابك. يمكنك تحويل 1500 جنيه فقط" & vbLf & "*9*7*01055500009*20000#>1|" & Done & " 1500 جنيه")
            Dim f = Run(7, Sub(x) x.chkAutoTransferCash.Checked = True)
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*7*01055500009*20000# 1"))
            Assert.That({f.lblBal1.Text, f.chkCh1.Checked.ToString}, Iz.EqualTo({"1500", "False"}))
            f.Hide()
        End Using
    End Sub

    'V7: the main is line 2 here: it is moved to slot 1 and sends to the next master.
    <Test>
    Public Sub MainToNextMainSendsFromTheMainLine()
        Using m = Sims("", "*9*7*01055500009*50#|" & Done)
            Dim f = Run(6)
            f.lblMain.Text = "01055500002"
            Helpers.Click(f.btnTransToNextMain)
            Assert.That({Sent(m, 0), Sent(m, 1)}, Iz.EqualTo({"", "*9*7*01055500009*50#"}))
            Assert.That(Transfers(), Iz.EqualTo({"01055500002>01055500009:50"}))
            f.Hide()
        End Using
    End Sub

    'V8 from Run.
    <Test>
    Public Sub CashBalanceFromRunShowsEachLinesBalance()
        Using m = Sims("*9*13#|رصيد حسابك الحالي 125.50 جنيه", "*9*13#|رصيد حسابك الحالي 70.25 جنيه")
            Dim f = Run(7, Sub(x) x.chAutoGooo2.Checked = True)
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"125.5", "70.25"}))
            f.Hide()
        End Using
    End Sub

    'V9 from Run: the offered money gift is picked.
    <Test>
    Public Sub GiftsFromRunTakeTheOfferedMoneyGift()
        Using m = Sims("*9*300#|اختر هديتك\n3-15 جنيه فلوس" & vbLf & "*9*300#>3|تم")
            Dim f = Run(11, Sub(x)
                                  x.ckbtnRun02Nm.Checked = True : x.chkGetgift.Checked = True
                              End Sub)
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*300# 3"))
            Assert.That({f.lblGifts01.Text, f.lblGiftV1.Text}, Iz.EqualTo({"1", "15"}))
            f.Hide()
        End Using
    End Sub

    'V10: the line's gift goes to txtTransNum2 as credit, with the PIN, and is recorded.
    <Test>
    Public Sub GiftAsCreditTopsUpTheTargetAndRecordsIt()
        Using m = Sims("*7000*3*01055500008*15#|سيتم خصم مبلغ 15 جنيه" & vbLf & "*7000*3*01055500008*15#>606060|تم شحن رصيد 15 جنيه")
            Dim f = Run(11)
            f.lblGiftV1.Text = "15"
            Helpers.Click(f.btnTransGiftAuto)
            Dim rdb As New cdataMysql()
            Dim t = rdb.QueryDatabase("select rec_number, trans_value from drv_topup where mob_number = '01055500001'")
            rdb.DatabaseCommand("delete from drv_topup where mob_number = '01055500001'")
            Assert.That(Sent(m, 0), Iz.EqualTo("*7000*3*01055500008*15# 606060"))
            Assert.That({t.Rows.Count, t.Rows(0)(0), t.Rows(0)(1), f.chkCh1.Checked}, Iz.EqualTo({1, "01055500008", 15, False}))
            f.Hide()
        End Using
    End Sub

    'V11 from Run: every line tops up the set amount.
    <Test>
    Public Sub ForcedTopUpFromRunSendsTheSetAmount()
        Using m = Sims("*7000*3*01055500008*20#|سيتم خصم مبلغ 20 جنيه" & vbLf & "*7000*3*01055500008*20#>606060|تم شحن رصيد 20 جنيه")
            Dim f = Run(11, Sub(x)
                                  x.ckbtnTransGiftAutoSpVal.Checked = True : x.txtVCForceMony.Text = "20"
                              End Sub)
            Dim rdb As New cdataMysql()
            rdb.DatabaseCommand("delete from drv_topup where mob_number = '01055500001'")
            Assert.That(Sent(m, 0), Iz.EqualTo("*7000*3*01055500008*20# 606060"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'V13: the amount labels set the forced amount; the swap button swaps main and next master;
    'a click on the main copies it.
    <Test>
    Public Sub HelpersSetTheAmountSwapTheMainsAndCopyTheMain()
        Dim f = Helpers.OpenForm(6)
        f.lblMain.Text = "01055500001" : f.txtCashNextMaster.Text = "01055500009"
        Helpers.Click(f.lbl50)
        Helpers.Click(f.btnExchangeNN)
        Helpers.Click(f.lblMain)
        Assert.That({f.txtVCForceMony.Text, f.lblMain.Text, f.txtCashNextMaster.Text, Clipboard.GetText()}, Iz.EqualTo({"50", "01055500009", "01055500001", "01055500009"}))
        f.Hide()
    End Sub

    'V16: the "Dwl" gifts button runs the gifts job; a number with no gifts is left.
    <Test>
    Public Sub GiftsDwlButtonRunsTheGiftsJob()
        Using m = Sims("*9*300#|عفواً لا يوجد هدايا لهذا الرقم")
            Dim f = Run(7)
            f.chkGetgift.Checked = True
            Helpers.Click(f.btnRun02NmDwl)
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*300#"))
            Assert.That({f.txtRet01.Text.Contains("لا يوجد هدايا"), f.chkCh1.Checked, f.lblGifts01.Text = "0"}, Iz.EqualTo({True, False, True}))
            f.Hide()
        End Using
    End Sub
End Class
