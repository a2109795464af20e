' Drives top-up and transfer requests over USSD through a GSM modem on a serial port, with one
' method per kind of request. Each method opens the port named by a label's text, sends "9"
' through GetCommandCode, waits and throws away the reply, then sends a *7000* request and polls
' ReadExisting every 700 ms. A reply is matched either as raw hex fragments or, for +CUSD lines,
' after its payload is decoded as big-endian UTF-16 or by Decode7Bit. A match is answered with
' "1", the PIN in txtPass or "9", or it ends the pass, and results go to OutBoxDrop, DisablePort,
' DisablePortdonnt and, in one method, AddToRemoteDB_TOPUP. Every path, runtime errors included,
' ends at Err_, which closes and disposes the port.
Imports System.IO.Ports
Imports System.Text

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Sends a transfer of EEs to Etransnumberto. On success it clears Ech and appends a line to
    ''' txtInfx, but it writes no record and leaves the port enabled. Unlike the other methods, it
    ''' reads up to 11 times per pass and answers an error-like reply by resending the request, with
    ''' iWait capping the sends at 7.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftPoints(Exxc As Label, EEs As Integer, Etransnumberto As String, Ech As CheckBox, txtInfx As TextBox)

        ' Any runtime error jumps to Err_, so the port is still closed. One example is a Substring
        ' with a negative length while a reply is parsed.
        On Error GoTo Err_

        Dim psEn_, response, psDe_, sValue1, strReply As String
        Dim HexedAr1 As Byte()
        Dim arrStrServe1 As String
        Dim Count2 As Integer
        ' A new SerialPort is built on each call, and only PortName is set: the label's text is
        ' used as the port name, and every other setting keeps the SerialPort default.
        Dim selCurrentPort As New System.IO.Ports.SerialPort()
        selCurrentPort.PortName = Exxc.Text
        If Not selCurrentPort.IsOpen Then
            selCurrentPort.Open()
        End If

        ' Clears the shared AutoRes field before the session starts.
        AutoRes = 0

        ' The same "9" that later closes the menu is sent first, and whatever arrives within 1.3 s
        ' is read and thrown away, so leftover modem output does not reach the reply parsing
        ' below.
        arrStrServe1 = "9"
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1300)
        response = selCurrentPort.ReadExisting()
        Dim sP1 As String
        Dim sP2 As String
        Dim sP3 As String
        Dim sP4 As String
        Dim intCurr As Integer
        Dim iWait As Integer = 0
' Again_ is reached again by GoTo from inside the read loop to resend the request, and each entry
' adds one to iWait.
Again_:
        iWait = iWait + 1
        ' The request is sent at most seven times: once iWait reaches 8 the If body is skipped and
        ' control falls to Err_.
        If iWait < 8 Then
            ' With EEs = 50, the request is "*7000*3*", then the target number, then "*50#".
            arrStrServe1 = "*7000*3*" & Etransnumberto & "*" & EEs & "#"
            psEn_ = GetCommandCode(arrStrServe1)
            selCurrentPort.WriteLine(psEn_ & vbCr)
            Threading.Thread.Sleep(1000)
            Application.DoEvents()
            ' lblProgress shows the modem's number and the pass count, such as "Read <number>(3)".
            ' DoEvents lets the form repaint while this method sleeps between reads.
            lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & iWait & ")"
            Application.DoEvents()
            Application.DoEvents()
            ' sP1 to sP4 record the last four reads. "#" marks a slot that no empty read has
            ' filled yet, so a quiet line is only noticed after several empty reads in a row.
            sP1 = "#"
            sP2 = "#"
            sP3 = "#"
            sP4 = "#"
            ' Eleven reads 700 ms apart give each pass about 7.7 s for a reply.
            For Count2 = 0 To 10
                Threading.Thread.Sleep(700)
                response = selCurrentPort.ReadExisting()
                ' Typing 205 into txt205 turns on a raw log: every read of two or more characters
                ' is put in front of txtInfo, newest first.
                If Val(txt205.Text) = 205 And Len(response) >= 2 Then
                    txtInfo.Text = response & vbCrLf & txtInfo.Text
                End If
                If response = "" Then
                    ' Starting from all "#", four empty reads shift "" into every slot, and the
                    ' fifth empty read finds all four slots empty. In this method that only pumps
                    ' messages, so reading goes on until all 11 reads are used.
                    If response = "" And sP1 = "" And sP2 = "" And sP3 = "" And sP4 = "" Then
                        Application.DoEvents()
                    Else
                        sP4 = sP3
                        sP3 = sP2
                        sP2 = sP1
                        sP1 = response
                    End If
                Else
                    ' Any non-empty read starts the quiet-line count again.
                    sP1 = "#"
                    sP2 = "#"
                    sP3 = "#"
                    sP4 = "#"
                    ' These two hex fragments are matched against the undecoded reply text. Either
                    ' one marks the port with DisablePortdonnt, posts a fixed Arabic notice and
                    ' ends the pass.
                    If response.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") Or response.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                        DisablePortdonnt(Exxc)
                        OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                        Application.DoEvents()
                        Exit For
                    End If
                    If response.Contains("+CUSD: ") Then
                        sValue1 = response
                        ' For a line such as +CUSD: 1,"<hex>",72, the offset of 10 skips the 7
                        ' characters of "+CUSD: " plus the status digit, the comma and the opening
                        ' quote, so the cut starts at the payload. A status of more than one digit
                        ' would move the cut.
                        intCurr = response.IndexOf("+CUSD: ")
                        sValue1 = response.Substring(intCurr + 10, response.Length - intCurr - 10).Trim().Trim("o").Trim(vbCrLf).Trim(vbCr).Trim()
                        ' The payload ends at the first comma. If no comma is left, Substring gets
                        ' a length of -1 and raises, and On Error sends control to Err_.
                        intCurr = sValue1.IndexOf(",")
                        psDe_ = sValue1.Substring(0, intCurr).Trim().Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                        psDe_ = psDe_.Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                        ' Payloads of three characters or fewer are ignored.
                        If psDe_.Length > 3 Then
                            ' A payload that starts with "0" is turned into bytes by
                            ' StrToByteArray and read as big-endian UTF-16. Any other payload goes
                            ' to Decode7Bit.
                            If psDe_.Substring(0, 1) = "0" Then
                                HexedAr1 = StrToByteArray(psDe_)
                                strReply = System.Text.Encoding.BigEndianUnicode.GetString(HexedAr1)
                            Else
                                strReply = Decode7Bit(psDe_)
                            End If
                            ' Each decoded reply goes to OutBoxDrop before the phrase checks, so
                            ' replies that match nothing still show up.
                            OutBoxDrop(Exxc, strReply)
                            ' The two PIN-rejection checks differ only in a period. Dropping the
                            ' first letter here lets this check match inside the longer text.
                            If strReply.Contains("لرقم السري غير صحيح. برجاء اعادة المحاولة") Then
                                DisablePortdonnt(Exxc)
                                Application.DoEvents()
                                Exit For
                            End If
                            ' The PIN prompt is answered with txtPass.Text, and the loop keeps
                            ' reading for the next reply.
                            If strReply.Contains("ادخل الرقم السري باللغة الانجليزية") Then
                                arrStrServe1 = "" & txtPass.Text & ""
                                psEn_ = GetCommandCode(arrStrServe1)
                                selCurrentPort.WriteLine(psEn_ & vbCr)
                                Threading.Thread.Sleep(500)
                                Application.DoEvents()
                            End If
                            ' On success, Ech is cleared and a line is added to txtInfx. Nothing
                            ' is recorded and the port is not disabled.
                            If strReply.Contains("تم شحن") Then
                                Threading.Thread.Sleep(500)
                                Ech.Checked = False
                                txtInfx.Text = txtInfx.Text & vbCrLf & "تم شحن بنجاح"
                                Exit For
                            End If
                            ' A reply containing "لا يمكن" closes the menu with "9" and ends the
                            ' pass without a resend.
                            If strReply.Contains("لا يمكن") Then
                                arrStrServe1 = "9"
                                psEn_ = GetCommandCode(arrStrServe1)
                                selCurrentPort.WriteLine(psEn_ & vbCr)
                                Threading.Thread.Sleep(500)
                                Exit For
                            End If
                            If strReply.Contains("الرقم السري غير صحيح برجاء اعادة المحاولة") Then
                                DisablePortdonnt(Exxc)
                                Application.DoEvents()
                                Exit For
                            End If
                        End If
                    End If
                    ' These raw-hex checks also run on a +CUSD read already handled above, so one
                    ' read can set off both a decoded answer and a raw-hex answer. A match here is
                    ' answered with "1".
                    If response.Contains("0031003A064406270633062A062E062F062706450020003") Then
                        arrStrServe1 = "1"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                    End If

                    ' This raw-hex fragment is answered with the PIN from txtPass.
                    If response.Contains("0633064A062A06450020062E06350645002006450628064406") Then
                        arrStrServe1 = "" & txtPass.Text & ""
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                    End If
                    ' This fragment is handled the same way as the decoded success.
                    If response.Contains("062A064500200634062D06460020063106") Then
                        Threading.Thread.Sleep(500)
                        Ech.Checked = False
                        txtInfx.Text = txtInfx.Text & vbCrLf & "تم شحن بنجاح"
                        Application.DoEvents()
                        Exit For
                    End If
                    ' A busy or error reply, such as "+CUSD: 5" or "ERROR", waits 500 ms and
                    ' resends from Again_. That starts a new pass with a fresh read count, up to
                    ' the iWait cap.
                    If response.Contains("+CUSD: 5") Or response.Contains("ERROR") Or response.Contains("unknown") Or response.Contains("retry operation") Or response.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                        GoTo Again_
                    End If
                End If
                Application.DoEvents()
            Next

        End If

' Err_ is reached both by falling out of the loop and through On Error. Closing and disposing here
' frees the port for the next call.
Err_:


        selCurrentPort.Close()
        selCurrentPort.Dispose()
        selCurrentPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Sends a top-up of EEs to Etransnumberto, or to the modem's own line when chkChargeOnSame is
    ''' checked. Each decoded or raw-hex success is recorded through AddToRemoteDB_TOPUP before the
    ''' port is disabled. A quiet line resends the request only while iWait is 2 or less, and
    ''' error-like replies end the pass with no resend.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftNormal(Exxc As Label, EEs As Integer, Etransnumberto As String)

        On Error GoTo Err_

        Dim psEn_, response, psDe_, sValue1 As String
        Dim HexedAr1 As Byte()
        Dim arrStrServe1 As String
        Dim Count2 As Integer
        Dim selCurrentPort As New System.IO.Ports.SerialPort()
        selCurrentPort.PortName = Exxc.Text
        If Not selCurrentPort.IsOpen Then
            selCurrentPort.Open()
        End If

        AutoRes = 0

        arrStrServe1 = "9"
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1300)
        response = selCurrentPort.ReadExisting()
        Dim sP1 As String
        Dim sP2 As String
        Dim sP3 As String
        Dim sP4 As String
        Dim intCurr As Integer
        Dim iWait As Integer = 0
