' Stands in for a GSM USB modem with its SIM and network. One process a modem, attached to a
' pseudo-terminal by socat (PTY,link=<port>,raw,echo=0 EXEC:"mono Modem.exe ..."), so the
' program's SerialPort talks to it as to the modem's serial port; socat holds the terminal, so
' replies wait there while the program closes and reopens the port, as with the modem's driver.
' Arguments: reply script, IMSI, log file.
' - AT+CIMI gives the IMSI; other AT commands give OK.
' - AT+CUSD=1,"<x>",15 (x packed GSM 7-bit hex, or plain text): OK, then the script's reply as
'   +CUSD: 1,"<hex>",15 (packed 7-bit) or ,72 (UCS2, when the reply has a non-ASCII character);
'   +CUSD: 2 (ending the session) when the script has none (nothing for an answer that no open
'   session awaits); +CUSD: 0 (the network's last reply,
'   ending the session) for a script line with a third field 0. A request starting with * or #
'   opens a session; the script line for the whole session path (requests joined by ">") is
'   tried before the one for the last request alone. AT+CUSD=2 ends the session.
' - AT+CMGS=<n>: "> ", then the text or PDU up to Ctrl-Z (logged as a line); +CMGS: <k>, OK.
' - AT+CMGL lists the SIM's stored messages (from 1) in text mode form (as after AT+CMGF=1),
'   sender and text as UCS2 hex after AT+CSCS="UCS2"; AT+CMGD=<index>[,<flag>] removes one
'   (all for a flag above 0).
' Reply script lines: "<request>TAB<reply>[TAB0]", or "SMS TAB <sender> TAB <text>" for a stored
' message; "\n" in a reply or text is a line break; a line without a TAB is a comment. Every
' command received goes to the log file, a USSD request with its text decoded after it in
' brackets.
Imports System.IO
Imports System.Text

