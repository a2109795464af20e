Imports System.Text.RegularExpressions

'The Ets, Tayer, EZOO and Nrm Ussd jobs on stand-in modems answering as the wallets do.
<TestFixture>
Public Class EtsTayerTests
    Const N1 = "01100000001", N2 = "01100000002", N3 = "01100000003", N9 = "01100000009"

    'Line k on modem k, numbered nums(k) and ticked, Etisalat (011) or Vodafone coloured, as Run leaves it.
    Private Function Lines(ByVal m As Modems, ByVal nums() As String, Optional ByVal licence As Integer = 11) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 1 To 6
            Dim n = If(k <= nums.Length, nums(k - 1), "")
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = n <> ""
            f.Controls.Find("lblPort" & k, True)(0).Text = If(n = "", "", m.Port(k - 1))
            f.Controls.Find("lblPort" & k, True)(0).ForeColor = If(n.StartsWith("011"), Color.Green, Color.Red)
            f.Controls.Find("lblNum" & k, True)(0).Text = n
        Next
        f.txtPassEC.Text = "606060"
        Return f
    End Function

    'Modems for Run: "E" an Etisalat SIM numbered 0110000000k, "V" a Vodafone one 0100000000k; the
    'number reply ends its session, as the network's does.
    Private Function Sims(ByVal nets As String, ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) If(nets(n) = "E", "60203", "60202") & "000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) If(nets(n) = "E", "*947#" & vbTab & "No. 0110000000", "*878#" & vbTab & "No. 0100000000") & (n + 1) & vbTab & "0" & vbLf & s).ToArray)
    End Function

    'Run at the licence given, after setup ticks the job's Auto box and fills its boxes.
    Private Function Run(ByVal licence As Integer, ByVal setup As Action(Of frmUssd)) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        f.txtPassEC.Text = "606060"
        setup(f)
        Helpers.Click(f.btnRefresh)
        Return f
    End Function

    Private Function Sent(ByVal m As Modems, ByVal n As Integer) As String()
        Return Regex.Matches(m.Log(n), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToArray()
    End Function

    'Etisalat Cash's transfer code to number n, and its script: the cost prompt, then done after "1".
    Private Function Ec(ByVal amount As Integer, ByVal n As String) As String
        Return "*777*1*606060*" & amount & "*" & n & "*" & n & "*1#"
    End Function
    Private Function Pay(ByVal code As String) As String
        Return code & vbTab & "تكلفة المعاملة المطلوبة 1" & vbLf & code & ">1" & vbTab & "تم تحويل المبلغ" & vbTab & "0"
    End Function

    <Test>
    Public Sub EtsBalanceFromRunShowsEachLinesBalance()
        Using m = Sims("EE", "*777*4*606060#" & vbTab & "رصيدك الحالى 250.5 جنيه", "*777*4*606060#" & vbTab & "رصيدك الحالى 7 جنيه")
            Dim f = Run(11, Sub(x) x.ckbtnGetBal2EC.Checked = True)
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"250.5", "7"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EtsLinesToNextMasterSendTheirBalanceLessTwo()
        Using m As New Modems({"602030000000001", "602030000000002"}, {Pay(Ec(48, N9)), ""})
            Dim f = Lines(m, {N1, N2})
            f.txtCashNextMasterEC.Text = N9 : f.txtMonyMnEC.Text = "" : f.lblBal1.Text = "50.7" : f.lblBal2.Text = "7"
            Helpers.Click(f.btnAutoVCnormEC)
            Assert.That(Sent(m, 0), Iz.EqualTo({Ec(48, N9), "1"}))
            Assert.That(Sent(m, 1), Iz.Empty)
            Assert.That(f.txtRet01.Text, Does.StartWith("تم تحويل"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EtsMainToNextMainSendsFromTheMainLine()
        Using m As New Modems({"602030000000001", "602030000000002"}, {"", Pay(Ec(30, N9))})
            Dim f = Lines(m, {N1, N2})
            f.lblMainEC.Text = N2 : f.txtCashNextMasterEC.Text = N9 : f.txtMonyMnEC.Text = "30"
            Helpers.Click(f.btnAutoVCnormECOne)
            Assert.That(Sent(m, 1), Iz.EqualTo({Ec(30, N9), "1"}))
            Assert.That(Sent(m, 0), Iz.Empty)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EtsMainToLinesPaysEachTickedLineOnce()
        Using m As New Modems({"602030000000001", "602030000000002", "602030000000003"}, {Pay(Ec(20, N2)) & vbLf & Pay(Ec(20, N3)), "", ""})
            Dim f = Lines(m, {N1, N2, N3})
            f.lblMainEC.Text = N1 : f.txtMonyMnEC.Text = "20"
            Helpers.Click(f.btnFromMainToAll)
            Assert.That(Sent(m, 0), Iz.EqualTo({Ec(20, N2), "1", Ec(20, N3), "1"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EtsChainFromRunHopsToTheNextMainWhichBecomesTheMain()
        Using m = Sims("EEE", Pay(Ec(100, N2)), Pay(Ec(90, N3)), Pay(Ec(80, N9)))
            Dim f = Run(11, Sub(x)
                                x.ckbtnAutoES_Seres.Checked = True : x.ckUseNextMain.Checked = True : x.lblMainEC.Text = N1
                                x.txtCashNextMasterEC.Text = N9 : x.txtMonyMnEC.Text = "100" : x.txtESSub.Text = "10" : x.txtESAdd.Text = ""
                            End Sub)
            Assert.That({Sent(m, 0)(1), Sent(m, 1)(1), Sent(m, 2)(1)}, Iz.EqualTo({Ec(100, N2), Ec(90, N3), Ec(80, N9)}))
            Assert.That({f.lblMainEC.Text, f.txtCashNextMasterEC.Text}, Iz.EqualTo({N9, ""}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EtsCashBackOfferIsTakenAndTheLineUnticked()
        Using m As New Modems({"602030000000001"}, {"*777*111#" & vbTab & "1: 100% كاش باك" & vbLf & "*777*111#>1" & vbTab & "جاري تنفيذ طلبكم" & vbTab & "0"})
            Dim f = Lines(m, {N1})
            f.txtLoopFSOCG.Text = "1"
            Helpers.Click(f.btnECRun777111)
            Assert.That(Sent(m, 0), Iz.EqualTo({"*777*111#", "1"}))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerChainFromRunHopsToTheNextMainWhichBecomesTheMain()
        Dim hop = Function(n As String) "*666*2*" & n & "*50*1234#" & vbTab & "Confirm?" & vbLf & "*666*2*" & n & "*50*1234#>" & n & vbTab & "تمت العملية بنجاح" & vbTab & "0"
        Using m = Sims("VVV", hop("01000000002"), hop("01000000003"), hop("01000000009"))
            Dim f = Run(11, Sub(x)
                                x.ckbtnTayerSeries.Checked = True : x.lblTayerMain.Text = "01000000001" : x.txtTayerNextMain.Text = "01000000009"
                                x.txtTayerValue.Text = "50" : x.txtTayerPass.Text = "1234" : x.ckTayerSub.Checked = False : x.chbeep.Checked = False
                            End Sub)
            Assert.That({Sent(m, 0)(1), Sent(m, 1)(1), Sent(m, 2)(1)}, Iz.EqualTo({"*666*2*01000000002*50*1234#", "*666*2*01000000003*50*1234#", "*666*2*01000000009*50*1234#"}))
            Assert.That({f.lblTayerMain.Text, f.txtTayerNextMain.Text}, Iz.EqualTo({"01000000009", ""}))
            f.Hide()
        End Using
    End Sub

    'A wrong PIN on the first hop ticks Stop: the code goes once.
    <Test>
    Public Sub TayerChainStopsOnAWrongPin()
        Using m = Sims("VVV", "*666*2*01000000002*50*1234#" & vbTab & "الرقم السري غير صحيح" & vbTab & "0", "", "")
            Dim f = Run(11, Sub(x)
                                x.ckbtnTayerSeries.Checked = True : x.lblTayerMain.Text = "01000000001" : x.txtTayerNextMain.Text = "01000000009"
                                x.txtTayerValue.Text = "50" : x.txtTayerPass.Text = "1234" : x.ckTayerSub.Checked = False : x.chbeep.Checked = False
                            End Sub)
            Assert.That({Sent(m, 0).Count(Function(s) s.StartsWith("*666*2*")), f.chkStop.Checked}, Iz.EqualTo({1, True}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerSwapExchangesTheMainAndTheNextMain()
        Dim f = Helpers.OpenForm(11)
        f.lblTayerMain.Text = N1 : f.txtTayerNextMain.Text = N9
        Helpers.Click(f.btnTayerEX)
        Assert.That({f.lblTayerMain.Text, f.txtTayerNextMain.Text}, Iz.EqualTo({N9, N1}))
        f.Hide()
    End Sub

    'Run moves the Etisalat line to slot 1; each line's balance goes to its own label.
    <Test>
    Public Sub EzooBalancesFromRunShowTheEtisalatAndVodafoneCash()
        Using m = Sims("VE", "*9*13#" & vbTab & "رصيد حسابك الحالي 80 جنيه مصري", "*777*4*606060#" & vbTab & "رصيدك الحالى 250.5 جنيه")
            Dim f = Run(100, Sub(x)
                                 x.ckTal2a.Checked = True : x.ckbtnTal2aGetBal.Checked = True
                             End Sub)
            Assert.That({f.lblNum1.Text, f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({N2, "250.5", "80"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EzooTransferSendsEtisalatCashToTheVodafoneLine()
        Using m As New Modems({"602030000000001", "602020000000002"}, {Pay(Ec(30, "01000000002")), ""})
            Dim f = Lines(m, {N1, "01000000002"}, 100)
            f.txtTl2aOrangeValue.Text = "30"
            Helpers.Click(f.btnTal2aTransferFromOrange)
            Assert.That(Sent(m, 0), Iz.EqualTo({Ec(30, "01000000002"), "1"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub EzooVodafoneTransferSendsThePinAndUnticksTheLine()
        Using m As New Modems({"602030000000001", "602020000000002"}, {"", "*9*7*01000000009*50#" & vbTab & "بالإضافة الى 1 جنيه لتحويل 50" & vbLf & "*9*7*01000000009*50#>606061" & vbTab & "تم تحويل 50"})
            Dim f = Lines(m, {N1, "01000000002"}, 100)
            f.txtTl2aVodaValue.Text = "50" : f.txtTl2aToVodaNumber.Text = "01000000009" : f.txtPass.Text = "606061"
            Helpers.Click(f.btnTal2aTransferVoda)
            Assert.That(Sent(m, 1), Does.Contain("*9*7*01000000009*50#").And.Contain("606061"))
            Assert.That(f.chkCh2.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SendThenReadLaterShowsTheReply()
        Using m As New Modems({"602020000000001"}, {"*100#" & vbTab & "Balance 10.5 LE"})
            Dim f = Lines(m, {"01000000001"})
            f.txtUssd.Text = "*100#"
            Helpers.Click(f.btnRunUssdGG)
            Assert.That(f.txtRet01.Text, Does.Contain("Balance 10.5 LE"))
            f.Hide()
        End Using
    End Sub
End Class
