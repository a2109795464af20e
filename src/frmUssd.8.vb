' Finds modem serial ports through WMI and fills the six port labels lblPort1 to lblPort6 in
' order. It probes a port with AT commands to colour its label and tick its channel box, and reads
' a subscriber number out of USSD replies. Slot N is made of lblPortN, lblNumN and chkChN, and the
' slot methods walk the six slots in the same fixed order. State lives in the form's controls: a
' port label's text is the COM name, its ForeColor records the probe outcome, and an 11-character
' number label marks the slot as done. Port discovery has to run before the identify, number and
' restart methods, since they skip slots whose port label is blank.
Imports System.IO.Ports
Imports System.Text
Imports System.Drawing.Printing
Imports System.Threading
Imports System.Management
Imports MySql.Data.MySqlClient
Imports System.Data.Common

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills empty port labels from WMI without probing them. Under On Error Resume Next a failing
    ''' statement, such as a query that throws, is passed over and execution goes on, so errors are
    ''' not raised to the caller.
    ''' </summary>
    Private Sub TryToConnectfastE303()
        On Error Resume Next
        Dim myText As String
        Dim Z As String = ""
        Dim GetExxcPort As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_PnPEntity")
        Dim GetExxcPortResult As ManagementObjectCollection = GetExxcPort.Get()
        For Each GetExxcPortResultnew As ManagementObject In GetExxcPortResult
            ' Checked before each entity, so the scan stops as soon as all six slots hold a port,
            ' even partway through the enumeration.
            If lblPort1.Text.Trim <> "" And lblPort2.Text.Trim <> "" And lblPort3.Text.Trim <> "" And lblPort4.Text.Trim <> "" And lblPort5.Text.Trim <> "" And lblPort6.Text.Trim <> "" Then
                Exit Sub
            End If

            If GetExxcPortResultnew.Properties("name").Value <> Nothing Then
                If CStr(GetExxcPortResultnew.Properties("name").Value).Contains("HUAWEI Mobile Connect - 3G PC UI Interface") Then
                    Z = CStr(GetExxcPortResultnew.Properties("name").Value)
                    myText = Z
                    ' Stripping the fixed device text, the brackets and the spaces leaves only the
                    ' port name: a name ending in " (COM7)" becomes "COM7".
                    myText = myText.Replace("HUAWEI Mobile Connect - 3G PC UI Interface", "")
                    myText = myText.Replace("(", "")
                    myText = myText.Replace(")", "")

                    myText = myText.Replace(" ", "")
                    Dim exxcportnum As String = myText

                    ' In VB a String compared with Nothing treats "" as equal, so an entity whose
                    ' name is only the fixed text gives an empty result and fills no label.
                    If exxcportnum <> Nothing Then
                        ' Only the first blank label, in order 1 to 6, receives the port. The
                        ' trimmed test means a label holding just spaces counts as blank and is
                        ' overwritten.
                        If lblPort1.Text.Trim = "" Then
                            lblPort1.Text = exxcportnum
                        ElseIf lblPort2.Text.Trim = "" Then
                            lblPort2.Text = exxcportnum
                        ElseIf lblPort3.Text.Trim = "" Then
                            lblPort3.Text = exxcportnum
                        ElseIf lblPort4.Text.Trim = "" Then
                            lblPort4.Text = exxcportnum
                        ElseIf lblPort5.Text.Trim = "" Then
                            lblPort5.Text = exxcportnum
                        ElseIf lblPort6.Text.Trim = "" Then
                            lblPort6.Text = exxcportnum
                        End If
                        ' Lets the form repaint the new label text before the enumeration
                        ' continues.
                        Application.DoEvents()
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Same scan as TryToConnectfastE303, but each port is handed to TryToIdntyThisModem as soon as
    ''' its label is filled. Ports are therefore handled one at a time in enumeration order, and a
    ''' slow call delays discovery of the next one.
    ''' </summary>
    Private Sub TryToConnectE303()
        On Error Resume Next
        Dim myText As String
        Dim Z As String = ""
        Dim GetExxcPort As New ManagementObjectSearcher("root\CIMV2", "SELECT * FROM Win32_PnPEntity")
        Dim GetExxcPortResult As ManagementObjectCollection = GetExxcPort.Get()
        For Each GetExxcPortResultnew As ManagementObject In GetExxcPortResult
            If lblPort1.Text.Trim <> "" And lblPort2.Text.Trim <> "" And lblPort3.Text.Trim <> "" And lblPort4.Text.Trim <> "" And lblPort5.Text.Trim <> "" And lblPort6.Text.Trim <> "" Then
                Exit Sub
            End If

            If GetExxcPortResultnew.Properties("name").Value <> Nothing Then
                If CStr(GetExxcPortResultnew.Properties("name").Value).Contains("HUAWEI Mobile Connect - 3G PC UI Interface") Then
                    Z = CStr(GetExxcPortResultnew.Properties("name").Value)
                    myText = Z
                    myText = myText.Replace("HUAWEI Mobile Connect - 3G PC UI Interface", "")
                    myText = myText.Replace("(", "")
                    myText = myText.Replace(")", "")

                    myText = myText.Replace(" ", "")
                    Dim exxcportnum As String = myText

                    If exxcportnum <> Nothing Then
                        If lblPort1.Text.Trim = "" Then
                            lblPort1.Text = exxcportnum
                            TryToIdntyThisModem(lblPort1)
                        ElseIf lblPort2.Text.Trim = "" Then
                            lblPort2.Text = exxcportnum
                            TryToIdntyThisModem(lblPort2)
                        ElseIf lblPort3.Text.Trim = "" Then
                            lblPort3.Text = exxcportnum
                            TryToIdntyThisModem(lblPort3)
                        ElseIf lblPort4.Text.Trim = "" Then
                            lblPort4.Text = exxcportnum
                            TryToIdntyThisModem(lblPort4)
                        ElseIf lblPort5.Text.Trim = "" Then
                            lblPort5.Text = exxcportnum
                            TryToIdntyThisModem(lblPort5)
                        ElseIf lblPort6.Text.Trim = "" Then
                            lblPort6.Text = exxcportnum
                            TryToIdntyThisModem(lblPort6)
                        End If
                        Application.DoEvents()
                    End If
                End If
            End If
        Next
    End Sub
    ''' <summary>
    ''' Opens the port named in ExxcNum with SerialPort defaults apart from the name, sends three AT
    ''' commands and classifies the buffered reply by which of three fixed digit strings it
    ''' contains. The label turns white once the port is open, and it stays white when no string
    ''' matches; GetAllNumbers and ResetMissedModemsNoNetwork later read that colour. If opening
    ''' fails, the jump to label 1 happens before the colour change, so the label keeps its old
    ''' colour.
    ''' </summary>
    Private Sub TryToIdntyThisModemE303(ByVal ExxcNum As Label)
        ' Any error jumps to label 1, so the port is closed and disposed on both the normal and
        ' the failing path.
        On Error GoTo 1
        Dim DataAr As String
        Dim serialP As New SerialPort()
        Dim myPort As String
        myPort = ExxcNum.Text
        If serialP.IsOpen Then
            serialP.Close()
        End If
        serialP.PortName = myPort
        If Not serialP.IsOpen Then
            serialP.Open()
        End If
        ExxcNum.ForeColor = Color.White
        ' WriteLine adds the port's NewLine after the explicit vbCr. AT+CFUN=1 asks for full
        ' functionality, AT+CPMS selects SIM storage for the read, write and receive message
        ' stores, and AT+CIMI asks for the IMSI. The checks below search the combined reply text.
        serialP.WriteLine("AT+Cfun=1" & vbCr)
        Application.DoEvents()
        ' The sleeps give the modem time to answer. ReadExisting returns only what has already
        ' arrived, so shortening them can leave the AT+CIMI reply out of DataAr.
        Thread.Sleep(400)
        serialP.WriteLine("AT+CPMS=""SM"",""SM"",""SM""" & vbCr)
        Thread.Sleep(200)
        serialP.WriteLine("AT+CIMI" & vbCr)
        Application.DoEvents()
        Thread.Sleep(500)
        DataAr = serialP.ReadExisting
        ' Raw replies of two or more characters are prepended to txtInfo only when txt205 holds
        ' 205. Val reads leading digits, so a text such as "205abc" also qualifies.
        If Val(txt205.Text) = 205 And Len(DataAr) >= 2 Then
            txtInfo.Text = DataAr & vbCrLf & txtInfo.Text
        End If
        ' The tests run in order and stop at the first hit, so a reply containing more than one of
        ' the strings takes the earliest branch.
        If DataAr.Contains("60203") Then
            ExxcNum.ForeColor = Color.Green
            EnableThisCheck(ExxcNum)
        ElseIf DataAr.Contains("60201") Then
            ExxcNum.ForeColor = Color.Orange
            EnableThisCheck(ExxcNum)
        ElseIf DataAr.Contains("60202") Then
            ExxcNum.ForeColor = Color.Red
            EnableThisCheck(ExxcNum)
            ' These commands are only written, with pauses between them. Nothing is read back, so
            ' their replies are left unread when the port closes.
            serialP.WriteLine("AT^CURC=0" & vbCr)
            Thread.Sleep(500)
            Application.DoEvents()
            serialP.WriteLine("AT^DSFLOWRPT=0" & vbCr)
            Thread.Sleep(500)
            serialP.WriteLine("AT^DSFLOWRPT=0" & vbCr)
        Else

        End If
