'The VFOLd, Helping and VFMaster jobs from their buttons, on stand-in modems.
<TestFixture>
Public Class VfOldTests
    Const Pin = "606060", N1 = "01000000001", T1 = "01011111111", T2 = "01022222222", PinAsk = "ادخل الرقم السري"
    Const Done = "تم تنفيذ طلبك بنجاح", Added = "الرجاء إدخال الرقم ليتم اضافته لقائمة ساعدهم"
    Const Menu = "1:اضف رقم لقائمة ساعدهم\n2:احذف رقم من القائمة\n3:تحويل رصيد من القائمة", List = "من فضلك اختار الرقم\n1: " & T1 & "\n2: "

    'Script of one session: the reply to code, then each answer and its reply.
    Private Function Dialog(ByVal code As String, ByVal ParamArray r() As String) As String
        Dialog = code & vbTab & r(0)
        For i = 1 To r.Length - 1 Step 2
            code &= ">" & r(i) : Dialog &= vbLf & code & vbTab & r(i + 1)
        Next
    End Function

    'A stand-in modem on each first line (number 0100000000k), ticked.
    Private Function Open(ByVal m As Modems, ByVal lines As Integer) As frmUssd
        Dim f = Helpers.OpenForm(3)
        Dim ports() As Label = {f.lblPort1, f.lblPort2}, nums() As Label = {f.lblNum1, f.lblNum2}, chks() As CheckBox = {f.chkCh1, f.chkCh2}
        For k = 0 To lines - 1
            ports(k).Text = m.Port(k) : ports(k).ForeColor = Color.Red : nums(k).Text = "0100000000" & (k + 1) : chks(k).Checked = True
        Next
        f.txtPass.Text = Pin : f.chkStop.Checked = False : f.txtwait.Text = "100"
        Return f
    End Function

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60202000000000" & (n + 1)).ToArray, scripts)
    End Function

    <Test>
    Public Sub WorkIdIsOneAboveTheHighestRunId()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnumsrun (mobnum, enums) values (@p0, @p1)", T1, 99990)
        Dim f = Helpers.OpenForm(3)
        Helpers.Click(f.btnWorkID)
        db.DatabaseCommand("delete from vcnumsrun where enums = @p0", 99990)
        Assert.That(f.txtWorkID.Text, Iz.EqualTo("99991"))
        f.Hide()
    End Sub

    'Lines 1 and 3 have numbers: from entry 2 of three the targets wrap round to entry 0. A
    'refresh of the Services tab's lists first leaves this list as it is.
    <Test>
    Public Sub RotateHandsOutTheNextTargets()
        Dim f = Helpers.OpenForm(3)
        f.lstNumbers.Items.AddRange({T1, T2, "01033333333"})
        Helpers.Click(f.btnRefreshMsg)
        Assert.That(f.lstNumbers.Items.Count, Iz.EqualTo(3))
        f.lblNum1.Text = N1 : f.lblNum2.Text = "" : f.lblNum3.Text = "01000000003" : f.txtQtyDone.Text = "2"
        Helpers.Click(f.btnExnums)
        Assert.That({f.lblCard1.Text, f.lblCard2.Text, f.lblCard3.Text, f.txtQtyDone.Text}, Iz.EqualTo({"01033333333", "", T1, "3"}))
        f.Hide()
    End Sub

    <Test>
    Public Sub SendToTargetsPaysAndRecords()
        Using m = Sims(Dialog("*9*7*" & T1 & "*10#", PinAsk, Pin, "تم تحويل 10"))
            Dim f = Open(m, 1)
            f.lblCard1.Text = T1 : f.txtWorkID.Text = "4321" : f.txtMoney.Text = "10"
            Helpers.Click(f.bt)
            Dim runs = Helpers.LocalDb().QueryDatabase("select mobnum2 from vcnumsrun where enums = @p0", 4321)
            Helpers.LocalDb().DatabaseCommand("delete from vcnumsrun where enums = @p0", 4321)
            Assert.That(m.Log(0), Does.Contain("[*9*7*" & T1 & "*10#]").And.Contain("[" & Pin & "]"))
            Assert.That(runs.Rows.Cast(Of DataRow).Select(Function(r) r(0)), Iz.EqualTo({N1}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub GiftAsAirtimeCountsSeventyPercent()
        Using m = Sims(Dialog("*7000*3*" & T1 & "*20#", PinAsk, Pin, "تم شحن 20"))
            Dim f = Open(m, 1)
            f.txtTransNum.Text = T1 : f.txtTransMoney.Text = "20"
            Helpers.Click(f.btnTransVal)
            Assert.That(m.Log(0), Does.Contain("[" & Pin & "]"))
            Assert.That({f.txtRet01.Text.Contains("تم شحن 20"), f.txtTotalTransVal.Text}, Iz.EqualTo({True, "14"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub GiftToABillSendsTheBillCode()
        Using m = Sims(Dialog("*9*4*" & T1 & "*20#", "تم للفاتورة"))
            Dim f = Open(m, 1)
            f.txtTransNum.Text = T1 : f.txtTransMoney.Text = "20"
            Helpers.Click(f.btnTransInv)
            Assert.That(m.Log(0), Does.Contain("[*9*4*" & T1 & "*20#]"))
            Assert.That(f.txtRet01.Text, Does.Contain("للفاتورة"))
            f.Hide()
        End Using
    End Sub

    'One rotation left (entry 5 of 6): the line pays its target, then gets the next one.
    <Test>
    Public Sub SmartRunSendsThenRotates()
        Using m = Sims(Dialog("*9*7*" & T1 & "*10#", PinAsk, Pin, "تم تحويل 10"))
            Dim f = Open(m, 1)
            f.lstNumbers.Items.AddRange({"1", "2", "3", "4", "5", T2})
            f.lblCard1.Text = T1 : f.txtWorkID.Text = "4322" : f.txtMoney.Text = "10" : f.txtQtyDone.Text = "5"
            Helpers.Click(f.btnRunAll)
            Helpers.LocalDb().DatabaseCommand("delete from vcnumsrun where enums = @p0", 4322)
            Assert.That(m.Log(0), Does.Contain("[*9*7*" & T1 & "*10#]"))
            Assert.That({f.lblCard1.Text, f.txtQtyDone.Text}, Iz.EqualTo({T2, "6"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SubscribeConfirmsAndAddsTheNumber()
        Using m = Sims(Dialog("*37*3*1#", "لتأكيد الاشتراك فى ساعدهم", "1", Added, T1, Done))
            Dim f = Open(m, 1)
            f.txtSA3edhmNum.Text = T1
            Helpers.Click(f.btnSA3edhmReg)
            Assert.That(f.txtRet01.Text, Does.Contain(Done))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub AddPicksAddAndSendsTheNumber()
        Using m = Sims(Dialog("*37*3*1#", Menu, "1", Added, T1, Done))
            Dim f = Open(m, 1)
            f.txtSA3edhmNum.Text = T1
            Helpers.Click(f.btnSA3edhmRAdd)
            Assert.That(f.txtRet01.Text, Does.Contain(Done))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TransferPicksTheLineAndAmount()
        Using m = Sims(Dialog("*37*3#", Menu, "3", List, "1", "1:تحويل 10 ج\n2:تحويل قيمة اخرى", "2", "الرجاء إدخال القيمة من 5 الى 50", "20", "لتأكيد تحويل 20", "1", Done))
            Dim f = Open(m, 1)
            f.txtSA3edhmReq.Text = "1" : f.txtSa3edhmV.Text = "20"
            Helpers.Click(f.btnSA3edhmTrans)
            Assert.That(f.txtRet01.Text, Does.Contain(Done))
            f.Hide()
        End Using
    End Sub

    'Each line's list is kept and shown; the two lines' second entries differ.
    <Test>
    Public Sub ViewedListsAreCompared()
        Using m = Sims(Dialog("*37*3#", Menu, "2", List & T2 & "\n10: 01044444444"), Dialog("*37*3#", Menu, "2", List & "01033333333"))
            Dim f = Open(m, 2)
            Helpers.Click(f.btnViewSa3edList)
            Helpers.Click(f.btnChkOK)
            Assert.That(m.Log(1), Does.Contain("AT+CUSD=2"))
            Assert.That({f.txtRet01.Text.Contains("2 - " & T2), f.txtRet01.Text.Contains("10 - 01044444444"), f.txtInfo.Text.Contains("ارقام غير متطابقة")}, Iz.EqualTo({True, True, True}))
            f.Hide()
        End Using
    End Sub

    'The delete menu is left open at the list for a reply digit; Cancel ends the session.
    <Test>
    Public Sub DeleteStopsAtTheListCancelEndsIt()
        Using m = Sims(Dialog("*37*3#", Menu, "2", List & T2))
            Dim f = Open(m, 1)
            Helpers.Click(f.btnSA3edhmRDell)
            Dim before = m.Log(0)
            Helpers.Click(f.btnSA3edhmCancel)
            Assert.That({before.Contains("[2]"), before.Contains("AT+CUSD=2"), m.Log(0).Substring(before.Length).Contains("AT+CUSD=2")}, Iz.EqualTo({True, False, True}))
            Assert.That(f.txtRet01.Text, Does.Contain("1 - " & T1))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NumberAndAmountBoxesTakeDigitsOnly()
        Dim f = Helpers.OpenForm(3)
        For Each box In {f.txtMoney, f.txtSa3edhmV, f.txtSA3edhmReq, f.txtSA3edhmNum}
            Dim a As New KeyPressEventArgs("a"c), d As New KeyPressEventArgs("7"c)
            For Each e In {a, d}
                box.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {e})
            Next
            Assert.That({a.KeyChar, d.KeyChar}, Iz.EqualTo({ChrW(0), "7"c}))
        Next
        f.Hide()
    End Sub

    'The second master's number (the first left empty) moves from line 3 to line 1; the
    'second amount is copied to the others.
    <Test>
    Public Sub ArrangeTakesEitherMaster()
        Dim f = Helpers.OpenForm(3)
        f.lblNum1.Text = N1 : f.lblNum3.Text = "01000000003" : f.txtMS02.Text = "01000000003" : f.txtMoneyMS2.Text = "30"
        Helpers.Click(f.btnArrangIT)
        f.txtMoneyMS2.GetType().GetMethod("OnMouseDoubleClick", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f.txtMoneyMS2, {New MouseEventArgs(MouseButtons.Left, 2, 0, 0, 0)})
        Assert.That({f.lblNum1.Text, f.lblNum3.Text, f.txtMoneyMS6.Text}, Iz.EqualTo({"01000000003", N1, "30"}))
        f.Hide()
    End Sub

    'The master's balance comes from the agent menu, a line's from *9*13#.
    <Test>
    Public Sub BalancesReadTheMasterAndTheLines()
        Using m = Sims(Dialog("*7070#", "1 ايداع\n2 سحب\n3 شحن\n4 دفع فواتير\n5 رصيد", "5", "للاستمرار من فضلك ادخل رقمك السري", "1234", "رصيدك الحالي 500 جنيه مصري"),
                       "*9*13#" & vbTab & "رصيد حسابك الحالي 125.50 جنيه")
            Dim f = Open(m, 2)
            f.txtMS01.Text = N1 : f.txtPassMs.Text = "1234"
            Helpers.Click(f.btnGetBalMS)
            Assert.That({f.lblBal1.Text, f.lblBal2.Text}, Iz.EqualTo({"500", "125.5"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub Send6AndSelfTopUpShowTheirReplies()
        Using m = Sims("*6#" & vbTab & "لديك 6 دقائق" & vbLf & Dialog("*9*0*50#", PinAsk, Pin, "تم شحن 50"))
            Dim f = Open(m, 1)
            f.txtMonyMn.Text = "50"
            Helpers.Click(f.btnVC6)
            Helpers.Click(f.btnVCChargeToSelf)
            Assert.That(m.Log(0), Does.Contain("[" & Pin & "]"))
            Assert.That({f.txtRet01.Text.Contains("لديك 6 دقائق"), f.txtRet01.Text.Contains("تم شحن 50")}, Iz.EqualTo({True, True}))
            f.Hide()
        End Using
    End Sub
End Class
