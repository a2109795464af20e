'The local (SQLite) and remote (MariaDB, from src/Data/start-db) databases under the jobs that
'use them. Each test removes the rows it adds.
<TestFixture>
Public Class DataTests
    Const Num = "01999000001"

    <Test>
    Public Sub BalanceShownOnALineIsLoggedAndShowsInTheHistory()
        Dim charges As New CData(Application.StartupPath & "\Data\mainvalue.ngm")
        charges.DatabaseCommand("insert into shahnT (telnum, emony, ckdate) values (@p0, @p1, @p2)", Num, 20, #1/5/2001#)
        Dim f = Helpers.OpenForm(3)
        f.lblNum1.Text = Num
        f.lblBal1.Text = "12.5"
        f.lblBal1.Text = "#"
        f.txtNumQry.Text = Num
        Helpers.KeyPress(f.txtNumQry, Chr(13))
        Helpers.LocalDb().DatabaseCommand("delete from numsBal where mobnum = @p0", Num)
        charges.DatabaseCommand("delete from shahnT where telnum = @p0", Num)
        Assert.That(f.dataViewGridQryChrg.Rows(0).Cells(0).Value, Iz.EqualTo("20"))
        Assert.That(f.dataViewGridQryBal.Rows(0).Cells(0).Value, Iz.EqualTo("12.5"))
        Assert.That(CDate(f.dataViewGridQryBal.Rows(0).Cells(1).Value), Iz.EqualTo(Today))
        Assert.That(f.dataViewGridQryBal.Rows.Cast(Of DataGridViewRow).Count(Function(r) Not r.IsNewRow), Iz.EqualTo(1))
        f.Hide()
    End Sub

    <Test>
    Public Sub LoadListsCardValuesInStockAndServiceNames()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cardscharge (cardid, evalue, estatus) values (@p0, @p1, @p2), (@p3, @p4, @p5)", "T1", 777, 0, "T2", 888, 1)
        db.DatabaseCommand("insert into svrnums (mobnum, edscrp) values (@p0, @p1)", Num, "TestService")
        Dim f = Helpers.OpenForm(3)
        db.DatabaseCommand("delete from cardscharge where cardid in (@p0, @p1)", "T1", "T2")
        db.DatabaseCommand("delete from svrnums where mobnum = @p0", Num)
        Assert.That(f.cmbEvalue.FindStringExact("777"), Iz.GreaterThanOrEqualTo(0))
        Assert.That(f.cmbEvalue.FindStringExact("888"), Iz.EqualTo(-1))
        Assert.That(f.lstNames.FindStringExact("TestService"), Iz.EqualTo(f.lstNum.FindStringExact(Num)).And.GreaterThanOrEqualTo(0))
        f.Hide()
    End Sub

    <Test>
    Public Sub DeleteOldGiftsKeepsThePickedDayAndLater()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into numsgifts (mobnum, xdate) values (@p0, @p1), (@p0, @p2), (@p0, @p3)", Num, #1/4/2001 11:00:00 PM#, #1/5/2001#, #1/9/2001#)
        Dim f = Helpers.OpenForm(3)
        f.BDatedel.Value = #1/5/2001 10:30:00 AM#
        Helpers.AnswerInputBox("205205205")
        'On a day-first machine, too.
        Dim culture = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Helpers.Click(f.btnDlGifts)
        Threading.Thread.CurrentThread.CurrentCulture = culture
        Dim left = db.QueryDatabase("select xdate from numsgifts where mobnum = @p0 order by xdate", Num)
        db.DatabaseCommand("delete from numsgifts where mobnum = @p0", Num)
        Assert.That(left.Rows.Cast(Of DataRow).Select(Function(r) CDate(r(0))), Iz.EqualTo({#1/5/2001#, #1/9/2001#}))
        f.Hide()
    End Sub

    <Test>
    Public Sub OrangeAccountQuerySumsTheAccountsTransfers()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into orngtransfers (mobnum, xdate, evalue, accname, enums) values (@p0, @p1, @p2, @p3, @p4), (@p0, @p1, @p5, @p3, @p4), (@p0, @p1, @p6, @p3, @p7)", Num, #1/5/2001#, 100, "TESTACC", "05012001", 50.5, 7, "06012001")
        Dim f = Helpers.OpenForm(3)
        f.txtOtransACC.Text = "TESTACC"
        f.txtOtransTN.Text = "05012001"
        Helpers.Click(f.btnOrngAccQry)
        db.DatabaseCommand("delete from orngtransfers where accname = @p0", "TESTACC")
        Assert.That(f.txtOtotalTrans.Text, Iz.EqualTo("150.5"))
        Assert.That(f.txtOTotalTransQ.Text, Iz.EqualTo("2"))
        f.Hide()
    End Sub

    'Every job that records needs a modem's reply, so the recorders are called as those jobs call them.
    <Test>
    Public Sub TransfersAndTopUpsAreRecordedRemotely()
        Dim f = Helpers.OpenForm(3)
        For Each name In {"AddToRemoteDB_Transfer", "AddToRemoteDB_TOPUP"}
            GetType(frmUssd).GetMethod(name, Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(f, New Object() {Num, "01000000009", 25.5})
        Next
        Dim t = Remote("select rec_number, trans_value from drv_transfer where mob_number = @p0", Num)
        Dim u = Remote("select Operator, trans_value from drv_topup where mob_number = @p0", Num)
        Remote("delete from drv_transfer where mob_number = @p0; delete from drv_topup where mob_number = @p0", Num)
        Assert.That(t.Rows(0).ItemArray, Iz.EqualTo({"01000000009", 25.5}))
        Assert.That(u.Rows(0).ItemArray, Iz.EqualTo({"019", 25.5}))
        Assert.That(f.txtInfo.Text, Does.Not.Contain("Check Internet"))
        f.Hide()
    End Sub

    'Run on two stand-in Vodafone modems, with txtWebSign ADD and then DEL.
    <Test>
    Public Sub RunWritesEachNumberReadToTheNumbersTableAndShowsItsCounts()
        Remote("insert into drv_nums (mob_number, Operator, eday, emonth, websign) values (@p0, @p1, @p2, @p2, @p3)", "01999000011", "019", 1, "OLD")
        Remote("insert into drv_topup (mob_number, trans_value) values (@p0, @p1), (@p0, @p2); insert into drv_transfer (mob_number, trans_value) values (@p0, @p3)", "01999000011", 10, 15.5, 7)
        Using m As New Modems({"602020000000001", "602020000000002"}, {"*878#" & vbTab & "Your number is 01999000011", "*878#" & vbTab & "Your number is 01999000012"})
            Dim f = Helpers.OpenForm(100)
            MysqlConn.OpenDate = Now
            f.txtWebSign.Text = "ADD"
            Helpers.Click(f.btnRefresh)
            Dim added = Remote("select mob_number, eday, websign from drv_nums where mob_number like @p0 order by mob_number", "0199900001_").Rows.Cast(Of DataRow).Select(Function(r) String.Join(" ", r.ItemArray)).ToArray()
            Dim counts = f.lblGifttotal1.Text
            f.txtWebSign.Text = "DEL"
            Helpers.Click(f.btnRefresh)
            Dim left = Remote("select mob_number from drv_nums where mob_number like @p0", "0199900001_").Rows.Count
            For Each t In {"drv_nums", "drv_topup", "drv_transfer"}
                Remote("delete from " & t & " where mob_number like @p0", "0199900001_")
            Next
            Assert.That(added, Iz.EqualTo({"01999000011 " & Today.Day & " ADD", "01999000012 " & Today.Day & " ADD"}))
            Assert.That(counts, Iz.EqualTo("2-25.5-1"))
            Assert.That(left, Iz.EqualTo(0))
            f.Hide()
        End Using
    End Sub
End Class
