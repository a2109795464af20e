' Button handlers for a form that drives up to six modems, one per slot, each slot shown as a port
' label, a number label, a balance label and a result text box. Almost every handler follows the
' same frame: paint lblProgress red, call DisableCntl, call helpers such as SetUssdOrder,
' ReadSMSSM30E or ResetAllModems, then call EnableCntl and show "OK". Most per-slot work runs only
' when the port label is non-empty and its ForeColor is not White. Every handler starts with On
' Error Resume Next, so a failing step does not stop the steps after it. btnRefreshMissed_Click
' chains several identification stages and stops as soon as all six numbers are filled.
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Threading
Imports System.Management
Imports System.IO.Ports
Imports System
Imports Microsoft.VisualBasic

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Fills missing slot numbers in two full passes: SetNumberForIndexMM runs on every eligible
    ''' slot first, and only then does GetNumberForIndex run on every eligible slot. A slot is
    ''' eligible when its port label is non-empty, its port ForeColor is not White, and its number
    ''' is either blank or does not start with "01". For example, "01012345678" is skipped, while ""
    ''' or "2012345" is processed.
    ''' </summary>
    Private Sub btnNumbers_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnNumbers.Click
        ' A number shorter than two characters makes Substring(0, 2) throw below. This line keeps
        ' that error from ending the handler, so EnableCntl at the end still runs.
        On Error Resume Next
        ' When all six numbers are already filled, the handler returns before DisableCntl, so no
        ' control state changes. VB's And is not short-circuit, so all six labels are read.
        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            Exit Sub
        End If
        DisableCntl()
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Geting Missed Numbers 1"

        ' Lets the red "Geting Missed Numbers 1" label paint before the modem calls block the UI
        ' thread.
        Application.DoEvents()

        If lblPort1.Text.Trim <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim <> "" Then
                ' A number that already begins with "01" counts as known and is left alone. Any
                ' other non-empty value is sent through the lookup again.
                If lblNum1.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort1, lblNum1)
                End If
            Else
                SetNumberForIndexMM(lblPort1, lblNum1)
            End If
        End If
        If lblPort2.Text.Trim <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort2, lblNum2)
                End If
            Else
                SetNumberForIndexMM(lblPort2, lblNum2)
            End If
        End If
        If lblPort3.Text.Trim <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort3, lblNum3)
                End If
            Else
                SetNumberForIndexMM(lblPort3, lblNum3)
            End If
        End If
        If lblPort4.Text.Trim <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort4, lblNum4)
                End If
            Else
                SetNumberForIndexMM(lblPort4, lblNum4)
            End If
        End If
        If lblPort5.Text.Trim <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort5, lblNum5)
                End If
            Else
                SetNumberForIndexMM(lblPort5, lblNum5)
            End If
        End If
        If lblPort6.Text.Trim <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then
                    SetNumberForIndexMM(lblPort6, lblNum6)
                End If
            Else
                SetNumberForIndexMM(lblPort6, lblNum6)
            End If
        End If
        ' Second pass. The conditions re-read lblNum1 to lblNum6, so whatever the first pass wrote
        ' into a number label decides whether GetNumberForIndex runs for that slot.
        If lblPort1.Text.Trim <> "" And lblPort1.ForeColor <> Color.White Then
            If lblNum1.Text.Trim <> "" Then
                If lblNum1.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort1, lblNum1)
                End If
            Else
                GetNumberForIndex(lblPort1, lblNum1)
            End If
        End If
        If lblPort2.Text.Trim <> "" And lblPort2.ForeColor <> Color.White Then
            If lblNum2.Text.Trim <> "" Then
                If lblNum2.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort2, lblNum2)
                End If
            Else
                GetNumberForIndex(lblPort2, lblNum2)
            End If
        End If
        If lblPort3.Text.Trim <> "" And lblPort3.ForeColor <> Color.White Then
            If lblNum3.Text.Trim <> "" Then
                If lblNum3.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort3, lblNum3)
                End If
            Else
                GetNumberForIndex(lblPort3, lblNum3)
            End If
        End If
        If lblPort4.Text.Trim <> "" And lblPort4.ForeColor <> Color.White Then
            If lblNum4.Text.Trim <> "" Then
                If lblNum4.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort4, lblNum4)
                End If
            Else
                GetNumberForIndex(lblPort4, lblNum4)
            End If
        End If
        If lblPort5.Text.Trim <> "" And lblPort5.ForeColor <> Color.White Then
            If lblNum5.Text.Trim <> "" Then
                If lblNum5.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort5, lblNum5)
                End If
            Else
                GetNumberForIndex(lblPort5, lblNum5)
            End If
        End If
        If lblPort6.Text.Trim <> "" And lblPort6.ForeColor <> Color.White Then
            If lblNum6.Text.Trim <> "" Then
                If lblNum6.Text.Substring(0, 2) <> "01" Then
                    GetNumberForIndex(lblPort6, lblNum6)
                End If
            Else
                GetNumberForIndex(lblPort6, lblNum6)
            End If
        End If
        ' btnSA_Click runs while controls are still disabled, after both passes have finished for
        ' all slots.
        btnSA_Click(sender, e)
        EnableCntl()
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Sends the USSD code in txtUssd repeatedly. txtLoopS is the visible counter and txtLoopF is
    ''' the target count. The counter is incremented before each send and compared after it, so the
    ''' code is sent max(1, Val(txtLoopF)) times. With txtLoopF = "3", txtLoopS goes 1, 2, 3 and the
    ''' loop stops because 3 &lt; 3 is false. A blank or non-numeric txtLoopF gives Val = 0, so the
    ''' code is sent once.
    ''' </summary>
    Private Sub btnRunUssd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd.Click
        On Error Resume Next
        If txtUssd.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  1"
        DisableCntl()

        ' Restarting the counter at zero means each click counts from 1, whatever value was left
        ' from the previous run.
        txtLoopS.Text = "0"
