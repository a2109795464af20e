' Event handlers on a form that send repeated USSD orders over numbered modem lines, plus small
' input helpers. btnAutoVC_ChargePoints_Click and btnOCTopup_Click follow the same steps. Each
' checks form fields, snapshots which line checkboxes are ticked, then runs nested GoTo loops: an
' outer pass counter kept as text in a textbox and compared with a target textbox, and an inner
' retry counter CMDcount. The snapshot is restored at the start of every outer pass. Both poll
' chkStop after Application.DoEvents as a cancel flag, and bracket the work with
' DisableCntl/EnableCntl and a red/green lblProgress. OCChargeAmount supplies the top-up send
' amounts, and VerifyNumber backs digit-only entry in many number boxes.
Imports MySql.Data.MySqlClient


Partial Public Class frmUssd
    Inherits Form

    Private Sub btnAutoVC_ChargePoints_Click(sender As Object, e As EventArgs) Handles btnAutoVC_ChargePoints.Click
        ' With On Error Resume Next, a failing statement is skipped and execution goes on to the
        ' next one, so an exception in any send does not end the loops.
        On Error Resume Next
        Dim CMDtimer As New Stopwatch
        Dim CMDcount As Integer = 0
        ' The ticked states are captured before validation and written back at label begin, so a
        ' line cleared during one outer pass is tried again on the next.
        Dim chckch1 = chkCh1.Checked
        Dim chckch2 = chkCh2.Checked
        Dim chckch3 = chkCh3.Checked
        Dim chckch4 = chkCh4.Checked
        Dim chckch5 = chkCh5.Checked
        Dim chckch6 = chkCh6.Checked
        Dim chckch7 = chkCh7.Checked
        Dim chckch8 = chkCh8.Checked
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' lblMainPoints must be exactly 11 characters after trimming.
        If lblMainPoints.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد التحويل  منة")
            Exit Sub
        End If
        ' Val returns 0 for blank or non-numeric text, so an empty amount stops here as well.
        If Val(txtPointsValue.Text) = 0 Then
            MsgBox("حدد مبلغ للشحن")
            Exit Sub
        End If

        ' lblMain must equal one of lblNum1..lblNum6. If it does not, chkStop is ticked, which
        ' also halts any loop that polls it.
        If lblMain.Text <> lblNum1.Text And lblMain.Text <> lblNum2.Text And lblMain.Text <> lblNum3.Text And lblMain.Text <> lblNum4.Text And lblMain.Text <> lblNum5.Text And lblMain.Text <> lblNum6.Text Then
            MsgBox("مشكلة بالاساسى")
            chkStop.Checked = True
            Exit Sub
        End If

        ' DoEvents lets a pending click on chkStop take effect before it is read.
        Application.DoEvents()
        If chkStop.Checked Then
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        DisableCntl()
        ClearCadsLocs()

        ArrangVClinesCon()

        ' The outer counter lives in txtPointsS as text. It is reset to 0 and raised at begin, so
        ' the first pass shows 1. With txtPointsF = 3, passes 1, 2 and 3 run, and at DoSub 3 < 3
        ' is false.
        txtPointsS.Text = "0"
begin:
        txtPointsS.Text = Val(txtPointsS.Text) + 1

        chkCh1.Checked = chckch1
        chkCh2.Checked = chckch2
        chkCh3.Checked = chckch3
        chkCh4.Checked = chckch4
        chkCh5.Checked = chckch5
        chkCh6.Checked = chckch6
        chkCh7.Checked = chckch7
        chkCh8.Checked = chckch8

