' Runs one full refresh-and-run cycle for a form that handles up to six modem slots, each shown by
' a number label, a port label, a balance label and a channel checkbox. btnRefresh_Click wraps
' RunRefresh, which clears the slots, optionally waits, connects and identifies ports, and retries
' number lookups until every slot is settled. It then registers each 11-character number in a
' remote database and runs whichever ticked actions the licence level in MysqlConn.MainProgLic
' allows. The form's controls are the only shared state: a White ForeColor on a port label, the
' text lengths of the number labels and the chkStop checkbox decide every branch.
' Application.DoEvents calls between steps let the user tick chkStop, which is checked between
' steps and ends the run early.
Imports System.Drawing.Drawing2D
Imports MySql.Data.MySqlClient
Imports Microsoft.Win32
Imports System.Threading.Thread
Imports System.IO.Ports
Imports System.Management
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Disables the button for the whole run so that a second click cannot start a nested run while
    ''' RunRefresh pumps messages through Application.DoEvents. The button is enabled again only
    ''' after RunRefresh returns, whichever exit path it took.
    ''' </summary>
    Private Sub btnRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnRefresh.Click
        btnRefresh.Enabled = False
        RunRefresh(sender, e)
        btnRefresh.Enabled = True
    End Sub

    ''' <summary>
    ''' Does all its work on the UI thread. Because of On Error Resume Next, a runtime error in a
    ''' statement moves on to the next statement instead of ending the method, so a failed step
    ''' usually lets the run continue with whatever the labels already hold. Every Exit Sub returns
    ''' straight to the caller and leaves the labels and checkboxes in their current state.
    ''' </summary>
    Private Sub RunRefresh(ByVal sender As System.Object, ByVal e As System.EventArgs)
        On Error Resume Next
        Dim stopper As New Stopwatch
        ' DateDiff counts day boundaries between MysqlConn.OpenDate and now, and Abs makes a date
        ' in the future count the same as one in the past. With OpenDate three days away in either
        ' direction the value is 3, so End stops the whole process at once. A difference of 0 or 1
        ' lets the run go on.
        Dim strTimeDiff As Double = System.Math.Abs(DateDiff(DateInterval.Day, MysqlConn.OpenDate, DateTime.Now))
        If strTimeDiff >= 2 Then
            End
        End If
        ' A stop request still pending from an earlier run cancels this one before any label is
        ' touched. chkStop stays ticked in that case, so later runs keep returning here until it
        ' is unticked.
        If chkStop.Checked = True Then
            Exit Sub
        End If
        ' RunRefresh disables the button itself as well, so the button is also off when this
        ' method is reached by another path. This method never enables it again; btnRefresh_Click
        ' does that after it returns.
        btnRefresh.Enabled = False
        ' Red marks a run in progress. The label turns green only when the number phase below
        ' completes.
        lblProgress.BackColor = Color.Red
        ' btnClear_Click is called once before the slot labels are wiped and a second time after
        ' the optional delay.
        btnClear_Click(sender, e)
        ' Blanking the number and port labels resets the slot state that the settled checks below
        ' read, so values left from a previous run are not taken as this run's results.
        lblNum1.Text = ""
        lblPort1.Text = ""

        lblNum2.Text = ""
        lblPort2.Text = ""

        lblNum3.Text = ""
        lblPort3.Text = ""

        lblNum4.Text = ""
        lblPort4.Text = ""

        lblNum5.Text = ""
        lblPort5.Text = ""

        lblNum6.Text = ""
        lblPort6.Text = ""

        ' Balances are cleared together with the numbers so that no slot shows a balance that
        ' belongs to a different number.
        lblBal1.Text = ""
        lblBal2.Text = ""
        lblBal3.Text = ""
        lblBal4.Text = ""
        lblBal5.Text = ""
        lblBal6.Text = ""


        ' The channel boxes are unticked here and ticked again below only for slots whose trimmed
        ' number has exactly 11 characters.
        chkCh1.Checked = False
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False

        ' Clearing the stop flag here means only a stop requested during this run can end it.
        chkStop.Checked = False


        lstOCNumbers.Items.Clear()
        lblProgress.Text = "Waiting"
        ' Val reads only the leading numeric part of the text, so an empty or non-numeric value
        ' gives 0 and skips the wait entirely. A value of "2.5" waits until more than 2500 ms have
        ' passed.
        If Val(txtDelayInSC.Text) > 0 Then


            stopper.Start()
            ' The wait is a polling loop on the UI thread, not a timer. The DoEvents call inside
            ' it is what lets clicks on chkStop and cktxtDelayInSC reach the form while the loop
            ' spins.
            Do Until stopper.ElapsedMilliseconds > Val(txtDelayInSC.Text) * 1000
                If chkStop.Checked = True Then
                    ' A stop during the wait ends the run with this text shown and the progress
                    ' label still red.
                    lblProgress.Text = "Stop Flage Checked"
                    Exit Sub
                End If
                ' cktxtDelayInSC works as a one-shot skip: it ends the wait early and is then
                ' unticked, so the next run waits the full delay again.
                If cktxtDelayInSC.Checked = True Then
                    cktxtDelayInSC.Checked = False
                    Exit Do
                End If
                Application.DoEvents()
            Loop
            stopper.Stop()
        End If
        lblProgress.Text = "Get Coms and Numbers"
        ' An empty txtEproc gets today's date as a two-digit day, a two-digit month and a
        ' four-digit year with no separators. Text already in the box is kept unchanged.
        If txtEproc.Text.Length <= 0 Then txtEproc.Text = Date.Today.Date.ToString("ddMMyyyy")
        Application.DoEvents()

        btnClear_Click(sender, e)
        Application.DoEvents()



        Dim ConnectToAll As Boolean = True
        ' TryToConnect's results reach this method only through the port labels. The two passes
        ' below treat a port label whose ForeColor is White as one that still needs
        ' identification.
        TryToConnect()
        Application.DoEvents()

        If chkStop.Checked = True Then Exit Sub

        ' The outer test only avoids the six inner checks when no port label is white. A slot is
        ' handled only if its port label has text and is white. The label itself is passed to
        ' TryToIdntyThisModem, so the second pass re-tests that same label's colour.
        If lblPort1.ForeColor = Color.White Or lblPort2.ForeColor = Color.White Or lblPort3.ForeColor = Color.White Or lblPort4.ForeColor = Color.White Or lblPort5.ForeColor = Color.White Or lblPort6.ForeColor = Color.White Then
            If lblPort1.Text.Trim <> "" Then

                If lblPort1.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort1)
                End If
            End If
            If lblPort2.Text.Trim <> "" Then

                If lblPort2.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort2)
                End If
            End If
            If lblPort3.Text.Trim <> "" Then

                If lblPort3.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort3)
                End If
            End If
            If lblPort4.Text.Trim <> "" Then

                If lblPort4.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort4)
                End If
            End If
            If lblPort5.Text.Trim <> "" Then

                If lblPort5.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort5)
                End If
            End If
            If lblPort6.Text.Trim <> "" Then

                If lblPort6.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort6)
                End If
            End If
        End If
        If chkStop.Checked = True Then Exit Sub


        ' A second, identical pass retries only the ports whose label is still white after the
        ' first pass, giving each such modem two attempts. Ports whose label is no longer white
        ' are skipped.
        If lblPort1.ForeColor = Color.White Or lblPort2.ForeColor = Color.White Or lblPort3.ForeColor = Color.White Or lblPort4.ForeColor = Color.White Or lblPort5.ForeColor = Color.White Or lblPort6.ForeColor = Color.White Then
            If lblPort1.Text.Trim <> "" Then

                If lblPort1.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort1)
                End If
            End If
            If lblPort2.Text.Trim <> "" Then

                If lblPort2.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort2)
                End If
            End If
            If lblPort3.Text.Trim <> "" Then

                If lblPort3.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort3)
                End If
            End If
            If lblPort4.Text.Trim <> "" Then

                If lblPort4.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort4)
                End If
            End If
            If lblPort5.Text.Trim <> "" Then

                If lblPort5.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort5)
                End If
            End If
            If lblPort6.Text.Trim <> "" Then

                If lblPort6.ForeColor = Color.White Then
                    Application.DoEvents()
                    TryToIdntyThisModem(lblPort6)
                End If
            End If
        End If
        If chkStop.Checked = True Then Exit Sub


        ' A slot counts as settled when its trimmed number label has text, or its port label is
        ' white, or both its number and port labels are empty. The Then branch is empty, so the
        ' lookup runs only when at least one of the six slots is unsettled. For example, a slot
        ' with port text, a non-white port label and no number fails the test and causes
        ' GetAllNumbers to be called. A port still white after both identification passes never
        ' triggers a lookup.
        If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
        Else
            Application.DoEvents()
            ' This is the first lookup attempt. The same settled test is evaluated again after it
            ' and after each fallback.
            GetAllNumbers()

            If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
            Else
                Application.DoEvents()
                ' If slots stay unsettled, the fallbacks run in the order btnNumbers, 2, 3, 2, 3,
                ' 2, btnNumbers, 3, and the chain stops at the first point where all six slots are
                ' settled. That makes at most nine lookup calls including GetAllNumbers. No stop
                ' check runs inside this chain.
                btnNumbers_Click(sender, e)
                Application.DoEvents()
                If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                Else
                    Application.DoEvents()

                    btnNumbers2_Click(sender, e)
                    Application.DoEvents()
                    If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                    Else
                        btnNumbers3_Click(sender, e)
                        Application.DoEvents()
                        If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                        Else
                            Application.DoEvents()
                            btnNumbers2_Click(sender, e)
                            Application.DoEvents()
                            If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                            Else
                                btnNumbers3_Click(sender, e)
                                Application.DoEvents()
                                If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                                Else
                                    btnNumbers2_Click(sender, e)
                                    Application.DoEvents()
                                    If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                                    Else
                                        btnNumbers_Click(sender, e)
                                        Application.DoEvents()
                                        If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                                        Else
                                            btnNumbers3_Click(sender, e)
                                            Application.DoEvents()
                                            If (lblNum1.Text.Trim.Length > 0 Or lblPort1.ForeColor = Color.White Or ((lblNum1.Text.Trim.Length = 0) And (lblPort1.Text.Trim.Length = 0))) And (lblNum2.Text.Trim.Length > 0 Or lblPort2.ForeColor = Color.White Or ((lblNum2.Text.Trim.Length = 0) And (lblPort2.Text.Trim.Length = 0))) And (lblNum3.Text.Trim.Length > 0 Or lblPort3.ForeColor = Color.White Or ((lblNum3.Text.Trim.Length = 0) And (lblPort3.Text.Trim.Length = 0))) And (lblNum4.Text.Trim.Length > 0 Or lblPort4.ForeColor = Color.White Or ((lblNum4.Text.Trim.Length = 0) And (lblPort4.Text.Trim.Length = 0))) And (lblNum5.Text.Trim.Length > 0 Or lblPort5.ForeColor = Color.White Or ((lblNum5.Text.Trim.Length = 0) And (lblPort5.Text.Trim.Length = 0))) And (lblNum6.Text.Trim.Length > 0 Or lblPort6.ForeColor = Color.White Or ((lblNum6.Text.Trim.Length = 0) And (lblPort6.Text.Trim.Length = 0))) Then
                                            Else
                                                ' If slots are still unsettled after the last
                                                ' attempt, the run carries on anyway. An unsettled
                                                ' slot always has an empty trimmed number, so the
                                                ' 11-character checks below skip it.
                                                Application.DoEvents()
                                            End If

                                        End If
                                    End If
                                End If
                            End If
                        End If
                    End If
                End If
            End If
        End If

        ' The remote connection is opened once, before the per-slot registration calls that
        ' follow.
        DBconnRemote()
        ' A slot qualifies only when its trimmed number is exactly 11 characters long. The
        ' colon-separated statements all belong to the single-line If, so a qualifying slot gets
        ' chkCh1 ticked, its untrimmed text sent to AddToRemoteDB_Number, and
        ' GetGiftCountForThisNumber's result shown in lblGifttotal1. A 10- or 12-character value
        ' leaves the slot unticked and unregistered.
        If lblNum1.Text.Trim.Length = 11 Then chkCh1.Checked = True : AddToRemoteDB_Number(lblNum1.Text) : lblGifttotal1.Text = GetGiftCountForThisNumber(lblNum1.Text)
        If lblNum2.Text.Trim.Length = 11 Then chkCh2.Checked = True : AddToRemoteDB_Number(lblNum2.Text) : lblGifttotal2.Text = GetGiftCountForThisNumber(lblNum2.Text)
        If lblNum3.Text.Trim.Length = 11 Then chkCh3.Checked = True : AddToRemoteDB_Number(lblNum3.Text) : lblGifttotal3.Text = GetGiftCountForThisNumber(lblNum3.Text)
        If lblNum4.Text.Trim.Length = 11 Then chkCh4.Checked = True : AddToRemoteDB_Number(lblNum4.Text) : lblGifttotal4.Text = GetGiftCountForThisNumber(lblNum4.Text)
        If lblNum5.Text.Trim.Length = 11 Then chkCh5.Checked = True : AddToRemoteDB_Number(lblNum5.Text) : lblGifttotal5.Text = GetGiftCountForThisNumber(lblNum5.Text)
        If lblNum6.Text.Trim.Length = 11 Then chkCh6.Checked = True : AddToRemoteDB_Number(lblNum6.Text) : lblGifttotal6.Text = GetGiftCountForThisNumber(lblNum6.Text)
        Application.DoEvents()
        lblProgress.Text = "OK"
        lblProgress.BackColor = Color.LimeGreen

        ' The progress label turns green only when the run reaches this point. Every Exit Sub
        ' above it leaves the label red. The button is enabled again once the whole run returns.
        If chkStop.Checked = True Then Exit Sub

        ' ckTal2a chooses an exclusive path. When it is ticked, only ArrangTal2a and the optional
        ' balance pair run, and every action in the Else branch is skipped whatever its checkbox
        ' says.
        If ckTal2a.Checked = True Then
            ArrangTal2a()
            Application.DoEvents()
            ' The balance step runs after ArrangTal2a. btnSA_Click comes first, and a stop set by
            ' the time it returns cancels btnTal2aGetBal_Click.
            If ckbtnTal2aGetBal.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTal2aGetBal_Click(sender, e)
            End If
        Else


            ' Each action in this branch has the same shape: a licence gate on
            ' MysqlConn.MainProgLic, its checkbox, btnSA_Click, a stop check, then the action. The
            ' actions run in this fixed order, so ticking several runs them one after another.
            ' VB's And evaluates both operands, so the checkbox is read even when the licence
            ' level is too low.
            If MysqlConn.MainProgLic >= 11 And ckbtnMacro.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnMacro_Click(sender, e)

            End If


            ' Offer withdrawal comes after the macro step, so when both are ticked the macro's
            ' effects come first.
            If MysqlConn.MainProgLic >= 11 And ckbtnDoOfferWithdraw.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnDoOfferWithdraw_Click(sender, e)

            End If
            ' SetThisNumberToValedPeriod is a method, not a click handler, and is called without
            ' sender or event arguments.
            If MysqlConn.MainProgLic >= 11 And ckSetThisNumberToValedPeriod.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                SetThisNumberToValedPeriod()
            End If
            ' The two free-transfer actions run back to back: the ckbtnVodaCashFreeTransfer one
            ' first, then the OC one. Each gets its own btnSA_Click call.
            If MysqlConn.MainProgLic >= 11 And ckbtnVodaCashFreeTransfer.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnVodaCashFreeTransfer_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnOCFreeTransfer.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCFreeTransfer_Click(sender, e)

            End If


            ' Balance, apply and balance again. ckbtnOCGetBalPAy2 calls the same btnOCGetBal_Click
            ' handler that ckbtnOCGetBal calls further down, so ticking both runs that handler
            ' twice.
            If MysqlConn.MainProgLic >= 11 And ckbtnGetBal2EC.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnGetBal2EC_Click(sender, e)

            End If

            If MysqlConn.MainProgLic >= 11 And ckbtnOCApply58.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCApply58_Click(sender, e)

            End If

            If MysqlConn.MainProgLic >= 11 And ckbtnOCGetBalPAy2.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCGetBal_Click(sender, e)

            End If

            ' The stop checks between groups mean that a stop raised during an action ends the run
            ' at the next check, and every later ticked action is skipped.
            If chkStop.Checked = True Then Exit Sub


            ' From here some gates need only level 7. For example, MainProgLic = 9 skips a ticked
            ' ckbtnMacro but still runs a ticked chkNewWallet.
            If MysqlConn.MainProgLic >= 7 And chkNewWallet.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnChkNewSims_Click(sender, e)
            End If
            ' The two password actions are separate checkboxes, and both run in sequence when both
            ' are ticked.
            If MysqlConn.MainProgLic >= 7 And ckbtnChangePass.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnChangePass_Click(sender, e)
            End If
            If chkStop.Checked = True Then Exit Sub

            If MysqlConn.MainProgLic >= 7 And ckbtnChangePassNew.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnChangePassNew_Click(sender, e)
            End If
            If chkStop.Checked = True Then Exit Sub

            ' SMS deletion runs before the auto-series actions below.
            If MysqlConn.MainProgLic >= 7 And chkDelSms.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnClearSMS_Click(sender, e)

            End If
            If chkStop.Checked = True Then Exit Sub

            ' These guards use Exit Sub, not a skip. If port 1 is empty, Val(txtMonyMn) is below
            ' 5, or txtTransNum2 is not 11 characters after trimming, the whole run ends here and
            ' no later ticked action runs. For example, "4" ends the run and "5" passes. There is
            ' no stop check between btnSA_Click and these guards.
            If MysqlConn.MainProgLic >= 7 And chAutoGooo.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If Val(txtMonyMn.Text) < 5 Then Exit Sub
                If txtTransNum2.Text.Trim().Length <> 11 Then Exit Sub

                BtnAutoVC_Seres_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If

            ' ArrangOClines runs before any guard. The optional balance-before step calls
            ' btnSA_Click and btnOCGetBal_Click together and checks for a stop only after both.
            If MysqlConn.MainProgLic >= 11 And ckbtnOCSeries.Checked = True Then
                Application.DoEvents()
                ArrangOClines()
                Application.DoEvents()
                If MysqlConn.MainProgLic >= 7 And ckbtnOCSeriesGetBalBEfore.Checked = True Then
                    Application.DoEvents()
                    btnSA_Click(sender, e)
                    btnOCGetBal_Click(sender, e)
                    If chkStop.Checked = True Then Exit Sub
                End If
                Application.DoEvents()
                btnSA_Click(sender, e)
                ' These are the same kind of Exit Sub guards: port 1 must be set, Val(txtOCValue)
                ' must be at least 5, and lblOCMain must be exactly 11 trimmed characters. Failing
                ' any of them ends the whole run, after ArrangOClines and the optional
                ' balance-before step have already run.
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If Val(txtOCValue.Text) < 5 Then Exit Sub
                If lblOCMain.Text.Trim().Length <> 11 Then Exit Sub


                btnOCSeries_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub

                ' The after-balance step runs only if the series returned without a stop being
                ' set.
                If MysqlConn.MainProgLic >= 7 And ckbtnOCSeriesGetBalAfter.Checked = True Then
                    Application.DoEvents()
                    btnSA_Click(sender, e)
                    btnOCGetBal_Click(sender, e)
                    If chkStop.Checked = True Then Exit Sub
                End If
            End If
            ' This variant needs port 1 and an 11-character lblOCMain but no value. Failing either
            ' guard also ends the whole run.
            If MysqlConn.MainProgLic >= 11 And ckbtnOCSeriesMT.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If lblOCMain.Text.Trim().Length <> 11 Then Exit Sub


                btnOCSeriesMT_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If
            If chkStop.Checked = True Then Exit Sub

            ' Both this action and chkApply365 need txtTransNum2365 to be 11 characters after
            ' trimming. A wrong length ends the run instead of skipping only this step.
            If MysqlConn.MainProgLic >= 7 And chkAuto365EXE_f.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If txtTransNum2365.Text.Trim().Length <> 11 Then Exit Sub

                BtnApply36590_f_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If
            If chkStop.Checked = True Then Exit Sub

            If MysqlConn.MainProgLic >= 7 And chkApply365.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If txtTransNum2365.Text.Trim().Length <> 11 Then Exit Sub

                BtnApply365_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If
            If chkStop.Checked = True Then Exit Sub

            ' Only the port 1 guard applies here, so this action runs even when txtTransNum2365 is
            ' empty.
            If MysqlConn.MainProgLic >= 7 And chkAuto365EXE.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub

                BtnApply36590_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If
            If chkStop.Checked = True Then Exit Sub

            ' This action checks its own number box, txtTransNum2365Gft, for 11 characters. It
            ' does not use txtTransNum2365.
            If MysqlConn.MainProgLic >= 7 And chkAuto365Trans.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If txtTransNum2365Gft.Text.Trim().Length <> 11 Then Exit Sub
                BtnTransGiftAutoSpVal365_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If
            If chkStop.Checked = True Then Exit Sub

            ' btnSA_Click is called here without a DoEvents before it, unlike the neighbouring
            ' blocks. The stop is checked both before and after the password edit.
            If MysqlConn.MainProgLic >= 11 And ckOCEditPass.Checked = True Then
                btnSA_Click(sender, e)

                If chkStop.Checked = True Then Exit Sub

                Application.DoEvents()
                btnOCEditPass_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
            End If

            If chkStop.Checked = True Then Exit Sub

            ' Here the stop check comes after the port guard, so an empty port 1 ends the run even
            ' when no stop was requested.
            If MysqlConn.MainProgLic >= 7 And chkApply365Bakat.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If chkStop.Checked = True Then Exit Sub

                BtnApply365Bakat_Click(sender, e)

            End If
            If chkStop.Checked = True Then Exit Sub

            If MysqlConn.MainProgLic >= 7 And chkApply365Trans.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If lblPort1.Text.Trim().Length = 0 Then Exit Sub
                If chkStop.Checked = True Then Exit Sub

                BtnTransGiftAutoNorm365_Click(sender, e)
            End If
            If chkStop.Checked = True Then Exit Sub

            ' chAutoGooo2 runs btnGetBal_Click. It is separate from chAutoGooo above and has no
            ' guards of its own.
            If MysqlConn.MainProgLic >= 7 And chAutoGooo2.Checked = True Then
                Application.DoEvents()

                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnGetBal_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 7 And chkReadsms.Checked = True Then
                Application.DoEvents()

                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()

                btnReadSms_Click(sender, e)
            End If
            ' Cash transfer and normal gift transfer run one after another, each after its own
            ' btnSA_Click and stop check.
            If MysqlConn.MainProgLic >= 7 And chkAutoTransferCash.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)

                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTransAllMn_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 7 And chkAutoTransferNrm.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnTransGiftAutoNorm_Click(sender, e)

            End If
            ' The three Tayer actions need level 11 and run in this order: balance, series, then
            ' pulling all balances.
            If MysqlConn.MainProgLic >= 11 And ckTayerGetBal.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTayerGetBal_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnTayerSeries.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTayerSeries_Click(sender, e)

            End If

            If MysqlConn.MainProgLic >= 11 And ckbtnTayerPullAllBals.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTayerPullAllBals_Click(sender, e)

            End If
            ' This OC balance check needs only level 7, while the transfer and top-up steps after
            ' it need 11.
            If MysqlConn.MainProgLic >= 7 And ckbtnOCGetBal.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCGetBal_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnOCTransferAll.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCTransferAll_Click(sender, e)

            End If
            ' The single top-up runs before the general top-up when both are ticked.
            If MysqlConn.MainProgLic >= 11 And ckbtnOCTopupOne.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCTopupOne_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnOCTopup.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCTopup_Click(sender, e)

            End If

            ' Every slot whose untrimmed number differs from lblOCMMain is passed trimmed to
            ' AddBoxToLstPre. Empty slots pass an empty string unless lblOCMMain is empty too.
            ' btnOCMSeries_Click runs after all six have been offered.
            If MysqlConn.MainProgLic >= 7 And ckbtnOCMSeries.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                If lblNum1.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum1.Text.Trim)
                If lblNum2.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum2.Text.Trim)
                If lblNum3.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum3.Text.Trim)
                If lblNum4.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum4.Text.Trim)
                If lblNum5.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum5.Text.Trim)
                If lblNum6.Text <> lblOCMMain.Text Then AddBoxToLstPre(lblNum6.Text.Trim)

                btnOCMSeries_Click(sender, e)
                ' When acceptance follows the series directly, chkCh1 is unticked before the
                ' accept call, and no stop check runs on this path.
                If ckbtnOCMSerieAccept.Checked = True Then
                    btnSA_Click(sender, e)
                    chkCh1.Checked = False
                    Application.DoEvents()
                    btnOCMSerieAccept_Click(sender, e)
                End If
            End If
            ' Acceptance on its own runs when its checkbox is ticked and the series checkbox is
            ' not. It has no licence gate, so any licence level reaches it. With both ticked,
            ' acceptance happens only inside the block above, and only if that block's level-7
            ' gate passed.
            If ckbtnOCMSerieAccept.Checked = True And ckbtnOCMSeries.Checked = False Then
                Application.DoEvents()

                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCMSerieAccept_Click(sender, e)
            End If

            ' Gift checking needs level 7, while the confirming variant further down needs level
            ' 11.
            If MysqlConn.MainProgLic >= 7 And ckbtnOCGiftsCheck.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCGiftsCheck_Click(sender, e)
            End If
            If MysqlConn.MainProgLic >= 7 And ckbtnOCMAuto.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCMAuto_Click(sender, e)
            End If

            ' The special-value gift transfer runs before printing, so the print step runs after
            ' it when both are ticked.
            If MysqlConn.MainProgLic >= 11 And ckbtnTransGiftAutoSpVal.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnTransGiftAutoSpVal_Click(sender, e)

            End If


            If MysqlConn.MainProgLic >= 7 And ckPrint.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnPrint_Click(sender, e)

            End If

            If MysqlConn.MainProgLic >= 11 And ckbtnOCGiftsCheckConf.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOCGiftsCheckConf_Click(sender, e)

            End If


            ' The remaining actions all need level 11. Checked without "= True" behaves the same
            ' as the explicit comparison used elsewhere.
            If MysqlConn.MainProgLic >= 11 And ckbtnAutoES_Seres.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnAutoES_Seres_Click(sender, e)
            End If


            ' The three transfer actions run in the order 100, 1000, then top.
            If MysqlConn.MainProgLic >= 11 And ckbtnTrans100.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTrans100_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnTrans1000.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTrans1000_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnTranstop.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTranstop_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnGetNormalBal.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnGetNormalBal_Click(sender, e)

            End If

            ' Both auto actions whose names start with Voda are level 11, and the 3652 one runs
            ' before the 365 one.
            If MysqlConn.MainProgLic >= 11 And ckbtnVodaAuto3652.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnVodaAuto3652_Click(sender, e)

            End If


            If MysqlConn.MainProgLic >= 11 And ckbtnVodaAuto365.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnVodaAuto365_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnGetOrngBal.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnGetOrngBal_Click(sender, e)

            End If
            ' ckbtnOtransRun runs after the balance step above it when both are ticked.
            If MysqlConn.MainProgLic >= 11 And ckbtnOtransRun.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnOtransRun_Click(sender, e)

            End If

            ' The "All" special-value transfer is separate from ckbtnTransGiftAutoSpVal above.
            ' Ticking both runs both handlers.
            If MysqlConn.MainProgLic >= 11 And ckbtnTransGiftAutoSpValAll.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTransGiftAutoSpValAll_Click(sender, e)

            End If
            ' Transfers to and from the number run in that order, each with its own btnSA_Click
            ' and stop check.
            If MysqlConn.MainProgLic >= 11 And ckbtnTransToNm.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTransToNm_Click(sender, e)

            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnTransFromNm.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnTransFromNm_Click(sender, e)

            End If


            ' The checkbox is named ckbtnRun02Nm but calls btnRun02_Click.
            If MysqlConn.MainProgLic >= 11 And ckbtnRun02Nm.Checked Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnRun02_Click(sender, e)

            End If

            ' The automatic gift transfer comes late in the order, after the special-value and
            ' normal variants above.
            If MysqlConn.MainProgLic >= 11 And ckbtnTransGiftAuto.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                BtnTransGiftAuto_Click(sender, e)
            End If
            If MysqlConn.MainProgLic >= 11 And ckbtnSendSmsToNumber.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnSendSmsToNumber_Click(sender, e)
            End If
            ' This is the last action in the chain. After it returns the run ends, with the
            ' progress label left green from the number phase.
            If MysqlConn.MainProgLic >= 11 And ckbtnCashKing.Checked = True Then
                Application.DoEvents()
                btnSA_Click(sender, e)
                If chkStop.Checked = True Then Exit Sub
                Application.DoEvents()
                btnCashKing_Click(sender, e)
            End If

        End If
    End Sub


End Class
