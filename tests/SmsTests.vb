''' <summary>
''' Checks PDU building and the SMS jobs. GetPDU output is compared with fixed hex strings, and the
''' form's read, clear, list and send buttons are driven on ticked lines; each modem's log then
''' shows the AT commands and PDUs it received. Each CMGS length is the PDU's octet count without
''' the leading SMSC octet. For example, the first list PDU has 38 hex digits, or 19 octets;
''' dropping the 00 SMSC octet gives AT+CMGS=18. The send jobs first refuse at a lower licence and
''' run once MysqlConn.MainProgLic is raised.
''' </summary>
<TestFixture>
Public Class SmsTests
    ' The expected PDUs were packed by hand (a separate Python script), not by GetPDU.
    <Test>
    Public Sub OnePartPduHasTheAddressTheSeptetsAndTheirCount()
        ' The 255 argument shows up as the FF validity octet in the expected PDU.
        Dim pdus = SMS.Encoder.SMS.GetPDU("", "01012345678", 0, 255, 0, False, "hellohello")
        ' No SMSC (00), SMS-SUBMIT with relative validity (11), MR 00, 11 digits national (0B 81)
        ' in swapped pairs with F padding, PID 00, DCS 00, VP FF, UDL 10 septets, 9 packed octets.
        Assert.That(pdus, Iz.EqualTo(New String() {"0011000B811010325476F80000FF0AE8329BFD4697D9EC37"}))
    End Sub

    <Test>
    Public Sub LongTextGoesInJoinedPartsOf153Septets()
        ' Fifteen copies of "hello world " make 180 characters, and Left keeps 170, more than one
        ' part can hold.
        Dim pdus = SMS.Encoder.SMS.GetPDU("", "01012345678", 0, 255, 0, False, Left(String.Concat(Enumerable.Repeat("hello world ", 15)), 170))
        Assert.That(pdus.Length, Iz.EqualTo(2))
        ' UDHI set (51), UDL 7+153 septets: 154 octets after the SMSC field.
        Assert.That(pdus(0), Does.StartWith("0051000B811010325476F80000FFA0050003"))
        Assert.That(pdus(0).Length, Iz.EqualTo(2 + 154 * 2))
        ' The first 36 hex digits end in 050003, the concatenation header, so digits 36 and 37 are
        ' the reference byte, whatever value GetPDU picks.
        Dim ref = pdus(0).Substring(36, 2)
        ' Next come the total number of parts, 02, and this part's number, 01.
        Assert.That(pdus(0).Substring(38, 4), Iz.EqualTo("0201"))
        ' The second part repeats the reference and is part 02 of 02. Its UDL of 18 hex is 24: 7
        ' header septets plus the 17 septets left over from 170.
        Assert.That(pdus(1), Iz.EqualTo("0051000B811010325476F80000FF18050003" & ref & "0202D86410BACC66BF41F7B79C4D06A1CB"))
    End Sub
End Class

