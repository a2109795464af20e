'The four small forms the main form opens: each from its button, two rows added and the first
'deleted, then the main form using what is left. Each test removes the rows it adds.
<TestFixture>
Public Class FormsTests
    'Clicks the button, finds the form it opened, adds one row per set of values (filling the
    'boxes in order) and deletes the first row added, selected in the grid.
    Private Shared Function AddTwoDeleteFirst(Of T As Form)(button As Control, grid As Func(Of T, DataGridView), boxes As Func(Of T, TextBox()), ParamArray rows As String()()) As T
        ' Clicking the button is expected to open the form of type T.
        Helpers.Click(button)
        ' Single fails when no form of type T is open or when more than one is, so every test
        ' closes the form it gets back.
        Dim f = Application.OpenForms.OfType(Of T)().Single()
        For Each row In rows
            For i = 0 To row.Length - 1
                ' Box i of each row is filled from the value at position i, so the order of boxes
                ' must match the order of values.
                boxes(f)(i).Text = row(i)
            Next
            ' Controls(name) searches only the form's direct children, so btnAdd and btnDelete
            ' must sit directly on the form.
            Helpers.Click(f.Controls("btnAdd"))
        Next
        Dim g = grid(f)
        ' The first row added is found by its first cell and made current, so the delete acts on
        ' it. Single fails if a leftover row from an earlier run has the same key.
        g.CurrentCell = g.Rows.Cast(Of DataGridViewRow).Single(Function(r) CStr(r.Cells(0).Value) = rows(0)(0)).Cells(0)
        Helpers.Click(f.Controls("btnDelete"))
        ' The form is returned still open so the caller can read it before closing it.
        Return f
    End Function

    <Test>
    Public Sub AddedCardValuesAreOfferedWhenTheMainFormNextLoads()
        Dim m = Helpers.OpenForm(2)
        AddTwoDeleteFirst(Of frmAddCards)(m.btnAddCards, Function(x) x.dataViewGridCards, Function(x) {x.txtCardid, x.txtEvalue}, {"T10A", "713"}, {"T10B", "714"}).Close()
        m.Hide()
        ' The table is read after the main form is hidden, so it holds only what the card form
        ' wrote.
        Dim rows = Helpers.LocalDb().QueryDatabase("select evalue, eets, estatus from cardscharge where cardid like @p0", "T10%")
        ' A fresh load of the main form is what reloads the list of card values.
        Dim f = Helpers.OpenForm(2)
        Helpers.LocalDb().DatabaseCommand("delete from cardscharge where cardid like @p0", "T10%")
        ' Only T10B is expected to remain. Its eets and estatus are expected to be 0 although only
        ' cardid and evalue were typed. SQLite gives the integers back as Long.
        Assert.That(rows.Rows.Cast(Of DataRow).Select(Function(r) r.ItemArray), Iz.EqualTo({New Object() {714L, 0L, 0L}}))
        Assert.That(f.cmbEvalue.FindStringExact("714"), Iz.GreaterThanOrEqualTo(0))
        Assert.That(f.cmbEvalue.FindStringExact("713"), Iz.EqualTo(-1))
        f.Hide()
    End Sub

    <Test>
    Public Sub AddedLinesAreLoadedByTheirBatchNumber()
        Dim f = Helpers.OpenForm(3)
        ' Both lines are added to batch 9910 with a value of 5.
        AddTwoDeleteFirst(Of frmAddVCNums)(f.btnAddItems, Function(x) x.dataViewGridNums, Function(x) {x.txtMobnum, x.txtEnums, x.txtEvalue}, {"01999100001", "9910", "5"}, {"01999100002", "9910", "5"}).Close()
        f.txtEnumsVC.Text = "9910"
        ' btnNextItems loads the lines of the batch typed in txtEnumsVC.
        Helpers.Click(f.btnNextItems)
        Helpers.LocalDb().DatabaseCommand("delete from vcnums where enums = @p0", 9910)
        ' Only the second line is expected, because the first was deleted on the form.
        Assert.That(f.lstNumbers.Items.Cast(Of Object).Select(Function(x) CStr(x)), Iz.EqualTo({"01999100002"}))
        f.Hide()
    End Sub

    <Test>
    Public Sub AddingLinesNeedsLicenceThree()
        Dim f = Helpers.OpenForm(2)
        ' At licence 2 the click is expected to open nothing and only report the function as
        ' inactive.
        Helpers.Click(f.btnAddItems)
        Assert.That(Application.OpenForms.OfType(Of frmAddVCNums).Any(), Iz.False)
        Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
        f.Hide()
    End Sub

    <Test>
    Public Sub AddedServiceNumbersAreListedAfterRefresh()
        Dim f = Helpers.OpenForm(2)
        ' Button1 opens the service-numbers form. The first service is added with an empty note
        ' and message.
        AddTwoDeleteFirst(Of frmSrvNums)(f.Button1, Function(x) x.dataViewGridSrv, Function(x) {x.txtMobnum, x.txtSvrName, x.txtEnote, x.txtSrvMsg}, {"01999100011", "T10SrvA", "", ""}, {"01999100012", "T10SrvB", "n", "m"}).Close()
        ' The main form's lists show the added services only after btnRefreshMsg.
        Helpers.Click(f.btnRefreshMsg)
        Helpers.LocalDb().DatabaseCommand("delete from svrnums where edscrp like @p0", "T10Srv%")
        Assert.That(f.lstNum.FindStringExact("01999100011"), Iz.EqualTo(-1))
        ' lstNames and lstNum run in parallel, so the name and its number must share an index.
        Assert.That(f.lstNames.FindStringExact("T10SrvB"), Iz.EqualTo(f.lstNum.FindStringExact("01999100012")).And.GreaterThanOrEqualTo(0))
        f.Hide()
    End Sub

    <Test>
    Public Sub AddedFawryCodesAreListed()
        Dim f = Helpers.OpenForm(2)
        Dim s = AddTwoDeleteFirst(Of frmfawrysms)(f.btnFawrySms, Function(x) x.dataViewGridFawry, Function(x) {x.txtEnum, x.txtEcode, x.txtF1, x.txtEproc}, {"T10F1", "111", "50", "1"}, {"T10F2", "222", "60", "2"})
        ' The grid is read before the form closes. Column 1 holds the code, and only rows keyed
        ' T10F are taken.
        Dim listed = s.dataViewGridFawry.Rows.Cast(Of DataGridViewRow).Where(Function(r) CStr(r.Cells(0).Value).StartsWith("T10F")).Select(Function(r) CStr(r.Cells(1).Value)).ToList()
        s.Close()
        Helpers.LocalDb().DatabaseCommand("delete from Smsfawry where enum like @p0", "T10F%")
        ' Only the second code, 222, is expected to remain.
        Assert.That(listed, Iz.EqualTo({"222"}))
        f.Hide()
    End Sub
End Class
