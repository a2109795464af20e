''' <summary>
''' The USSD codec. Requests go to the modem as packed GSM 7-bit hex (data coding scheme 15);
''' replies come back as big-endian UCS2 hex or as packed GSM 7-bit hex.
''' </summary>
Module encoding_mod
    ' The GSM 03.38 default alphabet: the character of each septet 0 to 127 (27 is the escape to
    ' the extension table).
    Friend Const GsmAlphabet As String = "@£$¥èéùìòÇ" & vbLf & "Øø" & vbCr & "Åå" & _
        "Δ_ΦΓΛΩΠΨΣΘΞ" & ChrW(27) & "ÆæßÉ" & " !""#¤%&'()*+,-./0123456789:;<=>?" & _
        "¡ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÑÜ§¿abcdefghijklmnopqrstuvwxyzäöñüà"

    ''' <summary>
    ''' The whole AT line for a USSD request or menu answer: the text packed as GSM 7-bit hex,
    ''' for example "*878#" gives AT+CUSD=1,"2ADC0D3702",15.
    ''' </summary>
    Public Function GetCommandCode(ByVal text As String) As String
        Dim septets As New List(Of Integer)
        For Each c As Char In text
            Dim k As Integer = GsmAlphabet.IndexOf(c)
            ' A character outside the alphabet goes as a question mark.
            If k < 0 Then k = 63
            septets.Add(k)
        Next
        Dim hex As New Text.StringBuilder
        For n As Integer = 0 To septets.Count - 1
            Dim shift As Integer = n Mod 8
            ' Every eighth septet has already gone into the seven bytes before it.
            If shift = 7 Then Continue For
            Dim b As Integer = septets(n) >> shift
            If n + 1 < septets.Count Then b = b Or (septets(n + 1) << (7 - shift))
            hex.Append((b And &HFF).ToString("X2"))
        Next
        Return "AT+CUSD=1,""" & hex.ToString & """,15"
    End Function

    ''' <summary>
    ''' Hex text to bytes, two digits a byte; a trailing odd digit is left out.
    ''' </summary>
    Public Function StrToByteArray(ByVal hex As String) As Byte()
        Dim bytes(hex.Length \ 2 - 1) As Byte
        For n As Integer = 0 To bytes.Length - 1
            bytes(n) = Convert.ToByte(hex.Substring(n * 2, 2), 16)
        Next
        Return bytes
    End Function

    ''' <summary>
    ''' Packed GSM 7-bit hex to text. The spare bits of the last byte, or a carriage return that
    ''' fills seven spare bits, add nothing to the text.
    ''' </summary>
    Public Function Decode7Bit(ByVal hex As String) As String
        Dim bytes() As Byte = StrToByteArray(hex)
        Dim count As Integer = bytes.Length * 8 \ 7
        Dim text As New Text.StringBuilder
        For n As Integer = 0 To count - 1
            Dim bit As Integer = n * 7
            Dim v As Integer = bytes(bit \ 8) >> (bit Mod 8)
            If bit Mod 8 > 1 And bit \ 8 + 1 < bytes.Length Then v = v Or (CInt(bytes(bit \ 8 + 1)) << (8 - bit Mod 8))
            v = v And &H7F
            If n = count - 1 And bytes.Length Mod 7 = 0 And (v = 0 Or v = 13) Then Exit For
            text.Append(GsmAlphabet(v))
        Next
        Return text.ToString
    End Function
End Module
