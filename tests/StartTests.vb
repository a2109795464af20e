' Runs every test in the assembly on an STA thread, which the clipboard and WinForms dialogs need.
' It also checks which tabs and lock panel each licence level shows.
<Assembly: Apartment(Threading.ApartmentState.STA)>

<TestFixture>
Public Class StartTests
    <Test>
    Public Sub LoadGatesTabsAndLockPanelByLicence()
        Dim f = Helpers.OpenForm(0)
        Assert.That(f.gboxLock.Visible, Iz.True)
        Assert.That(f.MainTC.TabPages("tabEzoo"), Iz.Null)
        Assert.That(f.Text, Does.EndWith("Step 0"))
        f.Hide()

        ' Licence 30 still lacks both tabs.
        f = Helpers.OpenForm(30)
        Assert.That(f.MainTC.TabPages("tabTayer"), Iz.Null)
        Assert.That(f.MainTC.TabPages("tabEzoo"), Iz.Null)
        f.Hide()

        f = Helpers.OpenForm(100)
        Assert.That(f.gboxLock.Visible, Iz.False)
        Assert.That(f.MainTC.TabPages("tabEzoo"), Iz.Not.Null)
        Assert.That(f.MainTC.TabPages("tabTayer"), Iz.Not.Null)
        f.Hide()
    End Sub
End Class
