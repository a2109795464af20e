' Sends USSD codes to GSM modems over serial ports to check balances, query gifts and run top-ups
' and transfers across several numbers, and wires the form's buttons and toggles to those
' routines. The two USSD routines open the port named in a label, send a code, poll the port for a
' +CUSD reply, decode it as UCS-2 hex or 7-bit text and pass it to OutBoxDrop, then close the
' port. Button handlers validate form fields, then chain other click handlers and helpers,
' checking chkStop between steps so the user can halt a sequence. Waits mix Thread.Sleep with
' Application.DoEvents so the form keeps repainting and taking clicks on its one UI thread.
Imports System.Management
Imports System.IO.Ports
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Text
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Declared WithEvents so that the Handles clause on ckbtnOCMAuto_CheckedChanged can subscribe
    ''' to this toggle and refresh the summary label.
    ''' </summary>
    Friend WithEvents ckbtnOCGetBal As CheckBox
    ''' <summary>
    ''' Read by btnOCTopUpMulti_Click, which refuses to start unless the trimmed text is exactly 6
    ''' characters.
    ''' </summary>
    Friend WithEvents txtOCPassMaster As TextBox
    Friend WithEvents ckbtnOCMSeries As CheckBox
    Friend WithEvents ckbtnMacro As CheckBox

    ''' <summary>
    ''' Sends #177# on the port named by Exxc and hands the decoded reply to OutBoxDrop; EEgifttotal
    ''' is only cleared here. The value returned is the retry count, converted to String by the
    ''' declared return type.
    ''' </summary>
    Private Function ApplyUssdOCGIFTS(Exxc As Label, EEgifttotal As Label) As String
        ' Any exception, including a failed Open or a reply without a comma, jumps straight to the
        ' cleanup at L1 so the port is still closed.
        On Error GoTo L1
        Dim ussdCode_PRes As String
        Dim ussdCode_Res As String
        Dim ussdResponse, ussdResponse_Decoded As String
        Dim U1 As String
        Dim codeStartingPos As Integer
        Dim CountresReadt As Integer

        Dim spUssdPort As New SerialPort
        spUssdPort.PortName = Exxc.Text
        If spUssdPort.IsOpen = False Then spUssdPort.Open()
        Dim wait_event As Integer
        CountresReadt = 0
        ' Reads and discards whatever the modem already buffered, so an old reply is not taken as
        ' the answer to this request.
        ussdResponse = spUssdPort.ReadExisting
        EEgifttotal.Text = ""

' Retry target: each jump back here resends the code and resets the poll counter below, giving the
' new request a full wait window.
L0:
        Thread.Sleep(1000)
        ussdCode_Res = "#177#"
        ussdCode_PRes = GetCommandCode(ussdCode_Res)
        spUssdPort.WriteLine(ussdCode_PRes & vbCr)
        Thread.Sleep(1000)
        wait_event = 0
        ' Polls 31 times at roughly 0.7 s each, so a request that gets no usable reply gives up
        ' after about 22 seconds.
        While wait_event <= 30
            Application.DoEvents()
            Thread.Sleep(700)
            ussdResponse = spUssdPort.ReadExisting
            ' Debug echo: when txt205 holds 205, every non-trivial raw read is prepended to
            ' txtInfo.
            If Val(txt205.Text) = 205 And Len(ussdResponse) >= 2 Then txtInfo.Text = ussdResponse & vbCrLf & txtInfo.Text
            ' A "+CUSD: 0" or "+CUSD: 1" reply is parsed; "+CUSD: 2" is routed to the retry branch
            ' instead.
            If ussdResponse.Contains("+CUSD:") AndAlso Not ussdResponse.Contains("+CUSD: 2") Then
                Application.DoEvents()
                If ussdResponse.Contains("+CUSD: 0") Then
                    codeStartingPos = ussdResponse.IndexOf("+CUSD: 0")
                Else
                    codeStartingPos = ussdResponse.IndexOf("+CUSD: 1")
                End If
                ' "+CUSD: 0" is 8 characters, so skipping 9 also drops the comma after the status
                ' digit. For +CUSD: 0,"abc",15 this leaves "abc",15.
                U1 = ussdResponse.Substring(codeStartingPos + 9, ussdResponse.Length - codeStartingPos - 9).Trim()
                U1 = U1.Trim("o"c).Trim(vbCrLf).Trim(vbCr).Trim

                'some networks does not give the #1# result encoded into 7-bit format
                'so allow for getting 7-bit decoded as well as normal (e.g. Arabic in UCS-2) text
                'if we have got a 7-bit response instead, then decode it and display
                codeStartingPos = U1.IndexOf(",")
                ' Keeps the text before the first comma and strips quotes and commas, so "abc",15
                ' becomes abc. Without a comma IndexOf returns -1, Substring throws and control
                ' goes to L1.
                ussdResponse_Decoded = U1.Substring(0, codeStartingPos).Trim().Trim(""""c).Trim(","c).Trim(""""c)
                ussdResponse_Decoded = ussdResponse_Decoded.Trim(""""c).Trim(","c).Trim(""""c)
                ' A payload whose first character is 0 goes through StrToByteArray and is read as
                ' big-endian UTF-16; anything else goes to Decode7Bit.
                If ussdResponse_Decoded.Substring(0, 1) = "0" Then
                    Dim BB1 As Byte()
                    BB1 = StrToByteArray(ussdResponse_Decoded)
                    ussdResponse_Decoded = Encoding.BigEndianUnicode.GetString(BB1)
                Else
                    ussdResponse_Decoded = Decode7Bit(ussdResponse_Decoded)
                End If
                OutBoxDrop(Exxc, ussdResponse_Decoded)
                Exit While
            ElseIf ussdResponse.Contains("unknown") Or ussdResponse.Contains("+CUSD: 2") Or ussdResponse.Contains("retry operation") Then
                If CountresReadt <= 4 Then
                    CountresReadt = CountresReadt + 1
                    GoTo L0
                End If
            End If
            Application.DoEvents()
            wait_event = wait_event + 1
        End While

' Reached both when the loop ends and through On Error, so the port is released on every path.
L1:
        spUssdPort.Close()
        spUssdPort.Dispose()
        spUssdPort = Nothing
        Application.DoEvents()
        Return CountresReadt
    End Function
    ''' <summary>
    ''' Tops up every number in lstOCNumbers from the line on lblPort1 after several guard checks,
    ''' logging numbers whose charge did not report success.
    ''' </summary>
    Private Sub btnOCTopUpMulti_Click(sender As Object, e As EventArgs) Handles btnOCTopUpMulti.Click
        Dim ia As Integer = 0
        Dim ja As Integer
        ' Licence gate: a level below 11 leaves the function inactive without touching any port.
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If txtOCPassMaster.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج ماستر")
            Exit Sub
        End If
        If lblPort1.Text.Trim().Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If Val(txtTopUpOrangeValue.Text) < 5 Then
            MsgBox("حدد مبلغ للشحن من فضلك")
            Exit Sub
        End If
        ' The configured master cash number must match one of the six line labels; if none
        ' matches, chkStop is set so chained handlers also halt.
        If lblOCMMain.Text <> lblNum1.Text And lblOCMMain.Text <> lblNum2.Text And lblOCMMain.Text <> lblNum3.Text And lblOCMMain.Text <> lblNum4.Text And lblOCMMain.Text <> lblNum5.Text And lblOCMMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بخط الكاش")
            chkStop.Checked = True
            Exit Sub
        End If
        Application.DoEvents()

        If chkStop.Checked Then Exit Sub
        Application.DoEvents()

        ' ArrangOClinesMaster runs before the loop so lblPort1 refers to the line this loop sends
        ' from.
        ArrangOClinesMaster()

        lblProgress.BackColor = Color.Red
        DisableCntl()
        lblProgress.Text = "TopUp "
        txtRet02.Text = ""
        Application.DoEvents()
        For ia = 0 To Me.lstOCNumbers.Items.Count - 1
            lblProgress.BackColor = Color.Red
            If chkStop.Checked = True Then Exit For
            ' Cleared before each call so that a flag still False afterwards means this number did
            ' not report success.
            OCchargeprocessState = False

            SetUssdOrderVcashTraVXPVaryGiftOrangeCash2(lblPort1, lstOCNumbers.Items(ia), Val(txtTopUpOrangeValue.Text))
            If OCchargeprocessState = False Then
                ' Failed numbers are prepended, so the newest failure sits at the top of txtRet02.
                txtRet02.Text = lstOCNumbers.Items(ia) & vbCrLf & txtRet02.Text
                Application.DoEvents()
            End If
            lblOCDone.Text = ia + 1
            ' Each unit of txtOCtopupDelayM is four 250 ms sleeps, about one second between
            ' numbers; the DoEvents calls let a chkStop click register before the next number.
            For ja = 1 To Val(txtOCtopupDelayM.Text)
                Thread.Sleep(250)
                Application.DoEvents()
                Thread.Sleep(250)
                Application.DoEvents()
                Thread.Sleep(250)
                Application.DoEvents()
                Thread.Sleep(250)
                Application.DoEvents()
            Next
        Next
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub btnAddNumbersToOC_Click(sender As Object, e As EventArgs) Handles btnAddNumbersToOC.Click, btnAddNumbersToOCsms.Click
        frmAddVCNums.Show()
    End Sub
    ''' <summary>
    ''' Runs a fixed macro by calling other click handlers in order, checking chkStop between stages
    ''' so a stop request ends the chain early.
    ''' </summary>
    Private Sub btnTrans100_Click(sender As Object, e As EventArgs) Handles btnTrans100.Click
        ArrangOClines()
        Application.DoEvents()
        lblProgress.BackColor = Color.Red
        ' Unchecks channel 1 before the first btnSA_Click.
        chkCh1.Checked = False
        If chkStop.Checked = True Then Exit Sub
        btnSA_Click(sender, e)
        lblProgress.BackColor = Color.Red
        ' Forces a single-pass series run by setting the loop count and sub-count to 1 before
        ' btnOCSeries_Click, which is then called twice.
        txtLoopFSDOCPAYSr.Text = "1"
        ckOCSub.Checked = True
        txtOCSub.Text = "1"
        If chkStop.Checked = True Then Exit Sub
        btnOCSeries_Click(sender, e)

        If chkStop.Checked = True Then Exit Sub
        btnOCSeries_Click(sender, e)
        txtOCTransferAll.Text = lblNum1.Text
        btnSA_Click(sender, e)
        btnOCGetBal_Click(sender, e)
        If chkStop.Checked = True Then Exit Sub
        btnSA_Click(sender, e)
        txtOCTransferSub.Text = "2"
        btnOCTransferAll_Click(sender, e)
        lblOCMain.Text = txtOCTransferAll.Text
        If chkStop.Checked = True Then Exit Sub
        lblProgress.Text = "DONE"
        lblProgress.BackColor = Color.LimeGreen
    End Sub
    ''' <summary>
    ''' Waits txtDelayToGet58 seconds, then applies the 58 offer between two btnSA_Click calls; the
    ''' second one is skipped if stop was requested.
    ''' </summary>
    Private Sub btnTrans1000_Click(sender As Object, e As EventArgs) Handles btnTrans1000.Click
        Dim ii As Integer
        lblProgress.BackColor = Color.Red
        ' Each iteration is four 250 ms sleeps, about one second, with the dots animating so the
        ' wait is visible.
        For ii = 1 To Val(txtDelayToGet58.Text)
            lblProgress.Text = "Waiting ."
            Application.DoEvents()
            Thread.Sleep(250)
            lblProgress.Text = "Waiting .."
            Application.DoEvents()
            Thread.Sleep(250)
            lblProgress.Text = "Waiting ..."
            Application.DoEvents()
            Thread.Sleep(250)
            lblProgress.Text = "Waiting ...."
            Application.DoEvents()
            Thread.Sleep(250)
            Application.DoEvents()
        Next
        btnSA_Click(sender, e)
        btnOCApply58_Click(sender, e)
        If chkStop.Checked = True Then
        Else
            btnSA_Click(sender, e)
        End If
        ' Shows DONE even after a stop, but the colour stays red because it is not reset to green
        ' here.
        lblProgress.Text = "DONE"
    End Sub
    ''' <summary>
    ''' Reads the balance, then runs btnOCTopup_Click with balance-with-back turned off and a top
    ''' value of 0, unless stop was requested.
    ''' </summary>
    Private Sub btnTranstop_Click(sender As Object, e As EventArgs) Handles btnTranstop.Click
        lblProgress.BackColor = Color.Red
        btnSA_Click(sender, e)
        btnOCGetBal_Click(sender, e)
        lblProgress.BackColor = Color.Red
        btnSA_Click(sender, e)
        ckOCBalWithBack.Checked = False
        txtOCTopValue.Text = "0"
        If chkStop.Checked = True Then
        Else
            btnOCTopup_Click(sender, e)
            btnSA_Click(sender, e)
        End If
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "DONE"
    End Sub
    ''' <summary>
    ''' One handler for every mode toggle listed in Handles, so any change rebuilds the whole
    ''' summary.
    ''' </summary>
    Private Sub ckbtnOCMAuto_CheckedChanged(sender As Object, e As EventArgs) Handles chAutoGooo.CheckedChanged, chAutoGooo2.CheckedChanged, chkAutoTransferNrm.CheckedChanged, chkAutoTransferCash.CheckedChanged, ckOCEditPass.CheckedChanged, ckbtnOCTopup.CheckedChanged, ckbtnOCSeries.CheckedChanged, ckbtnOCTransferAll.CheckedChanged, ckbtnOCGiftsCheck.CheckedChanged, ckbtnOCGiftsCheckConf.CheckedChanged, ckbtnOCApply58.CheckedChanged, ckbtnOCMSerieAccept.CheckedChanged, ckbtnTrans100.CheckedChanged, ckbtnTrans1000.CheckedChanged, ckbtnTranstop.CheckedChanged, ckbtnGetNormalBal.CheckedChanged, ckbtnVodaAuto365.CheckedChanged, ckbtnOCMAuto.CheckedChanged, ckbtnVodaCashFreeTransfer.CheckedChanged, ckbtnOCMSeries.CheckedChanged, ckbtnOCGetBal.CheckedChanged, ckbtnMacro.CheckedChanged, ckbtnOCFreeTransfer.CheckedChanged
        setcheckSatus()
    End Sub
    ''' <summary>
    ''' Rebuilds lblLastCheck from scratch. Each checked mode is prepended, so later lines in this
    ''' method end up higher in the label; with TopUp and Trans100 both checked, Trans100 is shown
    ''' above TopUp.
    ''' </summary>
    Private Sub setcheckSatus()
        lblLastCheck.Text = ""
        If ckbtnOCGiftsCheck.Checked = True Then lblLastCheck.Text = "check offer OC" & vbCrLf & lblLastCheck.Text
        If ckbtnOCGiftsCheckConf.Checked = True Then lblLastCheck.Text = "Confirm offer OC" & vbCrLf & lblLastCheck.Text
        If ckbtnOCApply58.Checked = True Then lblLastCheck.Text = "58 offer OC" & vbCrLf & lblLastCheck.Text
        If ckbtnOCMSeries.Checked = True Then lblLastCheck.Text = "ايداع" & vbCrLf & lblLastCheck.Text
        If ckbtnOCMSerieAccept.Checked = True Then lblLastCheck.Text = "تاكيد ايداع" & vbCrLf & lblLastCheck.Text
        If ckOCEditPass.Checked = True Then lblLastCheck.Text = "change Password OC" & vbCrLf & lblLastCheck.Text
        If ckbtnOCSeries.Checked = True Then lblLastCheck.Text = "تحويل متتالىOC" & vbCrLf & lblLastCheck.Text
        If ckbtnOCTransferAll.Checked = True Then lblLastCheck.Text = " OCتحويل كل الكاش" & vbCrLf & lblLastCheck.Text
        If ckbtnOCGetBal.Checked = True Then lblLastCheck.Text = "اورنج رصيد" & vbCrLf & lblLastCheck.Text
        If ckbtnOCTopup.Checked = True Then lblLastCheck.Text = "TopUp" & vbCrLf & lblLastCheck.Text
        If ckbtnTrans100.Checked = True Then lblLastCheck.Text = "Trans100" & vbCrLf & lblLastCheck.Text
        If ckbtnTrans1000.Checked = True Then lblLastCheck.Text = "Trans1000" & vbCrLf & lblLastCheck.Text
        If ckbtnTranstop.Checked = True Then lblLastCheck.Text = "TopAll offer" & vbCrLf & lblLastCheck.Text
        If ckbtnGetNormalBal.Checked = True Then lblLastCheck.Text = "رصيد عادى" & vbCrLf & lblLastCheck.Text
        If ckbtnMacro.Checked = True Then lblLastCheck.Text = "Normal Ussd" & vbCrLf & lblLastCheck.Text
        If ckbtnOCMAuto.Checked = True Then lblLastCheck.Text = "Auto Input" & vbCrLf & lblLastCheck.Text

        If chAutoGooo.Checked = True Then lblLastCheck.Text = "فودافون متتالى" & vbCrLf & lblLastCheck.Text
        If chAutoGooo2.Checked = True Then lblLastCheck.Text = "فودافون رصيد" & vbCrLf & lblLastCheck.Text
        If chkAutoTransferCash.Checked = True Then lblLastCheck.Text = "تحويل كامل مبلغ الكاش" & vbCrLf & lblLastCheck.Text
        If chkAutoTransferNrm.Checked = True Then lblLastCheck.Text = "تحويل كامل الرصيد العادى" & vbCrLf & lblLastCheck.Text
        If ckbtnVodaAuto365.Checked = True Then lblLastCheck.Text = "تشغيل تلقائى كامل voda" & vbCrLf & lblLastCheck.Text
        If ckbtnVodaCashFreeTransfer.Checked = True Then lblLastCheck.Text = "فودا للتحويل مجانى" & vbCrLf & lblLastCheck.Text
        If ckbtnOCFreeTransfer.Checked = True Then lblLastCheck.Text = "اورنج للتحويل مجانى" & vbCrLf & lblLastCheck.Text
    End Sub
    Private Sub btnGetNormalBal_Click(sender As Object, e As EventArgs) Handles btnGetNormalBal.Click
        ' With Resume Next, an error inside the balance run still lets the label go back to green
        ' OK.
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "check"
        SetUssdGetOrangeNormalBal()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Runs the #100# balance query on every checked channel that has a port, repeating the whole
    ''' pass up to seven times.
    ''' </summary>
    Private Sub SetUssdGetOrangeNormalBal()
        On Error Resume Next
        Dim TTCop1 As Integer
        TTCop1 = 0

