' Drives GSM modems on serial ports by sending USSD codes and reading the +CUSD replies. Each port
' is given by a Label whose text is the port name and whose ForeColor picks the code set: White
' makes the sending methods skip the port, while Red, Orange and Green choose different codes.
' Most methods open their own SerialPort and write the text returned by GetCommandCode plus a
' carriage return. They then wait with Thread.Sleep while calling Application.DoEvents, and close
' or dispose the port before returning. A reply payload that starts with "0" is decoded as hex
' UTF-16 big-endian text through StrToByteArray; any other payload goes to Decode7Bit. The Sa3ed
' methods step through menu dialogs by matching reply text and writing the next choice, and they
' restart the dialog on retry or timeout replies.
Imports MySql.Data.MySqlClient
Imports System.IO.Ports
Imports System.Threading
Imports System.Data.SqlClient
Imports System.Text

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Reads the modem's answer to a number query already sent on TxSp and returns an 11-character
    ''' number starting with "01", or "" when none is found. Under On Error Resume Next a failing
    ''' Substring or IndexOf is simply skipped and Ss keeps its earlier value, so the final length
    ''' check decides what is returned.
    ''' </summary>
    Private Function getDNumberEts(ByVal TxSp As SerialPort) As String
        On Error Resume Next
        Dim iddddDx As Byte()
        Dim MInNumberforPortWithEqvOp As String
        Dim Ss As String
        Dim ixi As Integer
        Dim afterdecodestr As String
        Dim encodedstr As String

        Dim valiNum As String

        Dim bals As Integer = 0
        Dim aline As String

        ' Polls at most five times, 200 ms apart, so about one second in all. It stops early on
        ' the first read that holds "+CUSD: ". Each ReadExisting replaces aline, so only the last
        ' read is parsed.
        Do
            Thread.Sleep(200)
            aline = TxSp.ReadExisting
            bals = bals + 1
            If bals >= 5 = True Or IsNothing(aline) = True Then
                Exit Do

            Else
                If aline.Contains("+CUSD: ") = False Then
                    Continue Do
                End If
            End If
            Exit Do
        Loop

        Ss = ""

        MInNumberforPortWithEqvOp = ""


        If aline.Contains("+CUSD: ") Then

            ixi = aline.IndexOf("+CUSD: ")
            ' Skips 10 characters from the start of "+CUSD: ": the seven of the marker, the status
            ' digit, the comma and the opening quote. The next lines then cut at the following
            ' comma, which keeps just the quoted payload.
            Ss = aline.Substring(ixi + 10, aline.Length - ixi - 10).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim.Trim(",")
            ixi = Ss.IndexOf(",")
            encodedstr = Ss.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")

            ' A payload whose first character is "0" is treated as hex digits of UTF-16 big-endian
            ' text; anything else goes to Decode7Bit.
            If encodedstr.Substring(0, 1) = "0" Then
                iddddDx = StrToByteArray(encodedstr)
                afterdecodestr = System.Text.Encoding.BigEndianUnicode.GetString(iddddDx)
            Else
                afterdecodestr = Decode7Bit(encodedstr)
            End If

            ' Takes the first "01" in the decoded text and the 11 characters from there. For
            ' decoded text "Your number is 01123456789." this gives "01123456789".
            ixi = afterdecodestr.IndexOf("01")

            Ss = afterdecodestr.Substring(ixi, 11).Trim
        End If


        ' An exact 11-character result returns at once, and the raw-text fallback below is
        ' skipped.
        If Ss.Length = 11 = True Then

            Return Ss


        End If



        ' Second attempt on the raw reply. It finds "+20", drops the "+2" so the text starts at
        ' the 0, and cuts at the next comma. It then again takes 11 characters from the first
        ' "01", so "+201123456789" becomes "01123456789".
        If aline.Contains("CUSD: 0,") Then
            ixi = aline.IndexOf("+20")
            Ss = aline.Substring(ixi + 2, aline.Length - ixi - 2).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim.Trim(",")
            ixi = Ss.IndexOf(",")
            Ss = Ss.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")

            ixi = Ss.IndexOf("01")
            Ss = Ss.Substring(ixi, 11).Trim
        End If

        ' Anything other than exactly 11 characters is returned as "", which GetNumberForIndex
        ' treats as no number.
        If Ss.Length = 11 = False Then
            Ss = ""
        End If
        Return Ss


    End Function
    ''' <summary>
    ''' Sends the number-query code chosen by the port label's ForeColor and never reads the reply.
    ''' White exits before the port is touched. A colour other than Red, Orange or Green opens the
    ''' port and disposes it again without sending.
    ''' </summary>
    Private Sub SetNumberForIndex(ByVal Exxc As Label, ByVal ExxcNum As Label)
        On Error Resume Next
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If


        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim MInNumberforPortWithEqvOp As String
        Dim Ss As String
        Dim ss2 As String

        ' Only PortName is set, from the label text, so baud rate and the other settings are the
        ' SerialPort defaults.
        xPort = New SerialPort

        MInNumberforPort = Exxc.Text
        ' ExxcNum is cleared before sending, so a number from an earlier query is not left
        ' showing.
        ExxcNum.Text = ""

        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
        MInNumberforPortWithEqvOp = ""

        If Exxc.ForeColor = Color.Red Then
            If Exxc.Text.Trim <> "" Then
                MInNumberforPortWithEqvOp = "*878#"
            End If
        Else
            ' Orange sends two codes: "#119*1#" here, then "#119#" 300 ms later through the shared
            ' send below. That second value alone is passed to GetCommandCode wrapped in double
            ' quote characters.
            If Exxc.ForeColor = Color.Orange Then
                If Exxc.Text.Trim <> "" Then
                    Ss = "#119*1#"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(300)
                    Application.DoEvents()
                End If

                If Exxc.Text.Trim <> "" Then
                    MInNumberforPortWithEqvOp = """#119#"""
                End If

            Else
                If Exxc.ForeColor = Color.Green Then
                    If Exxc.Text.Trim <> "" Then
                        MInNumberforPortWithEqvOp = "*947#"
                    End If
                Else

                    MInNumberforPortWithEqvOp = ""
                    xPort.Dispose()
                    xPort = Nothing

                    Exit Sub
                End If
            End If
        End If
        ' lblProgress shows which port is being worked on. The 300 ms pause and DoEvents come
        ' before Dispose releases the port.
        lblProgress.Text = Exxc.Text
        Ss = MInNumberforPortWithEqvOp
        ss2 = GetCommandCode(Ss)

        xPort.WriteLine(ss2 & vbCr)
        Thread.Sleep(300)

        Application.DoEvents()


        xPort.Dispose()
        xPort = Nothing

    End Sub
    ''' <summary>
    ''' Same colour-to-code choice as SetNumberForIndex, but each branch first writes the raw
    ''' "AT+CUSD=2" command. In the standard modem command set this cancels any open USSD session.
    ''' That command is written as it is, not passed through GetCommandCode.
    ''' </summary>
    Private Sub SetNumberForIndexOrng(ByVal Exxc As Label, ByVal ExxcNum As Label)
        On Error Resume Next
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If


        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim MInNumberforPortWithEqvOp As String
        Dim Ss As String
        Dim ss2 As String

        xPort = New SerialPort

        MInNumberforPort = Exxc.Text
        ExxcNum.Text = ""

        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
        MInNumberforPortWithEqvOp = ""

        ' For Red, "*878#" is written here and written again by the shared send at the end, 300 ms
        ' apart. Green does the same with "*947#".
        If Exxc.ForeColor = Color.Red Then
            If Exxc.Text.Trim <> "" Then
                ss2 = "AT+CUSD=2"
                xPort.WriteLine(ss2 & vbCr)
                Thread.Sleep(300)
                Application.DoEvents()
            End If

            If Exxc.Text.Trim <> "" Then
                Ss = "*878#"
                ss2 = GetCommandCode(Ss)
                xPort.WriteLine(ss2 & vbCr)
                Thread.Sleep(300)
                Application.DoEvents()
            End If
            If Exxc.Text.Trim <> "" Then
                MInNumberforPortWithEqvOp = "*878#"
            End If
        Else
            If Exxc.ForeColor = Color.Orange Then
                If Exxc.Text.Trim <> "" Then
                    ss2 = "AT+CUSD=2"
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(300)
                    Application.DoEvents()
                End If

                If Exxc.Text.Trim <> "" Then
                    Ss = "#119*1#"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(300)
                    Application.DoEvents()
                End If

                If Exxc.Text.Trim <> "" Then
                    MInNumberforPortWithEqvOp = """#119#"""
                End If

            Else
                If Exxc.ForeColor = Color.Green Then
                    If Exxc.Text.Trim <> "" Then
                        ss2 = "AT+CUSD=2"
                        xPort.WriteLine(ss2 & vbCr)
                        Thread.Sleep(300)
                        Application.DoEvents()
                    End If

                    If Exxc.Text.Trim <> "" Then
                        Ss = "*947#"
                        ss2 = GetCommandCode(Ss)
                        xPort.WriteLine(ss2 & vbCr)
                        Thread.Sleep(300)
                        Application.DoEvents()
                    End If
                    If Exxc.Text.Trim <> "" Then
                        MInNumberforPortWithEqvOp = "*947#"
                    End If
                Else

                    MInNumberforPortWithEqvOp = ""
                    xPort.Dispose()
                    xPort = Nothing

                    Exit Sub
                End If
            End If
        End If
        lblProgress.Text = Exxc.Text
        Ss = MInNumberforPortWithEqvOp
        ss2 = GetCommandCode(Ss)

        xPort.WriteLine(ss2 & vbCr)
        Thread.Sleep(300)

        Application.DoEvents()


        xPort.Dispose()
        xPort = Nothing

    End Sub
    ''' <summary>
    ''' Variant of SetNumberForIndex whose Orange branch sends the single code "#100*6*1*2#" instead
    ''' of the two-step #119 sequence. The Red and Green branches keep the same codes.
    ''' </summary>
    Private Sub SetNumberForIndexMM(ByVal Exxc As Label, ByVal ExxcNum As Label)
        On Error Resume Next
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If

        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim MInNumberforPortWithEqvOp As String
        Dim Ss As String
        Dim ss2 As String

        xPort = New SerialPort

        MInNumberforPort = Exxc.Text
        ExxcNum.Text = ""

        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
        MInNumberforPortWithEqvOp = ""
        If Exxc.ForeColor = Color.Red Then
            If Exxc.Text.Trim <> "" Then
                MInNumberforPortWithEqvOp = "*878#"
            End If
        Else
            If Exxc.ForeColor = Color.Orange Then
                If Exxc.Text.Trim <> "" Then
                    MInNumberforPortWithEqvOp = "#100*6*1*2#"
                End If

            Else
                If Exxc.ForeColor = Color.Green Then
                    If Exxc.Text.Trim <> "" Then
                        MInNumberforPortWithEqvOp = "*947#"
                    End If
                Else

                    MInNumberforPortWithEqvOp = ""
                    xPort.Dispose()
                    xPort = Nothing

                    Exit Sub
                End If
            End If
        End If
        lblProgress.Text = Exxc.Text
        Ss = MInNumberforPortWithEqvOp
        ss2 = GetCommandCode(Ss)

        xPort.WriteLine(ss2 & vbCr)
        Thread.Sleep(300)

        Application.DoEvents()


        xPort.Dispose()
        xPort = Nothing

    End Sub

    ''' <summary>
    ''' Reads a number-query answer with the reader that matches the label colour and passes an
    ''' 11-character result to AddThisNumber. Unlike the senders, it does not skip White labels. A
    ''' White or unknown colour just leaves ExxcNum empty, so nothing is added.
    ''' </summary>
    Private Sub GetNumberForIndex(ByVal Exxc As Label, ByVal ExxcNum As Label)
        On Error Resume Next
        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String

        xPort = New SerialPort

        MInNumberforPort = Exxc.Text
        ExxcNum.Text = ""

        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
        Ss = ""

        If Exxc.ForeColor = Color.Red Then
            ExxcNum.Text = getDNumberVoda(xPort)
        Else
            If Exxc.ForeColor = Color.Orange Then
                ExxcNum.Text = getDNumberMob(xPort)
            Else
                If Exxc.ForeColor = Color.Green Then
                    ExxcNum.Text = getDNumberEts(xPort)
                End If
            End If
        End If
        ' Only exact 11-character results are added; getDNumberEts already returns "" for anything
        ' else.
        If ExxcNum.Text.Length = 11 Then
            AddThisNumber(ExxcNum.Text)
        End If

        Application.DoEvents()

        xPort.Dispose()
        xPort = Nothing
    End Sub


    ''' <summary>
    ''' Reads and discards whatever text is waiting on the port, copying it into txtInfo when txt205
    ''' holds 205.
    ''' </summary>
    Private Sub ClearPortSts(ByVal Exxc As Label)
        ' If opening or reading throws, control jumps to L0, where the port is still closed and
        ' disposed.
        On Error GoTo L0
        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim minstr As String
        xPort = New SerialPort
        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
        minstr = xPort.ReadExisting
        ' The value 205 in txt205 is the switch used throughout this file for echoing raw modem
        ' text into txtInfo, newest first. Reads shorter than 2 characters are never logged.
        If Val(txt205.Text) = 205 And Len(minstr) >= 2 Then
            txtInfo.Text = minstr & vbNewLine & txtInfo.Text
        End If
        Thread.Sleep(300)
L0:
        Application.DoEvents()

        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
    End Sub
    Private Sub ChkVodaReply(ByVal Exxc As TextBox)


    End Sub
    Private Sub ChkVodaReplyForAll()
        On Error Resume Next

    End Sub

    ''' <summary>
    ''' Sends one USSD command, waits 1 s and closes the port without reading any reply. An
    ''' exception at any step jumps to L0, which still closes the port.
    ''' </summary>
    Private Sub ApplyUssdCode(ByVal Exxc As Label, ByVal UssdCommand As String)
        On Error GoTo L0
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If


        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String
        Dim ss2 As String
        xPort = New SerialPort
        xPort.PortName = Exxc.Text

        If xPort.IsOpen = False Then
            xPort.Open()
        End If

        Ss = UssdCommand
        ss2 = GetCommandCode(Ss)

        xPort.WriteLine(ss2 & vbCr)
        Thread.Sleep(1000)

        Application.DoEvents()

L0:
        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Returns True when a read holds "+CUSD: " followed by an opening quote but no comma after
    ''' that quote, meaning the payload may still be arriving. Trailing blanks and commas are
    ''' trimmed first, so +CUSD: 1,"0031", counts as cut, just like +CUSD: 1,"0031. By contrast,
    ''' +CUSD: 1,"0031",72 is complete. Text with no "+CUSD: " or no quote after it returns False.
    ''' </summary>
    Private Function UssdReplyCut(ByVal s As String) As Boolean
        Dim t As String = s.TrimEnd().TrimEnd(","c)
        Dim ix As Integer = t.IndexOf("+CUSD: ")
        If ix < 0 Then Return False
        Dim q As Integer = t.IndexOf("""", ix)
        Return q >= 0 AndAlso t.IndexOf(",", q) < 0
    End Function

    ''' <summary>
    ''' Sends UssdCommand and waits for one complete +CUSD reply, then decodes it and prepends it to
    ''' Eeret. Known phrases in the reply recolour Eeret, disable the port, or feed amounts to
    ''' AddToBalBox and AddRepTofawryReq. Every way out, including exceptions under On Error, passes
    ''' through L1, which closes the port.
    ''' </summary>
    Private Sub ApplyUssdCodesPC(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal Eeret As TextBox, ByVal Enumtxt As Label)
        On Error GoTo L1
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If


        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String
        Dim ss2 As String
        Dim ixi As Integer
        Dim afterdecodestr As String
        Dim encodedstr As String
        Dim oredd As Byte()
        Dim valiNum As String
        Dim paibal As Integer
        xPort = New SerialPort
        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If

        Ss = UssdCommand
        ss2 = GetCommandCode(Ss)

        xPort.WriteLine(ss2 & vbCr)
        Thread.Sleep(250)

        Application.DoEvents()

        Dim codeConn As Integer
        ' cutReply holds a reply whose payload UssdReplyCut judged unfinished. It is put in front
        ' of the next read so both parts are parsed together.
        Dim cutReply As String = ""

        ' Waits at most 21 rounds of 9 reads. A round is 250 ms plus 8 pauses of 500 ms, so giving
        ' up takes about 21 × 4.25 s ≈ 89 s. Any complete +CUSD reply ends the wait after one pass
        ' through the checks below.
        For codeConn = 0 To 20
            Thread.Sleep(250)
            Dim i As Integer = 1
            Do
                ss2 = xPort.ReadExisting

                If Val(txt205.Text) = 205 And Len(ss2) >= 2 Then
                    txtInfo.Text = ss2 & vbNewLine & txtInfo.Text
                End If

                ' Joining happens before the check, so a reply split over several reads keeps
                ' growing until its closing comma arrives. The carried text is cleared and is only
                ' set again if the joined text is still cut.
                ss2 = cutReply & ss2
                cutReply = ""
                If UssdReplyCut(ss2) Then
                    cutReply = ss2
                ElseIf ss2.Contains("+CUSD: ") Then
                    ixi = ss2.IndexOf("+CUSD: ")
                    ' Same field cutting as getDNumberEts: skip 10 characters from "+CUSD: " and
                    ' keep the text up to the next comma. If no comma follows, Substring throws
                    ' and On Error sends control to L1.
                    Ss = ss2.Substring(ixi + 10, ss2.Length - ixi - 10).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim.Trim(",")
                    ixi = Ss.IndexOf(",")
                    encodedstr = Ss.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")

                    If encodedstr.Substring(0, 1) = "0" Then
                        oredd = StrToByteArray(encodedstr)
                        Ss = System.Text.Encoding.BigEndianUnicode.GetString(oredd)
                    Else
                        Ss = Decode7Bit(encodedstr)
                    End If
                    Eeret.Text = Ss & vbNewLine & Eeret.Text

                    ' These decoded-phrase matches only recolour Eeret; the checks after them
                    ' still run.
                    If Ss.Contains("فودافون كاش انشئ رقم سري مكون من 6 أرقام") Then
                        Eeret.ForeColor = Color.LightGreen
                    End If
                    If Ss.Contains("عفوا هذا الرقم غير مشترك في خدمه فودافون كاش") Then
                        Eeret.ForeColor = Color.LightGray
                    End If
                    If Ss.Contains("حول من علي المحفظة  ب100 جنية واكسب 5") Then
                        Eeret.ForeColor = Color.PaleVioletRed
                    End If
                    ' These checks search ss2, the raw reply, for hex digit runs, so they can only
                    ' match payloads that arrived as hex text. Each match ends the wait at L1, and
                    ' two of them also call DisablePort on this port.
                    If ss2.Contains("0639064106480627064B0020064406270020064A0648062C062F00200647062F0627064A06270020064406470630") Then
                        Eeret.Text = "عفواً لا يوجد هدايا لهذا الرقم" & vbNewLine & Eeret.Text
                        Application.DoEvents()
                        GoTo L1
                    End If
                    If ss2.Contains("064506280631064806430020062A0645002006270633062A06440627064500A00647062F064A062A0643002006450646002006410648062F062706410648064600200643062706340020") Then
                        Application.DoEvents()
                        GoTo L1
                    End If


                    If ss2.Contains("064706300647002006270644062E062F064506290020063A064A063100200645062A0627062D06290020064406460638062706450020062E0") Then
                        Eeret.Text = "هذه الخدمة غير متاحة لنظام خطك" & vbNewLine & Eeret.Text
                        DisablePort(Exxc)
                        Application.DoEvents()
                        GoTo L1
                    End If


                    If ss2.Contains("064406270020064A06450643064600200625062A064506270645002006270644063906450644064A0629002006440639062F064500200648062C0648062F002006310635064A062F0020064306270641064A0020") Then
                        Eeret.Text = "لا يمكن إتمام العملية لعدم وجود رصيد كافي في حساب فودافون كاش" & vbNewLine & Eeret.Text
                        DisablePort(Exxc)
                        Application.DoEvents()
                        GoTo L1
                    End If
                    ' Takes 10 characters after the 4-character word found by IndexOf and lets Val
                    ' read the leading number. For example, "25.50 ج" gives 25.5. valiNum is a
                    ' String, so the number becomes text and is read by Val a second time before
                    ' AddToBalBox.
                    If Ss.Contains("في رصيد حسابك") Then
                        ixi = Ss.IndexOf("لديك")
                        valiNum = Val(Ss.Substring(ixi + 4, 10).Trim)
                        AddToBalBox(Exxc, Val(valiNum))
                    End If

                    ' Here the offset is 6, the length of the searched word, so the number right
                    ' after that word is read.
                    If Ss.Contains("دلوقتي") Then
                        ixi = Ss.IndexOf("دلوقتي")
                        valiNum = Val(Ss.Substring(ixi + 6, 10).Trim)
                        AddToBalBox(Exxc, Val(valiNum))
                    End If


                    ' Reads just 3 characters after the 4-character marker, so amounts up to 999
                    ' come through whole. Val stops at the first character that is not part of a
                    ' number.
                    If Ss.Contains("حن انهارده") Then
                        ixi = Ss.IndexOf("ده ب")
                        paibal = Val(Ss.Substring(ixi + 4, 3))
                        AddRepTofawryReq(Enumtxt.Text, paibal)
                    End If

                    Application.DoEvents()

                    ' Any complete +CUSD reply ends the wait here, whether or not a phrase
                    ' matched.
                    GoTo L1
                End If

                ' A retry notice is logged to Eeret but does not end the wait, and polling goes
                ' on.
                If ss2.Contains("retry operation") Or ss2.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
                    Eeret.Text = "retry operation" & vbNewLine & Eeret.Text
                    Application.DoEvents()
                End If
                If i > 8 Then
                    Exit Do
                End If
                i += 1

                Thread.Sleep(500)
                Application.DoEvents()
            Loop
        Next

L1:
        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Runs the menu dialog started by "*37*3*1#". Each second it reads the modem, shows decoded
    ''' replies through OutBoxDrop, and answers prompts with "1" or the txtSA3edhmNum text. Those
    ''' prompts are recognised as hex digit runs in the raw text. A success reply, or a decoded
    ''' reply containing "لا يمكن", ends the dialog.
    ''' </summary>
    Private Sub ApplyUssdCodeSa3edAdd(ByVal Exxc As Label)
        On Error GoTo L2
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If

        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String
        Dim ss2 As String
        Dim ss3 As String
        Dim ss4 As String
        Dim ss5 As String
        Dim ixi As Integer
        Dim afterdecodestr As String
        Dim encodedstr As String
        Dim oredd As Byte()
        Dim valiNum As String
        Dim paibal As Integer
        xPort = New SerialPort
        xPort.PortName = Exxc.Text

        If xPort.IsOpen = False Then
            xPort.Open()
        End If
' L0 restarts the dialog by resending its first code and is reached only from the retry branch
' below. Restarts are not counted: booCount resets each time and limits one attempt, not the whole
' run.
L0:
        While 1 = 1

            Ss = "*37*3*1#"
            ss2 = GetCommandCode(Ss)
            xPort.WriteLine(ss2 & vbCr)

            ' booCount allows at most 21 one-second polls per attempt. Here chkStop is checked
            ' right after each read, and pressing it ends the dialog early.
            Dim booCount As Integer = 0
            Do
                Thread.Sleep(1000)
                Application.DoEvents()
                ss3 = xPort.ReadExisting
                If chkStop.Checked = True Then
                    Exit Do
                End If
                If Val(txt205.Text) = 205 And Len(ss3) >= 2 Then
                    txtInfo.Text = ss3 & vbNewLine & txtInfo.Text
                End If

                If ss3.Contains("+CUSD: ") Then
                    ss4 = ss3
                    ixi = ss3.IndexOf("+CUSD: ")
                    ss4 = ss3.Substring(ixi + 10, ss3.Length - ixi - 10).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim
                    ixi = ss4.IndexOf(",")
                    ss5 = ss4.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")
                    ss5 = ss5.Trim("""").Trim(",").Trim("""")

                    ' Payloads of 3 characters or fewer are neither decoded nor shown.
                    If ss5.Length > 3 Then
                        If ss5.Substring(0, 1) = "0" Then
                            oredd = StrToByteArray(ss5)
                            Ss = System.Text.Encoding.BigEndianUnicode.GetString(oredd)
                        Else
                            Ss = Decode7Bit(ss5)
                        End If
                        OutBoxDrop(Exxc, Ss)
                        If Ss.Contains("لا يمكن") Then
                            Application.DoEvents()
                            Exit Do
                        End If
                    End If
                End If

                ' The prompt checks run in this order on the same raw text, so one read can
                ' trigger several writes. Each reply written is followed by a 1 s pause.
                If ss3.Contains("0644062A06230643064A062F00200627064406270634062A0631062706430020064106") Then
                    Ss = "1"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()
                If ss3.Contains("0031003A06270636064100200631064206450020064406420627062606450629002006330627") Then
                    Ss = "1"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()
                If ss3.Contains("062706440631062C0627062100200625062F062E0627064400200627064406310642064500200644064A062A064500200627063606") Then
                    Ss = txtSA3edhmNum.Text.Trim
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If

                Application.DoEvents()
                If ss3.Contains("062A06450020062A06460641064A063000200637064406280643002006280646062C0627062D") Then
                    OutBoxDrop(Exxc, "تم تنفيذ طلبك بنجاح")
                    Application.DoEvents()
                    Exit Do
                End If
                ' "+CUSD: 5" is the status the standard modem command set uses for a network
                ' timeout. That status, "retry operation" or "ERROR: unknown" waits 400 ms and
                ' jumps back to L0 to resend "*37*3*1#".
                If ss3.Contains("retry operation") Or ss3.Contains("+CUSD: 5") Or ss3.Contains("ERROR: unknown") Then
                    Thread.Sleep(400)
                    GoTo L0
                End If

                booCount = booCount + 1
                If booCount > 20 Then
                    Exit Do
                End If
            Loop
            ' The While body runs once per attempt; only the GoTo L0 above repeats it.
            Exit While
        End While
' Also reached through On Error, so the port opened above is closed on that path too.
L2:
        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Runs the dialog started by "*37*3#". Prompts are recognised as hex digit runs in the raw
    ''' reply, and each is answered only when it appears: "3", the txtSA3edhmReq text, "2", the
    ''' txtSa3edhmV text, or "1". Known success and failure replies end it with a fixed message
    ''' through OutBoxDrop, and every +CUSD reply read is also decoded and shown.
    ''' </summary>
    Private Sub ApplyUssdCodeSa3edTransfer(ByVal Exxc As Label)
        On Error GoTo L1
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If

        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String
        Dim ss2 As String
        Dim ss3 As String
        Dim ss4 As String
        Dim ss5 As String
        Dim ixi As Integer
        Dim afterdecodestr As String
        Dim encodedstr As String
        Dim oredd As Byte()
        Dim valiNum As String
        Dim paibal As Integer
        xPort = New SerialPort
        xPort.PortName = Exxc.Text

        If xPort.IsOpen = False Then
            xPort.Open()
        End If
L0:
        While 1 = 1

            Ss = "*37*3#"
            ss2 = GetCommandCode(Ss)
            xPort.WriteLine(ss2 & vbCr)

            Dim booCount As Integer = 0
            Do
                Thread.Sleep(1000)
                Application.DoEvents()
                ' chkStop is checked before the read and again after the reply is handled, so a
                ' stop request ends the dialog within one poll.
                If chkStop.Checked = True Then
                    Exit Do
                End If
                ss3 = xPort.ReadExisting
                If Val(txt205.Text) = 205 And Len(ss3) >= 2 Then
                    txtInfo.Text = ss3 & vbNewLine & txtInfo.Text
                End If


                If ss3.Contains("0031003A062706360641002006310642064500200644064206270626064506290020063306270639062F") Then
                    Ss = "3"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()

                If ss3.Contains("064506460020064106360644064300200627062E062A06270631002") Then
                    Ss = txtSA3edhmReq.Text.Trim
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If

                Application.DoEvents()
                If ss3.Contains("0031003A062A062D0648064A06440020003100300020062C000A0032003A062A062D0648064A0") Then
                    Ss = "2"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()

                If ss3.Contains("062706440631062C0627062100200625062F062E062706440020062706440642064A064506290020064506460020003500200") Then
                    Ss = txtSa3edhmV.Text.Trim
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()


                If ss3.Contains("0644062A06230643064A062F0020062A062D0648") Then
                    Ss = "1"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If


                If ss3.Contains("062A06450020062A06460641064A063000200637064406280643002006280646062C0627062D") Then
                    OutBoxDrop(Exxc, "تم تنفيذ طلبك بنجاح")
                    Application.DoEvents()
                    Exit Do
                End If

                If ss3.Contains("0639064106480627060C00200644064500200646062A0645064306460020064506460020062A06460641064A06300020063706440628064300200627064406230646060C002006280631062C062706210020062706440645062D0627064806440629002006440627062D06420627") Then
                    OutBoxDrop(Exxc, "عفوا، لم نتمكن من تنفيذ طلبك الأن، برجاء المحاولة لاحقا")
                    Application.DoEvents()
                    Exit Do
                End If


                ' A timeout status or retry notice waits 400 ms and jumps back to L0 to resend
                ' "*37*3#" with a fresh booCount.
                If ss3.Contains("retry operation") Or ss3.Contains("+CUSD: 5") Then
                    Thread.Sleep(400)
                    GoTo L0
                End If


                ' When a read holds several replies, prefers the one with status 0 or status 1.
                ' Those are the statuses for no further action and further action required.
                If ss3.Contains("+CUSD:") Then
                    If ss3.Contains("+CUSD: 0") Then
                        ixi = ss3.IndexOf("+CUSD: 0")
                    ElseIf ss3.Contains("+CUSD: 1") Then
                        ixi = ss3.IndexOf("+CUSD: 1")
                    Else
                        ixi = ss3.IndexOf("+CUSD:")
                    End If

                    ' Skips the 8 characters of "+CUSD: " and the status digit, and the comma. The
                    ' opening quote that remains is trimmed below.
                    ss4 = ss3.Substring(ixi + 9, ss3.Length - ixi - 9).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim
                    ixi = ss4.IndexOf(",")
                    ss5 = ss4.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")
                    ss5 = ss5.Trim("""").Trim(",").Trim("""")
                    ' Same decoding rule as elsewhere. The decoded text goes to OutBoxDrop even
                    ' when a prompt above was already answered from this same read.
                    If ss5.Substring(0, 1) = "0" Then
                        oredd = StrToByteArray(ss5)
                        Ss = System.Text.Encoding.BigEndianUnicode.GetString(oredd)
                    Else
                        Ss = Decode7Bit(ss5)
                    End If
                    OutBoxDrop(Exxc, Ss)
                    Application.DoEvents()
                End If

                If chkStop.Checked = True Then
                    Exit Do
                End If

                booCount = booCount + 1
                If booCount > 20 Then
                    Exit Do
                End If
            Loop
            Exit While
        End While
L1:
        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Runs the "*37*3#" dialog and answers one menu prompt with "2". When a second recognised
    ''' reply arrives, its decoded +CUSD text goes to AddToStoredSa3ed and the dialog ends.
    ''' </summary>
    Private Sub ApplyUssdCodeSa3edDell(ByVal Exxc As Label)
        On Error GoTo L1
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If

        Dim xPort As SerialPort
        Dim MInNumberforPort As String
        Dim Ss As String
        Dim ss2 As String
        Dim ss3 As String
        Dim ss4 As String
        Dim ss5 As String
        Dim ixi As Integer
        Dim afterdecodestr As String
        Dim encodedstr As String
        Dim oredd As Byte()
        Dim valiNum As String
        Dim paibal As Integer
        xPort = New SerialPort
        xPort.PortName = Exxc.Text
        If xPort.IsOpen = False Then
            xPort.Open()
        End If
L0:
        While 1 = 1

            Ss = "*37*3#"
            ss2 = GetCommandCode(Ss)
            xPort.WriteLine(ss2 & vbCr)

            Dim booCount As Integer = 0
            Do
                Thread.Sleep(1000)
                Application.DoEvents()
                If chkStop.Checked = True Then
                    Exit Do
                End If
                ss3 = xPort.ReadExisting
                If Val(txt205.Text) = 205 And Len(ss3) >= 2 Then
                    txtInfo.Text = ss3 & vbNewLine & txtInfo.Text
                End If

                ' Once this reply pattern appears, the dialog ends even if the read holds no
                ' "+CUSD: ", and in that case nothing is stored.
                If ss3.Contains("064506460020064106360644064300200627062E062A06270") Then
                    If ss3.Contains("+CUSD: ") Then
                        If ss3.Contains("+CUSD: ") Then
                            ixi = ss3.IndexOf("+CUSD: ")

                        End If
                        ' Same 10-character skip and comma cut as ApplyUssdCodesPC, then the same
                        ' hex-or-7-bit decoding.
                        ss4 = ss3.Substring(ixi + 10, ss3.Length - ixi - 10).Trim.Trim("o").Trim("" & vbCr & "").Trim("" & vbCr & "").Trim.Trim(",")
                        ixi = ss4.IndexOf(",")
                        ss5 = ss4.Substring(0, ixi).Trim.Trim("""").Trim(",").Trim("""")

                        If ss5.Substring(0, 1) = "0" Then
                            oredd = StrToByteArray(ss5)
                            Ss = System.Text.Encoding.BigEndianUnicode.GetString(oredd)
                        Else
                            Ss = Decode7Bit(ss5)
                        End If
                        AddToStoredSa3ed(Exxc, Ss)
                        Application.DoEvents()
                    End If
                    Exit Do
                End If
                If ss3.Contains("0031003A062706360641002006310642064500200644064206270626064506290020063306270639062F06470645000A0032003A062706") Then
                    Ss = "2"
                    ss2 = GetCommandCode(Ss)
                    xPort.WriteLine(ss2 & vbCr)
                    Thread.Sleep(1000)
                End If
                Application.DoEvents()

                ' Timeout status, retry notice or "ERROR: unknown" waits 400 ms and restarts the
                ' dialog from L0.
                If ss3.Contains("retry operation") Or ss3.Contains("+CUSD: 5") Or ss3.Contains("ERROR: unknown") Then
                    Thread.Sleep(400)
                    GoTo L0
                End If

                booCount = booCount + 1
                If booCount > 20 Then
                    Exit Do
                End If
            Loop
            Exit While
        End While
L1:
        xPort.Close()
        xPort.Dispose()
        xPort = Nothing
        Application.DoEvents()
    End Sub
End Class
