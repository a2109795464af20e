<TestFixture>
Public Class JoinTests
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
End Class
