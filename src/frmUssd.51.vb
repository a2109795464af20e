' Drives GSM modems with USSD commands, one SIM line per serial port, on up to six ports. The
' first handler moves a cash amount down a chain of lines: each line sends the current amount to
' the next line's number. The last line in the chain can optionally send to a separate next main
' number. The second handler dials *777*111# on every checked line, then reads each modem's +CUSD
' reply and answers menu prompts until a final reply arrives. The chkCh1–chkCh6 checkboxes are the
' shared state that selects which lines still act, and each loop ends once all six are cleared.
' The lblPort and lblNum labels must already be filled by reading the ports.
Imports MySql.Data.MySqlClient
Imports System.Text
Imports System.Data
Imports System.IO.Ports
Imports System.Threading
Imports System.Resources
Imports System.Drawing.Imaging
Imports System.Drawing
Imports Microsoft.Win32
Imports System.Windows.Forms.VisualStyles.VisualStyleElement
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form
    ''' <summary>
    ''' Runs the chain transfer. The guards run in order, and each one aborts with a message:
    ''' license level at least 6, ports read, a six-character cash password, an amount of at least
    ''' 1, and an 11-character next main number when that option is on.
    ''' </summary>
    Private Sub btnAutoES_Seres_Click(sender As Object, e As EventArgs) Handles btnAutoES_Seres.Click
        Dim i As Integer = 0
        Dim n As Integer
        Dim m As Integer = 0
        If Not (MainProgLic >= 6) Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If txtPassEC.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد الكاش")
            Exit Sub
        End If
        If Val(txtMonyMnEC.Text) < 1 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        If txtCashNextMasterEC.Text.Trim.Length <> 11 And ckUseNextMain.Checked = True Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If
        ' The And chain is true only when lblMainEC matches none of the six line numbers; in that
        ' case stop is also checked.
        If lblMainEC.Text <> lblNum1.Text And lblMainEC.Text <> lblNum2.Text And lblMainEC.Text <> lblNum3.Text And lblMainEC.Text <> lblNum4.Text And lblMainEC.Text <> lblNum5.Text And lblMainEC.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If

        i = 0
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        ' Lines with no number are unchecked, so they never send and the all-cleared test in the
        ' loop can end it.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

        ' Per-run gift counters and values are reset to zero before any transfer starts.
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        lblGiftV1.Text = "0"
        lblGiftV2.Text = "0"
        lblGiftV3.Text = "0"
        lblGiftV4.Text = "0"
        lblGiftV5.Text = "0"
        lblGiftV6.Text = "0"
        If chkStop.Checked = True Then Exit Sub
        Application.DoEvents()
        ArrangVClinesEC()
        Application.DoEvents()
        btnDeSA_Click(sender, e)
        chkCh1.Checked = True
        ' Each pass tries every hop whose sending checkbox is still checked. The counter i caps
        ' the loop at 61 passes, and any hop that leaves the amount below 1 ends it early.
        While True
            i += 1
            If chkStop.Checked = True Then Exit While
            lblProgress.BackColor = Color.Red
            lblProgress.Text = "Transfer"
            If lblNum2.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort1, lblNum2.Text.Trim, Val(txtMonyMnEC.Text), chkCh1, chkCh2)
                Application.DoEvents()
                ' When the call leaves the sender's checkbox cleared, the amount for the next hop
                ' becomes amount − txtESSub + txtESAdd; for example, 1000 − 10 + 0 = 990. Val
                ' reads blank or non-numeric text as 0, so an empty adjustment box changes
                ' nothing.
                If chkCh1.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            If lblNum3.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort2, lblNum3.Text.Trim, Val(txtMonyMnEC.Text), chkCh2, chkCh3)
                Application.DoEvents()
                If chkCh2.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked = True Then Exit While
            If lblNum4.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort3, lblNum4.Text.Trim, Val(txtMonyMnEC.Text), chkCh3, chkCh4)
                Application.DoEvents()
                If chkCh3.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            If chkStop.Checked = True Then Exit While
            If lblNum4.Text.Trim = "" And chkCh3.Checked = True And ckUseNextMain.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort3, txtCashNextMasterEC.Text.Trim, Val(txtMonyMnEC.Text), chkCh3, TempCheck)
                Application.DoEvents()
                If chkCh3.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            ' Leaves as soon as every line is cleared, without trying the later hops of this pass.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum5.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort4, lblNum5.Text.Trim, Val(txtMonyMnEC.Text), chkCh4, chkCh5)
                Application.DoEvents()
                If chkCh4.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            If chkStop.Checked = True Then Exit While
            If lblNum5.Text.Trim = "" And chkCh4.Checked = True And ckUseNextMain.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort4, txtCashNextMasterEC.Text.Trim, Val(txtMonyMnEC.Text), chkCh4, TempCheck)
                Application.DoEvents()
                If chkCh4.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
            If chkStop.Checked = True Then Exit While
            Application.DoEvents()
            If lblNum6.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort5, lblNum6.Text.Trim, Val(txtMonyMnEC.Text), chkCh5, chkCh6)
                Application.DoEvents()
                If chkCh5.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            If chkStop.Checked = True Then Exit While
            If lblNum6.Text.Trim = "" And chkCh5.Checked = True And ckUseNextMain.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort5, txtCashNextMasterEC.Text.Trim, Val(txtMonyMnEC.Text), chkCh5, TempCheck)
                Application.DoEvents()
                If chkCh5.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If
            If txtCashNextMasterEC.Text.Trim <> "" And chkCh6.Checked = True And ckUseNextMain.Checked = True Then
                ApplyUssdCodeEC_Mex(lblPort6, txtCashNextMasterEC.Text.Trim, Val(txtMonyMnEC.Text), chkCh6, TempCheck)
                Application.DoEvents()
                If chkCh6.Checked = False Then txtMonyMnEC.Text = Val(txtMonyMnEC.Text) - Val(txtESSub.Text) + Val(txtESAdd.Text)
                If Val(txtMonyMnEC.Text) < 1 Then Exit While
                Application.DoEvents()
            End If

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While
            If i > 60 Then Exit While
        End While
        Application.DoEvents()
        btnSA_Click(sender, e)
        Application.DoEvents()
        Application.DoEvents()
        If chkStop.Checked = True Then Exit Sub
        If ckUseNextMain.Checked = True Then
            lblMainEC.Text = txtCashNextMasterEC.Text
            txtCashNextMasterEC.Text = ""
            Application.DoEvents()
        Else
            If lblNum6.Text <> "" Then
                lblMainEC.Text = lblNum6.Text
            ElseIf lblNum5.Text <> "" Then
                lblMainEC.Text = lblNum5.Text
            ElseIf lblNum4.Text <> "" Then
                lblMainEC.Text = lblNum4.Text
            ElseIf lblNum3.Text <> "" Then
                lblMainEC.Text = lblNum3.Text
            ElseIf lblNum2.Text <> "" Then
                lblMainEC.Text = lblNum2.Text
            Else
                Application.DoEvents()
            End If
        End If
        ' Reached only when stop is unchecked; a stop returns at the check above, leaving
        ' lblProgress red.
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Claims *777*111# offers on every checked line. It runs rounds until txtLoopSSOCG reaches
    ''' txtLoopFSOCG. "CashBack to Cash" runs it too: its menu's "100% كاش باك" entries are the
    ''' only cash-back conversion these files name.
    ''' </summary>
    Private Sub btnECRun777111_Click(sender As Object, e As EventArgs) Handles btnECRun777111.Click, btnECConvertTocash.Click
        ' Any failing statement is skipped, so an error on one line does not end the whole run.
        On Error Resume Next
        Dim Ct As Integer = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "*777*111#"
        DisableCntl()
        ' The checked state is saved once and restored at the start of every round, so lines
        ' cleared during one round take part again in the next.
        Dim SS1 As Boolean = chkCh1.Checked
        Dim SS2 As Boolean = chkCh2.Checked
        Dim SS3 As Boolean = chkCh3.Checked
        Dim SS4 As Boolean = chkCh4.Checked
        Dim SS5 As Boolean = chkCh5.Checked
        Dim SS6 As Boolean = chkCh6.Checked
        ' txtLoopSSOCG shows the round count, and rounds stop once it reaches txtLoopFSOCG. The
        ' test comes after the round, so a blank or zero limit still gives exactly one round.
        txtLoopSSOCG.Text = "0"

        While True
            txtLoopSSOCG.Text = Val(txtLoopSSOCG.Text) + 1
            chkCh1.Checked = SS1
            chkCh2.Checked = SS2
            chkCh3.Checked = SS3
            chkCh4.Checked = SS4
            chkCh5.Checked = SS5
            chkCh6.Checked = SS6
            ReSetUssdOrder()
            ' Each pass first dials on all checked lines and only then collects each line's reply
            ' in the same order, so every modem has the request before any reply is read.
            While True
                Ct += 1
                If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit While

                If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdOCGIFT777111(lblPort1)
                If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdOCGIFT777111(lblPort2)
                If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdOCGIFT777111(lblPort3)
                If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdOCGIFT777111(lblPort4)
                If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdOCGIFT777111(lblPort5)
                If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdOCGIFT777111(lblPort6)
                If chkStop.Checked = True Then Exit While
                If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort1)
                If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort2)
                If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort3)
                If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort4)
                If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort5)
                If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ApplyUssdOCGIFTS777111Ret(lblPort6)
                If chkStop.Checked = True Then Exit While
                ' ReSetUssdOrder runs again after passes 2, 5 and 8.
                If Ct = 2 Or Ct = 5 Or Ct = 8 Then
                    ReSetUssdOrder()
                    Application.DoEvents()
                End If
                ' Ct is declared once for the whole click, so this limit of 10 counts passes
                ' across all rounds rather than per round.
                If Ct > 10 Then Application.DoEvents() : Exit While

                Application.DoEvents()
            End While
            Application.DoEvents()
            If Val(txtLoopSSOCG.Text) >= Val(txtLoopFSOCG.Text) Then Exit While
            If chkStop.Checked = True Then Exit While
        End While
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Sends *777*111# on the port named by the label and closes the port at once, without waiting.
    ''' The reply is read later by ApplyUssdOCGIFTS777111Ret, which opens the same port again.
    ''' WriteLine adds SerialPort.NewLine after the carriage return.
    ''' </summary>
    Private Sub ApplyUssdOCGIFT777111(Exxc As Label)
        On Error Resume Next
        Dim SerialP As New SerialPort()

        Dim USSDMessage As String
        Dim CommandCode As String
        SerialP.PortName = Exxc.Text
        If SerialP.IsOpen = False Then
            SerialP.Open()
        End If

        USSDMessage = "*777*111#"
        CommandCode = GetCommandCode(USSDMessage)
        SerialP.WriteLine(CommandCode & Chr(13))
        SerialP.Close()
        SerialP.Dispose()
        SerialP = Nothing
        System.Windows.Forms.Application.DoEvents()
    End Sub
    ''' <summary>
    ''' Reads and answers the USSD session on one port. Any run-time error jumps to L1, which closes
    ''' the port. Ind is only ever 0, so the returned string is always "0".
    ''' </summary>
    Private Function ApplyUssdOCGIFTS777111Ret(Exxc As Label) As String
        On Error GoTo L1
        Dim CommandCode As String
        Dim ResponseMessage As String
        Dim USSDMessage As String
        Dim Decoded As String, Dbyte As Byte()
        Dim Ind, p As Integer
        Dim UIR As String
        Dim SerialP As New SerialPort()


        SerialP.PortName = Exxc.Text
        If SerialP.IsOpen = False Then
            SerialP.Open()
        End If
        Ind = 0
HHT:
        While True
            ' Count is created again at 0 each time the While restarts. After answering a menu,
            ' GoTo HHT therefore gives the new reply a fresh set of 11 half-second reads, with
            ' Count running from 0 to 10.
            Dim Count As Double = 0
            Do
                System.Windows.Forms.Application.DoEvents()
                Threading.Thread.Sleep(500)
                ResponseMessage = SerialP.ReadExisting
                ' Raw modem output is prepended to txtInfo as a trace only when txt205 holds 205
                ' and at least two characters arrived.
                If Val(txt205.Text) = 205 And Len(ResponseMessage) >= 2 Then
                    txtInfo.Text = ResponseMessage & vbNewLine & txtInfo.Text
                End If
                ' For a +CUSD: 0 or 1 reply, the text starts 9 characters after the match, the
                ' length of "+CUSD: 0,", so UIR begins at the quoted payload. Everything before
                ' the next comma is kept, and the coding-scheme field after it is dropped.
                If InStr(ResponseMessage, "+CUSD:") Then
                    If InStr(ResponseMessage, "+CUSD: 0") Then
                        p = ResponseMessage.IndexOf("+CUSD: 0")
                    Else
                        p = ResponseMessage.IndexOf("+CUSD: 1")
                    End If
                    UIR = ResponseMessage.Substring(p + 9, ResponseMessage.Length - p - 9)
                    UIR = UIR.Trim.Trim(Chr(111)).Trim(Chr(13)).Trim(Chr(10)).Trim
                    p = UIR.IndexOf(",")
                    Decoded = UIR.Substring(0, p).Trim.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    Decoded = Decoded.Trim(Chr(34)).Trim(Chr(44)).Trim(Chr(34))
                    ' A payload starting with "0" goes through StrToByteArray and is read as
                    ' big-endian UTF-16; for example, one beginning "06" takes this branch. Any
                    ' other first character sends it to Decode7Bit.
                    If Decoded.Substring(0, 1) = "0" Then
                        Dbyte = StrToByteArray(Decoded)

                        Decoded = System.Text.Encoding.BigEndianUnicode.GetString(Dbyte)
                    Else
                        Decoded = Decode7Bit(Decoded)
                    End If
                    ' The decoded text is passed to OutBoxDrop for this line before the menu
                    ' checks.
                    OutBoxDrop(Exxc, Decoded)
                    ' A reply listing the 100% cash-back entry as option 1 or 2, or an "1: N/A"
                    ' entry, is answered by sending that option number. The session is then read
                    ' again from HHT.
                    If InStr(Decoded, "1: 100% كاش باك") Then
                        USSDMessage = "1"
                        CommandCode = GetCommandCode(USSDMessage)
                        SerialP.WriteLine(CommandCode & Chr(13))
                        Thread.Sleep(500)
                        System.Windows.Forms.Application.DoEvents()
                        GoTo HHT
                    ElseIf InStr(Decoded, "2: 100% كاش باك") Then
                        USSDMessage = "2"
                        CommandCode = GetCommandCode(USSDMessage)
                        SerialP.WriteLine(CommandCode & Chr(13))
                        Thread.Sleep(500)
                        System.Windows.Forms.Application.DoEvents()
                        GoTo HHT
                    ElseIf InStr(Decoded, "1: N/A") Then
                        USSDMessage = "1"
                        CommandCode = GetCommandCode(USSDMessage)
                        SerialP.WriteLine(CommandCode & Chr(13))
                        Thread.Sleep(500)
                        System.Windows.Forms.Application.DoEvents()
                        GoTo HHT
                    ElseIf InStr(Decoded, "عفوا لا يوجد لديك عروض") Then
                        DisablePort(Exxc)
                        System.Windows.Forms.Application.DoEvents()
                        Exit While
                    ElseIf InStr(Decoded, "عفوا لقد حدث خطأ") Then
                        DisablePort(Exxc)
                        System.Windows.Forms.Application.DoEvents()
                        Exit While
                    ElseIf InStr(Decoded, "جاري تنفيذ طلبكم") Then
                        DisablePort(Exxc)
                        System.Windows.Forms.Application.DoEvents()
                        Exit While
                    ElseIf InStr(Decoded, "REQUESTED APPLICATION UNAVAILABLE") Then
                        System.Windows.Forms.Application.DoEvents()
                        Exit While
                    ElseIf InStr(Decoded, "عفواّ لا يمكننا استكمال طلبك الأن, برجاء المحاولة مرة") Or InStr(Decoded, "م نتلقى اختيارك في المدة المحددة") Then
                        System.Windows.Forms.Application.DoEvents()
                        Exit While
                    Else
                        System.Windows.Forms.Application.DoEvents()
                    End If
                End If
                ' A +CUSD: 2 reply, "unknown" or "retry operation" ends the session at once,
                ' whether or not a +CUSD payload was handled above.
                If InStr(ResponseMessage, "unknown") Or InStr(ResponseMessage, "+CUSD: 2") Or InStr(ResponseMessage, "retry operation") Then
                    Exit While
                End If
                Application.DoEvents()
                Count += 1
            Loop Until Count > 10
            ' Reached when 11 reads pass without a final reply, which leads to the cleanup at L1.
            Exit While
        End While
L1:
        ' Normal exits fall through to here as well, so the port is closed both after a finished
        ' session and after an error.
        SerialP.Close()
        SerialP.Dispose()
        SerialP = Nothing
        System.Windows.Forms.Application.DoEvents()
        Return Ind
    End Function

End Class
