' Two button handlers drive repeated USSD operations over up to six ports, matching each lblPortN,
' lblNumN, lblGiftVN and chkChN by index. The first copies one amount into the gift labels of the
' checked channels. It then loops over every qualifying channel with a shared counter, resetting
' ports at set counts, until no channel is checked or chkStop is set. The second checks only
' channel 1 and sends to txtCashNextMaster on each pass, for at most 26 passes. Both disable
' controls while running and end by showing "OK" on a green lblProgress.
Imports System.Management
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Private Sub BtnTransGiftAutoSpVal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransGiftAutoSpVal.Click
        ' A failing statement is skipped and the loop carries on, so EnableCntl at the end is
        ' still reached after errors.
        On Error Resume Next

        Dim StpWch As New Stopwatch
        Dim i As Integer = 0

        ' MainProgLic below 11 returns before any control is disabled.
        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        ' Only the trimmed length is checked, so any 11 characters pass.
        If txtTransNum2.Text.Trim.Length <> 11 Then
            MsgBox("ادخل رقم الخط المراد التحويل  له")
            Exit Sub
        End If

        ' Val reads only a leading number, so non-numeric text gives 0 and is rejected.
        If Val(txtVCForceMony.Text) <= 0 Then
            MsgBox("حدد مبلغ الشحن")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "شحن المبلغ رصيد"

        DisableCntl()
        ' FreezAddGift is raised only while the gift labels are filled, then lowered at once.
        FreezAddGift = True
        ' Unchecked channels keep their old label values. The loop also skips any channel whose
        ' gift value is 0.
        If chkCh1.Checked = True Then lblGiftV1.Text = Val(txtVCForceMony.Text) : lblGifts01.Text = "1"
        If chkCh2.Checked = True Then lblGiftV2.Text = Val(txtVCForceMony.Text) : lblGifts02.Text = "1"
        If chkCh3.Checked = True Then lblGiftV3.Text = Val(txtVCForceMony.Text) : lblGifts03.Text = "1"
        If chkCh4.Checked = True Then lblGiftV4.Text = Val(txtVCForceMony.Text) : lblGifts04.Text = "1"
        If chkCh5.Checked = True Then lblGiftV5.Text = Val(txtVCForceMony.Text) : lblGifts05.Text = "1"
        If chkCh6.Checked = True Then lblGiftV6.Text = Val(txtVCForceMony.Text) : lblGifts06.Text = "1"
        FreezAddGift = False

        Do
            ' One counter is shared by all channels in a pass. On pass 4, each active channel gets
            ' ResetUssdCodeVC before its order. On passes 8, 12 and 15 it gets ResetUssdCode
            ' instead.
            i = i + 1
            ' This handler has no pass cap. Only this test or chkStop ends the loop.
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do

            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True And Val(lblGiftV1.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort1)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort1)
                SetUssdOrderVcashTraVXPVaryGift(lblPort1, Val(lblGiftV1.Text), i, txtTransNum2.Text)
                ' If the channel is unchecked after its order, i drops to 0. This restarts the
                ' reset schedule for the channels after it and for the next pass.
                If chkCh1.Checked = False Then i = 0
            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And Val(lblGiftV2.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort2)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort2)
                SetUssdOrderVcashTraVXPVaryGift(lblPort2, Val(lblGiftV2.Text), i, txtTransNum2.Text)
                If chkCh2.Checked = False Then i = 0
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And Val(lblGiftV3.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort3)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort3)
                SetUssdOrderVcashTraVXPVaryGift(lblPort3, Val(lblGiftV3.Text), i, txtTransNum2.Text)
                If chkCh3.Checked = False Then i = 0
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And Val(lblGiftV4.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort4)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort4)
                SetUssdOrderVcashTraVXPVaryGift(lblPort4, Val(lblGiftV4.Text), i, txtTransNum2.Text)
                If chkCh4.Checked = False Then i = 0
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And Val(lblGiftV5.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort5)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort5)
                SetUssdOrderVcashTraVXPVaryGift(lblPort5, Val(lblGiftV5.Text), i, txtTransNum2.Text)
                If chkCh5.Checked = False Then i = 0
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And Val(lblGiftV6.Text) > 0 Then
                If i = 4 Then ResetUssdCodeVC(lblPort6)
                If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(lblPort6)
                SetUssdOrderVcashTraVXPVaryGift(lblPort6, Val(lblGiftV6.Text), i, txtTransNum2.Text)
                If chkCh6.Checked = False Then i = 0
            End If
            If chkStop.Checked = True Then Exit Do

            ' From pass 6 on, each pass also calls ReturnReadGift and lets pending UI input, such
            ' as a click on chkStop, be processed.
            If i > 5 Then ReturnReadGift() : Application.DoEvents()
        Loop

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    Private Sub BtnTransToNextMain_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles btnTransToNextMain.Click
        On Error Resume Next

        Dim i As Integer = 0

        ' This handler needs only a MainProgLic of 6.
        If MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Return
        End If

        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        If Val(txtMonyMn.Text) < 5 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If

        If lblMain.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى")
            Exit Sub
        End If

        If txtCashNextMaster.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى التالى")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        DisableCntl()

        ClearCadsLocs()
        ArrangVClinesCon()

        ' With only channel 1 checked, the exit test ends the run as soon as chkCh1 is unchecked.
        chkCh1.Checked = True
        chkCh2.Checked = False
        chkCh3.Checked = False
        chkCh4.Checked = False
        chkCh5.Checked = False
        chkCh6.Checked = False

        Do
            i = i + 1
            If chkStop.Checked = True Then Exit Do

            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            ' When chkimpsms is checked, SMS is cleared through the button handler before every
            ' pass.
            If chkimpsms.Checked = True Then btnClearSMS_Click(sender, e)

            ReSetUssdOrder()

            ' Stop is tested again after ReSetUssdOrder, so a stop set during the reset is
            ' honoured before the next send.
            If chkStop.Checked = True Then Exit Do

            lblProgress.Text = "تحويل فودافون كاش "

            ApplyUssdCodeVC_Mex(lblPort1, txtCashNextMaster.Text.Trim, chkCh1, 0)
            Application.DoEvents()
            ' The test follows the send, so passes 1 to 26 each send once and the loop ends after
            ' the 26th.
            If i > 25 Then Exit Do
        Loop
        Application.DoEvents()
        EnableCntl()

        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

End Class