urr:
        txtLoopS.Text = Val(txtLoopS.Text) + 1
        ' Waits one second on the UI thread before each send, so a run of N repetitions takes at
        ' least N seconds.
        Thread.Sleep(1000)


        SetUssdOrder(txtUssd)
        ' Lets the updated txtLoopS counter and other pending UI events show between repetitions.
        Application.DoEvents()
        If Val(txtLoopS.Text) < Val(txtLoopF.Text) Then
            GoTo urr
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Fully resets the modems. It clears all result and counter displays through btnClear_Click,
    ''' blanks every number and balance label, fills the port list first if it looks empty, then
    ''' calls ResetAllModems.
    ''' </summary>
    Private Sub btnGetSims_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnGetSims.Click
        On Error Resume Next

        DisableCntl()
        ' btnGetSims is disabled explicitly and re-enabled after ResetAllModems, in addition to
        ' the DisableCntl/EnableCntl pair.
        btnGetSims.Enabled = False
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "اعادة تشغيل المودمات"
        btnClear_Click(sender, e)
        ' The number labels are blanked here, so btnRefreshMissed_Click and btnNumbers_Click will
        ' treat every slot as missing afterwards.
        lblNum1.Text = ""
        lblNum2.Text = ""
        lblNum3.Text = ""
        lblNum4.Text = ""
        lblNum5.Text = ""
        lblNum6.Text = ""
        lblBal1.Text = ""
        lblBal2.Text = ""
        lblBal3.Text = ""
        lblBal4.Text = ""
        lblBal5.Text = ""
        lblBal6.Text = ""
        ' Only slot 1 is checked. A port label of at most one character is treated as "ports not
        ' yet listed", which triggers BtnRefreshComs_Click before the reset.
        If lblPort1.Text.Length <= 1 Then
            BtnRefreshComs_Click(sender, e)
        End If
        Application.DoEvents()
        ResetAllModems()
        btnGetSims.Enabled = True
        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
        Exit Sub
    End Sub
    ''' <summary>
    ''' Calls ResetMissedModems inside the usual progress and disable frame. btnGetSims is also
    ''' re-enabled, in case an earlier run of btnGetSims_Click left it disabled.
    ''' </summary>
    Private Sub btnResetMissed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnResetMissed.Click
        On Error Resume Next
        DisableCntl()

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Restarting Missed Modems"
        Application.DoEvents()
        ResetMissedModems()
        btnGetSims.Enabled = True
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
        EnableCntl()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Identifies slots that have a port but no number, escalating through stages. First
    ''' TryToIdntyThisModem runs per slot, then btnNumbers_Click, btnNumbers2_Click and
    ''' btnNumbers3_Click in turn. After each stage, the handler jumps to Xpo once all six numbers
    ''' are non-empty.
    ''' </summary>
    Private Sub btnRefreshMissed_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefreshMissed.Click
        On Error Resume Next
        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            Exit Sub
        End If
        DisableCntl()
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Geting Missed Networks"

        Application.DoEvents()

        ' Unlike btnNumbers_Click, this stage does not check the port ForeColor. A slot whose port
        ' is shown in White is still passed to TryToIdntyThisModem when its number is blank.
        If lblPort1.Text.Trim <> "" Then
            If lblNum1.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort1)
            End If
        End If
        If lblPort2.Text.Trim <> "" Then
            If lblNum2.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort2)
            End If
        End If
        If lblPort3.Text.Trim <> "" Then
            If lblNum3.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort3)
            End If
        End If
        If lblPort4.Text.Trim <> "" Then
            If lblNum4.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort4)
            End If
        End If
        If lblPort5.Text.Trim <> "" Then
            If lblNum5.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort5)
            End If
        End If

        If lblPort6.Text.Trim <> "" Then
            If lblNum6.Text.Trim = "" Then
                TryToIdntyThisModem(lblPort6)
            End If
        End If

        ' Jumping to Xpo skips the remaining stages and the checkbox marking below, but
        ' btnSA_Click still runs.
        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            GoTo Xpo
        End If


        ' btnNumbers_Click ends with its own EnableCntl, btnSA_Click and "OK" text. So when it
        ' returns, the controls are enabled again while the later stages of this handler run.
        btnNumbers_Click(sender, e)

        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            GoTo Xpo
        End If


        btnNumbers2_Click(sender, e)

        If lblNum1.Text.Trim <> "" And lblNum2.Text.Trim <> "" And lblNum3.Text.Trim <> "" And lblNum4.Text.Trim <> "" And lblNum5.Text.Trim <> "" And lblNum6.Text.Trim <> "" Then
            GoTo Xpo
        End If


        btnNumbers3_Click(sender, e)
        ' Reached only after all three stages have run. A slot's check box is ticked when its
        ' trimmed number is exactly 11 characters long, for example "01012345678". Shorter or
        ' blank numbers leave the box as it was rather than clearing it. These boxes decide which
        ' slots btnReadSms_Click reads.
        If lblNum1.Text.Trim.Length = 11 Then chkCh1.Checked = True
        If lblNum2.Text.Trim.Length = 11 Then chkCh2.Checked = True
        If lblNum3.Text.Trim.Length = 11 Then chkCh3.Checked = True
        If lblNum4.Text.Trim.Length = 11 Then chkCh4.Checked = True
        If lblNum5.Text.Trim.Length = 11 Then chkCh5.Checked = True
        If lblNum6.Text.Trim.Length = 11 Then chkCh6.Checked = True
' Common exit for every path past the first all-filled check.
Xpo:

        btnSA_Click(sender, e)

        EnableCntl()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
    End Sub
    ''' <summary>
    ''' Calls ReturnRead with only progress-label feedback. This handler does not call DisableCntl,
    ''' so the other buttons stay usable while it runs.
    ''' </summary>
    Private Sub btnRR_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRR.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Read Modems reply"
        Application.DoEvents()
        ReturnRead()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen
    End Sub
    ''' <summary>
    ''' Boxes 2 to 10 each send their own text box's code through SetUssdOrder exactly once, with no
    ''' repeat counter and no one-second wait, unlike btnRunUssd_Click.
    ''' </summary>
    Private Sub btnRunUssd2_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd2.Click
        On Error Resume Next
        If txtUssdc2.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  2"
        DisableCntl()


        SetUssdOrder(txtUssdc2)


        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Resets the result area. It clears txtRet01 to txtRet08, restores slot colours, and sets the
    ''' gift and charge counters for slots 1 to 6 back to "0". Only txtRet01 to txtRet06 get their
    ''' Cyan ForeColor reset; boxes 07 and 08 are only emptied.
    ''' </summary>
    Private Sub btnClear_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnClear.Click
        On Error Resume Next
        txtRet01.Text = ""
        txtRet02.Text = ""
        txtRet03.Text = ""
        txtRet04.Text = ""
        txtRet05.Text = ""
        txtRet06.Text = ""
        txtRet07.Text = ""
        txtRet08.Text = ""
        lblNum1.BackColor = Color.Black
        lblNum2.BackColor = Color.Black
        lblNum3.BackColor = Color.Black
        lblNum4.BackColor = Color.Black
        lblNum5.BackColor = Color.Black
        lblNum6.BackColor = Color.Black
        lblNum7.BackColor = Color.White
        lblNum8.BackColor = Color.White
        lblPort1.BackColor = Color.Black
        lblPort2.BackColor = Color.Black
        lblPort3.BackColor = Color.Black
        lblPort4.BackColor = Color.Black
        lblPort5.BackColor = Color.Black
        lblPort6.BackColor = Color.Black
        ' Each number label takes its port label's ForeColor, so a slot whose port is shown in
        ' White shows its number in White too.
        lblNum1.ForeColor = lblPort1.ForeColor
        lblNum2.ForeColor = lblPort2.ForeColor
        lblNum3.ForeColor = lblPort3.ForeColor
        lblNum4.ForeColor = lblPort4.ForeColor
        lblNum5.ForeColor = lblPort5.ForeColor
        lblNum6.ForeColor = lblPort6.ForeColor
        txtRet01.ForeColor = Color.Cyan
        txtRet02.ForeColor = Color.Cyan
        txtRet03.ForeColor = Color.Cyan
        txtRet04.ForeColor = Color.Cyan
        txtRet05.ForeColor = Color.Cyan
        txtRet06.ForeColor = Color.Cyan
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        txtInfo.Text = ""
        lblGiftV1.Text = "0"
        lblGiftV2.Text = "0"
        lblGiftV3.Text = "0"
        lblGiftV4.Text = "0"
        lblGiftV5.Text = "0"
        lblGiftV6.Text = "0"
        lblGifttotal1.Text = "0"
        lblGifttotal2.Text = "0"
        lblGifttotal3.Text = "0"
        lblGifttotal4.Text = "0"
        lblGifttotal5.Text = "0"
        lblGifttotal6.Text = "0"
        lblChargeDone1.Text = "0"
        lblChargeDone2.Text = "0"
        lblChargeDone3.Text = "0"
        lblChargeDone4.Text = "0"
        lblChargeDone5.Text = "0"
        lblChargeDone6.Text = "0"
        ' Repaints the cleared controls immediately, because callers such as btnGetSims_Click
        ' continue straight into blocking modem work.
        Application.DoEvents()
        Exit Sub
    End Sub
    ''' <summary>
    ''' Same single-send frame as box 2, using txtUssdc3.
    ''' </summary>
    Private Sub btnRunUssd3_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd3.Click
        On Error Resume Next
        If txtUssdc3.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  3"
        DisableCntl()

        SetUssdOrder(txtUssdc3)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc4.
    ''' </summary>
    Private Sub btnRunUssd4_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd4.Click
        On Error Resume Next
        If txtUssdc4.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  4"
        DisableCntl()

        SetUssdOrder(txtUssdc4)


        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc5.
    ''' </summary>
    Private Sub btnRunUssd5_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd5.Click
        On Error Resume Next
        If txtUssdc5.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  5"
        DisableCntl()

        SetUssdOrder(txtUssdc5)


        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc6.
    ''' </summary>
    Private Sub btnRunUssd6_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd6.Click
        On Error Resume Next
        If txtUssdc6.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  6"
        DisableCntl()

        SetUssdOrder(txtUssdc6)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc7.
    ''' </summary>
    Private Sub btnRunUssd7_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd7.Click
        On Error Resume Next
        If txtUssdc7.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  7"
        DisableCntl()

        SetUssdOrder(txtUssdc7)


        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc8.
    ''' </summary>
    Private Sub btnRunUssd8_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd8.Click
        On Error Resume Next
        If txtUssdc8.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  8"
        DisableCntl()

        SetUssdOrder(txtUssdc8)


        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc9.
    ''' </summary>
    Private Sub btnRunUssd9_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd9.Click
        On Error Resume Next
        If txtUssdc9.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box No  9"

        DisableCntl()
        SetUssdOrder(txtUssdc9)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Same single-send frame, using txtUssdc10.
    ''' </summary>
    Private Sub btnRunUssd10_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRunUssd10.Click
        On Error Resume Next
        If txtUssdc10.Text.Trim = "" Then
            lblProgress.Text = "No Ussd Code"
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Apply in box 10"
        ' Only this box-sending handler calls DoEvents before sending, so its red "Apply in box
        ' 10" label is painted before SetUssdOrder blocks.
        Application.DoEvents()
        DisableCntl()

        SetUssdOrder(txtUssdc10)

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub
    ''' <summary>
    ''' Calls ReSetUssdOrder inside the usual progress and disable frame, with DoEvents first so the
    ''' "Refresh" label shows during the call.
    ''' </summary>
    Private Sub btnUssdReset_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnUssdReset.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Refresh"
        Application.DoEvents()

        DisableCntl()

        ReSetUssdOrder()

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
    ''' <summary>
    ''' Reads replies from each slot through ReadSMSSM30E, which gets that slot's port label, result
    ''' box, balance label and number label. A slot is read only when its port is non-empty, its
    ''' port ForeColor is not White, and its check box is ticked, for example by
    ''' btnRefreshMissed_Click.
    ''' </summary>
    Private Sub btnReadSms_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnReadSms.Click
        On Error Resume Next
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Read SMS"
        DisableCntl()
        ' Every balance is set to "0" first, so a skipped slot shows 0 instead of a value left
        ' over from an earlier read.
        lblBal1.Text = "0"
        lblBal2.Text = "0"
        lblBal3.Text = "0"
        lblBal4.Text = "0"
        lblBal5.Text = "0"
        lblBal6.Text = "0"
        If lblPort1.Text.Trim <> "" And lblPort1.ForeColor <> Color.White And chkCh1.Checked Then 'get reply
            ' "COM 1" here is the slot index, not the port name; the actual port is whatever
            ' lblPort1 holds.
            lblProgress.Text = "COM 1"
            Application.DoEvents()
            ReadSMSSM30E(lblPort1, txtRet01, lblBal1, lblNum1)

        End If
        If lblPort2.Text.Trim <> "" And lblPort2.ForeColor <> Color.White And chkCh2.Checked Then 'get reply
            lblProgress.Text = "COM 2"
            Application.DoEvents()
            ReadSMSSM30E(lblPort2, txtRet02, lblBal2, lblNum2)
        End If
        If lblPort3.Text.Trim <> "" And lblPort3.ForeColor <> Color.White And chkCh3.Checked Then 'get reply
            lblProgress.Text = "COM 3"
            Application.DoEvents()
            ReadSMSSM30E(lblPort3, txtRet03, lblBal3, lblNum3)
        End If
        If lblPort4.Text.Trim <> "" And lblPort4.ForeColor <> Color.White And chkCh4.Checked Then 'get reply
            lblProgress.Text = "COM 4"
            Application.DoEvents()
            ReadSMSSM30E(lblPort4, txtRet04, lblBal4, lblNum4)
        End If
        If lblPort5.Text.Trim <> "" And lblPort5.ForeColor <> Color.White And chkCh5.Checked Then 'get reply
            lblProgress.Text = "COM 5"
            Application.DoEvents()
            ReadSMSSM30E(lblPort5, txtRet05, lblBal5, lblNum5)
        End If

        If lblPort6.Text.Trim <> "" And lblPort6.ForeColor <> Color.White And chkCh6.Checked Then 'get reply
            lblProgress.Text = "COM 6"
            Application.DoEvents()
            ReadSMSSM30E(lblPort6, txtRet06, lblBal6, lblNum6)
        End If
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub
End Class