Again_:
        iWait = iWait + 1
        ' When chkChargeOnSame is checked, the *7000*0* form is used, which carries only the
        ' amount. Etransnumberto is then left out of the request but is still passed to
        ' AddToRemoteDB_TOPUP on success.
        If chkChargeOnSame.Checked = False Then
            arrStrServe1 = "*7000*3*" & Etransnumberto & "*" & EEs & "#"
        Else
            arrStrServe1 = "*7000*0*" & EEs & "#"
        End If
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1000)
        Application.DoEvents()
' Loop_ starts reading again without resending the request: it resets the quiet-line slots and the
' read count. It is reached only after "1" is sent in answer to a "لاستخدام" reply.
Loop_:
        lblProgress.Text = "TopUp " & GetNumberByPort(Exxc.Text) & "(" & iWait & ")"
        Application.DoEvents()
        Application.DoEvents()
        sP1 = "#"
        sP2 = "#"
        sP3 = "#"
        sP4 = "#"
        ' Eight reads 700 ms apart make up each pass.
        For Count2 = 0 To 7
            Threading.Thread.Sleep(700)
            response = selCurrentPort.ReadExisting()
            If Val(txt205.Text) = 205 And Len(response) >= 2 Then
                txtInfo.Text = response & vbCrLf & txtInfo.Text
            End If
            If response = "" Then
                ' After five empty reads in a row, the request is resent from Again_ while iWait
                ' is 1 or 2, so the request goes out at most three times. On the third pass the
                ' loop just ends.
                If response = "" And sP1 = "" And sP2 = "" And sP3 = "" And sP4 = "" Then
                    Application.DoEvents()
                    If iWait <= 2 Then
                        Threading.Thread.Sleep(1000)
                        GoTo Again_
                    Else
                        Exit For
                    End If
                Else
                    sP4 = sP3
                    sP3 = sP2
                    sP2 = sP1
                    sP1 = response
                End If
            Else
                sP1 = "#"
                sP2 = "#"
                sP3 = "#"
                sP4 = "#"
            End If
            If response.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") Or response.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                DisablePortdonnt(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                Exit For
            End If
            If response.Contains("+CUSD: ") Then
                ' A reply split across reads is joined with the following reads, using up the
                ' remaining reads of this pass, until the comma after the payload arrives.
                Do While UssdReplyCut(response) And Count2 < 7
                    Count2 = Count2 + 1
                    Threading.Thread.Sleep(700)
                    response = response & selCurrentPort.ReadExisting()
                Loop
                ' The reply is parsed as in the first method: the payload starts 10 characters
                ' after "+CUSD: " and ends at the next comma.
                sValue1 = response
                intCurr = response.IndexOf("+CUSD: ")
                sValue1 = response.Substring(intCurr + 10, response.Length - intCurr - 10).Trim().Trim("o").Trim(vbCrLf).Trim(vbCr).Trim()
                intCurr = sValue1.IndexOf(",")
                psDe_ = sValue1.Substring(0, intCurr).Trim().Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                psDe_ = psDe_.Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                If psDe_.Length > 3 Then
                    If psDe_.Substring(0, 1) = "0" Then
                        HexedAr1 = StrToByteArray(psDe_)
                        arrStrServe1 = System.Text.Encoding.BigEndianUnicode.GetString(HexedAr1)
                    Else
                        arrStrServe1 = Decode7Bit(psDe_)
                    End If
                    OutBoxDrop(Exxc, arrStrServe1)
                    ' A PIN rejection, or the PIN prompt for confirming the deduction, closes the
                    ' menu with "9" and marks the port with DisablePortdonnt. In this method,
                    ' txtPass is sent only in answer to the raw-hex prompt below.
                    If arrStrServe1.Contains("لرقم السري غير صحيح. برجاء اعادة المحاولة") Or arrStrServe1.Contains("ادخل الرقم السري باللغة الانجليزية لتأكيد خصم") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        Exit For
                    ElseIf arrStrServe1.Contains("لاستخدام") Then
                        arrStrServe1 = "1"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        GoTo Loop_
                    ElseIf arrStrServe1.Contains("تم شحن") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEs)
                        Threading.Thread.Sleep(500)
                        DisablePort(Exxc)
                        Exit For
                    ElseIf arrStrServe1.Contains("لا يمكن") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Exit For
                    End If
                End If
            End If
            ''Commands
            If response.Contains("0031003A064406270633062A062E062F062706450020003") Then
                ' These raw-hex checks run on every read, including a +CUSD read that the decoded
                ' chain already handled without ending the pass.
                arrStrServe1 = "1"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If

            If response.Contains("0633064A062A06450020062E06350645002006450628064406") Then
                arrStrServe1 = "" & txtPass.Text & ""
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If
            ' The raw-hex success is recorded the same way as the decoded one, and a fixed Arabic
            ' notice is also posted to OutBoxDrop.
            If response.Contains("062A064500200634062D06460020063106") Then
                arrStrServe1 = "9"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                AddToRemoteDB_TOPUP(GetNumberByPort(Exxc.Text), Etransnumberto, EEs)
                OutBoxDrop(Exxc, "تم التحويل بنجاح")
                DisablePort(Exxc)
                Application.DoEvents()
                Exit For
            End If
            ' Unlike the first method, an error-like reply ends the pass here with no resend.
            If response.Contains("+CUSD: 5") Or response.Contains("ERROR") Or response.Contains("unknown") Or response.Contains("retry operation") Or response.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                Exit For
            End If
            Application.DoEvents()
        Next

