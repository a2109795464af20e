''' <summary>
''' Saves a code and password on one form, then checks that a new form at licence 100 starts with
''' both and that btnGetOut restores a cleared code.
''' </summary>
<TestFixture>
Public Class SettingsTests
    <Test>
    Public Sub SavedSettingsComeBackOnANewStartAndOnGet()
        ' Mod binds before &, so the code is * then a number from 0 to 99999 then #, which differs
        ' from run to run.
        Dim code = "*" & Now.Ticks Mod 100000 & "#"
        Dim f = Helpers.OpenForm(100)
        f.txtUssd.Text = code
        ' Saved under "VC001" and read under "vc001".
        f.txtPass.Text = "4321"
        Helpers.Click(f.btnSaveOut)
        f.Hide()

        Dim g = Helpers.OpenForm(100)
        Assert.That(g.txtUssd.Text, Iz.EqualTo(code))
        Assert.That(g.txtPass.Text, Iz.EqualTo("4321"))
        g.txtUssd.Text = ""
        Helpers.Click(g.btnGetOut)
        Assert.That(g.txtUssd.Text, Iz.EqualTo(code))
        g.Hide()
    End Sub
End Class
