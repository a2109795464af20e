' Runs a multi-round balance transfer across up to six modem ports, then collects gifts and
' rotates the main line. Each round resets the per-line checkboxes and counters, then passes the
' amount down a chain: port 1 to the second number, port 2 to the third, and so on. A line that
' has no next number can send to the "next main" number instead. The chkChN checkboxes are the
' shared state that links the steps. A step counts as done when its box is cleared, and the
' transfer call is given the next line's box to carry the chain forward. After the transfers,
' optional gift and normal-balance sweeps run, and the loop repeats until txtLoopS reaches
' txtLoopF.
Imports MySql.Data.MySqlClient
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form


    Private Sub BtnAutoVC_Seres_Click(sender As Object, e As EventArgs) Handles btnAutoVC_Seres.Click

        Dim RepeatVC As Integer = 0, i As Integer = 0, j As Integer


        ' Gate on the licence level; any level below 6 leaves the button with only a status
        ' message.
        If MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Val reads the leading number, so empty or non-numeric text gives 0 and is rejected, the
        ' same as any amount below 5.
        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If


        ' A number of exactly 11 characters is needed only when the chain ends on the next-main
        ' line. The same check runs again before every later round, because the rotation clears
        ' this box.
        If (txtCashNextMaster.Text.Trim.Length <> 11) And ckUseNextMain.Checked Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If
        If (txtTransNum2.Text.Trim.Length <> 11) And Not chkChargeOnSame.Checked Then
            MsgBox("ادخل رقم الخط المراد تحويل الهدايا له")
            Exit Sub
        End If

        ' The current main must match one of the six line numbers. Setting chkStop on failure also
        ' halts any other loop that polls it.
        If lblMain.Text <> lblNum1.Text And lblMain.Text <> lblNum2.Text And lblMain.Text <> lblNum3.Text And lblMain.Text <> lblNum4.Text And lblMain.Text <> lblNum5.Text And lblMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If

        If chkChargeOnSame.Checked Then
            Dim ranswer As Integer = MsgBox("هل تريد شحن الهدايا على نفس خط الكاش", MsgBoxStyle.Question + MsgBoxStyle.YesNo)
            If ranswer = vbNo Then
                Exit Sub
            End If

        End If


        ' Each fee deduction writes into txtMonyMn, so the starting amount is kept and restored at
        ' the top of every round.
        Dim MonyMnStart As String = txtMonyMn.Text
        txtLoopS.Text = "0"

' One pass per round. txtLoopS counts rounds and is compared with txtLoopF at the end.
LLOOP:

        txtLoopS.Text = Val(txtLoopS.Text) + 1
        RepeatVC = 0
        txtMonyMn.Text = MonyMnStart

        Application.DoEvents()
        If chkStop.Checked Then Exit Sub
        ' Lines with no number are switched off, so the chain and the later gift steps skip them.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

        ' Gift counts and values are zeroed so the gift checks after the transfers see only what
        ' this round wrote.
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

        If chkStop.Checked Then Exit Sub


        ClearCadsLocs()
        Application.DoEvents()
        ArrangVClinesCon()
        Application.DoEvents()
        If chkSqn.Checked Then ArrangVCsequnce()

        Application.DoEvents()

        If chkStop.Checked Then Exit Sub
        Application.DoEvents()
        ' Called directly as a plain method, before the transfer chain starts.
        btnDeSA_Click(sender, e)

        chkCh1.Checked = True
        ' The fee is taken once up front and again after each completed link. Example: amount 100
        ' with fee 10 gives 90 before the first try, then 80, 70 and so on. When the amount falls
        ' below 5, the chain stops and moves on to the gift steps.
        If ckTransP.Checked Then
            txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
            If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS

        End If