1:
        Application.DoEvents()
        serialP.Close()
        serialP.Dispose()
        serialP = Nothing
    End Sub
    ''' <summary>
    ''' Ticks the channel box of every slot whose port label text equals eIndex's text and whose
    ''' number label is exactly 11 characters. The tests are separate Ifs, so two slots sharing a
    ''' port name are both ticked, and a slot with no number read yet stays unticked.
    ''' </summary>
    Private Sub EnableThisCheck(ByVal eIndex As Label)
        If eIndex.Text = lblPort1.Text And lblNum1.Text.Length = 11 Then
            chkCh1.Checked = True
        End If
        If eIndex.Text = lblPort2.Text And lblNum2.Text.Length = 11 Then
            chkCh2.Checked = True
        End If
        If eIndex.Text = lblPort3.Text And lblNum3.Text.Length = 11 Then
            chkCh3.Checked = True
        End If
        If eIndex.Text = lblPort4.Text And lblNum4.Text.Length = 11 Then
            chkCh4.Checked = True
        End If
        If eIndex.Text = lblPort5.Text And lblNum5.Text.Length = 11 Then
            chkCh5.Checked = True
        End If
        If eIndex.Text = lblPort6.Text And lblNum6.Text.Length = 11 Then
            chkCh6.Checked = True
        End If
    End Sub
    ''' <summary>
    ''' Marks slot eIndex (1 to 6) with a pale green background when its number label holds exactly
    ''' 11 characters. Any other index or length changes nothing.
    ''' </summary>
    Private Sub SignThisNumber(ByVal eIndex As Integer)
        If eIndex = 1 And lblNum1.Text.Length = 11 Then
            lblNum1.BackColor = Color.PaleGreen
            lblNum1.ForeColor = Color.Black
        End If
        If eIndex = 2 And lblNum2.Text.Length = 11 Then
            lblNum2.BackColor = Color.PaleGreen
            lblNum2.ForeColor = Color.Black
        End If
        If eIndex = 3 And lblNum3.Text.Length = 11 Then
            lblNum3.BackColor = Color.PaleGreen
            lblNum3.ForeColor = Color.Black
        End If
        If eIndex = 4 And lblNum4.Text.Length = 11 Then
            lblNum4.BackColor = Color.PaleGreen
            lblNum4.ForeColor = Color.Black
        End If
        If eIndex = 5 And lblNum5.Text.Length = 11 Then
            lblNum5.BackColor = Color.PaleGreen
            lblNum5.ForeColor = Color.Black
        End If
        If eIndex = 6 And lblNum6.Text.Length = 11 Then
            lblNum6.BackColor = Color.PaleGreen
            lblNum6.ForeColor = Color.Black
        End If
    End Sub

    ''' <summary>
    ''' Only sets the error mode, so calling it leaves every control as it is.
    ''' </summary>
    Private Sub DisableCntl()
        On Error Resume Next
    End Sub
    ''' <summary>
    ''' Under Resume Next a failing assignment is passed over and the remaining controls are still
    ''' enabled.
    ''' </summary>
    Private Sub EnableCntl()
        On Error Resume Next
        Application.DoEvents()
        btnRunUssd.Enabled = True
        btnRunUssd2.Enabled = True
        btnRunUssd3.Enabled = True
        btnRunUssd4.Enabled = True
        btnRunUssd5.Enabled = True
        btnRunUssd6.Enabled = True
        btnRunUssd7.Enabled = True
        btnRunUssd8.Enabled = True
        btnRunUssd9.Enabled = True
        btnRunUssd10.Enabled = True
        btnGetSims.Enabled = True
        btnRefresh.Enabled = True
        btnResetMissed.Enabled = True
        btnRefreshMissed.Enabled = True
        btnNumbers.Enabled = True
        btnNumbers2.Enabled = True
        btnNumbers3.Enabled = True
        btnRR.Enabled = True
        btnClearSMS.Enabled = True
        btnReadSms.Enabled = True
        btnUssdReset.Enabled = True
        btnRefreshEmpty.Enabled = True
        btnRunUssdGG.Enabled = True
        btnReplyBy.Enabled = True
        MainTC.Enabled = True
        VodaCashPAnel.Enabled = True
    End Sub
    ''' <summary>
    ''' Fills number labels in two passes over slots that have a port but no number: first with
    ''' SetNumberForIndex, then with GetNumberForIndex.
    ''' </summary>
    Private Sub GetAllNumbers()
        On Error Resume Next
        Application.DoEvents()
        ' Returns at once when each slot either has a number or carries a white port label. A slot
        ' with no port and no number fails this test unless its port label happens to be white, so
        ' one unused slot is enough to let both passes run.
        If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White) Then Exit Sub
        If lblPort1.Text.Trim() <> "" And lblNum1.Text.Trim() = "" Then
            SetNumberForIndex(lblPort1, lblNum1)
        End If
        If lblPort2.Text.Trim() <> "" And lblNum2.Text.Trim() = "" Then
            SetNumberForIndex(lblPort2, lblNum2)
        End If
        If lblPort3.Text.Trim() <> "" And lblNum3.Text.Trim() = "" Then
            SetNumberForIndex(lblPort3, lblNum3)
        End If
        If lblPort4.Text.Trim() <> "" And lblNum4.Text.Trim() = "" Then
            SetNumberForIndex(lblPort4, lblNum4)
        End If
        If lblPort5.Text.Trim() <> "" And lblNum5.Text.Trim() = "" Then
            SetNumberForIndex(lblPort5, lblNum5)
        End If
        If lblPort6.Text.Trim() <> "" And lblNum6.Text.Trim() = "" Then
            SetNumberForIndex(lblPort6, lblNum6)
        End If
        ' The blank-number test is evaluated again here, so the second pass reaches only slots the
        ' first pass left without a number. White slots are not excluded from either pass, only
        ' from the early return.
        If lblPort1.Text.Trim() <> "" And lblNum1.Text.Trim() = "" Then
            GetNumberForIndex(lblPort1, lblNum1)
        End If
        If lblPort2.Text.Trim() <> "" And lblNum2.Text.Trim() = "" Then
            GetNumberForIndex(lblPort2, lblNum2)
        End If
        If lblPort3.Text.Trim() <> "" And lblNum3.Text.Trim() = "" Then
            GetNumberForIndex(lblPort3, lblNum3)
        End If
        If lblPort4.Text.Trim() <> "" And lblNum4.Text.Trim() = "" Then
            GetNumberForIndex(lblPort4, lblNum4)
        End If
        If lblPort5.Text.Trim() <> "" And lblNum5.Text.Trim() = "" Then
            GetNumberForIndex(lblPort5, lblNum5)
        End If
        If lblPort6.Text.Trim() <> "" And lblNum6.Text.Trim() = "" Then
            GetNumberForIndex(lblPort6, lblNum6)
        End If
    End Sub
    ''' <summary>
    ''' Restarts each slot that has a port name, whatever its number or colour, in order 1 to 6.
    ''' </summary>
    Private Sub ResetAllModems()
        On Error Resume Next
        Application.DoEvents()
        If lblPort1.Text.Trim() <> "" Then
            RestartModem(lblPort1.Text)

        End If
        If lblPort2.Text.Trim() <> "" Then
            RestartModem(lblPort2.Text)

        End If
        If lblPort3.Text.Trim() <> "" Then
            RestartModem(lblPort3.Text)

        End If
        If lblPort4.Text.Trim() <> "" Then
            RestartModem(lblPort4.Text)

        End If
        If lblPort5.Text.Trim() <> "" Then
            RestartModem(lblPort5.Text)

        End If
        If lblPort6.Text.Trim() <> "" Then
            RestartModem(lblPort6.Text)

        End If
    End Sub
    ''' <summary>
    ''' Restarts slots that have a port but an empty number label. It then waits 26 rounds of 200
    ''' ms, about 5.2 seconds, pumping events so the form stays responsive while the modems come
    ''' back.
    ''' </summary>
    Private Sub ResetAllModemsWithNo()
        On Error Resume Next
        ' Length is taken without trimming, so a number label holding only spaces counts as filled
        ' here, while ResetMissedModems would restart that slot.
        If lblPort1.Text.Trim() <> "" And lblNum1.Text.Length = 0 Then
            RestartModem(lblPort1.Text)
        End If
        If lblPort2.Text.Trim() <> "" And lblNum2.Text.Length = 0 Then
            RestartModem(lblPort2.Text)
        End If
        If lblPort3.Text.Trim() <> "" And lblNum3.Text.Length = 0 Then
            RestartModem(lblPort3.Text)
        End If
        If lblPort4.Text.Trim() <> "" And lblNum4.Text.Length = 0 Then
            RestartModem(lblPort4.Text)
        End If
        If lblPort5.Text.Trim() <> "" And lblNum5.Text.Length = 0 Then
            RestartModem(lblPort5.Text)
        End If
        If lblPort6.Text.Trim() <> "" And lblNum6.Text.Length = 0 Then
            RestartModem(lblPort6.Text)
        End If
        For j As Integer = 0 To 25
            Application.DoEvents()
            Thread.Sleep(200)
        Next
    End Sub
    Private Sub ResetMissedModems()
        On Error Resume Next
        If lblPort1.Text.Trim() <> "" And lblNum1.Text.Trim() = "" Then
            RestartModem(lblPort1.Text)
        End If
        If lblPort2.Text.Trim() <> "" And lblNum2.Text.Trim() = "" Then
            RestartModem(lblPort2.Text)
        End If
        If lblPort3.Text.Trim() <> "" And lblNum3.Text.Trim() = "" Then
            RestartModem(lblPort3.Text)
        End If
        If lblPort4.Text.Trim() <> "" And lblNum4.Text.Trim() = "" Then
            RestartModem(lblPort4.Text)
        End If
        If lblPort5.Text.Trim() <> "" And lblNum5.Text.Trim() = "" Then
            RestartModem(lblPort5.Text)
        End If
        If lblPort6.Text.Trim() <> "" And lblNum6.Text.Trim() = "" Then
            RestartModem(lblPort6.Text)
        End If
    End Sub
    ''' <summary>
    ''' Narrows ResetMissedModems to slots whose port label is still white, meaning ports that
    ''' opened during identification but matched none of the three strings.
    ''' </summary>
    Private Sub ResetMissedModemsNoNetwork()
        On Error Resume Next
        If lblPort1.Text.Trim() <> "" And lblNum1.Text.Trim() = "" And lblPort1.ForeColor = Color.White Then
            RestartModem(lblPort1.Text)
        End If
        If lblPort2.Text.Trim() <> "" And lblNum2.Text.Trim() = "" And lblPort2.ForeColor = Color.White Then
            RestartModem(lblPort2.Text)
        End If
        If lblPort3.Text.Trim() <> "" And lblNum3.Text.Trim() = "" And lblPort3.ForeColor = Color.White Then
            RestartModem(lblPort3.Text)
        End If
        If lblPort4.Text.Trim() <> "" And lblNum4.Text.Trim() = "" And lblPort4.ForeColor = Color.White Then
            RestartModem(lblPort4.Text)
        End If
        If lblPort5.Text.Trim() <> "" And lblNum5.Text.Trim() = "" And lblPort5.ForeColor = Color.White Then
            RestartModem(lblPort5.Text)
        End If
        If lblPort6.Text.Trim() <> "" And lblNum6.Text.Trim() = "" And lblPort6.ForeColor = Color.White Then
            RestartModem(lblPort6.Text)
        End If
    End Sub
    ''' <summary>
    ''' Reads USSD replies from TxSp until it finds an 11-character number starting with "012",
    ''' answering some replies by sending further codes. It returns "" when no such number is found.
    ''' </summary>
    Private Function getDNumberMob(ByVal TxSp As SerialPort) As String
        On Error Resume Next
        Dim mylen As Integer
        Dim PDUString As String
        Dim CMD As String
        Dim DataAr As String
        Dim Text68 As String
        Dim EncodeByte() As Byte
        Dim ussdcode As String
        Dim DealerNum As String
        Dim tim As Integer = 0

        ' Each pass sleeps 300 ms and replaces DataAr with whatever has arrived, so text from
        ' earlier reads is not kept.
        While True
            Thread.Sleep(300)
            DataAr = TxSp.ReadExisting()
            tim = tim + 1

            ' For the first seven reads, a reply without "+CUSD: " is ignored and the loop reads
            ' again. From the eighth read, about 2.4 seconds in, any reply goes on to the checks
            ' below, and an empty one ends the loop through the final Else.
            If tim < 8 And Not IsNothing(DataAr) Then
                If Not DataAr.Contains("+CUSD: ") Then
                    Continue While
                End If

            End If
            DealerNum = ""
            If IsNothing(DataAr) Then Exit While
            If DataAr.Contains("0059006F00750072002000") Or DataAr.Contains("0631064206450643002") Then
                ' The offset 10 skips the seven characters of "+CUSD: " plus three more: the
                ' status digit, the comma and the opening quote. Tracing +CUSD: 0,"0030",15, the
                ' text up to the first comma is 0030" and stripping quotes leaves 0030 in Text68.
                If DataAr.Contains("+CUSD: ") Then mylen = DataAr.IndexOf("+CUSD: ")
                DealerNum = DataAr.Substring(mylen + 10, DataAr.Length - mylen - 10).Trim.Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim.Trim(",")
                mylen = DealerNum.IndexOf(",")
                Text68 = DealerNum.Substring(0, mylen).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                ' A payload starting with "0" is read as hex digits of big-endian UTF-16 text; any
                ' other payload is passed to Decode7Bit.
                If Text68.Substring(0, 1) = "0" Then
                    EncodeByte = StrToByteArray(Text68)
                    PDUString = Encoding.BigEndianUnicode.GetString(EncodeByte)
                Else
                    PDUString = Decode7Bit(Text68)
                End If
                ' The 11 characters from the first "012" are taken. A number of that length ends
                ' the loop; otherwise the reply is checked against the fixed strings below.
                mylen = PDUString.IndexOf("012")
                DealerNum = PDUString.Substring(mylen, 11).Trim

                If DealerNum.Length = 11 Then
                    Exit While
                End If
            End If
            ' Certain replies are answered by sending a menu choice or a fresh request through
            ' GetCommandCode, after which the loop reads again. A fresh request is sent only up to
            ' the 20th read, as getDNumberVoda reads 20 times.
            If DataAr.Contains("06450631062D06280627002006280643003A000A0") Then
                ussdcode = "1"
                CMD = GetCommandCode(ussdcode)
                TxSp.WriteLine(CMD & vbCr)
                Thread.Sleep(300)
            ElseIf DataAr.Contains("0031003A002006440631064206450020062706440645062D064506480644002006270644062E06270635002006280643000A0") Then
                ussdcode = "1"
                CMD = GetCommandCode(ussdcode)
                TxSp.WriteLine(CMD & vbCr)
                Thread.Sleep(1000)
            ElseIf (DataAr.Contains("ERROR") Or DataAr.Contains("0627062E062A064A062706310020062E0627063706490621000A002D0020002D0020002D000A00300030003A06270644064206270626064")) And tim < 20 Then
                ussdcode = "#119*1#"
                CMD = GetCommandCode(ussdcode)
                TxSp.WriteLine(CMD & vbCr)
                Thread.Sleep(1000)
            Else
                Exit While
            End If
        End While
        ' Any result other than exactly 11 characters, including a partial cut, is returned as "".
        If Not DealerNum.Length = 11 Then
            DealerNum = ""
        End If
        Return DealerNum
    End Function
    ''' <summary>
    ''' Waits up to 20 reads of 100 ms, about 2 seconds, for a reply containing "+CUSD: ", then
    ''' extracts an 11-character number starting with "01". It sends nothing itself.
    ''' </summary>
    Private Function getDNumberVoda(ByVal TxSp As SerialPort) As String
        On Error Resume Next
        Dim EncodeByte() As Byte
        Dim PDUString As String
        Dim Text68 As String
        Dim DataAr As String
        Dim mylen As Integer
        Dim tim As Integer = 0
        DataAr = ""
        While True
            Thread.Sleep(100)
            DataAr = TxSp.ReadExisting()
            tim = tim + 1
            ' Before the 20th read, empty reads and replies without "+CUSD: " both loop again. On
            ' the 20th read the current reply is kept whatever it holds.
            If DataAr.Length < 1 And tim < 20 Then
                Continue While
            End If
            If tim < 20 And Not IsNothing(DataAr) Then
                If Not DataAr.Contains("+CUSD: ") Then
                    Continue While
                End If

            End If
            Exit While
        End While
        Dim DealerNum As String
        DealerNum = ""
        ' A reply with the plain phrase "MSISDN is" is parsed directly. Skipping four characters
        ' from " is" passes the following character as well, and the text up to the next comma,
        ' stripped of quotes, is searched for "01".
        If DataAr.Contains("MSISDN is") Then
            mylen = DataAr.IndexOf(" is")
            DealerNum = DataAr.Substring(mylen + 4, DataAr.Length - mylen - 4).Trim.Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim.Trim(",")
            mylen = DealerNum.IndexOf(",")
            DealerNum = DealerNum.Substring(0, mylen).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            mylen = DealerNum.IndexOf("01")
            DealerNum = DealerNum.Substring(mylen, 11).Trim
        End If
        ' An 11-character result from the plain-text path is kept as is. Only otherwise is the
        ' reply decoded as a +CUSD payload, the same way getDNumberMob does it, but searching for
        ' "01" instead of "012".
        If DealerNum.Length = 11 Then
        ElseIf DataAr.Contains("+CUSD: ") Then
            mylen = DataAr.IndexOf("+CUSD: ")
            DealerNum = DataAr.Substring(mylen + 10, DataAr.Length - mylen - 10).Trim.Trim("o").Trim(Chr(13)).Trim(Chr(13)).Trim.Trim(",")
            mylen = DealerNum.IndexOf(",")
            Text68 = DealerNum.Substring(0, mylen).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            If Text68.Substring(0, 1) = "0" Then
                EncodeByte = StrToByteArray(Text68)
                PDUString = Encoding.BigEndianUnicode.GetString(EncodeByte)
            Else
                PDUString = Decode7Bit(Text68)
            End If
            mylen = PDUString.IndexOf("01")
            DealerNum = PDUString.Substring(mylen, 11).Trim

        End If
        If Not DealerNum.Length = 11 Then
            DealerNum = ""
        End If
        Return DealerNum
    End Function
End Class
