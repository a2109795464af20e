Imports System.IO.Ports

<TestFixture>
Public Class UssdTests
    ' Puts the stand-in modems on the grid as Run leaves them: ports, Vodafone colour, ticks.
    Private Function Grid(ByVal m As Modems, ByVal ticks() As Boolean) As frmUssd
        Dim f = Helpers.OpenForm(100)
        Dim ports() As Label = {f.lblPort1, f.lblPort2, f.lblPort3}
        Dim checks() As CheckBox = {f.chkCh1, f.chkCh2, f.chkCh3}
        Dim nums() As Label = {f.lblNum1, f.lblNum2, f.lblNum3}
        For n = 0 To ticks.Length - 1
            ports(n).Text = m.Port(n) : ports(n).ForeColor = Color.Red
            nums(n).Text = "0100000000" & (n + 1)
            checks(n).Checked = ticks(n)
        Next
        Return f
    End Function

    <Test>
    Public Sub UssdBoxSendsToTheTickedLinesAndShowsEachReplyInItsOwnBox()
        Using m As New Modems({"602020000000001", "602020000000002", "602020000000003"},
                              {"*100#" & vbTab & "Balance 10.5 LE", "*100#" & vbTab & "رصيدك 7 جنيه", "*100#" & vbTab & "Balance 1 LE"})
            Dim f = Grid(m, {True, True, False})
            f.txtUssdc2.Text = "*100#"
            Helpers.Click(f.btnRunUssd2)
            Assert.That(f.txtRet01.Text, Does.Contain("Balance 10.5 LE"))
            Assert.That(f.txtRet02.Text, Does.Contain("رصيدك 7 جنيه"))
            Assert.That(f.txtRet03.Text, Iz.Empty)
            Assert.That(m.Log(2), Does.Not.Contain("*100#"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ReplyDigitAnswersTheOpenMenuAndRefreshEndsIt()
        Using m As New Modems({"602020000000001"}, {"*9#" & vbTab & "1 Balance" & vbLf & "*9#>1" & vbTab & "Your balance is 5"})
            Dim f = Grid(m, {True})
            f.txtUssdc2.Text = "*9#"
            Helpers.Click(f.btnRunUssd2)
            f.txtReplyBy.Text = "1"
            Helpers.Click(f.btnReplyBy)
            Assert.That(f.txtRet01.Text, Does.Contain("Your balance is 5"))
            Helpers.Click(f.btnUssdReset)
            Assert.That(m.Log(0), Does.Contain("AT+CUSD=2"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ReadRepliesShowsAReplyThatWaitedOnThePort()
        Using m As New Modems({"602020000000001"}, {"*5#" & vbTab & "Offer taken"})
            Dim f = Grid(m, {True})
            ' A code sent earlier, its reply left unread, as the jobs that send and close do.
            Using p As New SerialPort(m.Port(0))
                p.Open()
                p.WriteLine(encoding_mod.GetCommandCode("*5#") & vbCr)
                Threading.Thread.Sleep(500)
            End Using
            Helpers.Click(f.btnRR)
            Assert.That(f.txtRet01.Text, Does.Contain("Offer taken"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub MissedNumbersFillANumberLeftEmpty()
        Using m As New Modems({"602020000000001", "602010000000002"}, {"*878#" & vbTab & "Your number is 01000000001", "#100*6*1*2#" & vbTab & "رقمك 01200000002"})
            Dim f = Grid(m, {True, True})
            ' Line 2 is an Orange line whose number is missing.
            f.lblPort2.ForeColor = Color.Orange : f.lblNum2.Text = ""
            Helpers.Click(f.btnNumbers)
            Assert.That({f.lblNum1.Text, f.lblNum2.Text}, Iz.EqualTo({"01000000001", "01200000002"}))
            f.lblNum1.Text = ""
            Helpers.Click(f.btnRefreshMissed)
            Assert.That(f.lblNum1.Text, Iz.EqualTo("01000000001"))
            f.Hide()
        End Using
    End Sub
End Class