' Retry point for the whole chain. RepeatVC counts passes since the last completed link, and each
' success resets it to 0.
TRYVC:
        RepeatVC = RepeatVC + 1

        If chkStop.Checked Then GoTo SKIPTRANS
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "Transfer"

        ' Port 1 sends to the second number. A cleared chkCh1 after the call is treated as this
        ' link having finished.
        If lblNum2.Text.Trim <> "" And chkCh1.Checked Then
            ' The escalation schedule depends on how many passes have failed in a row: the VC
            ' reset runs at pass 4, and the plain reset at passes 6 and 15 for this port (5 and 15
            ' for ports 2 to 4).
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort1)
            If RepeatVC = 6 Or RepeatVC = 15 Then ResetUssdCode(lblPort1)
            ApplyUssdCodeVC_Mex(lblPort1, lblNum2.Text, chkCh2, 1)
            If Not chkCh1.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()


        End If
        Application.DoEvents()
        If chkStop.Checked Then GoTo SKIPTRANS

        If lblNum3.Text.Trim <> "" And chkCh2.Checked Then
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort2)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort2)
            ApplyUssdCodeVC_Mex(lblPort2, lblNum3.Text, chkCh3, 1)
            If Not chkCh2.Checked Then

                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If
        Application.DoEvents()
        If chkStop.Checked Then GoTo SKIPTRANS


        If lblNum4.Text.Trim <> "" And chkCh3.Checked Then

            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort3)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort3)
            ApplyUssdCodeVC_Mex(lblPort3, lblNum4.Text, chkCh4, 1)
            If Not chkCh3.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If
        If chkStop.Checked Then GoTo SKIPTRANS

        ' When the fourth number is empty and next-main is on, port 3 sends to the next-main
        ' number. It passes cknull instead of a real line box, so no further line is armed.
        If lblNum4.Text.Trim = "" And chkCh3.Checked And ckUseNextMain.Checked Then
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort3)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort3)
            ApplyUssdCodeVC_Mex(lblPort3, txtCashNextMaster.Text, cknull, 1)
            If Not chkCh3.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If

        ' Once every line is cleared, the chain is finished and the retry loop is skipped.
        If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then GoTo SKIPTRANS

        If chkStop.Checked Then GoTo SKIPTRANS
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh4.Checked Then
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort4)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort4)
            ApplyUssdCodeVC_Mex(lblPort4, lblNum5.Text, chkCh5, 1)
            If Not chkCh4.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If

                RepeatVC = 0
            End If
            Application.DoEvents()

        End If
        If chkStop.Checked Then GoTo SKIPTRANS

        If lblNum5.Text.Trim = "" And chkCh4.Checked And ckUseNextMain.Checked Then

            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort4)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort4)
            ApplyUssdCodeVC_Mex(lblPort4, txtCashNextMaster.Text, cknull, 1)
            If Not chkCh4.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If


        If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then GoTo SKIPTRANS

        If chkStop.Checked Then GoTo SKIPTRANS
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh5.Checked Then
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort5)
            If RepeatVC = 5 Or RepeatVC = 15 Then ResetUssdCode(lblPort5)
            ApplyUssdCodeVC_Mex(lblPort5, lblNum6.Text, chkCh6, 1)
            If Not chkCh5.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If

        If chkStop.Checked Then GoTo SKIPTRANS
        If lblNum6.Text.Trim = "" And chkCh5.Checked And ckUseNextMain.Checked Then

            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort5)
            ' The next-main legs from ports 5 and 6 use a different plain-reset schedule: passes
            ' 8, 12 and 15.
            If RepeatVC = 8 Or RepeatVC = 12 Or RepeatVC = 15 Then ResetUssdCode(lblPort5)
            ApplyUssdCodeVC_Mex(lblPort5, txtCashNextMaster.Text, cknull, 1)
            If Not chkCh5.Checked Then
                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If


        ' Port 6 has no following line number, so its only target is the next-main number, and
        ' only when that box is not blank.
        If txtCashNextMaster.Text.Trim <> "" And chkCh6.Checked And ckUseNextMain.Checked Then
            If RepeatVC = 4 Then ResetUssdCodeVC(lblPort6)
            If RepeatVC = 8 Or RepeatVC = 12 Or RepeatVC = 15 Then ResetUssdCode(lblPort6)
            ApplyUssdCodeVC_Mex(lblPort6, txtCashNextMaster.Text, cknull, 1)
            If Not chkCh6.Checked Then

                If ckTransP.Checked Then
                    txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                    If Val(txtMonyMn.Text) < 5 Then GoTo SKIPTRANS
                Else

                End If
                RepeatVC = 0
            End If
            Application.DoEvents()

        End If
        If Not chkCh1.Checked And Not chkCh2.Checked And Not chkCh3.Checked And Not chkCh4.Checked And Not chkCh5.Checked And Not chkCh6.Checked Then GoTo SKIPTRANS

        ' Caps retries at 60 passes without a completed link. Because RepeatVC resets on each
        ' success, the total number of passes can go higher.
        If RepeatVC > 60 Then GoTo SKIPTRANS


        ' Any line still checked sends control back for another pass over the whole chain.
        GoTo TRYVC


