<TestFixture>
Public Class CodecTests
    <Test>
    Public Sub RequestsArePackedSeptets()
        Assert.That(encoding_mod.GetCommandCode("*878#"), Iz.EqualTo("AT+CUSD=1,""2ADC0D3702"",15"))
        Assert.That(encoding_mod.GetCommandCode("hi 1"), Iz.EqualTo("AT+CUSD=1,""E8342806"",15"))
        ' The eighth septet fills the seven spare bits of the seventh byte.
        Assert.That(encoding_mod.GetCommandCode("12345678"), Iz.EqualTo("AT+CUSD=1,""31D98C56B3DD70"",15"))
    End Sub

    <Test>
    Public Sub RepliesUnpackWithoutTheirPadding()
        Assert.That(encoding_mod.Decode7Bit("E8329BFD06"), Iz.EqualTo("hello"))
        Assert.That(encoding_mod.Decode7Bit("31D98C56B3DD70"), Iz.EqualTo("12345678"))
        ' Seven septets in seven bytes: the carriage return in the spare bits is padding.
        Assert.That(encoding_mod.Decode7Bit("31D98C56B3DD1A"), Iz.EqualTo("1234567"))
        Assert.That(encoding_mod.Decode7Bit("C2305B078AC15C35"), Iz.EqualTo("Bal: 10.5"))
    End Sub

    <Test>
    Public Sub Ucs2HexGivesItsBytes()
        Dim bytes = encoding_mod.StrToByteArray("062706440631")
        Assert.That(bytes, Iz.EqualTo(New Byte() {6, &H27, 6, &H44, 6, &H31}))
        Assert.That(Text.Encoding.BigEndianUnicode.GetString(bytes), Iz.EqualTo("الر"))
    End Sub
End Class
