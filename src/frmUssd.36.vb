Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Friend WithEvents ckTransP As System.Windows.Forms.CheckBox
    Friend WithEvents txtTransP As System.Windows.Forms.TextBox
    Friend WithEvents chkAutoMain As System.Windows.Forms.CheckBox

    Private Sub btnAutoVC_SeresWtop_Click(sender As Object, e As EventArgs) Handles btnAutoVC_SeresWtop.Click
        Dim seres As Integer = 0
        ' A licence level below 6 disables the whole sequence.
        If MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' 5 is also the floor at which the chain stops after deductions.
        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If
        ' Only the length of 11 is checked, not whether the characters are digits.
        If Not txtCashNextMaster.Text.Trim.Length = 11 Then
            MsgBox("حدد رقم كاش لسحب الرصيد علية - الاساسى التالى")
            Exit Sub
        End If
        ' A gift target is required unless gifts are charged on the cash line itself.
        If Not txtTransNum2.Text.Trim.Length = 11 And chkChargeOnSame.Checked = False Then
            MsgBox("ادخل رقم الخط المراد تحويل الهدايا له")
            Exit Sub
        End If
        ' The main number must be one of the six read lines. Otherwise chkStop is set, and it
        ' stays set, so later steps also halt until it is cleared.
        If lblMain.Text <> lblNum1.Text And lblMain.Text <> lblNum2.Text And lblMain.Text <> lblNum3.Text And lblMain.Text <> lblNum4.Text And lblMain.Text <> lblNum5.Text And lblMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If
        If chkChargeOnSame.Checked Then
            Dim dme As Integer = MsgBox("هل تريد شحن الهدايا على نفس خط الكاش", MsgBoxStyle.YesNo + MsgBoxStyle.Question)
            If dme = MsgBoxResult.No Then
                Exit Sub
            End If
        End If
        ' This gives a pending stop click a chance to register before anything is sent.
        Application.DoEvents()
        If chkStop.Checked Then
            Exit Sub
        End If


        ' Empty slots are unchecked so the chain skips them.
        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False


        ' Gift counters and values start at 0 so the later ">= 1" tests only see values written
        ' during this run.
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
        If chkStop.Checked Then
            Exit Sub
        End If

        ClearCadsLocs()
        Application.DoEvents()

        ArrangVClinesCon()
        Application.DoEvents()

        If chkSqn.Checked Then ArrangVCsequnce()
        Application.DoEvents()

        If chkStop.Checked Then
            Exit Sub
        End If
        Application.DoEvents()

        btnDeSA_Click(sender, e)
        chkCh1.Checked = True
        ' The reserve is taken out before the first hop. For example, 100 with txtTransP 20 leaves
        ' 80. If that drops below 5, the transfers are skipped but the cleanup at FF still runs.
        If ckTransP.Checked Then
            txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
            If Val(txtMonyMn.Text) < 5 Then
                GoTo FF
            End If
        End If
        Do While True
            seres = seres + 1
            If chkStop.Checked Then Exit Do
            lblProgress.Text = "تحويل فودافون كاش "
            If lblNum2.Text.Trim <> "" And chkCh1.Checked Then
                ' This wait has no attempt limit. Only lblChargeDone1 reaching 3 or chkStop ends
                ' it, and the stop case jumps straight to the cleanup at FF.
                Do While Val(lblChargeDone1.Text) < 3

                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort1, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort1)
                If seres = 6 Or seres = 15 Then ResetUssdCode(lblPort1)


                ApplyUssdCodeVC_Mex(lblPort1, lblNum2.Text, chkCh2, 1)
                ' A hop counts as complete when the sending line's box is no longer checked after
                ' the call. Completion deducts txtTransP once more and restarts the seres count.
                ' For example, 80 with txtTransP 20 becomes 60. Below 5 the chain stops.
                If Not chkCh1.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum3.Text.Trim <> "" And chkCh2.Checked Then

                Do While Val(lblChargeDone2.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort2, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort2)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort2)
                ApplyUssdCodeVC_Mex(lblPort2, lblNum3.Text, chkCh3, 1)
                If Not chkCh2.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            Application.DoEvents()
            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum3.Text.Trim = "" And chkCh2.Checked Then

                Do While Val(lblChargeDone2.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort2, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort2)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort2)
                ApplyUssdCodeVC_Mex(lblPort2, txtCashNextMaster.Text, cknull, 1)
                If Not chkCh2.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum4.Text.Trim <> "" And chkCh3.Checked Then

                Do While Val(lblChargeDone3.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort3, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort3)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort3)
                ApplyUssdCodeVC_Mex(lblPort3, lblNum4.Text, chkCh4, 1)
                If Not chkCh3.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum4.Text.Trim = "" And chkCh3.Checked Then

                Do While Val(lblChargeDone3.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort3, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort3)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort3)
                ApplyUssdCodeVC_Mex(lblPort3, txtCashNextMaster.Text, cknull, 1)
                If Not chkCh3.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            ' All six boxes being clear means every hop has completed or was skipped, so the chain
            ' is finished.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            If chkStop.Checked Then
                Exit Do
            End If
            Application.DoEvents()
            If lblNum5.Text.Trim <> "" And chkCh4.Checked Then

                Do While Val(lblChargeDone4.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort4, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort4)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort4)
                ApplyUssdCodeVC_Mex(lblPort4, lblNum5.Text, chkCh5, 1)
                If Not chkCh4.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If

                Application.DoEvents()
            End If

            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum5.Text.Trim = "" And chkCh4.Checked Then
                Do While Val(lblChargeDone4.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort4, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort4)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort4)
                ApplyUssdCodeVC_Mex(lblPort4, txtCashNextMaster.Text, cknull, 1)
                If Not chkCh4.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            If chkStop.Checked Then
                Exit Do
            End If
            Application.DoEvents()


            If lblNum6.Text.Trim <> "" And chkCh5.Checked Then
                Do While Val(lblChargeDone5.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort5, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort5)
                If seres = 5 Or seres = 15 Then ResetUssdCode(lblPort5)
                ApplyUssdCodeVC_Mex(lblPort5, lblNum6.Text, chkCh6, 1)
                If Not chkCh5.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If

            If chkStop.Checked Then
                Exit Do
            End If
            If lblNum6.Text.Trim = "" And chkCh5.Checked Then
                Do While Val(lblChargeDone5.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort5, 10)
                    Application.DoEvents()
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort5)
                If seres = 8 Or seres = 12 Or seres = 15 Then ResetUssdCode(lblPort5)
                ApplyUssdCodeVC_Mex(lblPort5, txtCashNextMaster.Text, cknull, 1)
                If Not chkCh5.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)
                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            If txtCashNextMaster.Text.Trim <> "" And chkCh6.Checked Then
                Do While Val(lblChargeDone6.Text) < 3
                    SetUssdOrderVcashTraVXPVaryGiftTosame(lblPort6, 10)
                    Application.DoEvents()
                    ResetUssdCodeVC(lblPort6)
                    If chkStop.Checked Then GoTo FF
                Loop

                If seres = 4 Then ResetUssdCodeVC(lblPort6)
                If seres = 8 Or seres = 12 Or seres = 15 Then ResetUssdCode(lblPort6)
                ApplyUssdCodeVC_Mex(lblPort6, txtCashNextMaster.Text, cknull, 1)

                If Not chkCh6.Checked Then
                    If ckTransP.Checked Then
                        txtMonyMn.Text = Val(txtMonyMn.Text) - Val(txtTransP.Text)

                        If Val(txtMonyMn.Text) < 5 Then
                            Exit Do
                        End If
                    End If
                    seres = 0
                End If
                Application.DoEvents()
            End If
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            If seres > 60 Then Exit Do
        Loop