' Reached on stop, on the amount dropping below 5, on all lines finishing, or on the retry cap.
' The following calls run in that order.
SKIPTRANS:
        Application.DoEvents()
        btnSA_Click(sender, e)
        Application.DoEvents()
        btnRun02_Click(sender, e)

        Application.DoEvents()
        If chkStop.Checked Then Exit Sub

        Application.DoEvents()

        ' Optional 365 step. Lines that recorded at least one gift are armed for
        ' SetUssdOrderVc365_WithGifts. Afterwards, only ports whose label turned PaleGreen are
        ' armed for the 50-unit transfer.
        If chkUse365inprcss.Checked Then
            Application.DoEvents()
            If Val(lblGifts01.Text) >= 1 Then
                chkCh1.Checked = True
            Else
                chkCh1.Checked = False

            End If
            If Val(lblGifts02.Text) >= 1 Then
                chkCh2.Checked = True
            Else
                chkCh2.Checked = False

            End If
            If Val(lblGifts03.Text) >= 1 Then
                chkCh3.Checked = True
            Else
                chkCh3.Checked = False

            End If
            If Val(lblGifts04.Text) >= 1 Then
                chkCh4.Checked = True
            Else
                chkCh4.Checked = False

            End If
            If Val(lblGifts05.Text) >= 1 Then
                chkCh5.Checked = True
            Else
                chkCh5.Checked = False

            End If
            If Val(lblGifts06.Text) >= 1 Then
                chkCh6.Checked = True
            Else
                chkCh6.Checked = False

            End If

            Application.DoEvents()
            If chkStop.Checked Then Exit Sub

            SetUssdOrderVc365_WithGifts(txtTransNum2.Text, 0)
            Application.DoEvents()
            If lblPort1.BackColor = Color.PaleGreen Then
                chkCh1.Checked = True
            Else
                chkCh1.Checked = False

            End If
            If lblPort2.BackColor = Color.PaleGreen Then
                chkCh2.Checked = True
            Else
                chkCh2.Checked = False

            End If
            If lblPort3.BackColor = Color.PaleGreen Then
                chkCh3.Checked = True
            Else
                chkCh3.Checked = False

            End If
            If lblPort4.BackColor = Color.PaleGreen Then
                chkCh4.Checked = True
            Else
                chkCh4.Checked = False

            End If
            If lblPort5.BackColor = Color.PaleGreen Then
                chkCh5.Checked = True
            Else
                chkCh5.Checked = False

            End If
            If lblPort6.BackColor = Color.PaleGreen Then
                chkCh6.Checked = True
            Else
                chkCh6.Checked = False

            End If

            ApplyAllTransferToVC365_50(50)

        End If


        ' PaleGreen ports are returned to Black so the next check can treat Black as ready. Ports
        ' left in any other colour stay excluded.
        If lblPort1.BackColor = Color.PaleGreen Then lblPort1.BackColor = Color.Black
        If lblPort2.BackColor = Color.PaleGreen Then lblPort2.BackColor = Color.Black
        If lblPort3.BackColor = Color.PaleGreen Then lblPort3.BackColor = Color.Black
        If lblPort4.BackColor = Color.PaleGreen Then lblPort4.BackColor = Color.Black
        If lblPort5.BackColor = Color.PaleGreen Then lblPort5.BackColor = Color.Black
        If lblPort6.BackColor = Color.PaleGreen Then lblPort6.BackColor = Color.Black

        ' A line joins the gift transfer only if it recorded a gift and its port label is Black.
        If Val(lblGifts01.Text) >= 1 And lblPort1.BackColor = Color.Black Then
            chkCh1.Checked = True
        Else
            chkCh1.Checked = False

        End If
        If Val(lblGifts02.Text) >= 1 And lblPort2.BackColor = Color.Black Then
            chkCh2.Checked = True
        Else
            chkCh2.Checked = False

        End If
        If Val(lblGifts03.Text) >= 1 And lblPort3.BackColor = Color.Black Then
            chkCh3.Checked = True
        Else
            chkCh3.Checked = False

        End If
        If Val(lblGifts04.Text) >= 1 And lblPort4.BackColor = Color.Black Then
            chkCh4.Checked = True
        Else
            chkCh4.Checked = False

        End If
        If Val(lblGifts05.Text) >= 1 And lblPort5.BackColor = Color.Black Then
            chkCh5.Checked = True
        Else
            chkCh5.Checked = False

        End If
        If Val(lblGifts06.Text) >= 1 And lblPort6.BackColor = Color.Black Then
            chkCh6.Checked = True
        Else
            chkCh6.Checked = False

        End If

        Application.DoEvents()


        ' The two gift modes are exclusive; chkTransGift wins when both are ticked.
        If chkTransGift.Checked Then
            BtnTransGiftAuto_Click(sender, e)
        ElseIf ckbtnTransGiftAutoSpValAll0.Checked Then
            btnTransGiftAutoSpValAll_Click(sender, e)
        End If


        Application.DoEvents()
        If chkStop.Checked Then Exit Sub


        ' This sweep calls BtnTransGiftAutoNorm_Click, which validates the inputs, disables and
        ' re-enables the controls and sets "OK" itself before control returns here.
        If chkTransferAllNormalVoda.Checked Then
            btnSA_Click(sender, e)
            Application.DoEvents()
            BtnTransGiftAutoNorm_Click(sender, e)
            Application.DoEvents()
            If chkStop.Checked Then Exit Sub
        End If

        ' The main line rotates for the next round. With ckUseNextMain on, the next-main number
        ' becomes the main and the box is cleared. The 11-digit check on it runs again before
        ' each later round starts.
        If ckUseNextMain.Checked Then
            lblMain.Text = txtCashNextMaster.Text
            txtCashNextMaster.Text = ""
            If chkAutoMain.Checked Then
                SelectnextMainAuto()
            End If
        Else
            If lblNum6.Text <> "" Then
                lblMain.Text = lblNum6.Text
                GoTo SKIPALL
            ElseIf lblNum5.Text <> "" Then
                lblMain.Text = lblNum5.Text
                GoTo SKIPALL
            ElseIf lblNum4.Text <> "" Then
                lblMain.Text = lblNum4.Text
                GoTo SKIPALL
            ElseIf lblNum3.Text <> "" Then
                lblMain.Text = lblNum3.Text
                GoTo SKIPALL
            ElseIf lblNum2.Text <> "" Then
                lblMain.Text = lblNum2.Text
                GoTo SKIPALL
            End If

        End If

        ' Only result boxes that are Cyan and contain the word turn White; other colours are left
        ' alone.
        If txtRet01.Text.Contains("فلوس") Then If txtRet01.ForeColor = Color.Cyan Then txtRet01.ForeColor = Color.White
        If txtRet02.Text.Contains("فلوس") Then If txtRet02.ForeColor = Color.Cyan Then txtRet02.ForeColor = Color.White
        If txtRet03.Text.Contains("فلوس") Then If txtRet03.ForeColor = Color.Cyan Then txtRet03.ForeColor = Color.White
        If txtRet04.Text.Contains("فلوس") Then If txtRet04.ForeColor = Color.Cyan Then txtRet04.ForeColor = Color.White
        If txtRet05.Text.Contains("فلوس") Then If txtRet05.ForeColor = Color.Cyan Then txtRet05.ForeColor = Color.White
        If txtRet06.Text.Contains("فلوس") Then If txtRet06.ForeColor = Color.Cyan Then txtRet06.ForeColor = Color.White

        Application.DoEvents()


