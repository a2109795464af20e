Imports System.Text.RegularExpressions

'The Vodafone 365 offers, the full 365 run and the USSD macro, on one stand-in Vodafone modem.
<TestFixture>
Public Class OffersMacroTests
    Private Const InProgress As String = "جاري تنفيذ طلبك"
    Private Const NotValid As String = "عفواً هذا العرض غير ساري علي نظام خطك"

    'The form at licence 11 with line 1 on the modem, coloured Vodafone as Run does, numbered and ticked.
    Private Function LineOn(ByVal m As Modems) As frmUssd
        Dim f = Helpers.OpenForm(11)
        f.lblPort1.Text = m.Port(0) : f.lblPort1.ForeColor = Color.Red : f.lblNum1.Text = "01000000001" : f.chkCh1.Checked = True
        Return f
    End Function

    'The USSD requests the modem got, in order.
    Private Function Sent(ByVal m As Modems) As String()
        Return Regex.Matches(m.Log(0), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToArray()
    End Function

    <Test>
    Public Sub Offers90To93GoStageByStageUntilTheLineGetsAFinalReply()
        Using m As New Modems({"602020000000001"}, {"*365*90#" & vbTab & NotValid & vbLf & "*365*91#" & vbTab & NotValid & vbLf &
                                                   "*365*92#" & vbTab & NotValid & vbLf & "*365*93#" & vbTab & InProgress})
            Dim f = LineOn(m)
            Helpers.Click(f.btn365_9093)
            Assert.That(Sent(m), Iz.EqualTo({"*365*90#", "*365*91#", "*365*92#", "*365*93#"}))
            Assert.That(f.txtRet01.Text, Does.StartWith(InProgress & vbCrLf & NotValid.Replace("العرض غير ساري", "")))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'A line that keeps getting a reply that is not final has up to eleven passes at each stage.
    <Test>
    Public Sub Offers90To93GiveEachStageItsOwnPasses()
        Using m As New Modems({"602020000000001"}, {"*365*90#" & vbTab & "حاول لاحقا" & vbLf & "*365*91#" & vbTab & "حاول لاحقا" & vbLf & "*365*92#" & vbTab & InProgress})
            Dim f = LineOn(m)
            Helpers.Click(f.btn365_9093)
            Assert.That(Sent(m).Count(Function(x) x = "*365*91#"), Iz.EqualTo(11))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub Offer90And901SendTheirCodeAboveLicence10()
        Using m As New Modems({"602020000000001"}, {"*365*90#" & vbTab & InProgress & vbLf & "*365*90*1#" & vbTab & NotValid})
            Dim f = LineOn(m)
            MysqlConn.MainProgLic = 10
            Helpers.Click(f.btn365_90)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
            MysqlConn.MainProgLic = 11
            Helpers.Click(f.btn365_90)
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.chkCh1.Checked = True
            Helpers.Click(f.btn365_901)
            Assert.That(Sent(m), Iz.EqualTo({"*365*90#", "*365*90*1#"}))
            Assert.That(f.txtRet01.Text, Does.StartWith(NotValid & vbCrLf & InProgress))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub Full365RunRunsTheTickedStepsTopToBottomOnAllLines()
        Using m As New Modems({"602020000000001"}, {"*365*90#" & vbTab & InProgress & vbLf & "*365*90*1#" & vbTab & InProgress})
            Dim f = LineOn(m)
            f.ck365_901.Checked = True : f.ck365_90.Checked = True
            f.ck365_T.Checked = False : f.ck365_T2.Checked = False : f.ck365_902.Checked = False : f.ck365_toup.Checked = False
            Helpers.Click(f.btnVodaAuto3652)
            Assert.That(Sent(m), Iz.EqualTo({"*365*90*1#", "*365*90#"}))
            Assert.That(f.lblProgress.Text, Iz.EqualTo("DONE"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub MacroSendsTheCodeThenEachFilledBoxAsTheNextAnswer()
        Using m As New Modems({"602020000000001"}, {"*100#" & vbTab & "1) Offers" & vbLf & "*100#>1" & vbTab & "2) Buy" & vbLf & "*100#>1>2" & vbTab & "Done"})
            Dim f = LineOn(m)
            For n = 1 To 16
                f.Controls.Find("txtMacro" & n, True)(0).Text = ""
            Next
            f.txtUssd.Text = "*100#" : f.txtMacro1.Text = "1" : f.txtMacro3.Text = "2"
            Helpers.Click(f.btnMacro)
            Assert.That(Sent(m), Iz.EqualTo({"*100#", "1", "2"}))
            Assert.That(f.txtRet01.Text, Does.StartWith("Done"))
            f.Hide()
        End Using
    End Sub
End Class