ReLoop:
        ' CMDcount is never reset at begin, so it builds up across outer passes. After the first
        ' pass pushes it past 25, each later pass runs the inner block once and then goes to
        ' DoSub.
        CMDcount += 1

        If chkStop.Checked = True Then
            GoTo DoSubEX
        End If

        lblProgress.Text = "رصيد كاش"

        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum2.Text, chkCh2, txtRet02)
        Application.DoEvents()
        If chkStop.Checked = True Then
            GoTo DoSubEX
        End If

        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum3.Text, chkCh3, txtRet03)
        Application.DoEvents()
        If chkStop.Checked = True Then
            GoTo DoSubEX
        End If

        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum4.Text, chkCh4, txtRet04)
        Application.DoEvents()

        If chkStop.Checked = True Then
            GoTo DoSubEX
        End If

        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum5.Text, chkCh5, txtRet05)
        Application.DoEvents()
        If chkStop.Checked = True Then
            GoTo DoSubEX
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum6.Text, chkCh6, txtRet06)
        Application.DoEvents()
        If lblNum7.Text.Trim.Length = 11 And chkCh7.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum7.Text, chkCh7, txtRet07)
        Application.DoEvents()
        If lblNum8.Text.Trim.Length = 11 And chkCh8.Checked = True And chkCh1.Checked = True Then SetUssdOrderVcashTraVXPVaryPoints(lblPort1, Val(txtPointsValue.Text), CMDcount, lblNum8.Text, chkCh8, txtRet08)
        Application.DoEvents()
        If chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False And chkCh7.Checked = False And chkCh8.Checked = False Then GoTo DoSub Else If CMDcount > 25 Then GoTo DoSub Else GoTo ReLoop
DoSub:
        Application.DoEvents()

        ' Another outer pass starts only while txtPointsS is below txtPointsF and chkStop is
        ' clear.
        If Val(txtPointsS.Text) < Val(txtPointsF.Text) Then If chkStop.Checked = False Then GoTo begin

        If lblNum7.Text.Length = 11 Then lblNum7.Text = lblNum7.Text.Substring(1, lblNum7.Text.Length - 1)
        If lblNum8.Text.Length = 11 Then lblNum8.Text = lblNum8.Text.Substring(1, lblNum8.Text.Length - 1)


' Common exit for both a stop and normal completion. Controls are re-enabled and progress shows OK
' either way.
DoSubEX:
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    Private Sub btnOCTopup_Click(sender As Object, e As EventArgs) Handles btnOCTopup.Click
        On Error Resume Next
        Dim CMDcount As Integer = 0
        Dim CMDCg As Integer = 0
        Dim CMDBal As Integer = 0
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If
        ' The trimmed password must be 6 characters. A later check uses the untrimmed length, so a
        ' 6-character password with surrounding spaces passes here but fails there.
        If txtOCPass.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد اورنج كاش")
            Exit Sub
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Every ticked line needs an 11-character target number in its matching txtOCchargeNumN.
        If chkCh1.Checked And txtOCchargeNum1.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 1")
            Exit Sub
        End If
        If chkCh2.Checked And txtOCchargeNum2.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 2")
            Exit Sub
        End If
        If chkCh3.Checked And txtOCchargeNum3.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 3")
            Exit Sub
        End If
        If chkCh4.Checked And txtOCchargeNum4.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 4")
            Exit Sub
        End If
        If chkCh5.Checked And txtOCchargeNum5.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 5")
            Exit Sub
        End If
        If chkCh6.Checked And txtOCchargeNum6.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد الشحن له COM 6")
            Exit Sub
        End If

        If txtOCPass.Text.Length <> 6 Then
            MsgBox("ادخل كلمة المرور لاورنج كاش")
            Exit Sub
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "شحن اورنج كاش"
        DisableCntl()

        ReSetUssdOrder()

        ' The snapshot is taken after ReSetUssdOrder and is restored at Varyloop for each outer
        ' pass.
        Dim chkOCchargeNum1 = chkCh1.Checked
        Dim chkOCchargeNum2 = chkCh2.Checked
        Dim chkOCchargeNum3 = chkCh3.Checked
        Dim chkOCchargeNum4 = chkCh4.Checked
        Dim chkOCchargeNum5 = chkCh5.Checked
        Dim chkOCchargeNum6 = chkCh6.Checked
        lblProgress.BackColor = Color.Red

        ' txtLoopSSDOC counts outer passes and is compared with txtLoopFSDOC at DoSubOC.
        txtLoopSSDOC.Text = 0

        ' A positive txtOCTopValue overwrites each ticked line's gift value and sets its gift
        ' count label to 1. Otherwise the labels keep their existing values.
        If Val(txtOCTopValue.Text) > 0 Then

            If chkCh1.Checked Then lblGiftV1.Text = Val(txtOCTopValue.Text) : lblGifts01.Text = 1
            If chkCh2.Checked Then lblGiftV2.Text = Val(txtOCTopValue.Text) : lblGifts02.Text = 1
            If chkCh3.Checked Then lblGiftV3.Text = Val(txtOCTopValue.Text) : lblGifts03.Text = 1
            If chkCh4.Checked Then lblGiftV4.Text = Val(txtOCTopValue.Text) : lblGifts04.Text = 1
            If chkCh5.Checked Then lblGiftV5.Text = Val(txtOCTopValue.Text) : lblGifts05.Text = 1
            If chkCh6.Checked Then lblGiftV6.Text = Val(txtOCTopValue.Text) : lblGifts06.Text = 1
        End If