SKIPALL:
        ' Beeps until EEmosemove is set True elsewhere. DoEvents lets form events run in the
        ' meantime, so the handler can end the wait.
        If chbeep.Checked Then
            EEmosemove = False
            While EEmosemove = False
                Beep()
                Application.DoEvents()
            End While
        End If
        ' Red is applied first and Gold second, so a text that matches both phrases ends up Gold.
        If txtRet01.Text.Contains("فلوس علي المحفظة") Then txtRet01.ForeColor = Color.Red
        If txtRet02.Text.Contains("فلوس علي المحفظة") Then txtRet02.ForeColor = Color.Red
        If txtRet03.Text.Contains("فلوس علي المحفظة") Then txtRet03.ForeColor = Color.Red
        If txtRet04.Text.Contains("فلوس علي المحفظة") Then txtRet04.ForeColor = Color.Red
        If txtRet05.Text.Contains("فلوس علي المحفظة") Then txtRet05.ForeColor = Color.Red
        If txtRet06.Text.Contains("فلوس علي المحفظة") Then txtRet06.ForeColor = Color.Red

        If txtRet01.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet01.ForeColor = Color.Gold
        If txtRet02.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet02.ForeColor = Color.Gold
        If txtRet03.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet03.ForeColor = Color.Gold
        If txtRet04.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet04.ForeColor = Color.Gold
        If txtRet05.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet05.ForeColor = Color.Gold
        If txtRet06.Text.Contains("جنيه فلوس على محفظتك 50") Then txtRet06.ForeColor = Color.Gold

        If ckUseNextMain.Checked Then
            ' Focus moves to the next-main box, because the rotation emptied it and the next
            ' round's check needs a new 11-digit number there.
            txtCashNextMaster.Focus()

        End If

        ' Another round runs while txtLoopS is below txtLoopF. Exiting at the next-main check
        ' leaves before the controls are re-enabled and "OK" is shown.
        If Val(txtLoopS.Text) < Val(txtLoopF.Text) Then
            If (txtCashNextMaster.Text.Trim.Length <> 11) And ckUseNextMain.Checked Then
                MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
                Exit Sub
            End If
            GoTo LLOOP
        End If

        ' Reached only after the last round.
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Sweeps the normal balance from each checked port to txtTransNum2 in repeated passes. Each
    ''' pass resets the USSD order first and then visits ports 1 to 6 in order. j starts at 0 and
    ''' the loop repeats while j is at most 25 after incrementing, so it makes 26 passes at most. It
    ''' ends earlier on stop or when every line is unchecked.
    ''' </summary>
    Private Sub BtnTransGiftAutoNorm_Click(sender As Object, e As EventArgs) Handles btnTransGiftAutoNorm.Click
        ' With this in effect, a runtime error in any call moves on to the next statement instead
        ' of ending the sweep.
        On Error Resume Next
        Dim TimerIndx As New Stopwatch
        Dim j As Integer = 0

        If MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' The target must be exactly 11 characters; a blank or shorter number is rejected before
        ' any port is touched.
        If txtTransNum2.Text.Trim.Length <> 11 Then
            MsgBox("حدد رقم لسحب الرصيد الية")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        ' Controls are disabled for the whole sweep and re-enabled only at the closing label.
        DisableCntl()

        Application.DoEvents()
        ClearCadsLocs()

