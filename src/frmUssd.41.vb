Imports System.Threading
Imports System.Text
Imports System.Management
Imports System.IO.Ports

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTayerValue As System.Windows.Forms.TextBox

    Private Sub btnTayerPullAllBals_Click(sender As Object, e As System.EventArgs) Handles btnTayerPullAllBals.Click, btnTayerPullAllBalsMony.Click
        Dim yy As Integer
        yy = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' Only the trimmed length is checked (exactly 11), not that the characters are digits.
        If txtTayerNextMain.Text.Trim.Length <> 11 Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If

        ' The password must be exactly 4 characters after trimming.
        If txtTayerPass.Text.Trim.Length <> 4 Then
            MsgBox("ادخل باسورد الطاير")
            txtTayerPass.Focus()
            Exit Sub
        End If

        ' Balances are read first so each transfer below uses the fresh lblBal figure. Val of "#"
        ' or "E" is 0, which fails the >= 1 check, so that line is skipped.
        Call btnTayerGetBal_Click(sender, e)
        Call btnSA_Click(sender, e)
        DisableCntl()
        lblProgress.BackColor = Color.Red

        Do
            yy = yy + 1

            If chkStop.Checked Then Exit Do

            lblProgress.Text = "سحب طاير "

            If chkCh1.Checked And Val(lblBal1.Text) >= 1 Then
                If yy = 6 Or yy = 15 Then ResetUssdCode(lblPort1)

                Call ApplyUssdCodeTayer_Mex(lblPort1, txtTayerNextMain.Text, chkCh2, 1, Val(lblBal1.Text))
                Application.DoEvents()
            End If
            Application.DoEvents()

            If chkStop.Checked Then Exit Do

            If chkCh2.Checked And Val(lblBal2.Text) >= 1 Then
                If yy = 5 Or yy = 15 Then ResetUssdCode(lblPort2)
                Call ApplyUssdCodeTayer_Mex(lblPort2, txtTayerNextMain.Text, chkCh3, 1, Val(lblBal2.Text))
                Application.DoEvents()
            End If

            Application.DoEvents()

            If chkStop.Checked Then Exit Do

            If chkCh3.Checked And Val(lblBal3.Text) >= 1 Then
                If yy = 5 Or yy = 15 Then ResetUssdCode(lblPort3)
                Call ApplyUssdCodeTayer_Mex(lblPort3, txtTayerNextMain.Text, chkCh4, 1, Val(lblBal3.Text))
                Application.DoEvents()
            End If

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do

            If chkStop.Checked Then Exit Do
            Application.DoEvents()

            If chkCh4.Checked And Val(lblBal4.Text) >= 1 Then
                If yy = 5 Or yy = 15 Then ResetUssdCode(lblPort4)
                Call ApplyUssdCodeTayer_Mex(lblPort4, txtTayerNextMain.Text, chkCh5, 1, Val(lblBal4.Text))
                Application.DoEvents()
            End If

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do

            If chkStop.Checked Then Exit Do
            Application.DoEvents()

            If chkCh5.Checked And Val(lblBal5.Text) >= 1 Then
                If yy = 5 Or yy = 15 Then ResetUssdCode(lblPort5)
                Call ApplyUssdCodeTayer_Mex(lblPort5, txtTayerNextMain.Text, chkCh6, 1, Val(lblBal5.Text))
                Application.DoEvents()
            End If

            If chkCh6.Checked And Val(lblBal6.Text) >= 1 Then
                If yy = 8 Or yy = 12 Or yy = 15 Then ResetUssdCode(lblPort6)
                Call ApplyUssdCodeTayer_Mex(lblPort6, txtTayerNextMain.Text, cknull, 1, Val(lblBal6.Text))
                Application.DoEvents()
            End If

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            ' The sweep is capped at 61 passes.
            If yy > 60 Then Exit Do

        Loop

        Application.DoEvents()
        If chbeep.Checked Then
            EEmosemove = False
            ' The beep continues until EEmosemove becomes True. Nothing in this method sets it,
            ' and DoEvents keeps the form responsive meanwhile.
            While EEmosemove = False
                Beep()
                Application.DoEvents()

            End While
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnTayerGetBal_Click(sender As Object, e As System.EventArgs) Handles btnTayerGetBal.Click


        Dim yy As Integer
        yy = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If txtTayerPass.Text.Trim.Length <> 4 Then
            MsgBox("ادخل باسورد الطاير")
            txtTayerPass.Focus()
            Exit Sub
        End If


        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "الاستعلام رصيد الطاير"
        DisableCntl()

        ReSetUssdOrder()
        ' "#" marks a line as waiting. GetBalTayerX leaves "#" when nothing is parsed, "E" on a
        ' known failure, or else the number.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked Then lblBal1.Text = "#"
        If lblNum2.Text.Trim <> "" And chkCh2.Checked Then lblBal2.Text = "#"
        If lblNum3.Text.Trim <> "" And chkCh3.Checked Then lblBal3.Text = "#"
        If lblNum4.Text.Trim <> "" And chkCh4.Checked Then lblBal4.Text = "#"
        If lblNum5.Text.Trim <> "" And chkCh5.Checked Then lblBal5.Text = "#"
        If lblNum6.Text.Trim <> "" And chkCh6.Checked Then lblBal6.Text = "#"

        Do

            yy = yy + 1

            Application.DoEvents()
            ' The loop ends only when every channel box is cleared, or after 26 passes.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Exit Do
            Else

                ' Every request goes out before any reply is read. A port that stays silent in the
                ' read pass gets the code again from GetBalTayerX.
                If lblNum1.Text.Trim <> "" And chkCh1.Checked Then GetBalTayer(lblPort1)
                If lblNum2.Text.Trim <> "" And chkCh2.Checked Then GetBalTayer(lblPort2)
                If lblNum3.Text.Trim <> "" And chkCh3.Checked Then GetBalTayer(lblPort3)
                If lblNum4.Text.Trim <> "" And chkCh4.Checked Then GetBalTayer(lblPort4)
                If lblNum5.Text.Trim <> "" And chkCh5.Checked Then GetBalTayer(lblPort5)
                If lblNum6.Text.Trim <> "" And chkCh6.Checked Then GetBalTayer(lblPort6)


                If lblNum1.Text.Trim <> "" And chkCh1.Checked Then lblBal1.Text = GetBalTayerX(lblPort1)
                If lblNum2.Text.Trim <> "" And chkCh2.Checked Then lblBal2.Text = GetBalTayerX(lblPort2)
                If lblNum3.Text.Trim <> "" And chkCh3.Checked Then lblBal3.Text = GetBalTayerX(lblPort3)
                If lblNum4.Text.Trim <> "" And chkCh4.Checked Then lblBal4.Text = GetBalTayerX(lblPort4)
                If lblNum5.Text.Trim <> "" And chkCh5.Checked Then lblBal5.Text = GetBalTayerX(lblPort5)
                If lblNum6.Text.Trim <> "" And chkCh6.Checked Then lblBal6.Text = GetBalTayerX(lblPort6)
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
                Application.DoEvents()
                Call btnUssdReset_Click(sender, e)
                Application.DoEvents()
                If yy > 25 Then Exit Do
            End If
        Loop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub GetBalTayer(ByVal Exxc As Label)
        On Error GoTo L0
        Dim CommnadCodX As String
        Dim CC As String
        Dim ocomPort As New SerialPort
        ocomPort.PortName = Exxc.Text
        If ocomPort.IsOpen = False Then ocomPort.Open()
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Threading.Thread.Sleep(500)
        ' AT+CUSD=0 goes out with a 500 ms gap before the balance code. This method only sends,
        ' and GetBalTayerX reads the reply later.
        CommnadCodX = "AT+CUSD=0"
        ocomPort.WriteLine(CommnadCodX & vbCr)
        Threading.Thread.Sleep(500)
        CC = "*666*6*" & txtTayerPass.Text & "#"
        CommnadCodX = GetCommandCode(CC)
        ocomPort.WriteLine(CommnadCodX & vbCr)
        Threading.Thread.Sleep(250)
        Application.DoEvents()
