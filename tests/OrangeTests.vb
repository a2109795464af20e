'Orange Cash and Tayer jobs, from their buttons, on stand-in modems.
<TestFixture>
Public Class OrangeTests
    Const Pin = "654321", MsPin = "123456"
    Const N1 = "01299900001", N2 = "01299900002", Other = "01299900009"

    'Opens the form and puts modem k on line k+1 with the given number, ticked and coloured as
    'Run colours an Orange line (a white port is skipped).
    Private Function Open(ByVal m As Modems, ByVal ParamArray nums() As String) As frmUssd
        Dim f = Helpers.OpenForm(100)
        Dim ports() As Label = {f.lblPort1, f.lblPort2}, lbls() As Label = {f.lblNum1, f.lblNum2}
        Dim chks() As CheckBox = {f.chkCh1, f.chkCh2}
        For k = 0 To nums.Length - 1
            ports(k).Text = m.Port(k) : ports(k).ForeColor = Color.Orange : lbls(k).Text = nums(k) : chks(k).Checked = True
        Next
        f.txtOCPass.Text = Pin : f.txtOCPassMaster.Text = MsPin : f.chkStop.Checked = False
        Return f
    End Function

    'The agent menu's deposit of 50 to num, as the network answers the master; reply answers num.
    Private Function Deposit(ByVal num As String, ByVal reply As String) As String
        Dim p = "#114*1#>" & MsPin & ">1"
        Return "#114*1#" & vbTab & "ادخل الرقم السري" & vbLf & "#114*1#>" & MsPin & vbTab & "1: ايداع 2: سحب" & vbLf &
            p & vbTab & "ادخل رقم العميل" & vbLf & p & ">" & num & vbTab & reply & vbLf &
            p & ">" & num & ">50" & vbTab & "ستقوم بايداع مبلغ 50 جنيه 1: تأكيد" & vbLf &
            p & ">" & num & ">50>1" & vbTab & "عملية الايداع بدأت" & vbLf
    End Function

    <Test>
    Public Sub AutoInputDepositsFromTheMasterAndTheLineAccepts()
        Dim line = "#7115#" & vbTab & "لديك عملية ايداع بمبلغ 50 جنيه 1: قبول" & vbLf & "#7115#>1" & vbTab & "ادخل الرقم السري" & vbLf &
            "#7115#>1>" & Pin & vbTab & "تم الايداع بنجاح"
        Using m As New Modems({"602010000000001", "602010000000002"}, {Deposit(N2, "ادخل المبلغ"), line})
            Dim f = Open(m, N1, N2)
            f.lblOCMMain.Text = N1 : f.txtOCMValue.Text = "50"
            Helpers.Click(f.btnOCMAuto)
            Assert.That(m.Log(0), Does.Contain("[" & MsPin & "]").And.Contain("[" & N2 & "]").And.Contain("[50]"))
            Assert.That(m.Log(1), Does.Contain("[" & Pin & "]"))
            Assert.That(f.txtRet02.Text, Does.Contain("تم الايداع بنجاح"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub DepositToTheListListsTheNumbersNotDeposited()
        Using m As New Modems({"602010000000001"}, {Deposit(N2, "ادخل المبلغ") & Deposit(Other, "رقم العميل غير صحيح")})
            Dim f = Open(m, N1)
            f.lblOCMMain.Text = N1 : f.txtOCMValue.Text = "50" : f.txtOCMCount.Text = "1"
            f.lstOCNumbers.Items.AddRange({N2, Other})
            Helpers.Click(f.btnOCMSeries)
            Assert.That(m.Log(0), Does.Contain("[" & N2 & "]").And.Contain("[50]"))
            Assert.That(f.txtRet02.Text.Trim, Iz.EqualTo(Other))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChangePinSendsOldAndNewAndUnticksTheLine()
        Using m As New Modems({"602010000000001"}, {"#7115*82*" & Pin & "*111222#" & vbTab & "تم تغيير الرقم السري بنجاح"})
            Dim f = Open(m, N1)
            f.txtOCOldPass.Text = Pin : f.txtOCNewPass.Text = "111222"
            Helpers.Click(f.btnOCEditPass)
            Assert.That(f.txtRet01.Text, Does.Contain("تم تغيير"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TransferAllSendsTheBalanceAboveTheReserveAndRecordsIt()
        Using m As New Modems({"602010000000001", "602010000000002"}, {"#7115*7*" & Other & "*95*1*" & Pin & "#" & vbTab & "تم تحويل 95 جنيه", ""})
            Dim f = Open(m, N1, N2)
            f.lblBal1.Text = "100.5" : f.lblBal2.Text = "5" : f.txtOCTransferSub.Text = "5" : f.txtOCTransferAll.Text = Other
            Helpers.Click(f.btnOCTransferAll)
            Dim t = Remote("select trans_value from drv_transfer where rec_number = @p0", Other)
            Remote("delete from drv_transfer where rec_number = @p0", Other)
            Assert.That(t.Rows.Count, Iz.EqualTo(1))
            Assert.That(CDbl(t.Rows(0)(0)), Iz.EqualTo(95))
            Assert.That(m.Log(1), Does.Not.Contain("#7115*7*"))
            Assert.That({f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({False, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub WithdrawAfterOffersReadsBalancesAndTheFirstReceiverSendsToTheSecond()
        Dim bal = "#7115*81*" & Pin & "#" & vbTab & "رصيد محفظتك {0} جنيه" & vbLf & "#7115*7*{1}*{0}*1*" & Pin & "#" & vbTab & "تم تحويل"
        Using m As New Modems({"602010000000001", "602010000000002"}, {String.Format(bal, 40, Other), String.Format(bal, 60, N1)})
            Dim f = Open(m, N1, N2)
            f.txtOCTransferSub.Text = "0" : f.txtDoOfferWithdraw1.Text = N1 : f.txtDoOfferWithdraw2.Text = Other
            Helpers.Click(f.btnDoOfferWithdraw)
            Remote("delete from drv_transfer where rec_number in (@p0, @p1)", Other, N1)
            Assert.That(m.Log(0), Does.Contain("[#7115*7*" & Other & "*40*1*" & Pin & "#]"))
            Assert.That(m.Log(1), Does.Contain("[#7115*7*" & N1 & "*60*1*" & Pin & "#]"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TayerOptInAndOptOut()
        Using m As New Modems({"602010000000001"}, {"*666*1*1234#" & vbTab & "تمت العملية بنجاح" & vbLf & "*666*0*1234#" & vbTab & "تمت العملية بنجاح"})
            Dim f = Open(m, N1)
            f.txtTayerPass.Text = "1234"
            Helpers.Click(f.btnAddCodeToTayer)
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.chkCh1.Checked = True
            Helpers.Click(f.btnTayerKikOut)
            Assert.That(f.chkCh1.Checked, Iz.False)
            Assert.That(m.Log(0), Does.Contain("[*666*1*1234#]").And.Contain("[*666*0*1234#]"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub MasterBalanceMovesTheMasterToLineOneAndReadsIt()
        Using m As New Modems({"602010000000001", "602010000000002"}, {"", "#7115*81*" & Pin & "#" & vbTab & "رصيد محفظتك 350 جنيه"})
            Dim f = Open(m, N1, N2)
            f.lblOCMMain.Text = N2
            Helpers.Click(f.btnOCMGetBal)
            Assert.That({f.lblNum1.Text, f.lblBal1.Text}, Iz.EqualTo({N2, "350"}))
            Assert.That(m.Log(0), Does.Not.Contain("#7115*81*"))
            f.Hide()
        End Using
    End Sub

    'The ON tab's button runs the Vodafone Cash balance job, under its licence gate (6).
    <Test>
    Public Sub VodafoneBalanceOnTheOnTabRunsTheBalanceJob()
        Using m As New Modems({"602020000000001"}, {"*9*13#" & vbTab & "رصيد حسابك الحالي 125.50 جنيه"})
            Dim f = Helpers.OpenForm(5)
            Helpers.Click(f.btnGetBal2ON)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
            f.Hide()
            f = Helpers.OpenForm(6)
            f.chkCh2.Checked = False : f.chkCh3.Checked = False : f.chkCh4.Checked = False : f.chkCh5.Checked = False : f.chkCh6.Checked = False
            f.lblPort1.Text = m.Port(0) : f.lblPort1.ForeColor = Color.Red : f.lblNum1.Text = "01000000001" : f.chkCh1.Checked = True
            Helpers.Click(f.btnGetBal2ON)
            Assert.That(f.lblBal1.Text, Iz.EqualTo("125.5"))
            f.Hide()
        End Using
    End Sub
End Class