Module Modem
    ' The GSM 03.38 default alphabet by septet (27 is the escape to the extension table).
    Private ReadOnly Gsm As String = "@£$¥èéùìòÇ" & vbLf & "Øø" & vbCr & "Åå" & "Δ_ΦΓΛΩΠΨΣΘΞ" & ChrW(27) & "ÆæßÉ" &
        " !""#¤%&'()*+,-./0123456789:;<=>?¡ABCDEFGHIJKLMNOPQRSTUVWXYZÄÖÑÜ§¿abcdefghijklmnopqrstuvwxyzäöñüà"

    Private ReadOnly Replies As New Dictionary(Of String, String)
    Private ReadOnly Final As New HashSet(Of String)
    Private ReadOnly Stored As New SortedDictionary(Of Integer, String())
    Private imsi As String
    Private log As StreamWriter
    Private output As Stream
    Private session As String = ""
    Private ucs2 As Boolean
    Private sent As Integer

    Sub Main(ByVal args() As String)
        imsi = args(1)
        log = New StreamWriter(args(2), True, New UTF8Encoding(False)) With {.AutoFlush = True}
        For Each line As String In File.ReadAllLines(args(0), Encoding.UTF8)
            Dim part() As String = line.Replace("\n", vbLf).Split(vbTab)
            If part.Length = 3 And part(0) = "SMS" Then
                Stored(Stored.Count + 1) = {part(1), part(2), "REC UNREAD"}
            ElseIf part.Length >= 2 And Not Replies.ContainsKey(part(0)) Then
                Replies(part(0)) = part(1)
                If part.Length = 3 AndAlso part(2) = "0" Then Final.Add(part(0))
            End If
        Next
        output = Console.OpenStandardOutput()
        Dim input As Stream = Console.OpenStandardInput()
        Dim command As New StringBuilder
        Dim smsBody As StringBuilder = Nothing
        Do
            Dim b As Integer = input.ReadByte()
            If b < 0 Then Exit Do
            If smsBody IsNot Nothing Then
                ' Message input ends with Ctrl-Z (send) or Esc (cancel).
                If b = 26 Then
                    log.WriteLine(smsBody.ToString.Trim)
                    sent += 1
                    Send(vbCrLf & "+CMGS: " & sent & vbCrLf & vbCrLf & "OK" & vbCrLf)
                    smsBody = Nothing
                ElseIf b = 27 Then
                    Send(vbCrLf & "OK" & vbCrLf)
                    smsBody = Nothing
                Else
                    smsBody.Append(ChrW(b))
                End If
            ElseIf b = 13 Or b = 10 Then
                ' The program ends each command with CR LF: the empty line after CR is dropped.
                If command.ToString.Trim <> "" Then
                    If Answer(command.ToString.Trim) Then smsBody = New StringBuilder
                End If
                command.Clear()
            Else
                command.Append(ChrW(b))
            End If
        Loop
    End Sub

    ' Answers one command; True when it opens message input (AT+CMGS).
    Private Function Answer(ByVal command As String) As Boolean
        Dim upper As String = command.ToUpperInvariant
        If upper.StartsWith("AT+CUSD=1,") Then
            Dim request As String = UssdText(command.Substring(10))
            log.WriteLine(command & " [" & request & "]")
            Send(vbCrLf & "OK" & vbCrLf)
            Ussd(request)
            Return False
        End If
        log.WriteLine(command)
        If Not upper.StartsWith("AT") Then
            Send(vbCrLf & "ERROR" & vbCrLf)
        ElseIf upper = "AT+CIMI" Then
            Send(vbCrLf & imsi & vbCrLf & vbCrLf & "OK" & vbCrLf)
        ElseIf upper.StartsWith("AT+CUSD=2") Then
            session = ""
            Send(vbCrLf & "OK" & vbCrLf)
        ElseIf upper.StartsWith("AT+CMGS=") Then
            Send(vbCrLf & "> ")
            Return True
        ElseIf upper.StartsWith("AT+CSCS=") Then
            ucs2 = upper.Contains("UCS2")
            Send(vbCrLf & "OK" & vbCrLf)
        ElseIf upper.StartsWith("AT+CMGL") Then
            Dim list As New StringBuilder
            For Each k As Integer In Stored.Keys
                Dim m() As String = Stored(k)
                list.Append(vbCrLf & "+CMGL: " & k & ",""" & m(2) & """,""" & Charset(m(0)) & """,,""" & Now.ToString("yy/MM/dd,HH:mm:ss") & "+08""" & vbCrLf & Charset(m(1)))
                m(2) = "REC READ"
            Next
            Send(list.ToString & vbCrLf & vbCrLf & "OK" & vbCrLf)
        ElseIf upper.StartsWith("AT+CMGD=") Then
            Dim arg() As String = upper.Substring(8).Split(","c)
            If arg.Length > 1 AndAlso Val(arg(1)) > 0 Then Stored.Clear() Else Stored.Remove(CInt(Val(arg(0))))
            Send(vbCrLf & "OK" & vbCrLf)
        Else
            Send(vbCrLf & "OK" & vbCrLf)
        End If
        Return False
    End Function

    ' The network's side of a USSD request.
    Private Sub Ussd(ByVal request As String)
        If request.StartsWith("*") Or request.StartsWith("#") Or session = "" Then
            session = request
        Else
            session &= ">" & request
        End If
        Dim reply As String = Nothing
        Dim key As String = If(Replies.ContainsKey(session), session, request)
        If Not Replies.TryGetValue(key, reply) Then
            ' A menu answer with no menu open goes nowhere: the network sends nothing back.
            If session = request And Not (request.StartsWith("*") Or request.StartsWith("#")) Then
                session = ""
                Return
            End If
            session = ""
            Send(vbCrLf & "+CUSD: 2" & vbCrLf)
            Return
        End If
        Dim status As Integer = If(Final.Contains(key), 0, 1)
        If status = 0 Then session = ""
        If reply.Any(Function(c) AscW(c) > 127) Then
            Send(vbCrLf & "+CUSD: " & status & ",""" & Ucs2Hex(reply) & """,72" & vbCrLf)
        Else
            Send(vbCrLf & "+CUSD: " & status & ",""" & Pack(reply) & """,15" & vbCrLf)
        End If
    End Sub

    ' The request text of AT+CUSD=1,<x>[,<dcs>]: x quoted or not, packed 7-bit hex or plain.
    Private Function UssdText(ByVal rest As String) As String
        Dim x As String
        If rest.StartsWith("""") Then
            Dim q As Integer = rest.IndexOf(""""c, 1)
            x = If(q < 0, rest.Substring(1), rest.Substring(1, q - 1))
        Else
            x = rest.Split(","c)(0)
        End If
        Dim text As String = Unpack(x)
        Return If(text, x)
    End Function

    ' Packed GSM 7-bit hex to text; Nothing when x is not hex or holds more than the digits,
    ' letters and signs a request is made of.
    Private Function Unpack(ByVal x As String) As String
        If x.Length = 0 Or x.Length Mod 2 = 1 Then Return Nothing
        Dim bytes(x.Length \ 2 - 1) As Byte
        For k As Integer = 0 To bytes.Length - 1
            If Not Byte.TryParse(x.Substring(k * 2, 2), Globalization.NumberStyles.HexNumber, Nothing, bytes(k)) Then Return Nothing
        Next
        Dim text As New StringBuilder
        Dim septets As Integer = bytes.Length * 8 \ 7
        For n As Integer = 0 To septets - 1
            Dim bit As Integer = n * 7
            Dim v As Integer = bytes(bit \ 8) >> (bit Mod 8)
            If bit Mod 8 > 1 Then v = v Or (CInt(bytes(bit \ 8 + 1)) << (8 - bit Mod 8))
            v = v And &H7F
            ' Seven spare bits at the end are padding (zeros or a carriage return).
            If n = septets - 1 And bytes.Length Mod 7 = 0 And (v = 0 Or v = 13) Then Exit For
            Dim c As Char = Gsm(v)
            If c < " "c Or c > "z"c Or c = "$"c Or c = "@"c Or c = "_"c Then Return Nothing
            text.Append(c)
        Next
        Return text.ToString
    End Function

    ' Text (ASCII) to packed GSM 7-bit hex; seven spare bits at the end carry a carriage return.
    Private Function Pack(ByVal text As String) As String
        Dim septets As New List(Of Integer)
        For Each c As Char In text
            Dim k As Integer = Gsm.IndexOf(c)
            septets.Add(If(k < 0 Or c = ChrW(27), 63, k))
        Next
        If septets.Count Mod 8 = 7 Then septets.Add(13)
        Dim hex As New StringBuilder
        For n As Integer = 0 To septets.Count - 1
            Dim shift As Integer = n Mod 8
            If shift = 7 Then Continue For
            Dim b As Integer = septets(n) >> shift
            If n + 1 < septets.Count Then b = b Or (septets(n + 1) << (7 - shift))
            hex.Append((b And &HFF).ToString("X2"))
        Next
        Return hex.ToString
    End Function

    Private Function Ucs2Hex(ByVal text As String) As String
        Return BitConverter.ToString(Encoding.BigEndianUnicode.GetBytes(text)).Replace("-", "")
    End Function

    ' A message's sender or text in the character set the program chose.
    Private Function Charset(ByVal text As String) As String
        Return If(ucs2, Ucs2Hex(text), text)
    End Function

    Private Sub Send(ByVal text As String)
        Dim bytes() As Byte = Encoding.UTF8.GetBytes(text)
        output.Write(bytes, 0, bytes.Length)
        output.Flush()
    End Sub
End Module