L0:
        ocomPort.Close()
        ocomPort.Dispose()
        ocomPort = Nothing
        Application.DoEvents()
    End Sub


    Private Function GetBalTayerX(ByVal Exxc As Label) As String
        On Error GoTo L1

        Dim CommnadCodX As String
        Dim CC As String
        Dim RedData As String
        Dim ocomPort As New SerialPort
        Dim SResultt As String
        Dim ResSt As String
        Dim BalSt1 As String
        Dim BalSt As String
        Dim ByteArr As Byte()
        Dim ocXXO As Integer
        ocomPort.PortName = Exxc.Text
        If ocomPort.IsOpen = False Then ocomPort.Open()
        SResultt = "#"
        BalSt = "#"
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        Dim xTLine1 As String
        Dim xTLine2 As String
        Dim xTLine3 As String
        Dim xTLine4 As String
        xTLine1 = "#"
        xTLine2 = "#"
        xTLine3 = "#"
        xTLine4 = "#"
        Application.DoEvents()

        Dim xiix As Double
        xiix = 0
        Do
            Thread.Sleep(500)
            RedData = ocomPort.ReadExisting()

            ' When txt205 holds 205, raw modem output is put at the top of txtInfo.
            If Val(txt205.Text) = 205 And Len(RedData) >= 2 Then txtInfo.Text = RedData & vbCrLf & txtInfo.Text

            If RedData.Contains("+CUSD:") Then
                ocXXO = RedData.IndexOf("+CUSD:")
                ' "+CUSD:" is 6 characters, so +9 skips the space, status digit and comma. The cut
                ' starts at the payload's opening quote.
                RedData = RedData.Substring(ocXXO + 9, RedData.Length - ocXXO - 9).Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
                ocXXO = RedData.IndexOf(",")
                ' If no comma is found, IndexOf gives -1 and Substring raises an error. On Error
                ' jumps to L1 and the function returns "#".
                ResSt = RedData.Substring(0, ocXXO).Trim().Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                ResSt = ResSt.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                If ResSt.Length > 3 Then
                    If ResSt.Substring(0, 1) = "0" Then
                        ByteArr = StrToByteArray(ResSt)
                        BalSt1 = System.Text.Encoding.BigEndianUnicode.GetString(ByteArr)
                    Else
                        BalSt1 = Decode7Bit(ResSt)
                    End If
                    OutBoxDrop(Exxc, BalSt1)
                    If BalSt1.Contains("he Balance Is") Then

                        If BalSt1.Contains("Balance Is") Then
                            ocXXO = BalSt1.IndexOf("Is")
                            ' Val reads only the leading number after "Is ", so "Is 150.5 ..."
                            ' gives 150.5.
                            BalSt = Val(BalSt1.Substring(ocXXO + 3, BalSt1.Length - (ocXXO + 3)).Trim(Chr(34)))
                            DisablePort(Exxc)
                            Exit Do
                        End If
                    End If
                    ' Known failure replies return "E". Val("E") is 0, so a sweep skips that line.
                    If BalSt1.Contains("لا يوجد عمليات") Or
               BalSt1.Contains("User Authentication Failed") Or
               BalSt1.Contains("غير متاح حاليا") Or
               BalSt1.Contains("The system is unavailable") Then
                        BalSt = "E"
                        DisablePort(Exxc)
                        Exit Do
                    End If

                End If
            End If

