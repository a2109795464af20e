Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Friend WithEvents txtTayerNextMain As System.Windows.Forms.TextBox
    Friend WithEvents lblTayerMain As System.Windows.Forms.Label

    Private Sub btnOCSeries_Click(sender As Object, e As EventArgs) Handles btnOCSeries.Click

        Dim clibconnOCSr As Integer = 0

        If MainProgLic < 11 Then

            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        ' The password must be exactly 6 characters once spaces are trimmed.
        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش", vbOKOnly)
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا", vbOKOnly)
            Exit Sub
        End If

        ' 5 is the same floor that ends the chain once the lowered amount falls below it.
        If Val(txtOCValue.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك", vbOKOnly)
            Exit Sub
        End If


        ' The main number must match one of the six read lines. If it does not, the arrange step
        ' could not move it into slot 1 and the chain would start from the wrong wallet.
        If (lblOCMain.Text) <> lblNum1.Text And (lblOCMain.Text) <> lblNum2.Text And (lblOCMain.Text) <> lblNum3.Text And (lblOCMain.Text) <> lblNum4.Text And (lblOCMain.Text) <> lblNum5.Text And (lblOCMain.Text) <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If


        lblProgress.Text = "تحويل اورنج كاش "
        lblProgress.BackColor = Color.Red

        DisableCntl()
        ' Lets the form repaint and handle a Stop click before the long run starts, so the
        ' following check can see it.
        Application.DoEvents()

        If chkStop.Checked = True Then GoTo EndOC7

        ' An empty slot must not send money, so its box is cleared before the chain runs.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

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

        If chkStop.Checked = True Then GoTo EndOC7



        ' Counts completed cycles against txtLoopFSDOCPAYSr. Retry7 raises it before every cycle,
        ' including the first.
        txtLoopSSDOCPaySr.Text = "0"
Retry7:
        txtLoopSSDOCPaySr.Text = Val(txtLoopSSDOCPaySr.Text) + 1

        chkCh1.Checked = True

        lblProgress.BackColor = Color.Red
        Application.DoEvents()

        ArrangOClines()

        Application.DoEvents()

        If chkStop.Checked = True Then GoTo EndOC7
        Application.DoEvents()

        ' Paired with btnSA_Click at Stp7, which runs once at the end of each cycle.
        btnDeSA_Click(sender, e)


        chkCh1.Checked = True
Start_allX_MT7:


        lblProgress.BackColor = Color.Red
        ' Counts passes through the chain that move no money. Every completed hop sets it back to
        ' 0, so 60 idle passes in a row end the cycle at the check further down.
        clibconnOCSr += 1

        If chkStop.Checked Then GoTo Stp7
        If lblNum2.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeOC_Mex(lblPort1, lblNum2.Text, chkCh2, 1, Val(txtOCValue.Text))
            ' A sender box that is clear after the call counts as a finished hop. Only then is the
            ' amount changed and the idle count reset. The same test follows every hop below.
            If chkCh1.Checked = False Then
                If ckOCSub.Checked = True Then
                    ' With a 100 start, 2 to subtract and 0 to add, the next hop sends 98. It runs
                    ' once per finished hop, so the amount drops along the chain.
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    ' A hop that brings the amount below 5 ends the cycle early, the same floor
                    ' the start check uses.
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        Application.DoEvents()
        If chkStop.Checked = True Then GoTo Stp7

        If lblNum3.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeOC_Mex(lblPort2, lblNum3.Text, chkCh3, 1, Val(txtOCValue.Text))
            If chkCh2.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        Application.DoEvents()
        If chkStop.Checked = True Then GoTo Stp7

        If lblNum4.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeOC_Mex(lblPort3, lblNum4.Text, chkCh4, 1, Val(txtOCValue.Text))
            If chkCh3.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then GoTo Stp7
        If lblNum4.Text.Trim = "" And chkCh3.Checked = True And txtOCNextMain.Text.Length = 11 Then
            ApplyUssdCodeOC_Mex(lblPort3, txtOCNextMain.Text, cknull, 1, Val(txtOCValue.Text))
            If chkCh3.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If

                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        ' When every box is clear, no line is left to send, so the cycle ends. The same check
        ' follows later stages.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo Stp7
        If chkStop.Checked = True Then GoTo Stp7

        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeOC_Mex(lblPort4, lblNum5.Text, chkCh5, 1, Val(txtOCValue.Text))
            If chkCh4.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then GoTo Stp7
        If lblNum5.Text.Trim = "" And chkCh4.Checked = True And txtOCNextMain.Text.Length = 11 Then
            ApplyUssdCodeOC_Mex(lblPort4, txtOCNextMain.Text, cknull, 1, Val(txtOCValue.Text))
            If chkCh4.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo Stp7
        If chkStop.Checked = True Then GoTo Stp7

        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeOC_Mex(lblPort5, lblNum6.Text, chkCh6, 1, Val(txtOCValue.Text))
            If chkCh5.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If

        If chkStop.Checked = True Then GoTo Stp7
        If lblNum6.Text.Trim = "" And chkCh5.Checked = True And txtOCNextMain.Text.Length = 11 Then
            ApplyUssdCodeOC_Mex(lblPort5, txtOCNextMain.Text, cknull, 1, Val(txtOCValue.Text))
            If chkCh5.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If


        If txtOCNextMain.Text.Trim <> "" And chkCh6.Checked = True And txtOCNextMain.Text.Length = 11 Then
            ' The reset happens only when the idle count is exactly 8, 12 or 15. A finished hop
            ' sets the count back to 0, so a line that keeps working never triggers it.
            If clibconnOCSr = 8 Or clibconnOCSr = 12 Or clibconnOCSr = 15 Then ResetUssdCode(lblPort6)
            ApplyUssdCodeOC_Mex(lblPort6, txtOCNextMain.Text, cknull, 1, Val(txtOCValue.Text))
            If chkCh6.Checked = False Then
                If ckOCSub.Checked = True Then
                    txtOCValue.Text = Val(txtOCValue.Text) - Val(txtOCSub.Text) + Val(txtOCAdd.Text)
                    If Val(txtOCValue.Text) < 5 Then GoTo Stp7
                End If
                clibconnOCSr = 0
            End If
            Application.DoEvents()
        End If


        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then GoTo Stp7
        ' Stops the endless pass loop when no hop has gone through for more than 60 passes.
        If clibconnOCSr > 60 Then GoTo Stp7

        GoTo Start_allX_MT7



Stp7:
        Application.DoEvents()
        btnSA_Click(sender, e)

        ' After a cycle the balance sits with the last receiver. An 11-digit next main number
        ' becomes the main number. Otherwise the highest filled slot does. If only slot 1 is
        ' filled, the main number stays as it was.
        If txtOCNextMain.Text.Length = 11 Then

            lblOCMain.Text = txtOCNextMain.Text
            Application.DoEvents()
        ElseIf lblNum6.Text <> "" Then

            lblOCMain.Text = lblNum6.Text
        ElseIf lblNum5.Text <> "" Then

            lblOCMain.Text = lblNum5.Text
        ElseIf lblNum4.Text <> "" Then

            lblOCMain.Text = lblNum4.Text
        ElseIf lblNum3.Text <> "" Then

            lblOCMain.Text = lblNum3.Text
        ElseIf lblNum2.Text <> "" Then

            lblOCMain.Text = lblNum2.Text
        Else
            Application.DoEvents()
        End If

        Application.DoEvents()
        ' The counter is set to 1 on the first pass through Retry7. A limit of 3 therefore runs
        ' cycles 1, 2 and 3 and then stops. A limit of 0 or less still runs one cycle.
        If Val(txtLoopSSDOCPaySr.Text) < Val(txtLoopFSDOCPAYSr.Text) And Val(txtOCValue.Text) >= 5 Then
            If chkStop.Checked = False Then
                GoTo Retry7
            End If
        End If

EndOC7:
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Fills empty slots 1 to 5 in order from GetReqFn. It stops filling at the first slot for
    ''' which GetReqFn returns no port above 0. It then moves the line holding lblOCMain into slot 1
    ''' with EXchanel(1, n), checking slots 6 down to 2.
    ''' </summary>
    Private Sub ArrangOClines()
        Dim reqPort As Integer
        If lblNum1.Text.Trim = "" Then
            reqPort = GetReqFn(1)
            ' A result of 0 or less means no line for this slot, so later slots are not filled
            ' either.
            If reqPort > 0 Then EXchanel(reqPort, 1) : Else GoTo loopEnd
        End If

        If lblNum2.Text.Trim = "" Then
            reqPort = GetReqFn(2)
            If reqPort > 0 Then EXchanel(reqPort, 2) : Else GoTo loopEnd
        End If

        If lblNum3.Text.Trim = "" Then
            reqPort = GetReqFn(3)
            If reqPort > 0 Then EXchanel(reqPort, 3) : Else GoTo loopEnd
        End If

        If lblNum4.Text.Trim = "" Then
            reqPort = GetReqFn(4)
            If reqPort > 0 Then EXchanel(reqPort, 4) : Else GoTo loopEnd
        End If

        If lblNum5.Text.Trim = "" Then
            reqPort = GetReqFn(5)
            If reqPort > 0 Then EXchanel(reqPort, 5) : Else GoTo loopEnd
        End If
loopEnd:

        If lblNum1.Text.Trim <> "" Then
            ' No swap happens when slot 1 already holds the main number, or when the main number
            ' is not in any slot.
            If lblNum1.Text <> lblOCMain.Text Then
                If lblNum6.Text.Trim <> "" Then
                    If lblNum6.Text = lblOCMain.Text Then EXchanel(1, 6)
                End If
                If lblNum5.Text.Trim <> "" Then
                    If lblNum5.Text = lblOCMain.Text Then EXchanel(1, 5)
                End If
                If lblNum4.Text.Trim <> "" Then
                    If lblNum4.Text = lblOCMain.Text Then EXchanel(1, 4)
                End If
                If lblNum3.Text.Trim <> "" Then
                    If lblNum3.Text = lblOCMain.Text Then EXchanel(1, 3)
                End If
                If lblNum2.Text.Trim <> "" Then
                    If lblNum2.Text = lblOCMain.Text Then EXchanel(1, 2)
                End If
            End If
        End If

        Exit Sub
    End Sub


    ''' <summary>
    ''' Same steps as ArrangOClines, but the number moved into slot 1 is lblOCMMain.
    ''' </summary>
    Private Sub ArrangOClinesMaster()
        Dim reqPort As Integer
        If lblNum1.Text.Trim = "" Then
            reqPort = GetReqFn(1)
            If reqPort > 0 Then EXchanel(reqPort, 1) : Else GoTo loopEnd
        End If

        If lblNum2.Text.Trim = "" Then
            reqPort = GetReqFn(2)
            If reqPort > 0 Then EXchanel(reqPort, 2) : Else GoTo loopEnd
        End If

        If lblNum3.Text.Trim = "" Then
            reqPort = GetReqFn(3)
            If reqPort > 0 Then EXchanel(reqPort, 3) : Else GoTo loopEnd
        End If

        If lblNum4.Text.Trim = "" Then
            reqPort = GetReqFn(4)
            If reqPort > 0 Then EXchanel(reqPort, 4) : Else GoTo loopEnd
        End If

        If lblNum5.Text.Trim = "" Then
            reqPort = GetReqFn(5)
            If reqPort > 0 Then EXchanel(reqPort, 5) : Else GoTo loopEnd
        End If
loopEnd:


        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> lblOCMMain.Text Then
                If lblNum6.Text.Trim <> "" Then
                    If lblNum6.Text = lblOCMMain.Text Then EXchanel(1, 6)
                End If
                If lblNum5.Text.Trim <> "" Then
                    If lblNum5.Text = lblOCMMain.Text Then EXchanel(1, 5)
                End If
                If lblNum4.Text.Trim <> "" Then
                    If lblNum4.Text = lblOCMMain.Text Then EXchanel(1, 4)
                End If
                If lblNum3.Text.Trim <> "" Then
                    If lblNum3.Text = lblOCMMain.Text Then EXchanel(1, 3)
                End If
                If lblNum2.Text.Trim <> "" Then
                    If lblNum2.Text = lblOCMMain.Text Then EXchanel(1, 2)
                End If
            End If
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Same steps as ArrangOClines, but the number moved into slot 1 is lblTayerMain.
    ''' </summary>
    Private Sub ArrangTayerlines()
        Dim reqPort As Integer
        If lblNum1.Text.Trim = "" Then
            reqPort = GetReqFn(1)
            If reqPort > 0 Then EXchanel(reqPort, 1) : Else GoTo loopEnd
        End If

        If lblNum2.Text.Trim = "" Then
            reqPort = GetReqFn(2)
            If reqPort > 0 Then EXchanel(reqPort, 2) : Else GoTo loopEnd
        End If

        If lblNum3.Text.Trim = "" Then
            reqPort = GetReqFn(3)
            If reqPort > 0 Then EXchanel(reqPort, 3) : Else GoTo loopEnd
        End If

        If lblNum4.Text.Trim = "" Then
            reqPort = GetReqFn(4)
            If reqPort > 0 Then EXchanel(reqPort, 4) : Else GoTo loopEnd
        End If

        If lblNum5.Text.Trim = "" Then
            reqPort = GetReqFn(5)
            If reqPort > 0 Then EXchanel(reqPort, 5) : Else GoTo loopEnd
        End If
loopEnd:

        If lblNum1.Text.Trim <> "" Then
            If lblNum1.Text <> lblTayerMain.Text Then
                If lblNum6.Text.Trim <> "" Then
                    If lblNum6.Text = lblTayerMain.Text Then EXchanel(1, 6)
                End If
                If lblNum5.Text.Trim <> "" Then
                    If lblNum5.Text = lblTayerMain.Text Then EXchanel(1, 5)
                End If
                If lblNum4.Text.Trim <> "" Then
                    If lblNum4.Text = lblTayerMain.Text Then EXchanel(1, 4)
                End If
                If lblNum3.Text.Trim <> "" Then
                    If lblNum3.Text = lblTayerMain.Text Then EXchanel(1, 3)
                End If
                If lblNum2.Text.Trim <> "" Then
                    If lblNum2.Text = lblTayerMain.Text Then EXchanel(1, 2)
                End If
            End If
        End If

        Exit Sub
    End Sub

    ''' <summary>
    ''' Swaps the current and next main numbers, so the next run can send the balance back the other
    ''' way.
    ''' </summary>
    Private Sub btnTayerEX_Click(sender As Object, e As EventArgs) Handles btnTayerEX.Click
        Dim tmpStool As String
        tmpStool = lblTayerMain.Text
        lblTayerMain.Text = txtTayerNextMain.Text
        txtTayerNextMain.Text = tmpStool
    End Sub

End Class
