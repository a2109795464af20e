' Runs the modem-wide buttons at licence 100 on three modems and checks what they do. Port
' discovery fills the line labels. The restart and network-mode buttons leave AT commands in each
' modem's log. The print buttons write label commands into a temp file whose path is given as the
' printer name.
Imports System.IO

<TestFixture>
Public Class StandInTests
    ' A Vodafone, an Orange and an Etisalat SIM.
    Private ReadOnly Imsis() As String = {"602020000000001", "602010000000002", "602030000000003"}

    <Test>
    Public Sub ComsListsTheZteModemPorts()
        ' The extra device entry must not take a line: only the three modem ports are placed, and
        ' lblPort4 stays empty.
        Using m As New Modems(Imsis, Nothing, {"ZTE Diagnostics Interface (COM9)"})
            Dim f = Helpers.OpenForm(100)
            Helpers.Click(f.btnRefreshComs)
            Assert.That({f.lblPort1.Text, f.lblPort2.Text, f.lblPort3.Text, f.lblPort4.Text}, Iz.EqualTo({m.Port(0), m.Port(1), m.Port(2), ""}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub RestartAllSendsEachModemAReset()
        Using m As New Modems(Imsis)
            Dim f = Helpers.OpenForm(100)
            ' The restart needs no ports set by hand, yet every modem's log gets AT+CFUN=1,1.
            Helpers.Click(f.btnGetSims)
            For n = 0 To 2
                Assert.That(m.Log(n), Does.Contain("AT+CFUN=1,1"))
            Next
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TwoGAndThreeGSetEachModemsNetworkMode()
        Using m As New Modems(Imsis)
            Dim f = Helpers.OpenForm(100)
            ' Ports are discovered first, so the mode buttons have lines to send to.
            Helpers.Click(f.btnRefreshComs)
            Helpers.Click(f.btn2G)
            Helpers.Click(f.btn3G)
            For n = 0 To 2
                Assert.That(m.Log(n), Does.Contain("AT+ZSNT=1,0,0").And.Contain("AT+ZSNT=2,0,0"))
            Next
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PrintGivesALabelForEachTickedNumber()
        Dim printer = Path.GetTempFileName()
        Dim f = Helpers.OpenForm(100)
        f.cmbPrinter.Text = printer
        f.lblNum1.Text = "01000000001" : f.chkCh1.Checked = True
        f.lblNum2.Text = "01200000002" : f.chkCh2.Checked = False
        f.lblNum3.Text = "01100000003" : f.chkCh3.Checked = True
        Helpers.Click(f.btnPrint)
        Dim tspl = File.ReadAllText(printer)
        Assert.That(tspl, Does.Contain("SIZE ").And.Contain("CLS").And.Contain("PRINT 1,1"))
        ' "128" is the barcode type field of the BARCODE command.
        Assert.That(tspl, Does.Contain(",""128"",").And.Contain("""01000000001""").And.Contain("""01100000003""").And.Not.Contain("01200000002"))
        f.Hide()
        File.Delete(printer)
    End Sub

    <Test>
    Public Sub PrintTextGivesItsLabel()
        Dim printer = Path.GetTempFileName()
        Dim f = Helpers.OpenForm(100)
        f.cmbPrinter.Text = printer
        f.txtPrintStr.Text = "A-17"
        Helpers.Click(f.btnPrintstr)
        ' The text label uses a fixed 70 by 25 mm size, with the text at 40,16 and the barcode
        ' below it at 40,80.
        Assert.That(File.ReadAllText(printer), Does.Contain("SIZE 70 mm, 25 mm").And.Contain("TEXT 40,16,""ARIAL"",0,50,50,""A-17""").And.Contain("BARCODE 40,80,""128"",96,0,0,").And.Contain("PRINT 1,1"))
        f.Hide()
        File.Delete(printer)
    End Sub
End Class