<TestFixture>
Public Class SmsJobTests
    Private ReadOnly Imsis() As String = {"602020000000001", "602020000000002"}

    ' Puts the modems on lines 1 and 2 as Run leaves them: a Vodafone colour, a number, ticked.
    Private Sub Lines(ByVal f As frmUssd, ByVal m As Modems)
        f.lblPort1.Text = m.Port(0) : f.lblNum1.Text = "01000000001" : f.lblPort1.ForeColor = Color.Red : f.chkCh1.Checked = True
        f.lblPort2.Text = m.Port(1) : f.lblNum2.Text = "01000000002" : f.lblPort2.ForeColor = Color.Red : f.chkCh2.Checked = True
    End Sub

    Private Sub Key(ByVal box As TextBox, ByVal c As Char)
        ' OnKeyPress is protected, so reflection calls it to raise KeyPress just as typing the
        ' character would.
        box.GetType().GetMethod("OnKeyPress", Reflection.BindingFlags.Instance Or Reflection.BindingFlags.NonPublic).Invoke(box, {New KeyPressEventArgs(c)})
    End Sub

    <Test>
    Public Sub ReadSmsShowsTheTickedSimsMessagesAndBalanceAndClearEmptiesThem()
        ' The first script belongs to modem 0 and the second to modem 1. Each line of a script
        ' holds SMS, a sender and a text, separated by tabs.
        Using m As New Modems(Imsis, {"SMS" & vbTab & "VF-Cash" & vbTab & "رصيد حسابك الحالي 125.50 جنيه" & vbCrLf & "SMS" & vbTab & "2020" & vbTab & "Welcome", "SMS" & vbTab & "2020" & vbTab & "Other"})
            Dim f = Helpers.OpenForm(0)
            Lines(f, m)
            f.chkCh2.Checked = False
            Helpers.Click(f.btnReadSms)
            ' The messages appear in the reverse of the script's order.
            Assert.That(f.txtRet01.Text, Does.StartWith("Welcome" & vbCrLf & "رصيد حسابك الحالي 125.50 جنيه"))
            ' The 125.50 in the first message is read as a number and shown as 125.5.
            Assert.That(f.lblBal1.Text, Iz.EqualTo("125.5"))
            Assert.That(m.Log(1), Does.Not.Contain("CMGL"))
            Helpers.Click(f.btnClearSMS)
            ' CMGD with flag 4 deletes every stored message, so the next read finds none.
            Assert.That(m.Log(0), Does.Contain("AT+CMGD=1,4"))
            Helpers.Click(f.btnReadSms)
            Assert.That(f.txtRet01.Text, Iz.EqualTo(""))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SmsListTakesGeneratedAndTypedCodes()
        Dim f = Helpers.OpenForm(100)
        ' The list is cleared first so it holds only what this test adds.
        Helpers.Click(f.btnClearOCsms)
        f.txtGboxMain.Text = "AB" : f.txtGboxSub.Text = "8y" : f.txtGboxQty.Text = "3"
        ' Makes 3 codes from main AB and sub 8y: 8y, then 8z, then the sub carries over to 9a.
        Helpers.Click(f.btngboxSmsAdd)
        f.txtOCNumbersms.Text = "AB8y"
        ' ChrW(13) is Enter, which adds the typed code. AB8y is already in the list, so it is not
        ' added a second time.
        Key(f.txtOCNumbersms, ChrW(13))
        f.txtOCNumbersms.Text = "x1"
        Key(f.txtOCNumbersms, ChrW(13))
        f.lblNum1.Text = "01000000001"
        Key(f.txtOCNumbersms, "*"c)
        Assert.That(f.lstOCNumberssms.Items, Iz.EqualTo({"AB8y", "AB8z", "AB9a", "x1", "01000000001"}))
        Assert.That(f.lblCountPresms.Text, Iz.EqualTo("5"))
        f.Hide()
    End Sub

    ' The PDUs below were packed by hand (Python), not by GetPDU.
    <Test>
    Public Sub SendingTheListSendsEachCodeFromTheTickedLines()
        Using m As New Modems(Imsis)
            Dim f = Helpers.OpenForm(10)
            Lines(f, m)
            f.lstOCNumberssms.Items.Clear()
            f.lstOCNumberssms.Items.AddRange({"AB8y", "AB8z", "AB9a"})
            f.lblCountPresms.Text = "3" : f.lblOCDonesms.Text = "0"
            f.txtSMStothisnumber.Text = "01099999999" : f.txtLoopFsms.Text = "2" : f.txtSmsT_H.Text = "0"
            Helpers.Click(f.btnSendSmsToNumber)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
            MysqlConn.MainProgLic = 11
            Helpers.Click(f.btnSendSmsToNumber)
            Assert.That(m.Log(0), Does.Contain("AT+CMGS=18" & vbLf & "0011000B811090999999F90000FF0441212E0F" & vbLf))
            Assert.That(m.Log(1), Does.Contain("AT+CMGS=18" & vbLf & "0011000B811090999999F90000FF0441214E0F" & vbLf))
            Assert.That(m.Log(0), Does.Contain("AT+CMGS=18" & vbLf & "0011000B811090999999F90000FF0441612E0C" & vbLf))
            Assert.That(f.txtRet01.Text, Does.Contain("OK" & vbCrLf & "Sent AB8y"))
            Helpers.Click(f.btnClearOCsms)
            Helpers.Click(f.btnSendSmsToNumber)
            ' Once the list is cleared, the job stops with this message.
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Please add codes"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ServiceSmsSendsItsPdu()
        Using m As New Modems(Imsis)
            Dim f = Helpers.OpenForm(2)
            Lines(f, m)
            f.txtMobnum.Text = "2020" : f.txtSrvMsg.Text = "STOP 1"
            Helpers.Click(f.btnSendSms)
            Assert.That(f.lblProgress.Text, Iz.EqualTo("Inactive function"))
            MysqlConn.MainProgLic = 3
            Helpers.Click(f.btnSendSms)
            ' The 6 septets of STOP 1 pack into 6 octets. That makes 17 octets in all, and
            ' dropping the SMSC octet gives CMGS=16.
            Assert.That(m.Log(1), Does.Contain("AT+CMGS=16" & vbLf & "001100048102020000FF0653EA130A8A01" & vbLf))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub RunSendsTheReactivationSmsFromEachLine()
        Using m As New Modems({"602020000000001"}, {"*878#" & vbTab & "Your number is 01012345678"})
            Dim f = Helpers.OpenForm(11)
            MysqlConn.OpenDate = Now
            f.ckSetThisNumberToValedPeriod.Checked = True
            Helpers.Click(f.btnRefresh)
            ' "01012345678" gives the text "67125603410", to 3131.
            Assert.That(m.Log(0), Does.Contain("AT+CMGS=20" & vbLf & "001100048113130000FF0BB65B4C56B3C166B4180C" & vbLf))
            f.Hide()
        End Using
    End Sub
End Class