L0:
            If RedData = "" Then
                ' Same silence rule as the transfer: five empty reads in a row resend the balance
                ' code and then wait 2 s.
                If RedData = "" And xTLine1 = "" And xTLine2 = "" And xTLine3 = "" And xTLine4 = "" Then
                    CC = "*666*6*" & txtTayerPass.Text & "#"
                    CommnadCodX = GetCommandCode(CC)
                    ocomPort.WriteLine(CommnadCodX & vbCr)
                    Thread.Sleep(2000)
                    xTLine1 = "#"
                    xTLine2 = "#"
                    xTLine3 = "#"
                    xTLine4 = "#"
                    Application.DoEvents()
                Else
                    xTLine4 = xTLine3
                    xTLine3 = xTLine2
                    xTLine2 = xTLine1
                    xTLine1 = RedData
                End If
            Else
                xTLine1 = "#"
                xTLine2 = "#"
                xTLine3 = "#"
                xTLine4 = "#"
            End If

            If RedData.Contains("retry operation") Then

                CC = "*666*6*" & txtTayerPass.Text & "#"
                CommnadCodX = GetCommandCode(CC)
                ocomPort.WriteLine(CommnadCodX & vbCr)
                Thread.Sleep(2000)
                xTLine1 = "#"
                xTLine2 = "#"
                xTLine3 = "#"
                xTLine4 = "#"
                Application.DoEvents()
            End If
            Application.DoEvents()
            xiix = xiix + 1
            ' The loop stops after 21 reads (about 10 s plus any resend waits). If no balance was
            ' parsed, "#" is returned.
            If xiix > 20 Then Exit Do
        Loop

        SResultt = BalSt