BEGAIN:
        ReSetUssdOrder()
        lblProgress.Text = "سحب رصيد فودافون عادى "

        j = j + 1
        If chkStop.Checked Then GoTo SKIPALL
        ' An empty selection ends the sweep at the start of any pass, so lines cleared during
        ' earlier passes can finish it before the cap.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo SKIPALL

        Application.DoEvents()

        If chkCh1.Checked Then TransferAllVodaNormBal(lblPort1)
        If chkStop.Checked Then GoTo SKIPALL

        Application.DoEvents()
        If chkCh2.Checked Then TransferAllVodaNormBal(lblPort2)
        If chkStop.Checked Then GoTo SKIPALL

        Application.DoEvents()
        If chkCh3.Checked Then TransferAllVodaNormBal(lblPort3)
        If chkStop.Checked Then GoTo SKIPALL


        Application.DoEvents()
        If chkCh4.Checked Then TransferAllVodaNormBal(lblPort4)
        If chkStop.Checked Then GoTo SKIPALL

        Application.DoEvents()
        If chkCh5.Checked Then TransferAllVodaNormBal(lblPort5)
        If chkStop.Checked Then GoTo SKIPALL

        Application.DoEvents()
        ' There is no stop check after the last port; the next pass checks it at the top.
        If chkCh6.Checked Then TransferAllVodaNormBal(lblPort6)

        ' This is where the 26-pass cap is enforced.
        If j <= 25 Then GoTo BEGAIN

' Every exit path runs through here, so the controls are always re-enabled and "OK" is always
' shown.
SKIPALL:

        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub


End Class
