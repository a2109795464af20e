Imports System.Text.RegularExpressions

'The jobs of the "VfC Series" panel on stand-in modems answering with the texts the
'form looks for. Run reads the numbers N & 1, N & 2, ...; N & 9 is the next master, N & 8 the
'credit target.
<TestFixture>
Public Class VfcSeriesTests
    Const N = "0105550000", Done = "|تم تحويل"

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, k) "60202000000000" & (k + 1)).ToArray,
                          scripts.Select(Function(s, k) "*878#" & vbTab & "Your number is " & N & (k + 1) & vbLf & s.Replace("|", vbTab)).ToArray)
    End Function

    'The cash transfer of txtMonyMn (50) to line k's number.
    Private Function Hop(ByVal k As Integer) As String
        Return "*9*7*" & N & k & "*50#"
    End Function

    'Opens the form at the licence with the chains' side steps off, ticks the boxes named, then
    'clicks Run, which reads the lines and runs the ticked Auto jobs.
    Private Function Run(ByVal licence As Integer, ByVal ParamArray boxes() As String) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        For Each c In {f.chkGetgift, f.chkTransGift, f.ckbtnTransGiftAutoSpValAll0, f.chkTransferAllNormalVoda, f.chkUse365inprcss, f.chbeep, f.chkSqn, f.ckTransP, f.chkChargeOnSame, f.chkimpsms, f.ckTrans, f.chkAutoMain}
            c.Checked = False
        Next
        f.ckUseNextMain.Checked = True : f.txtLoopF.Text = "1" : f.txtPass.Text = "606060" : f.txtMonyMn.Text = "50"
        f.lblMain.Text = N & 1 : f.txtCashNextMaster.Text = N & 9 : f.txtTransNum2.Text = N & 8 : f.txtVCForceMony.Text = "20"
        For Each b In boxes
            CType(f.Controls.Find(b, True)(0), CheckBox).Checked = True
        Next
        Helpers.Click(f.btnRefresh)
        Return f
    End Function

    'The USSD requests modem k got, space-separated, without *878# and the closing "9"s.
    Private Function Sent(ByVal m As Modems, ByVal k As Integer) As String
        Return String.Join(" ", Regex.Matches(m.Log(k), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).Where(Function(x) x <> "9" And x <> "*878#"))
    End Function

    'The rows the test's lines added to the table (then deleted), "from>to:value" each.
    Private Function Rows(ByVal table As String) As String()
        Dim t = Remote("select mob_number, rec_number, trans_value from " & table & " where mob_number like @p0 order by id", N & "_")
        Remote("delete from " & table & " where mob_number like @p0", N & "_")
        Return t.Rows.Cast(Of DataRow).Select(Function(r) String.Format("{0}>{1}:{2}", r(0), r(1), r(2)).Replace(N, "")).ToArray()
    End Function

    'V1 from Run: the cash hops 1 > 2 > 3 > the next master, which becomes the main.
    <Test>
    Public Sub ChainFromRunHopsAlongTheLinesToTheNextMaster()
        Using m = Sims(Hop(2) & Done, Hop(3) & Done, Hop(9) & Done)
            Dim f = Run(7, "chAutoGooo")
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"1>2:50", "2>3:50", "3>9:50"}))
            Assert.That({f.lblMain.Text, f.txtCashNextMaster.Text}, Iz.EqualTo({N & 9, ""}))
            f.Hide()
        End Using
    End Sub

    'V2: the main pays line 2 and gets it back, then line 3 the same, then pays the next master.
    <Test>
    Public Sub BackAndForthReturnsEachHopToTheMainThenPassesItOn()
        Using m = Sims(Hop(2) & Done & vbLf & Hop(3) & Done & vbLf & Hop(9) & Done, Hop(1) & Done, Hop(1) & Done)
            Dim f = Run(7)
            Helpers.Click(f.btnAutoVC_Hez)
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"1>2:50", "2>1:50", "1>3:50", "3>1:50", "1>9:50"}))
            Assert.That(f.lblMain.Text, Iz.EqualTo(N & 9))
            f.Hide()
        End Using
    End Sub

    'V3: the main pays line 2, then both lines pay the next master.
    <Test>
    Public Sub GroupRunFillsTheLinesThenEmptiesThemToTheNextMaster()
        Using m = Sims(Hop(2) & Done & vbLf & Hop(9) & Done, Hop(9) & Done)
            Dim f = Run(7)
            Helpers.Click(f.btnAutoVCnorm)
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"1>2:50", "1>9:50", "2>9:50"}))
            Assert.That(f.lblMain.Text, Iz.EqualTo(N & 9))
            f.Hide()
        End Using
    End Sub

    'V4 from Run: the main (line 1) pays each other line, with the PIN when asked.
    <Test>
    Public Sub MainToLinesFromRunPaysEachLine()
        Using m = Sims(Hop(2) & "|أدخل الرقم السري" & vbLf & Hop(2) & ">606060" & Done & vbLf & Hop(3) & Done, "", "")
            Dim f = Run(11, "ckbtnTransToNm")
            Assert.That(Sent(m, 0), Iz.EqualTo(Hop(2) & " 606060 " & Hop(3)))
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"1>2:50", "1>3:50"}))
            f.Hide()
        End Using
    End Sub

    'V5 from Run: every line pays the next master and is unticked.
    <Test>
    Public Sub LinesToNextMasterFromRunEmptiesEachLine()
        Using m = Sims(Hop(9) & Done, Hop(9) & Done)
            Dim f = Run(11, "ckbtnTransFromNm")
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"1>9:50", "2>9:50"}))
            Assert.That({f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({False, False}))
            f.Hide()
        End Using
    End Sub

    'V6 from Run: asks to send 20000, accepts the most the network offers and shows it.
    <Test>
    Public Sub SweepCashFromRunTakesTheOfferedMaximum()
        Dim ask = "*9*7*" & N & "9*20000#"
        Using m = Sims(ask & "|لا يوجد رصيد كاف في حسابك. يمكنك تحويل 1500 جنيه فقط" & vbLf & ask & ">1" & Done & " 1500 جنيه")
            Dim f = Run(7, "chkAutoTransferCash")
            Assert.That(Sent(m, 0), Iz.EqualTo(ask & " 1"))
            Assert.That({f.lblBal1.Text, f.chkCh1.Checked.ToString}, Iz.EqualTo({"1500", "False"}))
            f.Hide()
        End Using
    End Sub

    'V7: the main is line 2 here: it is moved to slot 1 and pays the next master.
    <Test>
    Public Sub MainToNextMainSendsFromTheMainLine()
        Using m = Sims("", Hop(9) & Done)
            Dim f = Run(6)
            f.lblMain.Text = N & 2
            Helpers.Click(f.btnTransToNextMain)
            Assert.That({Sent(m, 0), Sent(m, 1)}, Iz.EqualTo({"", Hop(9)}))
            Assert.That(Rows("drv_transfer"), Iz.EqualTo({"2>9:50"}))
            f.Hide()
        End Using
    End Sub

    'V8 from Run.
    <Test>
    Public Sub CashBalanceFromRunShowsTheBalance()
        Using m = Sims("*9*13#|رصيد حسابك الحالي 125.50 جنيه")
            Dim f = Run(7, "chAutoGooo2")
            Assert.That(f.lblBal1.Text, Iz.EqualTo("125.5"))
            f.Hide()
        End Using
    End Sub

    'A reply that ends a few characters after the balance still gives it.
    <Test>
    Public Sub CashBalanceFromRunReadsAShortReply()
        Using m = Sims("*9*13#|رصيد حسابك الحالي 80")
            Dim f = Run(7, "chAutoGooo2")
            Assert.That(f.lblBal1.Text, Iz.EqualTo("80"))
            f.Hide()
        End Using
    End Sub

    'V9 from Run: the offered money gift is picked and counted.
    <Test>
    Public Sub GiftsFromRunTakeTheOfferedMoneyGift()
        Using m = Sims("*9*300#|اختر هديتك\n3-15 جنيه فلوس" & vbLf & "*9*300#>3|تم")
            Dim f = Run(11, "ckbtnRun02Nm", "chkGetgift")
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*300# 3"))
            Assert.That({f.lblGifts01.Text, f.lblGiftV1.Text}, Iz.EqualTo({"1", "15"}))
            f.Hide()
        End Using
    End Sub

    'V10: the line's gift tops up txtTransNum2, with the PIN, and is recorded.
    <Test>
    Public Sub GiftAsCreditTopsUpTheTargetAndRecordsIt()
        Using m = Sims("*7000*3*" & N & "8*15#|سيتم خصم مبلغ 15 جنيه" & vbLf & "*7000*3*" & N & "8*15#>606060|تم شحن رصيد 15 جنيه")
            Dim f = Run(11)
            f.lblGiftV1.Text = "15"
            Helpers.Click(f.btnTransGiftAuto)
            Assert.That(Sent(m, 0), Iz.EqualTo("*7000*3*" & N & "8*15# 606060"))
            Assert.That({Rows("drv_topup"), f.chkCh1.Checked}, Iz.EqualTo({New String() {"1>8:15"}, False}))
            f.Hide()
        End Using
    End Sub

    'V11 from Run: each line tops up txtTransNum2 with the set amount.
    <Test>
    Public Sub ForcedTopUpFromRunSendsTheSetAmount()
        Using m = Sims("*7000*3*" & N & "8*20#|سيتم خصم مبلغ 20 جنيه" & vbLf & "*7000*3*" & N & "8*20#>606060|تم شحن رصيد 20 جنيه")
            Dim f = Run(11, "ckbtnTransGiftAutoSpVal")
            Assert.That(Sent(m, 0), Iz.EqualTo("*7000*3*" & N & "8*20# 606060"))
            Assert.That({Rows("drv_topup"), f.chkCh1.Checked}, Iz.EqualTo({New String() {"1>8:20"}, False}))
            f.Hide()
        End Using
    End Sub

    'V13: an amount label sets the forced amount, the swap button swaps the mains, a click on the
    'main copies it.
    <Test>
    Public Sub HelpersSetTheAmountSwapTheMainsAndCopyTheMain()
        Dim f = Helpers.OpenForm(6)
        f.lblMain.Text = N & 1 : f.txtCashNextMaster.Text = N & 9
        Helpers.Click(f.lbl50)
        Helpers.Click(f.btnExchangeNN)
        Helpers.Click(f.lblMain)
        Assert.That({f.txtVCForceMony.Text, f.lblMain.Text, f.txtCashNextMaster.Text, Clipboard.GetText()}, Iz.EqualTo({"50", N & 9, N & 1, N & 9}))
        f.Hide()
    End Sub

    'V16: the "Dwl" gifts button runs the gifts job; a number with no gifts is left.
    <Test>
    Public Sub GiftsDwlButtonRunsTheGiftsJob()
        Using m = Sims("*9*300#|عفواً لا يوجد هدايا لهذا الرقم")
            Dim f = Run(7, "chkGetgift")
            Helpers.Click(f.btnRun02NmDwl)
            Assert.That(Sent(m, 0), Iz.EqualTo("*9*300#"))
            Assert.That({f.txtRet01.Text.Contains("لا يوجد هدايا"), f.chkCh1.Checked, f.lblGifts01.Text}, Iz.EqualTo({True, False, "0"}))
            f.Hide()
        End Using
    End Sub
End Class