' Reached both after the loop and through On Error, so the port is closed on every exit.
Err_:


        selCurrentPort.Close()
        selCurrentPort.Dispose()
        selCurrentPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Sends a top-up of EEs to the modem's own line. A decoded success closes the menu with "9" and
    ''' counts the top-up in the line's lblChargeDoneN. The port is disabled only when success is
    ''' matched in raw hex, and no record is written.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftTosame(Exxc As Label, EEs As Integer)

        On Error GoTo Err_

        Dim psEn_, response, psDe_, sValue1, strReply As String
        Dim HexedAr1 As Byte()
        Dim arrStrServe1 As String
        Dim Count2 As Integer
        Dim selCurrentPort As New System.IO.Ports.SerialPort()
        selCurrentPort.PortName = Exxc.Text
        If Not selCurrentPort.IsOpen Then
            selCurrentPort.Open()
        End If

        AutoRes = 0

        arrStrServe1 = "9"
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1300)
        response = selCurrentPort.ReadExisting()
        Dim sP1 As String
        Dim sP2 As String
        Dim sP3 As String
        Dim sP4 As String
        Dim intCurr As Integer
        Dim iWait As Integer = 0
Again_:
        iWait = iWait + 1
        ' The own-line form is always used here; chkChargeOnSame is not checked.
        arrStrServe1 = "*7000*0*" & EEs & "#"
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1000)
        Application.DoEvents()
        ' The pass number shows how many times the request has been sent.
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & iWait & ")"
        Application.DoEvents()
        Application.DoEvents()
        sP1 = "#"
        sP2 = "#"
        sP3 = "#"
        sP4 = "#"
        For Count2 = 0 To 7
            Threading.Thread.Sleep(700)
            response = selCurrentPort.ReadExisting()
            If Val(txt205.Text) = 205 And Len(response) >= 2 Then
                txtInfo.Text = response & vbCrLf & txtInfo.Text
            End If
            If response = "" Then
                ' A quiet line is handled as in the normal top-up: five empty reads in a row
                ' resend the request while iWait is 2 or less, and otherwise end the pass.
                If response = "" And sP1 = "" And sP2 = "" And sP3 = "" And sP4 = "" Then
                    Application.DoEvents()
                    If iWait <= 2 Then
                        Threading.Thread.Sleep(1000)
                        GoTo Again_
                    Else
                        Exit For
                    End If
                Else
                    sP4 = sP3
                    sP3 = sP2
                    sP2 = sP1
                    sP1 = response
                End If
            Else
                sP1 = "#"
                sP2 = "#"
                sP3 = "#"
                sP4 = "#"
            End If
            If response.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") Or response.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                DisablePortdonnt(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                Exit For
            End If
            If response.Contains("+CUSD: ") Then
                sValue1 = response
                intCurr = response.IndexOf("+CUSD: ")
                ' The payload starts 10 characters after "+CUSD: " and ends at the next comma. A
                ' reply with no comma left raises and ends at Err_.
                sValue1 = response.Substring(intCurr + 10, response.Length - intCurr - 10).Trim().Trim("o").Trim(vbCrLf).Trim(vbCr).Trim()
                intCurr = sValue1.IndexOf(",")
                psDe_ = sValue1.Substring(0, intCurr).Trim().Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                psDe_ = psDe_.Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                If psDe_.Length > 3 Then
                    If psDe_.Substring(0, 1) = "0" Then
                        HexedAr1 = StrToByteArray(psDe_)
                        strReply = System.Text.Encoding.BigEndianUnicode.GetString(HexedAr1)
                    Else
                        strReply = Decode7Bit(psDe_)
                    End If
                    OutBoxDrop(Exxc, strReply)
                    If strReply.Contains("لرقم السري غير صحيح. برجاء اعادة المحاولة") Then
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        Exit For
                    ElseIf strReply.Contains("تم شحن") Then
                        ' Index 0 is left empty, so a LineOfPort value of 1 to 6 picks
                        ' lblChargeDone1 to lblChargeDone6 directly. A value of 0 or less skips
                        ' the count. A value above 6 raises and ends at Err_ before "9" is sent.
                        Dim done() As Label = {Nothing, lblChargeDone1, lblChargeDone2, lblChargeDone3, lblChargeDone4, lblChargeDone5, lblChargeDone6}
                        ' The count is read with Val and written back, so a label showing "4"
                        ' becomes 5, and a blank label becomes 1.
                        If LineOfPort(Exxc.Text) > 0 Then done(LineOfPort(Exxc.Text)).Text = Val(done(LineOfPort(Exxc.Text)).Text) + 1
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Exit For
                    ElseIf strReply.Contains("لا يمكن") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Exit For
                    ElseIf strReply.Contains("ادخل الرقم السري باللغة") Then
                        arrStrServe1 = "" & txtPass.Text & ""
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Application.DoEvents()
                    End If
                    ' This check sits outside the ElseIf chain, so it is tested even after the PIN
                    ' has just been sent for this reply.
                    If strReply.Contains("الرقم السري غير صحيح برجاء اعادة المحاولة") Then
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        Exit For
                    End If
                End If
            End If
            ''Commands
            If response.Contains("0031003A064406270633062A062E062F062706450020003") Then
                ' The raw-hex checks run on every read, including one the decoded chain already
                ' answered.
                arrStrServe1 = "1"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If
            If response.Contains("0633064A062A06450020062E06350645002006450628064406") Then
                arrStrServe1 = "" & txtPass.Text & ""
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If
            ' This raw-hex success disables the port with DisablePort but does not update the
            ' lblChargeDone count.
            If response.Contains("062A064500200634062D06460020063106") Then
                arrStrServe1 = "9"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                DisablePort(Exxc)
                Application.DoEvents()
                Exit For
            End If
            ' An error-like reply ends the pass without resending the request.
            If response.Contains("+CUSD: 5") Or response.Contains("ERROR") Or response.Contains("unknown") Or response.Contains("retry operation") Or response.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                Exit For
            End If
            Application.DoEvents()
        Next

