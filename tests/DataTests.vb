'The local (SQLite) and remote (MariaDB, from src/Data/start-db) databases under the jobs that
'use them. Each test removes the rows it adds.
<TestFixture>
Public Class DataTests
    Const Num = "01999000001"

    <Test>
    Public Sub BalanceShownOnALineIsLoggedAndShowsInTheHistory()
        Dim charges As New CData(Application.StartupPath & "\Data\mainvalue.ngm")
        charges.DatabaseCommand("insert into shahnT (telnum, emony, ckdate) values ('" & Num & "', 20, #1/5/2001#)")
        Dim f = Helpers.OpenForm(3)
        f.lblNum1.Text = Num
        f.lblBal1.Text = "12.5"
        f.lblBal1.Text = "#"
        f.txtNumQry.Text = Num
        Helpers.KeyPress(f.txtNumQry, Chr(13))
        Helpers.LocalDb().DatabaseCommand("delete from numsBal where mobnum = '" & Num & "'")
        charges.DatabaseCommand("delete from shahnT where telnum = '" & Num & "'")
        Assert.That(f.dataViewGridQryChrg.Rows(0).Cells(0).Value, Iz.EqualTo("20"))
        Assert.That(f.dataViewGridQryBal.Rows(0).Cells(0).Value, Iz.EqualTo("12.5"))
        Assert.That(CDate(f.dataViewGridQryBal.Rows(0).Cells(1).Value), Iz.EqualTo(Today))
        Assert.That(f.dataViewGridQryBal.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow), Iz.EqualTo(1))
        f.Hide()
    End Sub

    <Test>
    Public Sub LoadListsCardValuesInStockAndServiceNames()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cardscharge (cardid, evalue, estatus) values ('T1', 777, 0), ('T2', 888, 1)")
        db.DatabaseCommand("insert into svrnums (mobnum, edscrp) values ('" & Num & "', 'TestService')")
        Dim f = Helpers.OpenForm(3)
        db.DatabaseCommand("delete from cardscharge where cardid in ('T1', 'T2')")
        db.DatabaseCommand("delete from svrnums where mobnum = '" & Num & "'")
        Assert.That(f.cmbEvalue.FindStringExact("777"), Iz.GreaterThanOrEqualTo(0))
        Assert.That(f.cmbEvalue.FindStringExact("888"), Iz.EqualTo(-1))
        Assert.That(f.lstNames.FindStringExact("TestService"), Iz.EqualTo(f.lstNum.FindStringExact(Num)).And.GreaterThanOrEqualTo(0))
        f.Hide()
    End Sub

    <Test>
    Public Sub DeleteOldGiftsKeepsThePickedDayAndLater()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into numsgifts (mobnum, xdate) values ('" & Num & "', #1/4/2001 23:00#), ('" & Num & "', #1/5/2001#), ('" & Num & "', #1/9/2001#)")
        Dim f = Helpers.OpenForm(3)
        f.BDatedel.Value = #1/5/2001 10:30:00 AM#
        Helpers.AnswerInputBox("205205205")
        Helpers.Click(f.btnDlGifts)
        Dim left = db.QueryDatabase("select xdate from numsgifts where mobnum = '" & Num & "' order by xdate")
        db.DatabaseCommand("delete from numsgifts where mobnum = '" & Num & "'")
        Assert.That(left.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))), Iz.EqualTo({#1/5/2001#, #1/9/2001#}))
        f.Hide()
    End Sub

    <Test>
    Public Sub OrangeAccountQuerySumsTheAccountsTransfers()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into orngtransfers (mobnum, xdate, evalue, accname, enums) values ('" & Num & "', #1/5/2001#, 100, 'TESTACC', '05012001'), ('" & Num & "', #1/5/2001#, 50.5, 'TESTACC', '05012001'), ('" & Num & "', #1/5/2001#, 7, 'TESTACC', '06012001')")
        Dim f = Helpers.OpenForm(3)
        f.txtOtransACC.Text = "TESTACC"
        f.txtOtransTN.Text = "05012001"
        Helpers.Click(f.btnOrngAccQry)
        db.DatabaseCommand("delete from orngtransfers where accname = 'TESTACC'")
        Assert.That(f.txtOtotalTrans.Text, Iz.EqualTo("150.5"))
        Assert.That(f.txtOTotalTransQ.Text, Iz.EqualTo("2"))
        f.Hide()
    End Sub

    'Every job that records needs a modem's reply, so the recorders are called as those jobs call them.
    <Test>
    Public Sub TransfersAndTopUpsAreRecordedRemotely()
        Dim f = Helpers.OpenForm(3)
        Dim rdb As New cdataMysql()
        For Each name In {"AddToRemoteDB_Transfer", "AddToRemoteDB_TOPUP"}
            GetType(frmUssd).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {Num, "01000000009", 25.5})
        Next
        Dim t = rdb.QueryDatabase("select rec_number, trans_value from drv_transfer where mob_number = '" & Num & "'")
        Dim u = rdb.QueryDatabase("select Operator, trans_value from drv_topup where mob_number = '" & Num & "'")
        rdb.DatabaseCommand("delete from drv_transfer where mob_number = '" & Num & "'")
        rdb.DatabaseCommand("delete from drv_topup where mob_number = '" & Num & "'")
        Assert.That(t.Rows(0).ItemArray, Iz.EqualTo({"01000000009", 25.5}))
        Assert.That(u.Rows(0).ItemArray, Iz.EqualTo({"019", 25.5}))
        Assert.That(f.txtInfo.Text, Does.Not.Contain("Check Internet"))
        f.Hide()
    End Sub
End Class
