Imports System.Reflection

'The form's own jobs: the Run loop and the Main, Gen, C1 and Server tabs.
<TestFixture>
Public Class RunTests
    'Raises the control's protected On<name>, as a user's action does.
    Private Sub Raise(ByVal c As Control, ByVal name As String, ByVal e As EventArgs)
        c.GetType().GetMethod("On" & name, BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(c, {e})
        Application.DoEvents()
    End Sub

    'Run with a Vodafone, an Orange and an Etisalat SIM and the Vodafone Cash balance ticked as an
    'Auto job; the other two lines are not in the wallet. The job reads each line Run ticked.
    <Test>
    Public Sub RunReadsColoursTicksAndRecordsTheLinesThenRunsTheTickedJob()
        Const NoWallet = "*9*13#" & vbTab & "عفوا هذا الرقم غير مشترك في خدمه فودافون كاش" & vbLf
        Using m As New Modems({"602020000000001", "602010000000002", "602030000000003"},
                              {"*878#" & vbTab & "Your number is 01999000021" & vbLf & "*9*13#" & vbTab & "رصيد حسابك الحالي 125.50 جنيه",
                               NoWallet & "#119*1#" & vbTab & "رقمك 01299000022", NoWallet & "*947#" & vbTab & "Your mobile number is 01199000023"})
            Dim f = Helpers.OpenForm(7)
            MysqlConn.OpenDate = Now
            f.txtWebSign.Text = "ADD" : f.chAutoGooo2.Checked = True
            Helpers.Click(f.btnRefresh)
            f.chAutoGooo2.Checked = False
            Dim added = Remote("select mob_number from drv_nums where mob_number like @p0 order by mob_number", "01_9900002_").Rows.Cast(Of DataRow).Select(Function(r) r(0))
            Remote("delete from drv_nums where mob_number like @p0", "01_9900002_")
            Assert.That({f.lblPort1.Text, f.lblPort2.Text, f.lblPort3.Text}, Iz.EqualTo({m.Port(0), m.Port(1), m.Port(2)}))
            Assert.That({f.lblPort1.ForeColor, f.lblPort2.ForeColor, f.lblPort3.ForeColor}, Iz.EqualTo({Color.Red, Color.Orange, Color.Green}))
            Assert.That({f.lblNum1.Text, f.lblNum2.Text, f.lblNum3.Text}, Iz.EqualTo({"01999000021", "01299000022", "01199000023"}))
            Assert.That(added, Iz.EqualTo({"01199000023", "01299000022", "01999000021"}))
            Assert.That({f.lblBal1.Text, f.lblBal2.Text, f.lblBal3.Text}, Iz.EqualTo({"125.5", "E", "E"}))
            f.Hide()
        End Using
    End Sub

    'A Vodafone IMSI that holds Etisalat's code further on is still coloured Vodafone.
    <Test>
    Public Sub RunColoursTheLineByItsImsiPrefix()
        Using m As New Modems({"602020000602031"})
            Dim f = Helpers.OpenForm(7)
            MysqlConn.OpenDate = Now
            Helpers.Click(f.btnRefresh)
            Assert.That(f.lblPort1.ForeColor, Iz.EqualTo(Color.Red))
            f.Hide()
        End Using
    End Sub

    'An Orange line whose number request keeps getting the wrong-choice reply is given up, and
    'Run ends.
    <Test>
    Public Sub RunGivesUpANumberTheNetworkKeepsRefusing()
        Using m As New Modems({"602010000000001"}, {"#119*1#" & vbTab & "اختيار خاطىء\n- - -\n00:القائمة الرئيسية"})
            Dim f = Helpers.OpenForm(7)
            MysqlConn.OpenDate = Now
            Helpers.Click(f.btnRefresh)
            Assert.That({f.lblNum1.Text, f.lblProgress.Text}, Iz.EqualTo({"", "OK"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub StopTogglesTheStopBoxThatKeepsRunFromStarting()
        Dim f = Helpers.OpenForm(100)
        f.chkStop.Checked = False
        Helpers.Click(f.btnCancelTrans)
        f.lblNum1.Text = "01000000001"
        Helpers.Click(f.btnRefresh)
        Assert.That({f.chkStop.Checked, f.lblNum1.Text = "01000000001"}, Iz.EqualTo({True, True}))
        Helpers.Click(f.btnCancelTrans)
        Assert.That(f.chkStop.Checked, Iz.False)
        f.Hide()
    End Sub

    <Test>
    Public Sub ClearEmptiesTheRepliesCountersAndTheNumberList()
        Dim f = Helpers.OpenForm(100)
        f.txtRet01.Text = "x" : f.lblGiftV2.Text = "7" : f.lstOCNumbers.Items.Add("01000000001") : f.lblCountPre.Text = "1"
        Helpers.Click(f.btnClear)
        Assert.That({f.txtRet01.Text, f.lblGiftV2.Text, f.lblCountPre.Text, f.lstOCNumbers.Items.Count.ToString}, Iz.EqualTo({"", "0", "0", "0"}))
        f.Hide()
    End Sub

    <Test>
    Public Sub GridHelpersCopyMakeMainBlankRestartAndDate()
        Using m As New Modems({"602020000000001"})
            Dim f = Helpers.OpenForm(100)
            f.lblPort1.Text = m.Port(0) : f.lblNum1.Text = "01000000001" : f.lblNum2.Text = "01000000002" : f.lblMain.Text = "" : f.txtEproc.Text = ""
            Helpers.Click(f.lblNum1)
            Assert.That(Clipboard.GetText(), Iz.EqualTo("01000000001"))
            Raise(f.lblNum2, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
            Raise(f.lblPort2, "MouseDoubleClick", New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0))
            Raise(f.lblGifttotal1, "DoubleClick", EventArgs.Empty)
            Raise(f.txtEproc, "LostFocus", EventArgs.Empty)
            Assert.That({f.lblMain.Text, f.lblNum2.Text, f.txtEproc.Text}, Iz.EqualTo({"01000000002", "", Today.ToString("ddMMyyyy")}))
            Assert.That(m.Log(0), Does.Contain("AT+CFUN=1,1"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AutoSummaryListsEachTickedJob()
        Dim f = Helpers.OpenForm(100)
        f.chAutoGooo2.Checked = True : f.ckbtnOCGetBal.Checked = True
        Assert.That(f.lblLastCheck.Text, Does.Contain("فودافون رصيد").And.Contain("اورنج رصيد"))
        f.chAutoGooo2.Checked = False : f.ckbtnOCGetBal.Checked = False
        Assert.That(f.lblLastCheck.Text, Iz.Empty)
        f.Hide()
    End Sub

    <Test>
    Public Sub NumberBoxTakesDigitsAndEnterFindsTheNumberRemotely()
        Remote("insert into drv_nums (mob_number, Operator) values (@p0, @p1)", "01999000031", "019")
        Dim f = Helpers.OpenForm(100)
        Dim letter As New KeyPressEventArgs("a"c)
        Raise(f.txtTransNum2, "KeyPress", letter)
        f.chkInDB.Checked = True : f.txtTransNum2.Text = "01999000031"
        Raise(f.txtTransNum2, "KeyPress", New KeyPressEventArgs(ChrW(13)))
        Remote("delete from drv_nums where mob_number = @p0", "01999000031")
        Assert.That({letter.KeyChar, f.txtTransNum2.BackColor}, Iz.EqualTo({ChrW(0), Color.LightGreen}))
        f.Hide()
    End Sub

    <Test>
    Public Sub SelectionButtonsTickUntickAndInvertTheNumberedLines()
        Dim f = Helpers.OpenForm(100)
        f.lblNum1.Text = "01000000001" : f.lblNum2.Text = "01000000002" : f.lblNum3.Text = "0100"
        Helpers.Click(f.btnSA)
        Assert.That({f.chkCh1.Checked, f.chkCh2.Checked, f.chkCh3.Checked}, Iz.EqualTo({True, True, False}))
        f.chkCh2.Checked = False
        Helpers.Click(f.btnInvertSelection)
        Assert.That({f.chkCh1.Checked, f.chkCh2.Checked, f.chkCh3.Checked}, Iz.EqualTo({False, True, False}))
        Helpers.Click(f.btnDeSA)
        Assert.That(f.chkCh2.Checked, Iz.False)
        f.Hide()
    End Sub

    <Test>
    Public Sub OperatorButtonsRemoveTheOtherOperatorsTabs()
        Dim f = Helpers.OpenForm(100)
        Helpers.Click(f.btnVV)
        Assert.That({f.MainTC.TabPages("tabOcash") Is Nothing, f.MainTC.TabPages("VodaCashPAnel") Is Nothing}, Iz.EqualTo({True, False}))
        Helpers.Click(f.BtnOO)
        Assert.That(f.MainTC.TabPages("VodaCashPAnel"), Iz.Null)
        f.Hide()
    End Sub

    <Test>
    Public Sub MonthsGiftsListsThisMonthsGiftsOfEachLine()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into numsgifts (mobnum, xdate, evalue, enums) values (@p0, @p1, @p2, @p3), (@p0, @p4, @p5, @p6)", "01999000041", Today, 35, Today.Month, #1/1/2001#, 77, Today.Month Mod 12 + 1)
        Dim f = Helpers.OpenForm(100)
        f.lblNum1.Text = "01999000041"
        Helpers.Click(f.btnGetInfo)
        db.DatabaseCommand("delete from numsgifts where mobnum = @p0", "01999000041")
        Assert.That(f.txtInfo.Text, Does.Contain("--------- 01999000041 ---------").And.Contain("35     -     " & Today.ToString("yyyy/MM/dd")).And.Not.Contain("77"))
        f.Hide()
    End Sub

    <Test>
    Public Sub CopyNumsPutsTheLinesNumbersOnTheClipboard()
        Dim f = Helpers.OpenForm(100)
        f.lblNum1.Text = "01000000001" : f.lblNum2.Text = "01000000002" : f.lblNum3.Text = "" : f.lblNum4.Text = "" : f.lblNum5.Text = "" : f.lblNum6.Text = ""
        Helpers.Click(f.btnCC)
        Assert.That(Clipboard.GetText(), Iz.EqualTo("01000000002" & vbCrLf & "01000000001" & vbCrLf))
        f.Hide()
    End Sub

    <Test>
    Public Sub RefreshEmptyEndsTheSessionOnlyWhereNoReplyCame()
        Using m As New Modems({"602020000000001", "602020000000002"})
            Dim f = Helpers.OpenForm(100)
            f.chkRefref.Checked = False
            f.lblPort1.Text = m.Port(0) : f.lblNum1.Text = "01000000001" : f.lblPort1.ForeColor = Color.Red : f.chkCh1.Checked = True
            f.lblPort2.Text = m.Port(1) : f.lblNum2.Text = "01000000002" : f.lblPort2.ForeColor = Color.Red : f.chkCh2.Checked = True
            f.txtRet01.Text = "Balance 5" : f.txtRet02.Text = ""
            Helpers.Click(f.btnRefreshEmpty)
            Assert.That({m.Log(0).Contains("AT+CUSD=2"), m.Log(1).Contains("AT+CUSD=2")}, Iz.EqualTo({False, True}))
            f.Hide()
        End Using
    End Sub

    'Save As asks for the file and the export ends with a message box: a timer answers both.
    <Test>
    Public Sub ServerListsTheOperatorsNumbersAndExportsThem()
        Remote("insert into drv_nums (mob_number, Operator, websign) values (@p0, @p3, @p5), (@p1, @p3, @p5), (@p2, @p4, @p5)", "01999000051", "01999000052", "01299000053", "019", "012", "T13")
        Dim f = Helpers.OpenForm(100)
        f.lstWebQry.Items.Clear()
        f.txtWebQryOperator.Text = "019" : f.txtWebQrySign.Text = "T13" : f.txtWebQryDay.Text = "" : f.txtWebQryMonth.Text = ""
        Helpers.Click(f.btnwebQry)
        Remote("delete from drv_nums where websign = @p0", "T13")
        Assert.That(f.lstWebQry.Items.Cast(Of String).OrderBy(Function(x) x), Iz.EqualTo({"01999000051", "01999000052"}))
        Dim t As New Timer With {.Interval = 200}
        AddHandler t.Tick, Sub() Application.OpenForms.Cast(Of Form).Where(Function(x) x.Modal).ToList.ForEach(Sub(x) x.AcceptButton.PerformClick())
        t.Start()
        Helpers.Click(f.btnSaveASqry)
        Helpers.Click(f.btnExport2qry)
        t.Stop()
        Dim saved = f.lblSavePath.Text & "_2.xls"
        Assert.That(IO.File.ReadAllText(saved), Does.Contain("01999000051").And.Contain("01999000052"))
        IO.File.Delete(saved)
        f.Hide()
    End Sub
End Class