Varyloop:
        txtLoopSSDOC.Text = Val(txtLoopSSDOC.Text) + 1

        chkCh1.Checked = chkOCchargeNum1
        chkCh2.Checked = chkOCchargeNum2
        chkCh3.Checked = chkOCchargeNum3
        chkCh4.Checked = chkOCchargeNum4
        chkCh5.Checked = chkOCchargeNum5
        chkCh6.Checked = chkOCchargeNum6

UssdOrdReLoop:
        CMDcount += 1

        ' The run ends as soon as all six lines are unticked.
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo DoSubOC
        End If
        If ckOCBalWithBack.Checked = True Then
            ' Example: lblBal1 "37.8", txtOCTransferSub "10", lblGiftV1 "20" gives Fix 37, so
            ' CMDBal = 27 and CMDCg = 47. A balance of "8" gives -2, which is clamped to 0, so
            ' CMDCg = 20.
            CMDBal = Fix(Val(lblBal1.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV1.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV1.Text)
        End If
        ' An amount below 2 unticks the line. It then skips the send phase and later inner passes
        ' until the snapshot is restored.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And CMDCg >= 2 Then
            ' The port's USSD code is reset on the 5th and 15th pass. Because the send phase can
            ' zero CMDcount, these points can recur.
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort1)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort1, txtOCchargeNum1.Text, CMDCg)
        Else
            chkCh1.Checked = False
        End If
        '----com2
        If ckOCBalWithBack.Checked = True Then
            CMDBal = Fix(Val(lblBal2.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV2.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV2.Text)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And CMDCg >= 2 Then
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort2)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort2, txtOCchargeNum2.Text, CMDCg)
        Else
            chkCh2.Checked = False
        End If
        '--com3
        If ckOCBalWithBack.Checked = True Then
            CMDBal = Fix(Val(lblBal3.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV3.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV3.Text)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And CMDCg >= 2 Then
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort3)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort3, txtOCchargeNum3.Text, CMDCg)
        Else
            chkCh3.Checked = False
        End If
        '---com4
        If ckOCBalWithBack.Checked = True Then
            CMDBal = Fix(Val(lblBal4.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV4.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV4.Text)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And CMDCg >= 2 Then
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort4)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort4, txtOCchargeNum4.Text, CMDCg)
        Else
            chkCh4.Checked = False
        End If
        '---com5
        If ckOCBalWithBack.Checked = True Then
            CMDBal = Fix(Val(lblBal5.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV5.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV5.Text)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And CMDCg >= 2 Then
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort5)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort5, txtOCchargeNum5.Text, CMDCg)
        Else
            chkCh5.Checked = False
        End If
        '---com6
        If ckOCBalWithBack.Checked = True Then
            CMDBal = Fix(Val(lblBal6.Text)) - Val(txtOCTransferSub.Text)
            If CMDBal <= 0 Then
                CMDBal = 0
            End If
            CMDCg = Val(lblGiftV6.Text) + CMDBal
        Else
            CMDCg = Val(lblGiftV6.Text)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And CMDCg >= 2 Then
            If CMDcount = 5 Or CMDcount = 15 Then ResetUssdCode(lblPort6)
            SetUssdOrderVcashTraVXPVaryGiftOrangeCashSet(lblPort6, txtOCchargeNum6.Text, CMDCg)
        Else
            chkCh6.Checked = False
        End If