' FF is reached on stop, on chain completion, when the amount falls under 5, or after 61 passes
' without progress. The cleanup below therefore runs in every one of those cases.
FF:         '------------ الغاء باقى الخطوط المستلمة الغير معبئة-------------
        Application.DoEvents()
        btnSA_Click(sender, e)

        Application.DoEvents()
        btnRun02_Click(sender, e)

        Application.DoEvents()
        ' Cleanup has already run at this point. A stop only prevents the gift phases that follow.
        If chkStop.Checked Then
            Exit Sub
        End If


        Application.DoEvents()
        ' Only lines holding gifts are enabled for the 365 order. Afterwards, lines whose port
        ' turned PaleGreen are enabled for the 50 transfer.
        If chkUse365inprcss.Checked Then
            Application.DoEvents()

            If Val(lblGifts01.Text) >= 1 Then chkCh1.Checked = True Else chkCh1.Checked = False
            If Val(lblGifts02.Text) >= 1 Then chkCh2.Checked = True Else chkCh2.Checked = False
            If Val(lblGifts03.Text) >= 1 Then chkCh3.Checked = True Else chkCh3.Checked = False
            If Val(lblGifts04.Text) >= 1 Then chkCh4.Checked = True Else chkCh4.Checked = False
            If Val(lblGifts05.Text) >= 1 Then chkCh5.Checked = True Else chkCh5.Checked = False
            If Val(lblGifts06.Text) >= 1 Then chkCh6.Checked = True Else chkCh6.Checked = False
            Application.DoEvents()
            If chkStop.Checked Then
                Exit Sub
            End If

            SetUssdOrderVc365_WithGifts(txtTransNum2.Text, 0)

            Application.DoEvents()
            If lblPort1.BackColor = Color.PaleGreen Then chkCh1.Checked = True Else chkCh1.Checked = False
            If lblPort2.BackColor = Color.PaleGreen Then chkCh2.Checked = True Else chkCh2.Checked = False
            If lblPort3.BackColor = Color.PaleGreen Then chkCh3.Checked = True Else chkCh3.Checked = False
            If lblPort4.BackColor = Color.PaleGreen Then chkCh4.Checked = True Else chkCh4.Checked = False
            If lblPort5.BackColor = Color.PaleGreen Then chkCh5.Checked = True Else chkCh5.Checked = False
            If lblPort6.BackColor = Color.PaleGreen Then chkCh6.Checked = True Else chkCh6.Checked = False
            ApplyAllTransferToVC365_50(50)

        End If
        ' PaleGreen ports are turned Black here so the test below treats them like ports that were
        ' already Black. Ports of any other colour get no gift transfer. This runs even when the
        ' 365 step is skipped.
        If lblPort1.BackColor = Color.PaleGreen Then lblPort1.BackColor = Color.Black
        If lblPort2.BackColor = Color.PaleGreen Then lblPort2.BackColor = Color.Black
        If lblPort3.BackColor = Color.PaleGreen Then lblPort3.BackColor = Color.Black
        If lblPort4.BackColor = Color.PaleGreen Then lblPort4.BackColor = Color.Black
        If lblPort5.BackColor = Color.PaleGreen Then lblPort5.BackColor = Color.Black
        If lblPort6.BackColor = Color.PaleGreen Then lblPort6.BackColor = Color.Black

        ' Only lines that both hold at least one gift and have a Black port take part in the
        ' automatic gift transfer.
        If Val(lblGifts01.Text) >= 1 And lblPort1.BackColor = Color.Black Then chkCh1.Checked = True Else chkCh1.Checked = False
        If Val(lblGifts02.Text) >= 1 And lblPort2.BackColor = Color.Black Then chkCh2.Checked = True Else chkCh2.Checked = False
        If Val(lblGifts03.Text) >= 1 And lblPort3.BackColor = Color.Black Then chkCh3.Checked = True Else chkCh3.Checked = False
        If Val(lblGifts04.Text) >= 1 And lblPort4.BackColor = Color.Black Then chkCh4.Checked = True Else chkCh4.Checked = False
        If Val(lblGifts05.Text) >= 1 And lblPort5.BackColor = Color.Black Then chkCh5.Checked = True Else chkCh5.Checked = False
        If Val(lblGifts06.Text) >= 1 And lblPort6.BackColor = Color.Black Then chkCh6.Checked = True Else chkCh6.Checked = False

        Application.DoEvents()
        BtnTransGiftAuto_Click(sender, e)

        Application.DoEvents()
        If chkStop.Checked Then
            Exit Sub
        End If

        ' btnSA_Click is repeated before the normal gift transfer, as it was before the cleanup.
        If chkTransferAllNormalVoda.Checked Then
            btnSA_Click(sender, e)

            Application.DoEvents()
            BtnTransGiftAutoNorm_Click(sender, e)
            Application.DoEvents()
            If chkStop.Checked Then
                Exit Sub
            End If
        End If
        ' The next main number becomes the main line. The emptied field fails the 11-character
        ' check on the next run until it holds a number again.
        lblMain.Text = txtCashNextMaster.Text
        txtCashNextMaster.Text = ""
        If chkAutoMain.Checked Then SelectnextMainAuto()

        Application.DoEvents()
        ' This beeps until EEmosemove becomes True, which nothing in this method sets. DoEvents
        ' keeps the form responsive meanwhile, and chkStop is not checked inside this loop.
        If chbeep.Checked = True Then
            EEmosemove = False
            Do While EEmosemove = False
                Beep()
                Application.DoEvents()
            Loop
        End If
        txtCashNextMaster.Focus()
    End Sub
End Class
