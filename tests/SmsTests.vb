<TestFixture>
Public Class SmsTests
    ' The expected PDUs were packed by hand (a separate Python script), not by GetPDU.
    <Test>
    Public Sub OnePartPduHasTheAddressTheSeptetsAndTheirCount()
        Dim pdus = SMS.Encoder.SMS.GetPDU("", "01012345678", 0, 255, 0, False, "hellohello")
        ' No SMSC (00), SMS-SUBMIT with relative validity (11), MR 00, 11 digits national (0B 81)
        ' in swapped pairs with F padding, PID 00, DCS 00, VP FF, UDL 10 septets, 9 packed octets.
        Assert.That(pdus, Iz.EqualTo(New String() {"0011000B811010325476F80000FF0AE8329BFD4697D9EC37"}))
    End Sub

    <Test>
    Public Sub LongTextGoesInJoinedPartsOf153Septets()
        Dim pdus = SMS.Encoder.SMS.GetPDU("", "01012345678", 0, 255, 0, False, Left(String.Concat(Enumerable.Repeat("hello world ", 15)), 170))
        Assert.That(pdus.Length, Iz.EqualTo(2))
        ' UDHI set (51), UDL 7+153 septets: 154 octets after the SMSC field.
        Assert.That(pdus(0), Does.StartWith("0051000B811010325476F80000FFA0050003"))
        Assert.That(pdus(0).Length, Iz.EqualTo(2 + 154 * 2))
        Dim ref = pdus(0).Substring(36, 2)
        Assert.That(pdus(0).Substring(38, 4), Iz.EqualTo("0201"))
        Assert.That(pdus(1), Iz.EqualTo("0051000B811010325476F80000FF18050003" & ref & "0202D86410BACC66BF41F7B79C4D06A1CB"))
    End Sub
End Class