L1:

        ocomPort.Close()


        ocomPort.Dispose()
        ocomPort = Nothing


        Application.DoEvents()

        Return SResultt

    End Function

    Private Sub btnTayerfromMtoN_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles btnTayerfromMtoN.Click
        ' Resume Next lets any error move on to the next statement, so EnableCntl still runs.
        On Error Resume Next
        Dim yy As Integer
        yy = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If txtTayerPass.Text.Trim.Length <> 4 Then
            MsgBox("ادخل باسورد الطاير")
            txtTayerPass.Focus()
            Exit Sub
        End If


        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' Transfers below 5 are refused here, ahead of the under-1 check in
        ' ApplyUssdCodeTayer_Mex.
        If Val(txtTayerValue.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If

        If lblTayerMain.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى")
            Exit Sub
        End If

        If txtTayerNextMain.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى التالى")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red

        DisableCntl()

        ClearCadsLocs()
        ArrangTayerlines()
        chkCh1.Checked = True
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False
        Do
            yy = yy + 1

            If chkStop.Checked Then Exit Do

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do

            lblProgress.Text = "تحويل طاير "
            Call ApplyUssdCodeTayer_Mex(lblPort1, txtTayerNextMain.Text.Trim, chkCh1, 0, Val(txtTayerValue.Text))
            Application.DoEvents()
            ' The transfer is tried at most 26 times.
            If yy > 25 Then Exit Do

        Loop
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub ApplyUssdCodeTayer_Mex(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal ExxcArd As CheckBox, ByVal EEFlage As Integer, ByVal VAlueToTransfer As Double)
        On Error GoTo L3

        ' A port label shown in white is skipped before any port is opened, so a line already
        ' handled in this run is not sent to again.
        If Exxc.ForeColor = Color.White Then Exit Sub
        Dim CC As String
        Dim CommnadCodX As String
        Dim ResSt As String
        Dim BalSt As String
        Dim ocomPort As New SerialPort
        ocomPort.PortName = Exxc.Text
        If ocomPort.IsOpen = False Then ocomPort.Open()
        Dim RedData As String
        Dim xTLine1 As String
        Dim xTLine2 As String
        Dim xTLine3 As String
        Dim xTLine4 As String
        Dim ByteArr As Byte()
        Dim ocXXO As Integer
        Dim SResultt As String

        ' Amounts below 1 are refused here and chkStop is set, which also ends the caller's loop
        ' on its next check.
        If VAlueToTransfer < 1 Then
            OutBoxDrop(Exxc, "لا يمكن تحويل قيمة اقل من 1")
            Application.DoEvents()
            chkStop.Checked = True
            GoTo L3
        End If
        lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text)
        Application.DoEvents()
        ' Drains whatever is already buffered so an old reply is not read as the answer to this
        ' request.
        RedData = ocomPort.ReadExisting()
        AutoRes = 0
        Dim Xlp1 As Integer
        Xlp1 = 0