Err_:


        selCurrentPort.Close()
        selCurrentPort.Dispose()
        selCurrentPort = Nothing
        Application.DoEvents()

    End Sub
    ''' <summary>
    ''' Tops up the amount named in the network's reply. It first requests 200, then reads the
    ''' amount out of a reply containing "ج من الكاش باك". If the two amounts match it confirms with
    ''' "1"; otherwise it cancels the session and resends with the read amount. The target follows
    ''' chkChargeOnSame, and success disables the port without writing any record.
    ''' </summary>
    Private Sub SetUssdOrderVcashTraVXPVaryGiftAll(Exxc As Label, Etransnumberto As String)

        On Error GoTo Err_

        Dim psEn_, response, psDe_, sValue1 As String
        Dim HexedAr1 As Byte()
        Dim arrStrServe1 As String
        Dim Count2 As Integer, currGift As Integer
        Dim selCurrentPort As New System.IO.Ports.SerialPort()
        selCurrentPort.PortName = Exxc.Text
        If Not selCurrentPort.IsOpen Then
            selCurrentPort.Open()
        End If


        AutoRes = 0


        ' currGift holds the amount read from the latest offer reply.
        currGift = 0

        Dim sP1 As String
        Dim sP2 As String
        Dim sP3 As String
        Dim sP4 As String

        Dim intCurr As Integer, intGift As Integer
        ' EEs starts at 200 and is replaced by the amount read from the reply whenever the two
        ' differ.
        Dim EEs As Integer = 200
        arrStrServe1 = "9"
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)
        Threading.Thread.Sleep(1300)
        response = selCurrentPort.ReadExisting()

        Dim iWait As Integer = 0