STOKimg0:
        If chkStop.Checked = True Then
            GoTo DoSubOC
        End If

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            ' The amount is worked out again through OCChargeAmount with the same formula as the
            ' setup phase. If the call leaves chkCh1 cleared, CMDcount goes back to 0, giving the
            ' remaining lines a fresh retry budget.
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort1, txtOCchargeNum1.Text, OCChargeAmount(lblGiftV1, lblBal1))
            If chkCh1.Checked = False Then CMDcount = 0
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort2, txtOCchargeNum2.Text, OCChargeAmount(lblGiftV2, lblBal2))
            If chkCh2.Checked = False Then CMDcount = 0
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort3, txtOCchargeNum3.Text, OCChargeAmount(lblGiftV3, lblBal3))
            If chkCh3.Checked = False Then CMDcount = 0
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort4, txtOCchargeNum4.Text, OCChargeAmount(lblGiftV4, lblBal4))
            If chkCh4.Checked = False Then CMDcount = 0
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort5, txtOCchargeNum5.Text, OCChargeAmount(lblGiftV5, lblBal5))
            If chkCh5.Checked = False Then CMDcount = 0
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            SetUssdOrderVcashTraVXPVaryGiftOrangeCash(lblPort6, txtOCchargeNum6.Text, OCChargeAmount(lblGiftV6, lblBal6))
            If chkCh6.Checked = False Then CMDcount = 0
        End If
        If chkStop.Checked = True Then
            GoTo DoSubOC
        End If
        ' The inner loop stops once CMDcount exceeds 6, which counts passes since the last line
        ' dropped out. Otherwise it goes back to the setup phase.
        If CMDcount > 6 Then GoTo DoSubOC Else GoTo UssdOrdReLoop

