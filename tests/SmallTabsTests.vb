Imports System.IO

'The small tabs of MainTC (GrpBalQry, TopUp, ON, Print), each job from its own control. The
'other jobs there (BalQry, Services, Points, the rest of ON, P1-P2) have theirs in other files.
<TestFixture>
Public Class SmallTabsTests
    Const Num1 = "01999200001", Num2 = "01999200002"

    'Line 1 on modem 0 (Vodafone colour), numbered Num1 and ticked; the other lines unticked.
    Private Function Line1(ByVal m As Modems, ByVal licence As Integer) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 2 To 6
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = False
        Next
        f.lblPort1.Text = m.Port(0) : f.lblPort1.ForeColor = Color.Red : f.lblNum1.Text = Num1 : f.chkCh1.Checked = True
        Return f
    End Function

    'Presses OK on the next modal box (a message or a dialog) once it shows, first typing the file
    'name given into a file dialog's name box (the box holding the name the program offers).
    Private Sub AnswerNextBox(Optional ByVal offered As String = Nothing, Optional ByVal fileName As String = Nothing)
        Dim t As New Timer With {.Interval = 100}
        AddHandler t.Tick, Sub()
                               Dim box = Application.OpenForms.Cast(Of Form)().FirstOrDefault(Function(x) x.Modal)
                               If box Is Nothing Then Return
                               t.Stop()
                               If fileName Is Nothing Then box.DialogResult = DialogResult.OK : Return
                               box.Controls.OfType(Of ComboBox)().Single(Function(c) c.Text = offered).Text = fileName
                               CType(box.AcceptButton, Button).PerformClick()
                           End Sub
        t.Start()
    End Sub

    <Test>
    Public Sub GroupQueryListsTheBatchAndTotalsTheirLastBalances()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values (@p0, @p2), (@p1, @p2)", Num1, Num2, 9920)
        db.DatabaseCommand("insert into numsBal (mobnum, xdate, evalue) values (@p0, @p1, @p2), (@p0, @p3, @p4)", Num1, #1/5/2001#, 5, #1/6/2001#, 12.5)
        Dim f = Helpers.OpenForm(3)
        f.txtEnumsVCQry.Text = "9920"
        Helpers.Click(f.btnGetQry)
        Helpers.Click(f.btnQryQry)
        db.DatabaseCommand("delete from vcnums where enums = @p0", 9920)
        db.DatabaseCommand("delete from numsBal where mobnum = @p0", Num1)
        Assert.That(f.lstQryNumbers.Items.Cast(Of Object).Select(Function(x) CStr(x)), Iz.EqualTo({Num1, Num2}))
        Assert.That(f.lstQryBal.Items.Cast(Of Object).Select(Function(x) CStr(x)), Iz.EqualTo({"12.5", "#"}))
        Assert.That(f.lblQryTotal.Text, Iz.EqualTo("12.5"))
        f.Hide()
    End Sub

    'The workbook is the Excel stand-in's: its cells as tab-separated lines.
    <Test>
    Public Sub GroupExportWritesTheNumbersBalancesAndTotal()
        Dim name = Path.Combine(Path.GetTempPath(), "i13b-" & Guid.NewGuid.ToString("N"))
        Dim f = Helpers.OpenForm(3)
        f.lstQryNumbers.Items.AddRange({Num1, Num2}) : f.lstQryBal.Items.AddRange({"12.5", "#"}) : f.lblQryTotal.Text = "12.5"
        AnswerNextBox("X_" & Today.Month & "_" & Today.Day, name & ".xls")
        Helpers.Click(f.btnSaveAS)
        AnswerNextBox()
        Helpers.Click(f.btnExport2)
        Dim sheet = File.ReadAllLines(name & ".xls")
        File.Delete(name & ".xls")
        Assert.That(f.lblSavePath.Text, Iz.EqualTo(name))
        Assert.That(sheet, Iz.EqualTo({Num1 & vbTab & "12.5", Num2 & vbTab & "#", "", "", "اجمالى" & vbTab & "12.5"}))
        f.Hide()
    End Sub

    'Picking a card value shows how many unused cards it has (TU2); charging gives line 1 the first.
    <Test>
    Public Sub ChargeNewCardsSendsTheNextCardOfTheValueAndArchivesIt()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cardscharge (cardid, evalue, estatus, eets) values (@p0, @p2, @p3, @p3), (@p1, @p2, @p3, @p3)", "555000111", "555000222", 9921, 0)
        Using m As New Modems({"602030000000001"})
            Dim f = Line1(m, 2)
            f.cmbEvalue.SelectedIndex = f.cmbEvalue.Items.IndexOf(9921L)
            Dim qty = f.lblCardsQty.Text
            f.ckCards.Checked = True
            Helpers.Click(f.btnApplyCards)
            Dim arch = db.QueryDatabase("select cardid, etel from cardschargearch where cardid like @p0", "555000%")
            db.DatabaseCommand("delete from cardscharge where evalue = @p0", 9921)
            db.DatabaseCommand("delete from cardschargearch where cardid like @p0", "555000%")
            Assert.That(m.Log(0), Does.Contain("[*556*555000111#]").And.Contain("AT+CUSD=2").And.Not.Contain("555000222"))
            Assert.That(arch.Rows.Cast(Of DataRow).Select(Function(r) r(0) & ">" & r(1)), Iz.EqualTo({"555000111>" & Num1}))
            Assert.That({qty, f.lblCardsQty.Text}, Iz.EqualTo({"2", "1"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChargeCurrentCardsSendsTheCardShownOnTheLine()
        Using m As New Modems({"602030000000001"})
            Dim f = Line1(m, 2)
            f.RBVoda.Checked = True : f.lblCard1.Text = "555000333" : f.ckCards.Checked = True
            Helpers.Click(f.btnApplyCards2)
            Dim arch = Helpers.LocalDb().QueryDatabase("select etel from cardschargearch where cardid = @p0", "555000333")
            Helpers.LocalDb().DatabaseCommand("delete from cardschargearch where cardid = @p0", "555000333")
            Assert.That(m.Log(0), Does.Contain("[*858*555000333#]"))
            Assert.That(arch.Rows(0)(0), Iz.EqualTo(Num1))
            'A disabled line (white port) sends nothing, so its card is not archived as charged.
            f.lblCard1.Text = "555000444" : f.lblPort1.ForeColor = Color.White
            Helpers.Click(f.btnApplyCards2)
            arch = Helpers.LocalDb().QueryDatabase("select etel from cardschargearch where cardid = @p0", "555000444")
            Helpers.LocalDb().DatabaseCommand("delete from cardschargearch where cardid = @p0", "555000444")
            Assert.That({arch.Rows.Count, m.Log(0).Contains("555000444")}, Iz.EqualTo({0, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OnGiftTakesTheMoneyGift()
        Using m As New Modems({"602020000000001"}, {"*9*300#" & vbTab & "1- فلوس 50 جنيه من 01000000009\n0- مزيد"})
            Dim f = Line1(m, 49)
            Helpers.Click(f.btnONGift)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
            MysqlConn.MainProgLic = 50
            Helpers.Click(f.btnONGift)
            Assert.That(m.Log(0), Does.Contain("[*9*300#]").And.Contain("[1]"))
            Assert.That({f.lblGifts01.Text, f.lblGiftV1.Text, f.chkCh1.Checked.ToString}, Iz.EqualTo({"1", "50", "False"}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub OnCardCodeCopiesItselfAndTurnsRed()
        Dim f = Helpers.OpenForm(3)
        f.lblONmc2.Text = "5213001122334455"
        Helpers.Click(f.lblONmc2)
        Assert.That(Clipboard.GetText(), Iz.EqualTo("5213001122334455"))
        Assert.That(f.lblONmc2.ForeColor, Iz.EqualTo(Color.Red))
        f.Hide()
    End Sub

    'There is no printer on this machine: the dialog offers the default (none), and OK takes it.
    <Test>
    Public Sub ChoosePrinterTakesTheDialogsPrinter()
        Dim f = Helpers.OpenForm(2)
        f.cmbPrinter.Text = "old"
        AnswerNextBox()
        Helpers.Click(f.btnPrinter)
        Assert.That(f.cmbPrinter.Text, Iz.EqualTo(New Drawing.Printing.PrinterSettings().PrinterName))
        f.Hide()
    End Sub

    <Test>
    Public Sub PrintTabRestartsEachModem()
        Using m As New Modems({"602020000000001", "602020000000002"})
            Dim f = Line1(m, 2)
            f.lblPort2.Text = m.Port(1) : f.lblNum2.Text = Num2 : f.txtPrintPd.Text = "0"
            Helpers.Click(f.btnPrintRest)
            Assert.That({m.Log(0), m.Log(1)}, Iz.All.Contains("AT+CFUN=1,1"))
            Assert.That(f.txtInfo.Text, Does.Contain(Num2 & " Restarted " & vbCrLf & Num1 & " Restarted "))
            f.Hide()
        End Using
    End Sub

    'Run reads the line's number, ticks it and prints its label when ckPrint is ticked.
    <Test>
    Public Sub RunPrintsTheLabelsWhenPrintIsTicked()
        Dim printer = Path.GetTempFileName()
        Using m As New Modems({"602020000000001"}, {"*878#" & vbTab & "Your number is " & Num1})
            Dim f = Helpers.OpenForm(7)
            MysqlConn.OpenDate = Now
            f.cmbPrinter.Text = printer : f.ckPrint.Checked = True
            Helpers.Click(f.btnRefresh)
            Dim tspl = File.ReadAllText(printer)
            File.Delete(printer)
            Remote("delete from drv_nums where mob_number = @p0", Num1)
            Assert.That(tspl, Does.Contain("""" & Num1 & """").And.Contain("PRINT 1,1"))
            f.Hide()
        End Using
    End Sub

    'Refreshing the service lists leaves the VFOLd tab's target list as it was.
    <Test>
    Public Sub ServiceRefreshLeavesTheTargetList()
        Helpers.LocalDb().DatabaseCommand("insert into vcnums (mobnum, enums) values (@p0, @p1)", Num1, 9922)
        Dim f = Helpers.OpenForm(3)
        f.txtEnumsVC.Text = "9922"
        Helpers.Click(f.btnNextItems)
        Helpers.Click(f.btnRefreshMsg)
        Helpers.LocalDb().DatabaseCommand("delete from vcnums where enums = @p0", 9922)
        Assert.That(f.lstNumbers.Items.Cast(Of Object).Select(Function(x) CStr(x)), Iz.EqualTo({Num1}))
        f.Hide()
    End Sub
End Class
