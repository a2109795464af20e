Namespace SMS.Encoder
    ''' <summary>
    ''' SMS-SUBMIT PDUs (GSM 03.40) for AT+CMGS in PDU mode, the text in the GSM 7-bit default
    ''' alphabet.
    ''' </summary>
    Public Class SMS
        ''' <summary>
        ''' TP-VP in the relative format; 255 is the longest, 63 weeks.
        ''' </summary>
        Public Enum ENUM_TP_VALID_PERIOD
            Maximum = 255
        End Enum

        ''' <summary>
        ''' TP-DCS; 0 is the GSM 7-bit default alphabet.
        ''' </summary>
        Public Enum ENUM_TP_DCS
            DefaultAlphabet = 0
        End Enum

        ' The characters of the extension table and their codes after the escape septet 27.
        Private Const GsmExtension As String = "^{}\[~]|€"
        Private Shared ReadOnly GsmExtensionCode() As Integer = {20, 40, 41, 47, 60, 61, 62, 64, 101}

        ''' <summary>
        ''' One PDU in hex per part. A text of up to 160 septets goes in one part; a longer one in
        ''' parts of 153 septets, each after a user data header that joins them. An empty
        ''' serviceCentre gives the SMSC field "00", so the modem uses the SIM's own centre.
        ''' Example: "" to 01012345678, "hellohello" gives
        ''' 0011000B811010325476F80000FF0AE8329BFD4697D9EC37.
        ''' </summary>
        Public Shared Function GetPDU(ByVal serviceCentre As String, ByVal destination As String, ByVal dataCodingScheme As Integer, ByVal validPeriod As Integer, ByVal messageReference As Integer, ByVal statusReport As Boolean, ByVal text As String) As String()
            Dim septets As New List(Of Integer)
            For Each c As Char In text
                Dim k As Integer = GsmAlphabet.IndexOf(c)
                If k < 0 And GsmExtension.IndexOf(c) >= 0 Then
                    septets.Add(27)
                    k = GsmExtensionCode(GsmExtension.IndexOf(c))
                End If
                ' A character outside both tables goes as a question mark.
                If k < 0 Then k = 63
                septets.Add(k)
            Next

            Dim parts As New List(Of List(Of Integer))
            If septets.Count <= 160 Then
                parts.Add(septets)
            Else
                Dim n As Integer = 0
                Do While n < septets.Count
                    Dim size As Integer = Math.Min(153, septets.Count - n)
                    ' An escape septet stays with the character it introduces.
                    If size = 153 And septets(n + size - 1) = 27 Then size -= 1
                    parts.Add(septets.GetRange(n, size))
                    n += size
                Loop
            End If

            ' What every part shares: the first octet (SMS-SUBMIT with a relative validity period;
            ' 0x20 asks for a status report, 0x40 marks a user data header) and TP-MR to TP-VP.
            Dim firstOctet As Integer = &H11
            If statusReport Then firstOctet = firstOctet Or &H20
            If parts.Count > 1 Then firstOctet = firstOctet Or &H40
            Dim header As String = (messageReference And 255).ToString("X2") & _
                SemiOctetAddress(destination, False) & "00" & (dataCodingScheme And 255).ToString("X2") & _
                (validPeriod And 255).ToString("X2")

            Dim pdus(parts.Count - 1) As String
            Dim reference As Integer = CInt(Now.Ticks And 255)
            For p As Integer = 0 To parts.Count - 1
                Dim ud As String
                Dim udl As Integer = parts(p).Count
                If parts.Count > 1 Then
                    ' The 6-octet header (concatenation, 8-bit reference, count, part number) takes
                    ' the room of 7 septets; the text starts at the eighth.
                    Dim padded As New List(Of Integer)(New Integer() {0, 0, 0, 0, 0, 0, 0})
                    padded.AddRange(parts(p))
                    ud = "050003" & reference.ToString("X2") & parts.Count.ToString("X2") & (p + 1).ToString("X2") & _
                        Pack7Bit(padded).Substring(12)
                    udl += 7
                Else
                    ud = Pack7Bit(parts(p))
                End If
                pdus(p) = SemiOctetAddress(serviceCentre, True) & firstOctet.ToString("X2") & header & udl.ToString("X2") & ud
            Next
            Return pdus
        End Function

        ''' <summary>
        ''' An address field: a leading "+" gives the international type 91, otherwise 81; the
        ''' digits go in swapped pairs, an odd count padded with F. The SMSC field counts octets
        ''' (with the type), TP-DA counts digits.
        ''' </summary>
        Private Shared Function SemiOctetAddress(ByVal number As String, ByVal smsc As Boolean) As String
            If number Is Nothing Then number = ""
            Dim digits As String = number.Trim.TrimStart("+"c)
            If digits = "" Then Return "00"
            Dim typ As String = If(number.Trim.StartsWith("+"), "91", "81")
            Dim padded As String = If(digits.Length Mod 2 = 1, digits & "F", digits)
            Dim swapped As New Text.StringBuilder
            For n As Integer = 0 To padded.Length - 1 Step 2
                swapped.Append(padded(n + 1)).Append(padded(n))
            Next
            Dim count As Integer = If(smsc, padded.Length \ 2 + 1, digits.Length)
            Return count.ToString("X2") & typ & swapped.ToString
        End Function

        ''' <summary>
        ''' Septets packed eight into seven octets, low bits first, in hex.
        ''' </summary>
        Private Shared Function Pack7Bit(ByVal septets As List(Of Integer)) As String
            Dim hex As New Text.StringBuilder
            For n As Integer = 0 To septets.Count - 1
                Dim shift As Integer = n Mod 8
                If shift = 7 Then Continue For
                Dim b As Integer = septets(n) >> shift
                If n + 1 < septets.Count Then b = b Or (septets(n + 1) << (7 - shift))
                hex.Append((b And &HFF).ToString("X2"))
            Next
            Return hex.ToString
        End Function
    End Class
End Namespace
