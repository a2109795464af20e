' Drives up to six serial-port modems from this form. It sends USSD codes, decodes the replies and
' collects the card codes it reads into the database. The six numbered slots map one-to-one to
' lblPort1..6, chkCh1..6 and the matching lblONnum/lblONmc/lblONv/txtONorder controls. Each run
' loops over the ticked channels in order. Application.DoEvents keeps the form responsive, so a
' user can tick chkStop or untick channels while a run is in progress. Order numbers typed or
' generated for a slot are written back through UpdateCardData, and a registry-held counter keeps
' generated numbers increasing across runs.
Imports System.IO.Ports
Imports System.Text

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Each slot n has four controls: lblONnum shows "#n", lblONmc the read code, lblONv the value,
    ''' and txtONorder the order number typed or generated for that code.
    ''' </summary>
    Friend WithEvents lblONmc1 As System.Windows.Forms.Label
    Friend WithEvents lblONnum1 As System.Windows.Forms.Label
    Friend WithEvents txtONorder1 As System.Windows.Forms.TextBox
    Friend WithEvents lblONed As System.Windows.Forms.Label
    Friend WithEvents lblONv1 As System.Windows.Forms.Label
    Friend WithEvents lblONnum6 As System.Windows.Forms.Label
    Friend WithEvents txtONorder6 As System.Windows.Forms.TextBox
    Friend WithEvents lblONv6 As System.Windows.Forms.Label
    Friend WithEvents lblONmc6 As System.Windows.Forms.Label
    Friend WithEvents lblONnum5 As System.Windows.Forms.Label
    Friend WithEvents txtONorder5 As System.Windows.Forms.TextBox
    Friend WithEvents lblONv5 As System.Windows.Forms.Label
    Friend WithEvents lblONmc5 As System.Windows.Forms.Label
    Friend WithEvents lblONnum4 As System.Windows.Forms.Label
    Friend WithEvents txtONorder4 As System.Windows.Forms.TextBox
    Friend WithEvents lblONv4 As System.Windows.Forms.Label
    Friend WithEvents lblONmc4 As System.Windows.Forms.Label
    Friend WithEvents lblONnum3 As System.Windows.Forms.Label
    Friend WithEvents txtONorder3 As System.Windows.Forms.TextBox
    Friend WithEvents lblONv3 As System.Windows.Forms.Label
    Friend WithEvents lblONmc3 As System.Windows.Forms.Label
    Friend WithEvents lblONnum2 As System.Windows.Forms.Label
    Friend WithEvents txtONorder2 As System.Windows.Forms.TextBox
    Friend WithEvents lblONv2 As System.Windows.Forms.Label
    Friend WithEvents lblONmc2 As System.Windows.Forms.Label

    ''' <summary>
    ''' The lock panel is hidden by btnLockOK, while btnLockNo ends the program.
    ''' </summary>
    Friend WithEvents gboxLock As System.Windows.Forms.GroupBox

    Private Sub btnOnOut_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnOnOut.Click
        On Error Resume Next
        ' A licence level below 50 stops the run and shows only an error code in the progress
        ' label.
        If MainProgLic < 50 Then
            lblProgress.Text = "Error No 77"
            Exit Sub
        End If

        ' Port 1's label must be filled, which happens once ports have been read. The requested
        ' value must parse above 0 through Val, so empty or non-numeric text is rejected.
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        ElseIf Val(txtOnValue.Text) <= 0 Then
            MsgBox("Incorrect value", MsgBoxStyle.Critical)
            Exit Sub
        End If
        ' Each slot is reset to placeholders. "#" is one character long, so a slot that nothing
        ' fills fails the 16-character test below and is never saved.
        lblONnum1.Text = "#1"
        lblONnum2.Text = "#2"
        lblONnum3.Text = "#3"
        lblONnum4.Text = "#4"
        lblONnum5.Text = "#5"
        lblONnum6.Text = "#6"
        lblONmc1.Text = "#"
        lblONmc2.Text = "#"
        lblONmc3.Text = "#"
        lblONmc4.Text = "#"
        lblONmc5.Text = "#"
        lblONmc6.Text = "#"
        lblONv1.Text = "#"
        lblONv2.Text = "#"
        lblONv3.Text = "#"
        lblONv4.Text = "#"
        lblONv5.Text = "#"
        lblONv6.Text = "#"
        lblONed.Text = "#"


        txtONorder1.Text = ""
        txtONorder2.Text = ""
        txtONorder3.Text = ""
        txtONorder4.Text = ""
        txtONorder5.Text = ""
        txtONorder6.Text = ""

        ' Black undoes the red that lblONmc1_Click applies to codes already copied in an earlier
        ' run.
        lblONmc1.ForeColor = Color.Black
        lblONmc2.ForeColor = Color.Black
        lblONmc3.ForeColor = Color.Black
        lblONmc4.ForeColor = Color.Black
        lblONmc5.ForeColor = Color.Black
        lblONmc6.ForeColor = Color.Black

        txtONorder1.BackColor = Color.White
        txtONorder2.BackColor = Color.White
        txtONorder3.BackColor = Color.White
        txtONorder4.BackColor = Color.White
        txtONorder5.BackColor = Color.White
        txtONorder6.BackColor = Color.White

        lblProgress.BackColor = Color.Red
        DisableCntl()
        ' The loop repeats full passes over channels 1 to 6 until no channel is ticked or chkStop
        ' is ticked. DoEvents is what lets those checkbox changes arrive while it runs.
        Do
            Application.DoEvents()
            If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then
                Exit Do
            ElseIf chkStop.Checked Then
                Exit Do
            End If
            Application.DoEvents()
            If lblPort1.Text.Trim <> "" And chkCh1.Checked Then
                GEtONCode(lblPort1)
            End If
            If lblPort2.Text.Trim <> "" And chkCh2.Checked Then
                GEtONCode(lblPort2)
            End If
            If lblPort3.Text.Trim <> "" And chkCh3.Checked Then
                GEtONCode(lblPort3)
            End If
            If lblPort4.Text.Trim <> "" And chkCh4.Checked Then
                GEtONCode(lblPort4)
            End If
            If lblPort5.Text.Trim <> "" And chkCh5.Checked Then
                GEtONCode(lblPort5)
            End If
            If lblPort6.Text.Trim <> "" And chkCh6.Checked Then
                GEtONCode(lblPort6)
            End If
        Loop

        ' Only codes of exactly 16 characters are stored, together with the slot label and value.
        If lblONmc1.Text.Length = 16 Then
            AddCardDataToDB(lblONnum1.Text, lblONmc1.Text, lblONv1.Text)
        End If
        If lblONmc2.Text.Length = 16 Then
            AddCardDataToDB(lblONnum2.Text, lblONmc2.Text, lblONv2.Text)
        End If
        If lblONmc3.Text.Length = 16 Then
            AddCardDataToDB(lblONnum3.Text, lblONmc3.Text, lblONv3.Text)
        End If
        If lblONmc4.Text.Length = 16 Then
            AddCardDataToDB(lblONnum4.Text, lblONmc4.Text, lblONv4.Text)
        End If
        If lblONmc5.Text.Length = 16 Then
            AddCardDataToDB(lblONnum5.Text, lblONmc5.Text, lblONv5.Text)
        End If
        If lblONmc6.Text.Length = 16 Then
            AddCardDataToDB(lblONnum6.Text, lblONmc6.Text, lblONv6.Text)
        End If
        lblProgress.Text = "Cards Saved"
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub


    ''' <summary>
    ''' A single handler serves all six code labels. It copies the clicked code to the clipboard and
    ''' turns it red so the user can see which codes were already taken. The property access on
    ''' sender is late-bound.
    ''' </summary>
    Private Sub lblONmc1_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles lblONmc1.Click, lblONmc2.Click, lblONmc3.Click, lblONmc4.Click, lblONmc5.Click, lblONmc6.Click
        Clipboard.Clear()
        Clipboard.SetText(sender.text)
        sender.forecolor = Color.Red
    End Sub

    Private Sub lblGifttotal5_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal5.DoubleClick
        ' Double-clicking a slot's gift total restarts the modem whose port name is in that slot's
        ' port label.
        RestartModem(lblPort5.Text)
    End Sub

    Private Sub lblGifttotal6_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lblGifttotal6.DoubleClick
        RestartModem(lblPort6.Text)
    End Sub
    Private Sub EnableMouseMove(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles Me.MouseMove, txtRet01.MouseMove, txtRet02.MouseMove, txtRet03.MouseMove, txtRet06.MouseMove, txtRet05.MouseMove, txtRet04.MouseMove, txtInfo.MouseMove, VodaCashPAnel.MouseMove
        ' Any mouse movement over the form or these boxes sets the shared EEmosemove flag to True.
        ' This handler only ever sets it, never clears it.
        EEmosemove = True
    End Sub
    ''' <summary>
    ''' Runs one USSD session on the port named by Exxc. It sends the service code, reads and
    ''' decodes +CUSD replies into Eeret, and answers "1" after each reply. Any runtime error jumps
    ''' to L2, which closes and disposes the port.
    ''' </summary>
    Private Sub ApplyUssdCodesPCTarfehy(ByVal Exxc As Label, ByVal UssdCommand As String, ByVal Eeret As TextBox, ByVal Enumtxt As Label)
        On Error GoTo L2
        ' A port label with white text is skipped without opening the port.
        If Exxc.ForeColor = Color.White Then
            Exit Sub
        End If
        Dim ReturnedValue As String
        Dim cryp As String
        Dim bytHex As Byte()
        Dim strStart As Integer
        Dim PortTimer As Integer

        Dim Exx As New SerialPort
        Exx.PortName = Exxc.Text
        If Not Exx.IsOpen Then
            Exx.Open()
        End If
        Dim ServiceCode As String = UssdCommand
NEXTop1:
        ' NEXTop1 is where every retry restarts, sending the original service code again.
        ' GetCommandCode turns it into the string that is written to the modem.
        ReturnedValue = ServiceCode
        UssdCommand = GetCommandCode(ReturnedValue)

        Exx.WriteLine(UssdCommand & vbCr)
        System.Threading.Thread.Sleep(1000)
        Application.DoEvents()

        PortTimer = 1
        ' Each pass reads whatever the port has buffered; nothing blocks waiting for a full line.
        Do

            cryp = Exx.ReadExisting
            ' Typing 205 in txt205 turns on a raw echo of each read of two or more characters into
            ' txtInfo.
            If Val(txt205.Text) = 205 And Len(cryp) >= 2 Then
                txtInfo.Text = cryp & vbNewLine & txtInfo.Text
            End If

            If cryp.Contains("+CUSD: ") Then
                ' Skipping 10 characters from the marker passes "+CUSD: " plus a status digit,
                ' comma and opening quote. For example, +CUSD: 1,"0041",15 leaves 0041",15, and
                ' cutting at the first comma and trimming quotes gives 0041.
                strStart = cryp.IndexOf("+CUSD: ")
                cryp = cryp.Substring(strStart + 10, cryp.Length - strStart - 10).Trim.Trim(vbCr, vbCrLf).Trim(",")
                ' If no comma follows, IndexOf gives -1 and Substring raises an error, which ends
                ' the session at L2. An empty payload does the same at the next Substring.
                strStart = cryp.IndexOf(",")
                cryp = cryp.Substring(0, strStart).Trim.Trim(""""c).Trim(","c).Trim(""""c)
                ' A payload starting with "0" is read as hex UCS-2. StrToByteArray gives bytes
                ' that are decoded as big-endian UTF-16, so 0041 becomes "A". Any other payload
                ' goes to Decode7Bit.
                If cryp.Substring(0, 1) = "0" Then
                    bytHex = StrToByteArray(cryp)
                    UssdCommand = Encoding.BigEndianUnicode.GetString(bytHex)

                Else
                    UssdCommand = Decode7Bit(cryp)
                End If

                ' Newest replies are put at the top of the slot's reply box.
                Eeret.Text = UssdCommand & vbNewLine & Eeret.Text
                ' Either this exact decoded text or this raw hex reply disables the port and ends
                ' the session.
                If UssdCommand = "ليس لديك خدمات ترفيهية.�" Then
                    DisablePort(Exxc)
                    Application.DoEvents()
                    GoTo L2
                End If
                If cryp.Contains("062C0627063106490020062A06460641064A063000200637064406280643002006480633062A0635064406430020063106330627064406290020062806270644062A06230643064A062F") Then
                    DisablePort(Exxc)
                    Application.DoEvents()
                    GoTo L2
                End If

                ' This reply jumps back to NEXTop1, which sends the service code again, and PortTimer
                ' restarts at 1.
                If cryp.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                    Application.DoEvents()
                    GoTo NEXTop1
                End If
                ' Any other reply is answered with "1", and the loop keeps reading. PortTimer is
                ' not reset here, so quiet reads after a reply draw on the same budget.
                ReturnedValue = "1"
                UssdCommand = GetCommandCode(ReturnedValue)

                Exx.WriteLine(UssdCommand & vbCr)
                System.Threading.Thread.Sleep(1000)
                Application.DoEvents()


            Else

                ' Either marker in a non-USSD read restarts from NEXTop1 with the service code.
                If cryp.Contains("retry operation") Or cryp.Contains("D3B2DC9E1E9741E939C8FDA683C2F6709A1D16B3CB2E") Then
                    Eeret.Text = "retry operation" & vbNewLine & Eeret.Text
                    Application.DoEvents()
                    GoTo NEXTop1
                Else
                    ' With no reply and no retry marker, PortTimer goes from 1 to 9 with 500 ms
                    ' waits. That gives nine reads and about 4 s of waiting after the first 1 s
                    ' before the loop gives up.
                    If PortTimer > 8 Then
                        Exit Do
                    End If
                    PortTimer += 1
                    System.Threading.Thread.Sleep(500)
                    Application.DoEvents()
                    Continue Do
                End If
            End If
        Loop

        Application.DoEvents()
' Normal completion, the early exits above and every runtime error all arrive here, so the port is
' always closed and disposed.
L2:
        Exx.Close()
        Exx.Dispose()
        Exx = Nothing
        Application.DoEvents()
    End Sub
    Private Sub SetUssdOrderTarfehy(ByVal UssdBox As TextBox)
        On Error Resume Next

        ' The ticked ports with non-empty labels get the same fixed code one after another. Each
        ' call blocks until its session ends, so total time adds up across ports.
        Dim xUssdCommand As String = "*010*010#"
        If lblPort1.Text.Trim <> "" And chkCh1.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort1, xUssdCommand, txtRet01, lblNum1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort2, xUssdCommand, txtRet02, lblNum2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort3, xUssdCommand, txtRet03, lblNum3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort4, xUssdCommand, txtRet04, lblNum4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort5, xUssdCommand, txtRet05, lblNum5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked Then
            ApplyUssdCodesPCTarfehy(lblPort6, xUssdCommand, txtRet06, lblNum6)
        End If
        Application.DoEvents()
    End Sub

    Private Sub txtONorder1_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder1.KeyPress
        ' Keys.Enter equals the carriage-return character code, so pressing Enter saves the typed
        ' order number for slot 1's code.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc1.Text, txtONorder1.Text)
        End If
    End Sub

    Private Sub btnPic_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnPic.Click

    End Sub
    ''' <summary>
    ''' This holds the generated-number counter while a click is handled. It is reloaded from the
    ''' registry each time, so the registry value is what carries between runs.
    ''' </summary>
    Dim LastGenNumber As Integer
    Private Sub btnAutoGet_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnAutoGet.Click
        ' If the registry text is not numeric, Val turns it into 0.
        LastGenNumber = CInt(Val(getdataFromReg("LastGenNumber")))
        ' Only slots with an empty order box and a code longer than 10 characters get a number,
        ' which excludes "#" placeholders. For example, a stored 41 with slots 1 and 3 eligible
        ' gives them 42 and 43, and 43 is saved.
        If txtONorder1.Text.Length = 0 And lblONmc1.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder1.Text = LastGenNumber
            UpdateCardData(lblONmc1.Text, txtONorder1.Text)
        End If
        If txtONorder2.Text.Length = 0 And lblONmc2.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder2.Text = LastGenNumber
            UpdateCardData(lblONmc2.Text, txtONorder2.Text)
        End If
        If txtONorder3.Text.Length = 0 And lblONmc3.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder3.Text = LastGenNumber
            UpdateCardData(lblONmc3.Text, txtONorder3.Text)
        End If
        If txtONorder4.Text.Length = 0 And lblONmc4.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder4.Text = LastGenNumber
            UpdateCardData(lblONmc4.Text, txtONorder4.Text)
        End If
        If txtONorder5.Text.Length = 0 And lblONmc5.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder5.Text = LastGenNumber
            UpdateCardData(lblONmc5.Text, txtONorder5.Text)
        End If
        If txtONorder6.Text.Length = 0 And lblONmc6.Text.Length > 10 Then
            LastGenNumber += 1 : txtONorder6.Text = LastGenNumber
            UpdateCardData(lblONmc6.Text, txtONorder6.Text)
        End If
        ' The counter is written back even when no slot qualified. In that case it stores the same
        ' value again.
        savedataToReg("LastGenNumber", LastGenNumber.ToString)
    End Sub

    Private Sub txtONorder2_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder2.KeyPress
        ' Pressing Enter saves slot 2's typed order number.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc2.Text, txtONorder2.Text)
        End If
    End Sub

    Private Sub txtONorder3_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder3.KeyPress
        ' Pressing Enter saves slot 3's typed order number.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc3.Text, txtONorder3.Text)
        End If
    End Sub

    ''' <summary>
    ''' End stops the whole application at once, without running form closing events.
    ''' </summary>
    Private Sub btnLockNo_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockNo.Click
        End
    End Sub
    Private Sub btnLockOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnLockOK.Click
        ' Hiding the lock panel is all that accepting does.
        gboxLock.Visible = False
    End Sub

    Private Sub txtONorder4_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder4.KeyPress
        ' Pressing Enter saves slot 4's typed order number.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc4.Text, txtONorder4.Text)
        End If
    End Sub

    Private Sub txtONorder5_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder5.KeyPress
        ' Pressing Enter saves slot 5's typed order number.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc5.Text, txtONorder5.Text)
        End If
    End Sub

    Private Sub txtONorder6_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtONorder6.KeyPress
        ' Pressing Enter saves slot 6's typed order number.
        If Asc(e.KeyChar) = Keys.Enter Then
            UpdateCardData(lblONmc6.Text, txtONorder6.Text)
        End If
    End Sub
End Class