L0:
        ' TTCop1 goes 1 to 7 and the jump happens only while it is 6 or less, so there are seven
        ' passes at most, whatever the earlier passes returned.
        TTCop1 = TTCop1 + 1
        ' With no channel checked, nothing is sent and the method returns immediately.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
        Else

            If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort1, lblGifttotal1)
            If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort2, lblGifttotal2)
            If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort3, lblGifttotal3)
            If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort4, lblGifttotal4)
            If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort5, lblGifttotal5)
            If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then SetUssdGetOrangeNormalBalXX(lblPort6, lblGifttotal6)
            ' A stop request ends the repeats after the current pass finishes.
            If chkStop.Checked = True Then
            Else
                If TTCop1 <= 6 Then GoTo L0
            End If
        End If
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends #100#, answers a confirmation prompt with 1 when one appears, and disables the port
    ''' once a final balance or refusal text arrives.
    ''' </summary>
    Private Function SetUssdGetOrangeNormalBalXX(Exxc As Label, EEgifttotal As Label) As String
        On Error GoTo L2
        Dim ussdCode_PRes As String
        Dim ussdCode_Res As String
        Dim ussdResponse, ussdResponse_Decoded, U1 As String
        Dim codeStartingPos As Integer
        Dim CountresReadt As Integer
        Dim spUssdPort As New SerialPort

        spUssdPort.PortName = Exxc.Text
        If spUssdPort.IsOpen = False Then spUssdPort.Open()
        Dim wait_event As Integer
        CountresReadt = 0
        ' Drains stale modem output so only replies to this request are parsed.
        ussdResponse = spUssdPort.ReadExisting
        EEgifttotal.Text = ""