DoSubOC:
        Application.DoEvents()
        ' Another outer pass runs only while txtLoopSSDOC is below txtLoopFSDOC and chkStop is
        ' clear.
        If Val(txtLoopSSDOC.Text) < Val(txtLoopFSDOC.Text) Then If chkStop.Checked = False Then GoTo Varyloop
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' A line's amount as btnOCTopup's send phase works it out: its gift, plus with
    ''' ckOCBalWithBack the whole part of its balance above the reserve in txtOCTransferSub.
    ''' </summary>
    Private Function OCChargeAmount(ByVal gift As Label, ByVal bal As Label) As Integer
        ' Val gives a Double, and the Integer return rounds it. A gift of "20" with a balance of
        ' "37.8" and a reserve of "10" returns 20 + 27 = 47. A balance below the reserve adds 0.
        If ckOCBalWithBack.Checked = False Then Return Val(gift.Text)
        Return Val(gift.Text) + Math.Max(0, Fix(Val(bal.Text)) - Val(txtOCTransferSub.Text))
    End Function

    Private Sub txtQryOrder_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtQryOrder.KeyPress
        ' Key code 13 (Enter) runs GetCardData with the typed order text.
        If Asc(e.KeyChar) = 13 Then
            GetCardData(txtQryOrder.Text)
        End If
    End Sub

    Private Sub txtCashNextMaster_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles txtCashNextMaster.MouseDoubleClick

    End Sub

    Private Sub txtQryOrder_MouseDoubleClick(sender As Object, e As MouseEventArgs) Handles txtQryOrder.MouseDoubleClick
        ' Updates only when the query text is 5 to 7 characters long and lblONnumQ is longer than
        ' 5.
        If txtQryOrder.Text.Length >= 5 And txtQryOrder.Text.Length < 8 And lblONnumQ.Text.Length > 5 Then
            UpdateCardData(lblONmcQ.Text, txtQryOrder.Text)
        End If
    End Sub

    ''' <summary>
    ''' One handler for all preset value labels. Val reads the leading number of the clicked label's
    ''' text, and text that does not start with a number gives 0.
    ''' </summary>
    Private Sub lblOCvx_Click(sender As Object, e As EventArgs) Handles lblOCv20.Click, lblOCv15.Click, lblOCv10.Click, lblOCv5.Click, lblOCv90.Click, lblOCv85.Click, lblOCv75.Click, lblOCv65.Click, lblOCv50.Click, lblOCv45.Click, lblOCv35.Click, lblOCv25.Click, lblOCvTotal.Click, lblOCv100.Click
        txtOCTopValue.Text = Val(sender.text)
    End Sub

    ''' <summary>
    ''' Swaps the main number and the next-main number through a temporary string.
    ''' </summary>
    Private Sub btnOCExchange_Click(sender As Object, e As EventArgs) Handles btnOCExchange.Click
        Dim swapstr As String = lblOCMain.Text
        lblOCMain.Text = txtOCNextMain.Text
        txtOCNextMain.Text = swapstr
    End Sub

    ''' <summary>
    ''' The background is reset to white on every key. On Enter with chkInDB ticked, an 11-character
    ''' trimmed number is checked with VerifyMasterNumber: the box turns green and txtInfo is set if
    ''' it is found, and turns pink with a message if not. Any other length shows an error message.
    ''' </summary>
    Private Sub VerifyNumber(sender As Object, e As KeyPressEventArgs)
        sender.BackColor = Color.White
        If Asc(e.KeyChar) = 13 And chkInDB.Checked = True Then
            If sender.Text.Trim.Length = 11 Then
                If VerifyMasterNumber(sender.Text.Trim) = True Then
                    sender.BackColor = Color.LightGreen : txtInfo.Text = "موجود"
                Else
                    sender.BackColor = Color.LightPink
                    MsgBox("هذا الرقم غير موجود بالنظام" & vbCrLf & "تاكد انه رقمك", MsgBoxStyle.Critical)
                End If
            Else
                MsgBox("هذا الرقم غير صحيح", MsgBoxStyle.Critical)
            End If
        End If

        ' Backspace (8) passes through untouched so digits can be deleted.
        If Asc(e.KeyChar) = 8 Then Exit Sub
        ' Every other key outside '0'..'9' is replaced with ChrW(0) and suppressed, including
        ' Enter after the check above.
        If Asc(e.KeyChar) < 48 Or Asc(e.KeyChar) > 57 Then e.KeyChar = ChrW(0)
    End Sub

    ''' <summary>
    ''' Shared KeyPress handler that routes many number-entry controls, lblNum7 among them, through
    ''' VerifyNumber.
    ''' </summary>
    Private Sub txtTransNum2365_n_KeyPress(sender As Object, e As KeyPressEventArgs) Handles txtTransNum2.KeyPress, txtCashNextMaster.KeyPress, txtCashNextMasterEC.KeyPress, txtCashNextMasterCon.KeyPress, txtTransNum2365.KeyPress, txtTransNum2365Gft.KeyPress, txtTransNum2365_n.KeyPress, lblNum7.KeyPress, txtOCchargeNum4.KeyPress, txtOCchargeNum3.KeyPress, txtOCchargeNum2.KeyPress, txtOCchargeNum1.KeyPress, txtOCNextMain.KeyPress, txtOCchargeNum6.KeyPress, txtOCchargeNum5.KeyPress, txtOCchargeNumOne.KeyPress, txtOCTransferAll.KeyPress, txtDoOfferWithdraw2.KeyPress, txtDoOfferWithdraw1.KeyPress
        VerifyNumber(sender, e)
    End Sub

End Class
