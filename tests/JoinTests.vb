Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

'The jobs whose handlers were joined to their controls: each test clicks the control itself.
<TestFixture>
Public Class JoinTests
    Const Code1 = "1234567890123401", Code2 = "1234567890123402", Code3 = "1234567890123403"

    'The form at the licence given as Run leaves it: line k on modem k (Vodafone colour), numbered
    '0100000000k and ticked; the other lines unticked.
    Private Function Lines(ByVal m As Modems, ByVal count As Integer, Optional ByVal licence As Integer = 100) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 1 To 6
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = k <= count
            If k > count Then Continue For
            f.Controls.Find("lblPort" & k, True)(0).Text = m.Port(k - 1)
            f.Controls.Find("lblPort" & k, True)(0).ForeColor = Color.Red
            f.Controls.Find("lblNum" & k, True)(0).Text = "0100000000" & k
        Next
        Return f
    End Function

    'The USSD requests modem n got, in order.
    Private Function Sent(ByVal m As Modems, ByVal n As Integer) As String()
        Return Regex.Matches(m.Log(n), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToArray()
    End Function

    <Test>
    Public Sub LockPanelOkHidesIt()
        Dim f = Helpers.OpenForm(0)
        Assert.That(f.gboxLock.Visible, Iz.True)
        Helpers.Click(f.btnLockOK)
        Assert.That(f.gboxLock.Visible, Iz.False)
        f.Hide()
    End Sub

    <Test>
    Public Sub CardLabelsTakeAnElevenDigitNumberFromTheClipboard()
        Dim f = Helpers.OpenForm(100)
        f.lblCard1.Text = "" : f.lblCard4.Text = ""
        Clipboard.SetText("01012345678")
        Helpers.Click(f.lblCard1)
        Assert.That(f.lblCard1.Text, Iz.EqualTo("01012345678"))
        Assert.That(f.lblCard4.Text, Iz.EqualTo(""))
        Clipboard.SetText("0101234")
        Helpers.Click(f.lblCard4)
        Assert.That(f.lblCard4.Text, Iz.EqualTo(""))
        f.Hide()
    End Sub

    <Test>
    Public Sub OcMainLabelCopiesItselfToTheNextMain()
        Dim f = Helpers.OpenForm(100)
        f.lblOCMain.Text = "01200000001" : f.txtOCNextMain.Text = ""
        Helpers.Click(f.lblOCMain)
        Assert.That(f.txtOCNextMain.Text, Iz.EqualTo("01200000001"))
        f.Hide()
    End Sub

    <Test>
    Public Sub CodeLookupFindsACardAndDoubleClickGivesItTheOrder()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cashyou (enum, ecode, f1, eproc) values (@p0, @p1, @p2, @p3)", Code1, "01000000001", "50", "0")
        Dim f = Helpers.OpenForm(100)
        f.txtQryOrder.Text = Code1
        Helpers.KeyPress(f.txtQryOrder, Chr(13))
        Assert.That({f.lblONnumQ.Text, f.lblONvQ.Text}, Iz.EqualTo({"01000000001", "50"}))
        f.txtQryOrder.Text = "55501"
        f.txtQryOrder.GetType().GetMethod("OnMouseDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtQryOrder, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
        Dim order = db.QueryDatabase("select eproc from cashyou where enum = @p0", Code1).Rows(0)(0)
        db.DatabaseCommand("delete from cashyou where enum = @p0", Code1)
        Assert.That(order, Iz.EqualTo("55501"))
        f.Hide()
    End Sub

    <Test>
    Public Sub OrderBoxesRecordTheTypedOrAnAutomaticOrderNumber()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cashyou (enum, ecode, f1, eproc) values (@p0, @p3, @p6, @p7), (@p1, @p4, @p6, @p7), (@p2, @p5, @p6, @p7)", Code1, Code2, Code3, "#1", "#2", "#3", "5", "0")
        Registry.CurrentUser.CreateSubKey("Software\DraveTo").SetValue("LastGenNumber", "41")
        Dim f = Helpers.OpenForm(100)
        For k = 1 To 6
            f.Controls.Find("lblONmc" & k, True)(0).Text = "#"
            f.Controls.Find("txtONorder" & k, True)(0).Text = ""
        Next
        f.lblONmc1.Text = Code1 : f.lblONmc2.Text = Code2 : f.lblONmc3.Text = Code3
        f.txtONorder1.Text = "70001"
        Helpers.KeyPress(f.txtONorder1, Chr(13))
        Helpers.Click(f.btnAutoGet)
        Dim orders = db.QueryDatabase("select eproc from cashyou where enum in (@p0, @p1, @p2) order by enum", Code1, Code2, Code3).Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray()
        db.DatabaseCommand("delete from cashyou where enum in (@p0, @p1, @p2)", Code1, Code2, Code3)
        Dim reg = Registry.CurrentUser.CreateSubKey("Software\DraveTo")
        Dim last = reg.GetValue("LastGenNumber")
        reg.DeleteValue("LastGenNumber")
        Assert.That(orders, Iz.EqualTo({"70001", "42", "43"}))
        Assert.That(last, Iz.EqualTo("43"))
        f.Hide()
    End Sub

    <Test>
    Public Sub OnlineGetAnswersTheValueAndPinPromptsAndSavesTheCard()
        Using m As New Modems({"602020000000001"}, {"*9*100*5#" & vbTab & "حدد المبلغ الأقصي للشراء بكارت الدفع ال" & vbLf &
                                                   "*9*100*5#>5" & vbTab & "ادخل رقمك السري باللغة الانجليزية لخدمة" & vbLf &
                                                   "*9*100*5#>5>1234" & vbTab & "بيانات الكارت: 5213001122334455 صالح حتى 12/27"})
            Dim f = Lines(m, 1, 49)
            f.txtOnValue.Text = "5" : f.txtPass.Text = "1234"
            Helpers.Click(f.btnOnOut)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Error No 77"))
            MysqlConn.MainProgLic = 50
            Helpers.Click(f.btnOnOut)
            Assert.That(Sent(m, 0), Iz.EqualTo({"*9*100*5#", "5", "1234"}))
            Assert.That(f.chkCh1.Checked, Iz.False)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("OK"))
            Dim saved = Helpers.LocalDb().QueryDatabase("SELECT ecode, f1 FROM cashyou WHERE enum = @p0", "5213001122334455")
            Assert.That(saved.Rows.Count, Iz.EqualTo(1))
            Assert.That({saved.Rows(0)(0), saved.Rows(0)(1)}, Iz.EqualTo({f.lblNum1.Text, "5"}))
            Helpers.LocalDb().DatabaseCommand("DELETE FROM cashyou WHERE enum = @p0", "5213001122334455")
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerBalanceShowsEachLinesBalance()
        Using m As New Modems({"602020000000001"}, {"*666*6*1234#" & vbTab & "The Balance Is 150.5 EGP"})
            Dim f = Lines(m, 1)
            f.txtTayerPass.Text = "1234"
            Helpers.Click(f.btnTayerGetBal)
            Assert.That(f.lblBal1.Text, Iz.EqualTo("150.5"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerPullAllSendsEachBalanceToTheNextMain()
        Using m As New Modems({"602020000000001"}, {"*666*6*1234#" & vbTab & "The Balance Is 150.5 EGP" & vbLf &
                                                   "*666*2*01000000009*150.5*1234#" & vbTab & "Confirm?" & vbLf &
                                                   "*666*2*01000000009*150.5*1234#>01000000009" & vbTab & "تمت العملية بنجاح" & vbTab & "0"})
            Dim f = Lines(m, 1)
            f.txtTayerPass.Text = "1234" : f.txtTayerNextMain.Text = "01000000009" : f.chbeep.Checked = False
            Helpers.Click(f.btnTayerPullAllBals)
            f.chkCh1.Checked = True
            Helpers.Click(f.btnTayerPullAllBalsMony)
            Assert.That(Sent(m, 0), Iz.EqualTo({"*666*6*1234#", "*666*2*01000000009*150.5*1234#", "01000000009",
                                                "*666*6*1234#", "*666*2*01000000009*150.5*1234#", "01000000009"}))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerMainToNextMainSendsFromTheTayerMainLine()
        Using m As New Modems({"602020000000001", "602020000000002"}, {"", "*666*2*01000000009*50*1234#" & vbTab & "Confirm?" & vbLf &
                                                                          "*666*2*01000000009*50*1234#>01000000009" & vbTab & "تمت العملية بنجاح" & vbTab & "0"})
            Dim f = Lines(m, 2)
            f.txtTayerPass.Text = "1234" : f.txtTayerValue.Text = "50" : f.txtTayerNextMain.Text = "01000000009" : f.lblTayerMain.Text = "01000000002"
            Helpers.Click(f.btnTayerfromMtoN)
            Assert.That(Sent(m, 1), Iz.EqualTo({"*666*2*01000000009*50*1234#", "01000000009"}))
            Assert.That(Sent(m, 0), Iz.Empty)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OcBalanceOfLines2To6LeavesTheMasterLine()
        Using m As New Modems({"602010000000001", "602010000000002"}, {"", "#7115*81*123456#" & vbTab & "رصيد محفظتك 75.5 جنيه"})
            Dim f = Lines(m, 2)
            f.txtOCPass.Text = "123456" : f.lblOCMMain.Text = "01000000001"
            Helpers.Click(f.btnOCGetBal2)
            Assert.That(f.lblBal2.Text, Iz.EqualTo("75.5"))
            Assert.That(Sent(m, 0), Iz.Empty)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChargePointsTopsUpTheOtherLinesFromLineOnesCash()
        Using m As New Modems({"602020000000001"}, {"*7000*3*01000000002*10#" & vbTab & "ادخل الرقم السري باللغة الانجليزية" & vbLf &
                                                   "*7000*3*01000000002*10#>1234" & vbTab & "تم شحن 10 جنيه"})
            Dim f = Lines(m, 1)
            f.lblNum2.Text = "01000000002" : f.chkCh2.Checked = True
            f.lblMain.Text = ""
            f.lblNum1.GetType().GetMethod("OnMouseDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.lblNum1, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
            f.txtPointsValue.Text = "10" : f.txtPointsF.Text = "1" : f.txtPass.Text = "1234"
            Helpers.Click(f.btnAutoVC_ChargePoints)
            Assert.That(Sent(m, 0), Iz.EqualTo({"9", "*7000*3*01000000002*10#", "1234"}))
            Assert.That(f.txtRet02.Text, Does.EndWith("تم شحن بنجاح"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChainWithSelfTopUpTopsEachLineUpThenPassesTheCashOn()
        Dim scripts = {"01000000002", "01000000003", "01000000009"}.Select(Function(n) "*7000*0*10#" & vbTab & "ادخل الرقم السري باللغة الانجليزية" & vbLf &
            "*7000*0*10#>1234" & vbTab & "تم شحن 10 جنيه" & vbLf & "*9*7*" & n & "*100#" & vbTab & "تم تحويل 100 جنيه").ToArray()
        Using m As New Modems({"602020000000001", "602020000000002", "602020000000003"}, scripts)
            Dim f = Lines(m, 3)
            f.lblMain.Text = "01000000001" : f.txtCashNextMaster.Text = "01000000009" : f.txtTransNum2.Text = "01000000008"
            f.txtMonyMn.Text = "100" : f.txtPass.Text = "1234" : f.chkGetgift.Checked = False
            ' Line 1 has had two of its three self top-ups, lines 2 and 3 all three.
            f.lblChargeDone1.Text = "2" : f.lblChargeDone2.Text = "3" : f.lblChargeDone3.Text = "3"
            Helpers.Click(f.btnAutoVC_SeresWtop)
            Dim hops = Remote("select mob_number, rec_number from drv_transfer where mob_number like @p0 order by id", "0100000000_").Rows.Cast(Of DataRow).Select(Function(r) r(0) & ">" & r(1)).ToArray()
            Remote("delete from drv_transfer where mob_number like @p0", "0100000000_")
            Assert.That(Sent(m, 0).Where(Function(x) x <> "9").Take(3), Iz.EqualTo({"*7000*0*10#", "1234", "*9*7*01000000002*100#"}))
            Assert.That(Sent(m, 1).Concat(Sent(m, 2)).Where(Function(x) x <> "9"), Iz.EqualTo({"*9*7*01000000003*100#", "*9*7*01000000009*100#"}))
            Assert.That(hops, Iz.EqualTo({"01000000001>01000000002", "01000000002>01000000003", "01000000003>01000000009"}))
            Assert.That({f.lblMain.Text, f.txtCashNextMaster.Text}, Iz.EqualTo({"01000000009", ""}))
            f.Hide()
        End Using
    End Sub
End Class
