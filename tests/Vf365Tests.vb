Imports System.Reflection
Imports System.Text.RegularExpressions

'The jobs of the VfC Series2, 365_2, VFsetting and 365 tabs on stand-in Vodafone modems, whose
'scripts answer with the texts the form looks for ("\n" is a line break).
<TestFixture>
Public Class Vf365Tests
    Const Done As String = "جاري تنفيذ طلبك"
    'The *365# menu with its cash gift taken and the 50 sent on, and the balance behind the PIN.
    Shared ReadOnly Cash365 As String() = {"*365#|1: الباقات\n2: دقائق\n3: عروض كاش", "*365#>3|مبروك كسبت 50 جنيه" & ChrW(160) & "على محفظتك", "*365#>3>1|" & Done, "*7000*3*01000000008*50#|تم شحن رصيد 50"}
    Shared ReadOnly Bal As String() = {"*9*13#|لمعرفة فلوسك ادخل الرقم السري", "*9*13#>606060|رصيد حسابك الحالي 80.00 جنيه شكرا"}

    'The form at the licence given, line k on modem k-1 (Vodafone colour), numbered 0100000000k and ticked.
    Private Function Lines(ByVal m As Modems, ByVal count As Integer, Optional ByVal licence As Integer = 7) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 1 To 6
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = k <= count
            If k > count Then Continue For
            f.Controls.Find("lblPort" & k, True)(0).Text = m.Port(k - 1)
            f.Controls.Find("lblPort" & k, True)(0).ForeColor = Color.Red
            f.Controls.Find("lblNum" & k, True)(0).Text = "0100000000" & k
        Next
        f.txtPass.Text = "606060" : f.chbeep.Checked = False : f.txtRet02.Text = ""
        Return f
    End Function

    'The USSD requests modem n got, in order.
    Private Function Sent(ByVal m As Modems, Optional ByVal n As Integer = 0) As String()
        Return Regex.Matches(m.Log(n), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToArray()
    End Function

    'One modem answering the script's lines ("request|reply").
    Private Function Sim(ByVal ParamArray script() As String) As Modems
        Return New Modems({"602020000000001"}, {String.Join(vbLf, script).Replace("|", vbTab)})
    End Function

    <Test>
    Public Sub Full365RunChainsChargesTheGiftHandsOffAndReadsTheBalance()
        Dim script = Bal.Concat({"*9*7*01000000002*20#|أدخل الرقم السري", "*9*7*01000000002*20#>606060|تم تحويل 20 جنيه", "*9*300#|1-10 جنيه فلوس على محفظتك", "*7000*3*01000000009*10#|تم شحن رصيد 10"})
        Dim back = Bal.Concat({"*9*7*01000000001*20#|أدخل الرقم السري", "*9*7*01000000001*20#>606060|تم تحويل 20 جنيه"})
        Using m As New Modems({"602020000000001", "602020000000002"}, {String.Join(vbLf, script).Replace("|", vbTab), String.Join(vbLf, back).Replace("|", vbTab)})
            Dim f = Lines(m, 2, 11)
            f.lblMain.Text = "01000000001" : f.txtMonyMn.Text = "20" : f.txtTransNum2.Text = "01000000009"
            f.ckUseNextMain.Checked = False : f.chkGetgift.Checked = True : f.chkTransGift.Checked = True : f.chkUse365inprcss.Checked = False : f.chkTransferAllNormalVoda.Checked = False
            ' Two rounds (1 > 2, 2 > 1): the main, line 1, was charged in round 1 and line 2 was not,
            ' so the main is handed to line 2.
            f.txtLoopF.Text = "2"
            Helpers.Click(f.btnVodaAuto365)
            Assert.That(Sent(m).Where(Function(x) x.StartsWith("*")).Distinct(), Iz.EqualTo({"*9*7*01000000002*20#", "*9*300#", "*7000*3*01000000009*10#", "*9*13#"}))
            Assert.That({f.lblBal1.Text, f.lblBal2.Text, f.lblMain.Text, f.lblProgress.Text}, Iz.EqualTo({"80", "80", "01000000002", "DONE - Next Main 01000000002"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PairwiseTransferSendsFromLineOneToLineFourAndRecordsIt()
        Using m As New Modems({"602020000000001", "602020000000002", "602020000000003", "602020000000004"},
                              {"*9*7*01000000004*20#" & vbTab & "أدخل الرقم السري" & vbLf & "*9*7*01000000004*20#>606060" & vbTab & "تم تحويل 20 جنيه", "", "", ""})
            Dim f = Lines(m, 4)
            f.chkCh2.Checked = False : f.txtMonyMn.Text = "20"
            Helpers.Click(f.btnVCtransFrom3Up)
            Dim t = Remote("select trans_value from drv_transfer where mob_number = @p0 and rec_number = @p1", "01000000001", "01000000004")
            Remote("delete from drv_transfer where mob_number = @p0", "01000000001")
            Assert.That(Sent(m), Iz.EqualTo({"*9*7*01000000004*20#", "606060", "9"}))
            Assert.That({f.chkCh1.Checked, f.chkCh4.Checked, t.Rows.Count = 1 AndAlso t.Rows(0)(0) = 20}, Iz.EqualTo({True, False, True}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub FreeTransferOfferSendsItsCodeAndShowsTheReply()
        Using m = Sim("*9*777#|تم الاشتراك في عرض التحويل المجاني")
            Dim f = Lines(m, 1)
            Helpers.Click(f.btnVodaCashFreeTransfer)
            Assert.That(Sent(m).Distinct(), Iz.EqualTo({"*9*777#"}))
            Assert.That({f.txtRet01.Text.Contains("تم الاشتراك"), f.chkCh1.Checked}, Iz.EqualTo({True, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub BundlesPickTheBundleMenuUntilTheRequestIsTaken()
        Using m = Sim("*365#|1: الباقات\n2: عروض", "*365#>1|" & Done)
            Dim f = Lines(m, 1)
            Helpers.Click(f.btnApply365Bakat)
            Assert.That(Sent(m), Iz.EqualTo({"*365#", "1"}))
            Assert.That({f.chkCh1.Checked, f.lblPort1.BackColor = Color.PaleTurquoise}, Iz.EqualTo({False, True}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NewWalletProbeShowsTheBalanceAndKeepsTheFawryOffer()
        Using m = Sim("*9#|لديك 125.5 جنيه في رصيد حسابك\nاشحن انهارده ب100 جنيه")
            Dim f = Lines(m, 1)
            Helpers.Click(f.btnChkNewSims)
            Dim t = Helpers.LocalDb().QueryDatabase("select ecode from smssave01 where enum = @p0", "01000000001")
            Helpers.LocalDb().DatabaseCommand("delete from smssave01 where enum = @p0", "01000000001")
            Assert.That(Sent(m), Iz.EqualTo({"*9#"}))
            Assert.That({f.lblBal1.Text, t.Rows.Count = 1 AndAlso t.Rows(0)(0) = "100"}, Iz.EqualTo({"125.5", True}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub CancelServicesAnswersTheMenuUntilTheRequestIsTaken()
        Using m = Sim("*010*010#|1: الغاء الخدمات", "*010*010#>1|جارى تنفيذ طلبك وستصلك رسالة بالتأكيد")
            Dim f = Lines(m, 1)
            Helpers.Click(f.btnDelTarfehy)
            Assert.That(Sent(m), Iz.EqualTo({"*010*010#", "1"}))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'While the network says the service is unavailable, the service code goes again (the modems
    'are stopped after 4 s, as the stand-in answers each new session alike).
    <Test>
    Public Sub CancelServicesSendsTheServiceCodeAgainWhileTheServiceIsUnavailable()
        Dim m = Sim("*010*010#|Service is currently unavailable ـ"), log = "", gone = False
        Dim f = Lines(m, 1)
        Dim t As New Timer With {.Interval = 4000}
        AddHandler t.Tick, Sub()
                               t.Stop() : log = m.Log(0) : m.Dispose() : gone = True
                           End Sub
        t.Start()
        Helpers.Click(f.btnDelTarfehy)
        t.Stop()
        If Not gone Then log = m.Log(0) : m.Dispose()
        Assert.That(Regex.Matches(log, "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).Distinct(), Iz.EqualTo({"*010*010#"}))
        f.Hide()
    End Sub

    <Test>
    Public Sub Top365TakesTheCashGiftThenSendsFiftyToTheGiftNumber()
        Using m = Sim(Cash365)
            Dim f = Lines(m, 1)
            f.txtTransNum2365.Text = "01000000009" : f.txtTransNum2365Gft.Text = "01000000008" : f.txtMonyMn365.Text = "0" : f.chkNoCharge50.Checked = False
            Helpers.Click(f.btnApply365)
            Dim t = Remote("select trans_value from drv_topup where mob_number = @p0 and rec_number = @p1", "01000000001", "01000000008")
            Remote("delete from drv_topup where mob_number = @p0", "01000000001")
            Assert.That(Sent(m), Iz.EqualTo({"*365#", "3", "1", "9", "9", "*7000*3*01000000008*50#", "9"}))
            Assert.That({f.chkCh1.Checked, t.Rows.Count = 1 AndAlso t.Rows(0)(0) = 50}, Iz.EqualTo({False, True}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ClaimCodesSendsBothCodes()
        Using m = Sim("*365*90#|" & Done, "*365*91#|تم")
            Dim f = Lines(m, 1)
            f.txtGetgft365.Text = "*365*90#" : f.txtGetgft365_2.Text = "*365*91#" : f.txtLoopFSD365.Text = "1" : f.ckBox.Checked = True
            Helpers.Click(f.btnApply36590)
            Assert.That(Sent(m), Iz.EqualTo({"*365*90#", "*365*91#"}))
            Assert.That(f.txtRet01.Text, Does.StartWith("تم" & vbCrLf & Done))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ClaimCodeFSendsItsCode()
        Using m = Sim("*365*95#|" & Done)
            Dim f = Lines(m, 1)
            f.txtGetgft365_f.Text = "*365*95#" : f.txtLoopFSD365_f.Text = "1"
            Helpers.Click(f.btnApply36590_f)
            Assert.That(Sent(m), Iz.EqualTo({"*365*95#"}))
            Assert.That(f.txtRet01.Text, Does.StartWith(Done))
            f.Hide()
        End Using
    End Sub

    'A large amount asks first, naming the number the money goes to.
    <Test>
    Public Sub GiftNumberTopUpConfirmsALargeAmountNamingTheGiftNumber()
        Using m = Sim("*7000*3*01000000008*100#|1:لاستخدام 100 ج من الكاش باك", "*7000*3*01000000008*100#>1|سيتم خصم مبلغ 100", "*7000*3*01000000008*100#>1>606060|تم شحن رصيد 100")
            Dim f = Lines(m, 1)
            f.txtTransNum2365.Text = "01000000009" : f.txtTransNum2365Gft.Text = "01000000008" : f.txtVCForceMony365.Text = "100" : f.chkTransGiftAutoSpVal365.Checked = False
            Dim asked = ""
            Dim t As New Timer With {.Interval = 100}
            AddHandler t.Tick, Sub()
                                   Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                                   If box Is Nothing Then Return
                                   t.Stop()
                                   asked = box.GetType().GetField("msgbox_text", BindingFlags.Instance Or BindingFlags.NonPublic).GetValue(box)
                                   box.DialogResult = DialogResult.Yes
                               End Sub
            t.Start()
            Helpers.Click(f.btnTransGiftAutoSpVal365)
            t.Stop()
            Remote("delete from drv_topup where mob_number = @p0", "01000000001")
            Assert.That(asked, Does.Contain("01000000008").And.Not.Contain("01000000009"))
            Assert.That(Sent(m), Iz.EqualTo({"9", "*7000*3*01000000008*100#", "1", "606060", "9"}))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SmartClaimClaimsTheCodeThenTopsUpTheGiftNumber()
        Using m = Sim("*365*90#|" & Done, "*7000*3*01000000008*15#|سيتم خصم مبلغ 15", "*7000*3*01000000008*15#>606060|تم شحن رصيد 15")
            Dim f = Lines(m, 1)
            f.txtGetgft365.Text = "*365*90#" : f.txtGetgft365_2.Text = "" : f.txtLoopFSD365.Text = "1"
            f.txtTransNum2365Gft.Text = "01000000008" : f.txtVCForceMony365.Text = "15" : f.chkTransGiftAutoSpVal365.Checked = False
            Helpers.Click(f.btnAuto365)
            Remote("delete from drv_topup where mob_number = @p0", "01000000001")
            Assert.That(Sent(m), Iz.EqualTo({"*365*90#", "9", "*7000*3*01000000008*15#", "606060", "9"}))
            f.Hide()
        End Using
    End Sub

    'Run finds the line, then runs each ticked Auto job of these tabs in its order.
    <Test>
    Public Sub RunLoopRunsTheTickedAutoJobsInTurn()
        Using m = Sim(Cash365.Concat(Bal).Concat({"*878#|Your number is 01000000001", "*9*777#|تم الاشتراك", "*9#|لديك 125.5 جنيه في رصيد حسابك", "*365*95#|" & Done,
                                                   "*365#>1|" & Done, "*365*90#|" & Done, "*7000*3*01000000008*15#|تم شحن رصيد 15"}).ToArray())
            Dim f = Helpers.OpenForm(11)
            MysqlConn.OpenDate = Now
            f.txtPass.Text = "606060" : f.chbeep.Checked = False
            For Each box In {f.ckbtnVodaCashFreeTransfer, f.chkNewWallet, f.chkAuto365EXE_f, f.chkApply365, f.chkAuto365EXE, f.chkAuto365Trans, f.chkApply365Bakat, f.ckbtnVodaAuto365}
                box.Checked = True
            Next
            f.txtGetgft365_f.Text = "*365*95#" : f.txtGetgft365.Text = "*365*90#" : f.txtGetgft365_2.Text = "" : f.txtLoopFSD365.Text = "1" : f.txtLoopFSD365_f.Text = "1"
            f.txtTransNum2365.Text = "01000000009" : f.txtTransNum2365Gft.Text = "01000000008" : f.txtMonyMn365.Text = "0" : f.chkNoCharge50.Checked = False : f.txtVCForceMony365.Text = "15"
            f.lblMain.Text = "01000000001" : f.txtMonyMn.Text = "20" : f.txtTransNum2.Text = "01000000009" : f.ckUseNextMain.Checked = False
            Helpers.Click(f.btnRefresh)
            Remote("delete from drv_topup where mob_number = @p0", "01000000001")
            Assert.That(Sent(m).Where(Function(x) x.StartsWith("*")).Distinct(), Iz.EqualTo({"*878#", "*9*777#", "*9#", "*365*95#", "*365#", "*7000*3*01000000008*50#", "*365*90#", "*7000*3*01000000008*15#", "*9*13#"}))
            Assert.That({f.lblBal1.Text, f.lblProgress.Text}, Iz.EqualTo({"80", "DONE - Next Main 01000000001"}))
            f.Hide()
        End Using
    End Sub
End Class