' Again_ is also reached after a cancelled offer, and each entry adds one to iWait, which limits
' only the quiet-line resend.
Again_:
        iWait = iWait + 1
        If chkChargeOnSame.Checked = False Then
            arrStrServe1 = "*7000*3*" & Etransnumberto & "*" & EEs & "#"
        Else
            arrStrServe1 = "*7000*0*" & EEs & "#"
        End If
        psEn_ = GetCommandCode(arrStrServe1)
        selCurrentPort.WriteLine(psEn_ & vbCr)

        Threading.Thread.Sleep(1000)
        Application.DoEvents()
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & iWait & ")"
        Application.DoEvents()
        Application.DoEvents()
        sP1 = "#"
        sP2 = "#"
        sP3 = "#"
        sP4 = "#"

        For Count2 = 0 To 7
            Threading.Thread.Sleep(700)
            response = selCurrentPort.ReadExisting()
            ' Typing 205 into txt205 puts each raw read in front of txtInfo.
            If Val(txt205.Text) = 205 And Len(response) >= 2 Then
                txtInfo.Text = response & vbCrLf & txtInfo.Text
            End If
            If response = "" Then
                ' Five empty reads in a row resend the request while iWait is 2 or less, and
                ' otherwise end the pass.
                If response = "" And sP1 = "" And sP2 = "" And sP3 = "" And sP4 = "" Then
                    Application.DoEvents()
                    If iWait <= 2 Then
                        Threading.Thread.Sleep(1000)
                        GoTo Again_
                    Else
                        Exit For
                    End If
                Else
                    sP4 = sP3
                    sP3 = sP2
                    sP2 = sP1
                    sP1 = response
                End If
            Else
                sP1 = "#"
                sP2 = "#"
                sP3 = "#"
                sP4 = "#"
            End If
            If response.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") Or response.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                DisablePortdonnt(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                Exit For
            End If
            If response.Contains("+CUSD: ") Then
                sValue1 = response
                intCurr = response.IndexOf("+CUSD: ")
                ' The payload starts 10 characters after "+CUSD: " and ends at the next comma. A
                ' reply with no comma left raises and ends at Err_.
                sValue1 = response.Substring(intCurr + 10, response.Length - intCurr - 10).Trim().Trim("o").Trim(vbCrLf).Trim(vbCr).Trim()
                intCurr = sValue1.IndexOf(",")
                psDe_ = sValue1.Substring(0, intCurr).Trim().Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                psDe_ = psDe_.Trim(ControlChars.Quote).Trim(",").Trim(ControlChars.Quote)
                If psDe_.Length > 3 Then
                    If psDe_.Substring(0, 1) = "0" Then
                        HexedAr1 = StrToByteArray(psDe_)
                        arrStrServe1 = System.Text.Encoding.BigEndianUnicode.GetString(HexedAr1)
                    Else
                        arrStrServe1 = Decode7Bit(psDe_)
                    End If
                    OutBoxDrop(Exxc, arrStrServe1)
                    If arrStrServe1.Contains("ج من الكاش باك") Then
                        ' The amount sits between "تخدام" and "ج من الك". The cut starts 6
                        ' characters after the start of "تخدام" (its 5 letters plus one more) and
                        ' stops one character before "ج". With "تخدام" at index 10 and "ج" at 21,
                        ' the cut runs from 16 to 19, a length of 21-10-7 = 4. Val then reads the
                        ' leading number, giving 0 if there is none.
                        intGift = arrStrServe1.IndexOf("ج من الك")
                        intCurr = arrStrServe1.IndexOf("تخدام")
                        currGift = Val(arrStrServe1.Substring(intCurr + 6, intGift - intCurr - 7).Trim(ControlChars.Quote))

                        ' A matching amount is confirmed with "1". Continue For skips the rest of
                        ' the checks for this read, so the raw-hex handlers below never see it.
                        If currGift = EEs Then
                            arrStrServe1 = "1"
                            psEn_ = GetCommandCode(arrStrServe1)
                            selCurrentPort.WriteLine(psEn_ & vbCr)
                            Threading.Thread.Sleep(500)
                            Application.DoEvents()
                            Continue For
                        Else
                            ' For a different amount, that amount becomes the new request.
                            ' AT+CUSD=2 cancels the open USSD session, its reply is read and
                            ' thrown away, and Again_ sends the request again with the amount
                            ' taken from the reply.
                            EEs = currGift
                            selCurrentPort.WriteLine("AT+CUSD=2" & vbCr)
                            Threading.Thread.Sleep(1000)
                            response = selCurrentPort.ReadExisting()
                            Threading.Thread.Sleep(500)
                            GoTo Again_
                        End If
                    ElseIf arrStrServe1.Contains("لرقم السري غير صحيح. برجاء اعادة المحاولة") Or arrStrServe1.Contains("ادخل الرقم السري باللغة الانجليزية لتأكيد خصم") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        Exit For
                    ElseIf arrStrServe1.Contains("تم شحن") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        DisablePort(Exxc)
                        Exit For
                    ElseIf arrStrServe1.Contains("لا يمكن") Then
                        arrStrServe1 = "9"
                        psEn_ = GetCommandCode(arrStrServe1)
                        selCurrentPort.WriteLine(psEn_ & vbCr)
                        Threading.Thread.Sleep(500)
                        Exit For
                    ElseIf arrStrServe1.Contains("الرقم السري غير صحيح برجاء اعادة المحاولة") Then
                        DisablePortdonnt(Exxc)
                        Application.DoEvents()
                        Exit For
                    End If
                End If
            End If
            ''Commands
            If response.Contains("0031003A064406270633062A062E062F062706450020003") Then
                arrStrServe1 = "1"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If

            If response.Contains("0633064A062A06450020062E06350645002006450628064406") Then
                arrStrServe1 = "" & txtPass.Text & ""
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)
                Application.DoEvents()
            End If
            ' The raw-hex success disables the port in the same way as the decoded one, again with
            ' no record.
            If response.Contains("062A064500200634062D06460020063106") Then
                arrStrServe1 = "9"
                psEn_ = GetCommandCode(arrStrServe1)
                selCurrentPort.WriteLine(psEn_ & vbCr)
                Threading.Thread.Sleep(500)

                DisablePort(Exxc)
                Application.DoEvents()
                Exit For
            End If
            ' An error-like reply ends the pass without resending the request.
            If response.Contains("+CUSD: 5") Or response.Contains("ERROR") Or response.Contains("unknown") Or response.Contains("retry operation") Or response.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                Exit For
            End If
            Application.DoEvents()
        Next

' Reached both after the loop and through On Error, so the port is closed and disposed on every
' exit.
Err_:


        selCurrentPort.Close()
        selCurrentPort.Dispose()
        selCurrentPort = Nothing
        Application.DoEvents()

    End Sub

End Class