ReSendAgin:
        Do
            Xlp1 = Xlp1 + 1

            ' The amount is written in the invariant culture, so 50 gives
            ' "*666*2*<number>*50*<pass>#" and 12.5 is sent as "12.5".
            CC = "*666*2*" & UssdCommand & "*" & VAlueToTransfer.ToString(Globalization.CultureInfo.InvariantCulture) & "*" & txtTayerPass.Text.Trim & "#"
            CommnadCodX = GetCommandCode(CC)
            ' WriteLine adds SerialPort.NewLine after the explicit vbCr, so each command goes out
            ' ending in CR then the newline.
            ocomPort.WriteLine(CommnadCodX & vbCr)
            Thread.Sleep(500)

            Application.DoEvents()

            lblProgress.Text = "Send " & GetNumberByPort(Exxc.Text) & "(" & Xlp1 & ")"
RedDataLop:
            Application.DoEvents()
            xTLine1 = "#"
            xTLine2 = "#"
            xTLine3 = "#"
            xTLine4 = "#"
            Dim CntLop As Integer
            CntLop = 0
            Do
                Thread.Sleep(500)
                RedData = ocomPort.ReadExisting()
                If Val(txt205.Text) = 205 And Len(RedData) >= 2 Then txtInfo.Text = RedData & vbCrLf & txtInfo.Text

                ' A "+CUSD: 1," reply is a menu that expects more input. The target number is sent
                ' as the answer, and the jump back resets the silence history and the 10-read
                ' budget for the next step.
                If RedData.Contains("+CUSD: 1,") Then
                    CC = UssdCommand
                    CommnadCodX = GetCommandCode(CC)
                    ocomPort.WriteLine(CommnadCodX & vbCr)
                    Thread.Sleep(1000)
                    GoTo RedDataLop
                End If

                If RedData.Contains("+CUSD: ") Then
                    Do While UssdReplyCut(RedData) And CntLop <= 10
                        Thread.Sleep(500)
                        RedData = RedData & ocomPort.ReadExisting()
                        CntLop = CntLop + 1
                    Loop
                    ResSt = RedData
                    ocXXO = RedData.IndexOf("+CUSD: ")
                    ' "+CUSD: " is 7 characters, so +10 skips the status digit and comma. In
                    ' +CUSD: 0,"0054..." the cut starts at the opening quote, and the text up to
                    ' the next comma becomes the hex payload.
                    ResSt = RedData.Substring(ocXXO + 10, RedData.Length - ocXXO - 10).Trim.Trim("o").Trim(vbCr).Trim(vbCr).Trim
                    ocXXO = ResSt.IndexOf(",")
                    SResultt = ResSt.Substring(0, ocXXO).Trim().Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    SResultt = SResultt.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    ' Payloads of 3 characters or less are not decoded. They go straight to the
                    ' error-string check at L2.
                    If SResultt.Length > 3 Then
                        ' A payload starting with "0" is read as UCS-2 hex (big-endian UTF-16).
                        ' Any other payload goes through the 7-bit decoder.
                        If SResultt.Substring(0, 1) = "0" Then
                            ByteArr = StrToByteArray(SResultt)
                            BalSt = System.Text.Encoding.BigEndianUnicode.GetString(ByteArr)
                        Else
                            BalSt = Decode7Bit(SResultt)
                        End If
                        OutBoxDrop(Exxc, BalSt)
                        ' This reply sets chkStop, so every caller loop stops, not just this line.
                        If BalSt.Contains("لا يمكن اتمام طلبكم") Then
                            Application.DoEvents()
                            chkStop.Checked = True
                            Exit Do
                        End If
                        ' On success, mode 0 clears ExxcArd so the single-line transfer loop ends.
                        ' Mode 1 checks ExxcArd, which is the next line's box in a sweep, and
                        ' disables this port.
                        If BalSt.Contains("مت العملية بنجاح") Then
                            If EEFlage = 0 Then
                                ExxcArd.Checked = False
                            Else
                                If EEFlage = 1 Then
                                    ExxcArd.Checked = True
                                    DisablePort(Exxc)
                                End If
                            End If

                            Application.DoEvents()
                            Exit Do
                        End If

                        ' With too little balance, the port is disabled in both modes. In mode 1
                        ' the next line's box is still checked, so the sweep moves on.
                        If BalSt.Contains("لا يوجد رصيد كافى لاجراء العملية") Then
                            If EEFlage = 0 Then
                                DisablePort(Exxc)
                            Else
                                If EEFlage = 1 Then
                                    ExxcArd.Checked = True
                                    DisablePort(Exxc)
                                End If
                            End If
                            Application.DoEvents()
                            Exit Do
                        End If

                        ' The first reply ends only this attempt. The port stays enabled and the
                        ' caller may try again. The incorrect-entry reply also sets chkStop.
                        If BalSt.Contains("لا يمكن إتمام العملية") Or
                        BalSt.Contains("غير صحيح") Then
                            If BalSt.Contains("غير صحيح") Then chkStop.Checked = True
                            Application.DoEvents()
                            Exit Do
                        End If

                        If BalSt.Contains("the maximum allowed amount") Or