L0:
        Thread.Sleep(1000)
        ussdCode_Res = "#100#"
        ussdCode_PRes = GetCommandCode(ussdCode_Res)
        spUssdPort.WriteLine(ussdCode_PRes & vbCr)
        Thread.Sleep(1000)
' Jump target for follow-up replies: resets the poll window without resending #100#, since the
' modem is still in the same USSD session.
L11:
        wait_event = 0
        While wait_event <= 30
            Application.DoEvents()
            Thread.Sleep(700)
            ussdResponse = spUssdPort.ReadExisting
            If Val(txt205.Text) = 205 And Len(ussdResponse) >= 2 Then txtInfo.Text = ussdResponse & vbCrLf & txtInfo.Text
            If ussdResponse.Contains("+CUSD:") AndAlso Not ussdResponse.Contains("+CUSD: 2") Then
                Application.DoEvents()
                If ussdResponse.Contains("+CUSD: 0") Then
                    codeStartingPos = ussdResponse.IndexOf("+CUSD: 0")
                Else
                    codeStartingPos = ussdResponse.IndexOf("+CUSD: 1")
                End If
                ' Same offset logic as the gifts query: 9 characters past the +CUSD marker lands
                ' at the opening quote of the payload.
                U1 = ussdResponse.Substring(codeStartingPos + 9, ussdResponse.Length - codeStartingPos - 9).Trim()
                U1 = U1.Trim("o"c).Trim(vbCrLf).Trim(vbCr).Trim

                'some networks does not give the #1# result encoded into 7-bit format
                'so allow for getting 7-bit decoded as well as normal (e.g. Arabic in UCS-2) text
                'if we have got a 7-bit response instead, then decode it and display
                codeStartingPos = U1.IndexOf(",")
                ussdResponse_Decoded = U1.Substring(0, codeStartingPos).Trim().Trim(""""c).Trim(","c).Trim(""""c)
                ussdResponse_Decoded = ussdResponse_Decoded.Trim(""""c).Trim(","c).Trim(""""c)
                If ussdResponse_Decoded.Substring(0, 1) = "0" Then
                    Dim BB1 As Byte()
                    BB1 = StrToByteArray(ussdResponse_Decoded)
                    ussdResponse_Decoded = Encoding.BigEndianUnicode.GetString(BB1)
                Else
                    ussdResponse_Decoded = Decode7Bit(ussdResponse_Decoded)
                End If
                OutBoxDrop(Exxc, ussdResponse_Decoded)
                ' These phrases are treated as an intermediate prompt: the method sends 1 and goes
                ' back to polling. Each such prompt restarts the 31-poll window.
                If ussdResponse_Decoded.Contains("معلومات عن الرص") Or ussdResponse_Decoded.Contains("لاستعلام عن الرصي") Or ussdResponse_Decoded.Contains("تعلام عن رصيدك سيتم خصم 4") Then
                    ussdCode_Res = "1"
                    ussdCode_PRes = GetCommandCode(ussdCode_Res)
                    spUssdPort.WriteLine(ussdCode_PRes & vbCr)
                    Thread.Sleep(500)
                    GoTo L11
                End If
                ' A matching final reply disables this port through DisablePort and ends polling;
                ' replies that match neither list keep the loop polling until it times out.
                If ussdResponse_Decoded.Contains("رصيدك") Or ussdResponse_Decoded.Contains("عفواّ لا يمكننا استكمال ") Then
                    DisablePort(Exxc)
                    Application.DoEvents()
                    Exit While
                End If
            ElseIf ussdResponse.Contains("unknown") Or ussdResponse.Contains("+CUSD: 2") Or ussdResponse.Contains("retry operation") Then
                If CountresReadt <= 4 Then
                    CountresReadt = CountresReadt + 1
                    GoTo L0
                End If
            End If
            Application.DoEvents()
            wait_event = wait_event + 1
        End While

' Shared exit for normal completion and errors, releasing the port.
L2:
        spUssdPort.Close()
        spUssdPort.Dispose()
        spUssdPort = Nothing
        Application.DoEvents()
        Return CountresReadt
    End Function
    Private Sub btnTal2aTransferFromOrange_Click(sender As Object, e As EventArgs) Handles btnTal2aTransferFromOrange.Click
        If Val(txtTl2aOrangeValue.Text) < 1 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        ' If the prefixes do not match, nothing is sent but the form still reports OK.
        If lblNum1.Text.Trim.StartsWith("011") And lblNum2.Text.Trim.StartsWith("010") Then
            If txtPassEC.Text.Trim.Length <> 6 Then
                MsgBox("ادخل باسورد الكاش")
                Exit Sub
            End If
            btnTal2aTransferFromOrange.Enabled = False

            ' TempCheck is passed for both trailing arguments.
            ApplyUssdCodeEC_Mex(lblPort1, lblNum2.Text, Val(txtTl2aOrangeValue.Text), TempCheck, TempCheck)
            Application.DoEvents()
        End If

        btnTal2aTransferFromOrange.Enabled = True
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Reads balances for a two-line setup: the 011 line on port 1 through the GetBalEC pair, then
    ''' the 010 line on port 2 through the GetBalVC pair.
    ''' </summary>
    Private Sub btnTal2aGetBal_Click(sender As Object, e As EventArgs) Handles btnTal2aGetBal.Click
        If lblPort1.Text.Trim().Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' ArrangTal2a runs before the prefix tests so lblNum1 and lblNum2 hold the lines it
        ' arranges.
        ArrangTal2a()
        If lblNum1.Text.Trim.Substring(0, 3) = "011" Then
            If txtPassEC.Text.Trim.Length <> 6 Then
                MsgBox("ادخل باسورد الكاش")
                Exit Sub
            End If
            btnTal2aGetBal.Enabled = False
            ' GetBalEC sends the request; after a one-second pause GetBalECX supplies the text
            ' shown in lblBal1.
            GetBalEC(lblPort1)
            Thread.Sleep(1000)
            lblBal1.Text = GetBalECX(lblPort1)
            Application.DoEvents()
        End If
        ' The stop check only skips the port 2 query; the port 1 result is already shown.
        If chkStop.Checked = True Then
        ElseIf lblNum2.Text.Trim.Substring(0, 3) = "010" Then
            btnTal2aGetBal.Enabled = False
            GetBalVC(lblPort2)
            lblBal2.Text = GetBalVCX(lblPort2)
            Application.DoEvents()
        End If

        btnTal2aGetBal.Enabled = True
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Sends a transfer from the 010 line on port 2 to the 11-character number typed in
    ''' txtTl2aToVodaNumber.
    ''' </summary>
    Private Sub btnTal2aTransferVoda_Click(sender As Object, e As EventArgs) Handles btnTal2aTransferVoda.Click
        If Val(txtTl2aVodaValue.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        If txtTl2aToVodaNumber.Text.Length <> 11 Then
            MsgBox("حدد رقم المرسل الية")
            Exit Sub
        End If
        ArrangTal2a()
        ResetUssdCodeVC(lblPort2)
        ResetUssdCode(lblPort2)
        If lblNum2.Text.Trim.Substring(0, 3) = "010" Then
            btnTal2aTransferVoda.Enabled = False
            ApplyUssdCodeVC_Tal2a(lblPort2, txtTl2aToVodaNumber.Text.Trim, chkCh2, 0)
            Application.DoEvents()
        End If

        btnTal2aTransferVoda.Enabled = True
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
End Class
