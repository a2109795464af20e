' Drives up to six serial-port modems, each represented by a port label, a number label and a
' checkbox, through USSD menu sessions. It restarts the modems, sends a transfer code and polls
' and decodes +CUSD replies, and it runs balance and gift routines across the checked lines. The
' transfer routines each open a SerialPort on the label's port name and read with ReadExisting on
' a timed loop. They cut the quoted payload out of the +CUSD line and decode it as big-endian
' UTF-16 or 7-bit text, then match fixed reply phrases that decide whether to answer the menu,
' record the top-up through AddToRemoteDB_TOPUP, call DisablePort, or stop. The button handlers
' gate on MysqlConn.MainProgLic and bracket their work with DisableCntl and EnableCntl; all work
' runs on the UI thread, kept responsive by Application.DoEvents between blocking sleeps.
Imports System.IO.Ports
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Set to True by SetUssdOrderVcashTraVXPVaryGiftOrangeCash2 once a reply confirms the charge;
    ''' no method here sets it back to False or reads it.
    ''' </summary>
    Private OCchargeprocessState As Boolean

    ''' <summary>
    ''' Restarts the six modems one after another in port order 1 to 6, pausing after each for the
    ''' milliseconds parsed from txtPrintPd with Val. Text that does not start with a number gives 0
    ''' and no pause. Each step prepends a line to txtInfo, so the newest entry sits on top. The
    ''' sleeps block the UI thread, so six pauses of 2000 ms freeze the form for about 12 seconds.
    ''' </summary>
    Private Sub btnPrintRest_Click(sender As System.Object, e As System.EventArgs) Handles btnPrintRest.Click
        RestartModem(lblPort1.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum1.Text & " Restarted " & vbCrLf & txtInfo.Text
        RestartModem(lblPort2.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum2.Text & " Restarted " & vbCrLf & txtInfo.Text
        RestartModem(lblPort3.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum3.Text & " Restarted " & vbCrLf & txtInfo.Text
        RestartModem(lblPort4.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum4.Text & " Restarted " & vbCrLf & txtInfo.Text
        RestartModem(lblPort5.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum5.Text & " Restarted " & vbCrLf & txtInfo.Text
        RestartModem(lblPort6.Text)
        System.Threading.Thread.Sleep(Val(txtPrintPd.Text))
        txtInfo.Text = lblNum6.Text & " Restarted " & vbCrLf & txtInfo.Text
    End Sub

    ''' <summary>
    ''' Polls one modem for the reply to a transfer already sent and acts on it. Each pass of the
    ''' For loop sleeps 1 s and reads whatever has arrived, for up to 26 reads or about 26 seconds.
    ''' A recognised reply ends the loop. A wrong-choice reply answers "00" and restarts the whole
    ''' polling loop from L0, with at most five passes in all because the restart needs i &lt;= 4.
    ''' Etransnumberto and EEvaltocharge are used only to record a confirmed top-up.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftOrangeCash(Exxc As Label, Etransnumberto As String, EEvaltocharge As Integer)
        ' Any runtime error, such as a port that cannot be opened, jumps to L2 so the port is
        ' still closed and disposed.
        On Error GoTo L2
        Dim WritePortX As New SerialPort
        Dim resp, Str5991, grep As String
        WritePortX.PortName = Exxc.Text
        If Not WritePortX.IsOpen Then
            WritePortX.Open()
        End If
        Dim PhoneNum As String

        ' AutoRes is cleared before polling begins.
        AutoRes = 0
        Dim i As Integer = 0
        Dim f As Integer
L0:
        i += 1
        ' i is the pass count shown in the progress label; for example, "Read <number>(2)" appears
        ' on the second pass.
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & i & ")"
        Application.DoEvents()

        Dim bb As Byte()
        Dim respHex As String
        Dim ctr As Integer
        For ctr = 0 To 25
            System.Threading.Thread.Sleep(1000)
            resp = WritePortX.ReadExisting
            ' Raw traffic is echoed to txtInfo only when txt205 holds 205 and at least two
            ' characters arrived.
            If Val(txt205.Text) = 205 And Len(resp) >= 2 Then txtInfo.Text = resp & vbCrLf & txtInfo.Text


            ' A fixed hex sequence in the raw reply is matched before any +CUSD parsing, so it is
            ' caught even when no decodable payload follows; it is logged with a fixed Arabic
            ' message and the port is disabled.
            If resp.Contains("0627064406310635064A062F0020062706440645062A0627062D0020063A064A063100200643062706410020") Then
                OutBoxDrop(Exxc, "الرصيد المتاح غير كاف لإتمام المعاملة")
                Application.DoEvents()
                DisablePort(Exxc)

                Exit For
            End If


            If resp.Contains("+CUSD: ") Then
                Str5991 = resp
                f = resp.IndexOf("+CUSD: ")
                ' Skipping f + 10 passes the 7 characters of "+CUSD: " plus three more. For a
                ' reply like +CUSD: 1,"ABCD",72 those three are the status digit, the comma and
                ' the opening quote, leaving ABCD",72.
                Str5991 = resp.Substring(f + 10, resp.Length() - f - 10)
                Str5991 = Str5991.Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
                ' The payload ends at the first comma, so in the example above grep becomes ABCD"
                ' and the trims below strip the stray quote. Without a comma, IndexOf returns -1
                ' and Substring raises, which ends the routine at L2.
                f = Str5991.IndexOf(",")
                grep = Str5991.Substring(0, f)

                grep = grep.Trim.Trim("""").Trim(",").Trim("""")
                grep = grep.Trim("""").Trim(",").Trim("""")
                ' Payloads of three characters or fewer are not decoded; control goes to the
                ' error-word check at L1 and polling continues.
                If grep.Length <= 3 Then GoTo L1
                ' A payload whose first character is "0" goes through encoding_mod.StrToByteArray
                ' and is read as big-endian UTF-16; anything else is passed to
                ' encoding_mod.Decode7Bit. Either way, the decoded text is shown through
                ' OutBoxDrop before phrase matching.
                If grep.Substring(0, 1) = "0" Then
                    bb = encoding_mod.StrToByteArray(grep)
                    respHex = System.Text.Encoding.BigEndianUnicode.GetString(bb)
                Else
                    respHex = encoding_mod.Decode7Bit(grep)
                End If
                OutBoxDrop(Exxc, respHex)
                ' The phrase checks run in this order and the first match wins, because each
                ' terminal branch leaves the loop with Exit For.
                If respHex.Contains("ou are not subscribed to Orange Cash Service.") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                If respHex.Contains("المتاح غير كاف لإتمام") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                If respHex.Contains("number is suspended") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                If respHex.Contains("The system is unavailable. Try again") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                ' On the success phrase, the menu is answered with "9" through GetCommandCode,
                ' then the top-up is recorded with this modem's number, the target and the amount,
                ' and only after that is the port disabled.
                If respHex.Contains("تم شحن") Then
                    PhoneNum = "9"
                    Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                    WritePortX.WriteLine(Str5991 & vbCr)

                    AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEvaltocharge)
                    DisablePort(Exxc)
                    Exit For
                End If
                If respHex.Contains("لرقم السري غير صحيح") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                If respHex.Contains("ضمان تنفيذ طلبك بنجاح يمكنك اجراء عملية شحن اخرى بعد 5 دقائق") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If

                If respHex.Contains("لا يكفي لشحن") Then
                    Application.DoEvents()
                    DisablePort(Exxc)
                    Exit For
                End If
                ' This phrase also answers "9" before disabling the port, but records nothing.
                If respHex.Contains("لا يمكن") Then
                    PhoneNum = "9"
                    Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                    WritePortX.WriteLine(Str5991 & vbCr)
                    DisablePort(Exxc)
                    Exit For
                End If
                ' For a wrong-choice reply, "00" is sent and the code waits 800 ms before
                ' DisablePort. On passes 1 to 4, control jumps back to L0, which restarts the For
                ' loop at ctr 0; on the fifth pass it falls through to L1 and polling goes on.
                If respHex.Contains("ختيار خاطىء") Then
                    PhoneNum = "00"
                    Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                    WritePortX.WriteLine(Str5991 & vbCr)
                    System.Threading.Thread.Sleep(800)
                    DisablePort(Exxc)
                    If i <= 4 Then GoTo L0
                End If


            End If
L1:
            ' Any of these raw markers, including a +CUSD line with status 5, ends polling without
            ' disabling the port.
            If resp.Contains("unavailable") Or resp.Contains("+CUSD: 5") Or resp.Contains("ERROR") Or resp.Contains("unknown") Or resp.Contains("retry operation") Then
                Application.DoEvents()
                Exit For
            End If

            Application.DoEvents()
        Next
' Cleanup runs on both the normal fall-through and the error jump, closing and disposing the port
' so the same COM name can be opened again by the next routine.
L2:
        WritePortX.Close()
        WritePortX.Dispose()
        WritePortX = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Sends the transfer code once, unless a reply is already waiting on the port. It opens the
    ''' port, goes straight to cleanup when EEvaltocharge is 0 or negative, and reads once without
    ''' waiting. A pending +CUSD reply is decoded and handled by the same phrase rules as the
    ''' polling routine; a matched phrase or a short payload ends the call at L1 without sending. If
    ''' nothing matches, the send at the end still runs, and no answer to it is read here.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(Exxc As Label, Etransnumberto As String, EEvaltocharge As Integer)
        On Error GoTo L1
        Dim WritePortX As New SerialPort
        Dim resp, Str5991, grep As String
        WritePortX.PortName = Exxc.Text
        If Not WritePortX.IsOpen Then
            WritePortX.Open()
        End If
        If EEvaltocharge <= 0 Then GoTo L1

        AutoRes = 0
        resp = WritePortX.ReadExisting

        If resp.Contains("+CUSD: ") Then
            Str5991 = resp
            Dim f As Integer = resp.IndexOf("+CUSD: ")
            Str5991 = resp.Substring(f + 10, resp.Length() - f - 10)
            Str5991 = Str5991.Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
            f = Str5991.IndexOf(",")
            grep = Str5991.Substring(0, f)

            grep = grep.Trim.Trim("""").Trim(",").Trim("""")
            grep = grep.Trim("""").Trim(",").Trim("""")
            If grep.Length <= 3 Then GoTo L1
            Dim respHex As String
            Dim bb As Byte()
            If grep.Substring(0, 1) = "0" Then
                bb = encoding_mod.StrToByteArray(grep)
                respHex = System.Text.Encoding.BigEndianUnicode.GetString(bb)
            Else
                respHex = encoding_mod.Decode7Bit(grep)
            End If
            OutBoxDrop(Exxc, respHex)

            Dim PhoneNum As String
            ' Here DisablePort runs before the top-up is recorded, the reverse of the polling
            ' routine's order.
            If respHex.Contains("تم شحن") Then
                PhoneNum = "9"
                Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                WritePortX.WriteLine(Str5991 & vbCr)
                DisablePort(Exxc)
                AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEvaltocharge)
                GoTo L1
            End If
            If respHex.Contains("المتاح غير كاف لإتمام") Then
                Application.DoEvents()
                DisablePort(Exxc)
                GoTo L1
            End If
            If respHex.Contains("لرقم السري غير صحيح") Then
                Application.DoEvents()
                DisablePort(Exxc)
                GoTo L1
            End If
            If respHex.Contains("ضمان تنفيذ طلبك بنجاح يمكنك اجراء عملية شحن اخرى بعد 5 دقائق") Then
                Application.DoEvents()
                DisablePort(Exxc)
                GoTo L1
            End If
            If respHex.Contains("لا يكفي لشحن") Then
                Application.DoEvents()
                DisablePort(Exxc)
                GoTo L1
            End If
            If respHex.Contains("لا يمكن") Then
                PhoneNum = "9"
                Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                WritePortX.WriteLine(Str5991 & vbCr)
                Threading.Thread.Sleep(500)
                DisablePort(Exxc)
                GoTo L1
            End If
            If respHex.Contains("ختيار خاطىء") Then
                PhoneNum = "00"
                Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                WritePortX.WriteLine(Str5991 & vbCr)
                Threading.Thread.Sleep(1000)
                DisablePort(Exxc)
                GoTo L1
            End If

        End If

        Dim strClPWD As String
        ' Builds the USSD string from the trimmed password in txtOCPass, the target and the
        ' amount. For example, password 123456, target N and amount 5 give
        ' #7115*31*123456*2*N*5*1*1#. The string passes through encoding_mod.GetCommandCode and is
        ' written with a trailing carriage return.
        strClPWD = "#7115*31*" & txtOCPass.Text.Trim & "*2*" & Etransnumberto & "*" & EEvaltocharge & "*1*1#"
        Str5991 = encoding_mod.GetCommandCode(strClPWD)
        WritePortX.WriteLine(Str5991 & vbCr)
L1:
        WritePortX.Close()
        WritePortX.Dispose()
        WritePortX = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Sends the transfer code and then waits for its reply in one call. It uses the untrimmed
    ''' txtOCPassMaster password, pauses 1 s after writing, then polls up to 51 times at 500 ms,
    ''' about 25 seconds, stopping early once chkStop is ticked. Unlike the other two routines,
    ''' success does not call DisablePort and instead sets OCchargeprocessState. Fatal replies call
    ''' DisablePortdonnt and tick chkStop, so any loop that checks it also halts.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftOrangeCash2(Exxc As Label, Etransnumberto As String, EEvaltocharge As Integer)
        On Error GoTo L1
        Dim WritePortX As New SerialPort
        Dim resp, Str5991, grep As String
        WritePortX.PortName = Exxc.Text
        If Not WritePortX.IsOpen Then
            WritePortX.Open()
        End If
        If EEvaltocharge <= 0 Then GoTo L1

        AutoRes = 0
        ' Whatever is already buffered is read and discarded, so older text does not reach the
        ' loop below.
        resp = WritePortX.ReadExisting
        Dim strClPWD As String
        strClPWD = "#7115*31*" & txtOCPassMaster.Text & "*2*" & Etransnumberto & "*" & EEvaltocharge & "*1*1#"
        Str5991 = encoding_mod.GetCommandCode(strClPWD)
        WritePortX.WriteLine(Str5991 & vbCr)
        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "R " & Etransnumberto
        Application.DoEvents()

        Dim f As Integer
        ' pend carries a reply that was cut short: when UssdReplyCut flags the +CUSD text as
        ' incomplete, it is kept and prefixed to the next ReadExisting, so a reply split over two
        ' 500 ms reads is parsed whole.
        Dim pend As String = ""
        For f = 0 To 50
            ' Testing chkStop before each read means a tick, by the user or by a fatal reply, ends
            ' the wait within about half a second.
            If chkStop.Checked Then Exit For
            System.Threading.Thread.Sleep(500)
            resp = pend & WritePortX.ReadExisting
            pend = ""
            If Val(txt205.Text) = 205 And Len(resp) >= 2 Then txtInfo.Text = resp & vbCrLf & txtInfo.Text

            If resp.Contains("0627064406310635064A062F0020062706440645062A0627062D0020063A064A063100200643062706410020") Then
                DisablePortdonnt(Exxc)
                chkStop.Checked = True
                OutBoxDrop(Exxc, "الرصيد المتاح غير كاف لإتمام المعاملة")
                Application.DoEvents()
                Exit For
            End If

            If resp.Contains("+CUSD: ") Then
                Str5991 = resp
                Dim i As Integer = resp.IndexOf("+CUSD: ")
                Str5991 = resp.Substring(i + 10, resp.Length() - i - 10)
                Str5991 = Str5991.Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
                i = Str5991.IndexOf(",")
                ' The split test runs before the payload is sliced, so a partial reply is never
                ' decoded; GoTo L0 skips to the error-word check, which can still end the loop if
                ' the fragment contains one.
                If UssdReplyCut(resp) Then pend = resp : GoTo L0
                grep = Str5991.Substring(0, i)

                grep = grep.Trim.Trim("""").Trim(",").Trim("""")
                grep = grep.Trim("""").Trim(",").Trim("""")
                ' Short payloads are ignored and polling continues.
                If grep.Length <= 3 Then GoTo L0
                Dim respHex As String
                Dim bb As Byte()
                If grep.Substring(0, 1) = "0" Then
                    bb = encoding_mod.StrToByteArray(grep)
                    respHex = System.Text.Encoding.BigEndianUnicode.GetString(bb)
                Else
                    respHex = encoding_mod.Decode7Bit(grep)
                End If
                OutBoxDrop(Exxc, respHex)

                Dim PhoneNum As String
                ' On success, the menu is answered with "9", the flag is set and the top-up
                ' recorded; the 500 ms pause comes before leaving the loop and closing the port.
                If respHex.Contains("تم شحن") Then
                    PhoneNum = "9"
                    Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                    WritePortX.WriteLine(Str5991 & vbCr)
                    OCchargeprocessState = True
                    AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEvaltocharge)
                    Threading.Thread.Sleep(500)
                    Exit For
                End If
                ' A wrong password also ticks chkStop. The five-minute-wait phrase below ends only
                ' this wait and neither disables the port nor ticks chkStop.
                If respHex.Contains("لرقم السري غير صحيح") Then
                    DisablePortdonnt(Exxc)
                    chkStop.Checked = True
                    Application.DoEvents()
                    Exit For
                End If
                If respHex.Contains("ضمان تنفيذ طلبك بنجاح يمكنك اجراء عملية شحن اخرى بعد 5 دقائق") Then
                    Application.DoEvents()
                    Exit For
                End If

                If respHex.Contains("لا يكفي لشحن") Then
                    DisablePortdonnt(Exxc)
                    Application.DoEvents()
                    Exit For
                End If
                If respHex.Contains("لا يمكن") Then
                    PhoneNum = "9"
                    Str5991 = encoding_mod.GetCommandCode(PhoneNum)
                    WritePortX.WriteLine(Str5991 & vbCr)
                    Threading.Thread.Sleep(500)
                    Exit For
                End If

            End If
L0:
            ' Unlike the polling routine, "unavailable" is not in this list of ending markers.
            If resp.Contains("+CUSD: 5") Or resp.Contains("ERROR") Or resp.Contains("unknown") Or resp.Contains("retry operation") Then
                Application.DoEvents()
                Exit For
            End If

            Application.DoEvents()
        Next
L1:
        WritePortX.Close()
        WritePortX.Dispose()
        WritePortX = Nothing
        Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Handles three balance buttons. It requires MysqlConn.MainProgLic of at least 11, a
    ''' six-character password in txtOCPass and a read port list, then marks each checked line that
    ''' has a number with "#" in its balance and gift labels. Each pass sends GetBalOrangeCash to
    ''' every active line, collects GetBalOrangeCashX results into the balance labels, then resets
    ''' USSD through btnUssdReset_Click. The loop ends once all six checkboxes are clear, or after
    ''' 26 passes since Counter is tested after the pass that makes it 26.
    ''' </summary>
    Private Sub btnOCGetBal_Click(sender As System.Object, e As System.EventArgs) Handles btnOCGetBal.Click, btnOCGetBalPAy.Click, btnOCGetBalPAy2.Click
        Dim Counter As Integer = 0
        If MysqlConn.MainProgLic < 11 Then lblProgress.Text = "Inactive function" : Exit Sub
        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "الاستعلام اورنج كاش"
        DisableCntl()

        ReSetUssdOrder()

        If lblNum1.Text.Trim <> "" And chkCh1.Checked Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked Then lblBal6.Text = "#"

        If lblNum1.Text.Trim <> "" And chkCh1.Checked Then lblGiftV1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked Then lblGiftV2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked Then lblGiftV3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked Then lblGiftV4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked Then lblGiftV5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked Then lblGiftV6.Text = "#"


        Do
            lblProgress.BackColor = Color.Red
            Counter += 1
            Application.DoEvents()
            lblProgress.BackColor = Color.Red
            ' Tested before the work, so an all-clear start sends nothing, and again after the
            ' pass, so the reset is skipped if every box is clear by then.
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            If lblNum1.Text.Trim <> "" And chkCh1.Checked Then GetBalOrangeCash(lblPort1)
            If lblNum2.Text.Trim <> "" And chkCh2.Checked Then GetBalOrangeCash(lblPort2)
            If lblNum3.Text.Trim <> "" And chkCh3.Checked Then GetBalOrangeCash(lblPort3)
            If lblNum4.Text.Trim <> "" And chkCh4.Checked Then GetBalOrangeCash(lblPort4)
            If lblNum5.Text.Trim <> "" And chkCh5.Checked Then GetBalOrangeCash(lblPort5)
            If lblNum6.Text.Trim <> "" And chkCh6.Checked Then GetBalOrangeCash(lblPort6)
            ' Requests go to all active lines before any reply is read back; each
            ' GetBalOrangeCashX result is written into the matching balance label.
            If lblNum1.Text.Trim <> "" And chkCh1.Checked Then lblBal1.Text = GetBalOrangeCashX(lblPort1)
            If lblNum2.Text.Trim <> "" And chkCh2.Checked Then lblBal2.Text = GetBalOrangeCashX(lblPort2)
            If lblNum3.Text.Trim <> "" And chkCh3.Checked Then lblBal3.Text = GetBalOrangeCashX(lblPort3)
            If lblNum4.Text.Trim <> "" And chkCh4.Checked Then lblBal4.Text = GetBalOrangeCashX(lblPort4)
            If lblNum5.Text.Trim <> "" And chkCh5.Checked Then lblBal5.Text = GetBalOrangeCashX(lblPort5)
            If lblNum6.Text.Trim <> "" And chkCh6.Checked Then lblBal6.Text = GetBalOrangeCashX(lblPort6)

            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Do
            Application.DoEvents()
            ' The same sender and e are forwarded, so btnUssdReset_Click runs as if it were
            ' clicked.
            btnUssdReset_Click(sender, e)
            Application.DoEvents()

            If Counter > 25 Then Exit Do
        Loop
        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"


    End Sub
    ''' <summary>
    ''' Gift intake needs MysqlConn.MainProgLic of at least 50 and a read port list. Controls stay
    ''' disabled while SetUssdOrderVcGiftON runs, and because that routine uses On Error Resume
    ''' Next, EnableCntl and the OK status are reached even when a line fails.
    ''' </summary>
    Private Sub btnONGift_Click(sender As System.Object, e As System.EventArgs) Handles btnONGift.Click
        If MysqlConn.MainProgLic < 50 Then lblProgress.Text = "Inactive function" : Exit Sub
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "استقبال الهدية"
        DisableCntl()
        Application.DoEvents()
        SetUssdOrderVcGiftON()


        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"


    End Sub
    Private Sub SetUssdOrderVcGiftON()
        ' An error inside a line's call is skipped and execution moves to the next statement, so
        ' one failing modem does not abort the sweep.
        On Error Resume Next
        Dim i As Integer = 0
L0:
        i += 1
        If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then Exit Sub
        If chkStop.Checked = True Then Exit Sub

        If lblNum1.Text.Trim <> "" And chkCh1.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort1)
            End If
            SetUssdOrderVcGiftXON(lblPort1, chkCh1)
            If chkCh1.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum2.Text.Trim <> "" And chkCh2.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort2)
            End If
            SetUssdOrderVcGiftXON(lblPort2, chkCh2)
            If chkCh2.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum3.Text.Trim <> "" And chkCh3.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort3)
            End If
            SetUssdOrderVcGiftXON(lblPort3, chkCh3)
            If chkCh3.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum4.Text.Trim <> "" And chkCh4.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort4)
            End If
            SetUssdOrderVcGiftXON(lblPort4, chkCh4)
            If chkCh4.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum5.Text.Trim <> "" And chkCh5.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort5)
            End If
            SetUssdOrderVcGiftXON(lblPort5, chkCh5)
            If chkCh5.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub
        If lblNum6.Text.Trim <> "" And chkCh6.Checked Then
            If i = 8 Or i = 12 Or i = 15 Then
                ResetUssdCode(lblPort6)
            End If
            SetUssdOrderVcGiftXON(lblPort6, chkCh6)
            If chkCh6.Checked = False Then i = 0
        End If
        If chkStop.Checked = True Then Exit Sub

        If i <= 7 Then GoTo L0

    End Sub


End Class