BalSt.Contains("لن يمكنك استخدام هذه الخدمة الان") Or
  BalSt.Contains("number is suspended") Then
                            DisablePort(Exxc)
                            Application.DoEvents()
                            Exit Do
                        End If
                    Else
                        GoTo L2
                    End If
                End If

                If RedData = "" Then
                    ' The four-slot history fills with "" one empty read at a time. The fifth
                    ' empty read in a row, about 2.5 s of silence, resends the code while Xlp1 is
                    ' 2 or less, so there are at most three sends.
                    If RedData = "" And xTLine1 = "" And xTLine2 = "" And xTLine3 = "" And xTLine4 = "" Then
                        Application.DoEvents()
                        If Xlp1 <= 2 Then

                            Thread.Sleep(1000)

                            GoTo ReSendAgin
                        Else
                            Exit Do
                        End If
                    End If
                    xTLine4 = xTLine3
                    xTLine3 = xTLine2
                    xTLine2 = xTLine1
                    xTLine1 = RedData
                Else
                    xTLine1 = "#"
                    xTLine2 = "#"
                    xTLine3 = "#"
                    xTLine4 = "#"
                End If
L2:
                If RedData.Contains("+CME ERROR") Or RedData.Contains("+CUSD: 5") Or RedData.Contains("unknown") Or RedData.Contains("retry operation") Then
                    Application.DoEvents()
                    Exit Do
                End If

                Application.DoEvents()

                If chkStop.Checked Then Exit Do
                CntLop = CntLop + 1
                If CntLop > 10 Then
                    Exit Do
                End If
            Loop
            ' The outer loop always ends after one pass of the inner one. Resends happen only
            ' through the GoTo ReSendAgin jump.
            Exit Do
        Loop
' Every exit, including runtime errors caught by On Error, ends here, so the port is closed on
' each call.
L3:
        If Err.Number <> 0 Then OutBoxDrop(Exxc, Err.Description)
        ocomPort.Close()
        ocomPort.Dispose()
        ocomPort = Nothing
        Application.DoEvents()
    End Sub

End Class
