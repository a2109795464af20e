Imports System.Management
Imports System.Text
Imports System.Threading

Imports MySql.Data
Imports MySql.Data.MySqlClient

Imports System.Data.SqlTypes

Partial Public Class frmUssd
    Inherits Form


    Private Sub SetUssdOrderVcashTraVXPNorm(ByVal Exxc As Label)
        Dim ThisPortThread As System.IO.Ports.SerialPort
        ThisPortThread = New System.IO.Ports.SerialPort
        ThisPortThread.PortName = Exxc.Text
        If ThisPortThread.IsOpen = False Then
            ThisPortThread.Open()
        End If

        Dim tmpRMsg As String

        Dim strCommand As String
        Dim strTmpReadData As String
        Dim strmgPort As String
        Dim TestSendX As Integer = 0
        Dim BBCheck As String
        Dim InStRead As Integer
READNEXTTRY:
        TestSendX = TestSendX + 1
        'send command to modem
        strmgPort = "9"
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(1500)
        strmgPort = "*868*2*" & txtTransNum.Text & "*" & txtTransMoney.Text & "#"
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(500)

        'read modem's response
        Application.DoEvents()
        Dim ZCheck, FCheck, Scheck, TCheck As String
        ZCheck = "#"
        FCheck = "#"
        Scheck = "#"
        TCheck = "#"

        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & TestSendX & ")"
        'read text from mobile
ReadCounter:
        Application.DoEvents()
        For InStRead = 0 To 30
            Thread.Sleep(1000)

            strTmpReadData = ThisPortThread.ReadExisting()
            If Val(txt205.Text) = 205 And Len(strTmpReadData) >= 2 Then
                txtInfo.Text = strTmpReadData & vbCrLf & txtInfo.Text
            End If
            If strTmpReadData = "" Then
                If strTmpReadData = "" And ZCheck = "" And FCheck = "" And Scheck = "" And TCheck = "" Then
                    Application.DoEvents()
                    If TestSendX <= 5 Then
                        GoTo READNEXTTRY
                    Else
                        GoTo UssdOrderFinish
                    End If
                Else
                    TCheck = Scheck
                    Scheck = FCheck
                    FCheck = ZCheck
                    ZCheck = strTmpReadData
                End If
            Else
                ZCheck = "#"
                FCheck = "#"
                Scheck = "#"
                TCheck = "#"
            End If
            If strTmpReadData.Contains("+CUSD: ") Then
                Dim uTMsg As String
                Dim Tmore As Integer
                Dim tmpRxMsg As String

                uTMsg = strTmpReadData
                Tmore = strTmpReadData.IndexOf("+CUSD: ")
                uTMsg = strTmpReadData.Substring(Tmore + 10, strTmpReadData.Length - Tmore - 10).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim

                Tmore = uTMsg.IndexOf(",")
                tmpRMsg = uTMsg.Substring(0, Tmore).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                tmpRMsg = tmpRMsg.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                If tmpRMsg.Substring(0, 1) = "0" Then
                    Dim bytes As Byte() = Encoding_mod.StrToByteArray(tmpRMsg)
                    tmpRxMsg = System.Text.Encoding.BigEndianUnicode.GetString(bytes)
                Else
                    tmpRxMsg = Encoding_mod.Decode7Bit(tmpRMsg)
                End If
                OutBoxDrop(Exxc, tmpRxMsg)
            End If

            If strTmpReadData.Contains("0644062A06230643064A062F0020062A062D0648064A0644002000") Then
                BBCheck = "1"
                strCommand = Encoding_mod.GetCommandCode((BBCheck))
                ThisPortThread.WriteLine(strCommand & vbCr)
                Thread.Sleep(1000)
                Application.DoEvents()
                ZCheck = "#"
                FCheck = "#"
                Scheck = "#"
                TCheck = "#"
                GoTo ReadCounter
            ElseIf strTmpReadData.Contains("062A06450020062A062D0648064A064400200627064406310635064A062F002006280646062C0627062D") Then
                Application.DoEvents()
                GoTo UssdOrderFinish
            ElseIf strTmpReadData.Contains("+CUSD: 5") Or strTmpReadData.Contains("unknown") Or strTmpReadData.Contains("retry operation") Or strTmpReadData.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                If TestSendX <= 2 Then
                    GoTo READNEXTTRY
                Else
                    GoTo UssdOrderFinish
                End If
            ElseIf strTmpReadData.Contains("0639064106480627060C0020064406270020064A0648062C062F00200644062F064A06") Then
                DisablePort(Exxc)
                Application.DoEvents()
                GoTo UssdOrderFinish
            End If
            Application.DoEvents()
        Next

        BBCheck = "1"
        strCommand = Encoding_mod.GetCommandCode((BBCheck))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(500)


        Application.DoEvents()
UssdOrderFinish:
        ThisPortThread.Close()
        ThisPortThread.Dispose()
        ThisPortThread = Nothing
        Application.DoEvents()
    End Sub
    Private Sub SetUssdOrderVcashTraVXP(ByVal Exxc As Label)
        On Error GoTo UssdOrderFinish
        Dim ThisPortThread As System.IO.Ports.SerialPort
        ThisPortThread = New System.IO.Ports.SerialPort
        ThisPortThread.PortName = Exxc.Text
        If ThisPortThread.IsOpen = False Then
            ThisPortThread.Open()
        End If

        Dim tmpRMsg As String

        Dim strCommand As String
        Dim strTmpReadData As String
        Dim strmgPort As String
        Dim TestSendX As Integer = 0
        Dim InStRead As Integer
READNEXTTRY:
        TestSendX = TestSendX + 1
        'send command to modem
        strmgPort = "9"
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(1500)
        strmgPort = "*7000*3*" & txtTransNum.Text & "*" & txtTransMoney.Text & "#"
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(1000)
        Application.DoEvents()

        'read modem's response
        Application.DoEvents()
        lblProgress.Text = "Read " & GetNumberByPort(Exxc.Text) & "(" & TestSendX & ")"
        Application.DoEvents()
        Dim ZCheck, FCheck, Scheck, TCheck As String
        ZCheck = "#"
        FCheck = "#"
        Scheck = "#"
        TCheck = "#"
        'read text from mobile
        For InStRead = 0 To 20
            Thread.Sleep(500)

            strTmpReadData = ThisPortThread.ReadExisting()
            If Val(txt205.Text) = 205 And Len(strTmpReadData) >= 2 Then
                txtInfo.Text = strTmpReadData & vbCrLf & txtInfo.Text
            End If
            If strTmpReadData = "" Then
                If strTmpReadData = "" And ZCheck = "" And FCheck = "" And Scheck = "" And TCheck = "" Then
                    Application.DoEvents()
                    If TestSendX <= 5 Then
                        GoTo READNEXTTRY
                    Else
                        GoTo UssdOrderFinish
                    End If
                Else
                    TCheck = Scheck
                    Scheck = FCheck
                    FCheck = ZCheck
                    ZCheck = strTmpReadData
                End If
            Else
                ZCheck = "#"
                FCheck = "#"
                Scheck = "#"
                TCheck = "#"
            End If
            If strTmpReadData.Contains("+CUSD: ") Then
                Dim uTMsg As String
                Dim Tmore As Integer
                Dim tmpRxMsg As String

                uTMsg = strTmpReadData
                Tmore = strTmpReadData.IndexOf("+CUSD: ")
                uTMsg = strTmpReadData.Substring(Tmore + 10, strTmpReadData.Length - Tmore - 10).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim

                Tmore = uTMsg.IndexOf(",")
                tmpRMsg = uTMsg.Substring(0, Tmore).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                tmpRMsg = tmpRMsg.Trim(Chr(34)).Trim(",").Trim(Chr(34))
                If tmpRMsg.Substring(0, 1) = "0" Then
                    Dim bytes As Byte() = Encoding_mod.StrToByteArray(tmpRMsg)
                    tmpRxMsg = System.Text.Encoding.BigEndianUnicode.GetString(bytes)
                Else
                    tmpRxMsg = Encoding_mod.Decode7Bit(tmpRMsg)
                End If
                OutBoxDrop(Exxc, tmpRxMsg)
                If tmpRxMsg.Contains("تم شحن") Then
                    txtTotalTransVal.Text = Val(txtTotalTransVal.Text) + Val(txtTransMoney.Text) * 0.7
                    GoTo UssdOrderFinish
                ElseIf tmpRxMsg.Contains("لا يمكن إتمام") Then
                    DisablePort(Exxc)
                    GoTo UssdOrderFinish
                End If

            End If
            If strTmpReadData.Contains("0627062F062E0644002006270644063106420645002006270644") Then
                strmgPort = txtPass.Text
                strCommand = Encoding_mod.GetCommandCode((strmgPort))
                ThisPortThread.WriteLine(strCommand & vbCr)
                Thread.Sleep(500)
                Application.DoEvents()
                ZCheck = "#"
                FCheck = "#"
                Scheck = "#"
                TCheck = "#"
            End If

            If strTmpReadData.Contains("062A06450020062A062D0648064A06440020") Then
                strmgPort = "9"
                strCommand = Encoding_mod.GetCommandCode((strmgPort))
                ThisPortThread.WriteLine(strCommand & vbCr)
                Thread.Sleep(500)
                OutBoxDrop(Exxc, "تم التحويل بنجاح")
                Application.DoEvents()
                GoTo UssdOrderFinish
            ElseIf strTmpReadData.Contains("+CUSD: 5") Or strTmpReadData.Contains("unknown") Or strTmpReadData.Contains("retry operation") Or strTmpReadData.Contains("0053006500720076006900630065002000690073002000630075007200720065006E0074006C007900200075006E0061007600610069006C00610062006C0065") Then
                Application.DoEvents()
                If TestSendX <= 2 Then
                    GoTo READNEXTTRY
                Else
                    GoTo UssdOrderFinish
                End If
            ElseIf strTmpReadData.Contains("0050006C006500610073006500200069006E007300650072007400200061002000760061006C0069006400200061006E0073007700650072002E002E000A06440627064A0648062C062F002006310635064A062F002006430627064106490020064A") Or strTmpReadData.Contains("064406270020064A0648062C062F002006310635064A062F00") Then
                DisablePort(Exxc)
                OutBoxDrop(Exxc, "لا يوجد رصيد كافى للتحويل")
                Application.DoEvents()
                GoTo UssdOrderFinish
            End If
            Application.DoEvents()
        Next
        strmgPort = txtPass.Text
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(500)

        Application.DoEvents()
UssdOrderFinish:
        ThisPortThread.Close()
        ThisPortThread.Dispose()
        ThisPortThread = Nothing
        Application.DoEvents()
    End Sub

    Private Sub SetUssdOrderVcashTraInv()

        On Error Resume Next
        Dim sw As New Stopwatch
        sw.Start()
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            SetUssdOrderVcashTraInvX(lblPort6)
        End If

        While sw.ElapsedMilliseconds <= 6000
            Application.DoEvents()
        End While
        sw.Stop()
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            SetUssdOrderVcashTraVXP(lblPort6)
        End If
    End Sub

    Private Sub SetUssdOrderVccX()
        On Error Resume Next
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            SetUssdOrder6VCCx(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            SetUssdOrder6VCCx(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            SetUssdOrder6VCCx(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            SetUssdOrder6VCCx(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            SetUssdOrder6VCCx(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            SetUssdOrder6VCCx(lblPort6)
        End If
    End Sub

    Private Sub EXchanel(ByVal Floc As Integer, ByVal Sloc As Integer)
        If Floc <= 0 Or Floc > 6 Or Sloc <= 0 Or Sloc > 6 Then
            Exit Sub
        End If
        Dim FPort As Label, FNum As Label, FBal As Label, FGiftV As Label, Fret As TextBox, FDone As Label, FGifts As Label, FGiftsT As Label
        Select Case Floc
            Case 1
                FPort = lblPort1
                FNum = lblNum1
                FBal = lblBal1
                FGiftV = lblGiftV1
                Fret = txtRet01
                FDone = lblChargeDone1
                FGifts = lblGifts01
                FGiftsT = lblGifttotal1
            Case 2
                FPort = lblPort2
                FNum = lblNum2
                FBal = lblBal2
                FGiftV = lblGiftV2
                Fret = txtRet02
                FDone = lblChargeDone2
                FGifts = lblGifts02
                FGiftsT = lblGifttotal2
            Case 3
                FPort = lblPort3
                FNum = lblNum3
                FBal = lblBal3
                FGiftV = lblGiftV3
                Fret = txtRet03
                FDone = lblChargeDone3
                FGifts = lblGifts03
                FGiftsT = lblGifttotal3
            Case 4
                FPort = lblPort4
                FNum = lblNum4
                FBal = lblBal4
                FGiftV = lblGiftV4
                Fret = txtRet04
                FDone = lblChargeDone4
                FGifts = lblGifts04
                FGiftsT = lblGifttotal4
            Case 5
                FPort = lblPort5
                FNum = lblNum5
                FBal = lblBal5
                FGiftV = lblGiftV5
                Fret = txtRet05
                FDone = lblChargeDone5
                FGifts = lblGifts05
                FGiftsT = lblGifttotal5
            Case 6
                FPort = lblPort6
                FNum = lblNum6
                FBal = lblBal6
                FGiftV = lblGiftV6
                Fret = txtRet06
                FDone = lblChargeDone6
                FGifts = lblGifts06
                FGiftsT = lblGifttotal6
            Case Else
                FPort = lblPort6
                FNum = lblNum6
                FBal = lblBal6
                FGiftV = lblGiftV6
                Fret = txtRet06
                FDone = lblChargeDone6
                FGifts = lblGifts06
                FGiftsT = lblGifttotal6
        End Select

        Dim SPort As Label, SNum As Label, SBal As Label, SGiftV As Label, Sret As TextBox, SDone As Label, SGifts As Label, SGiftsT As Label
        Select Case Sloc
            Case 1
                SPort = lblPort1
                SNum = lblNum1
                SBal = lblBal1
                SGiftV = lblGiftV1
                Sret = txtRet01
                SDone = lblChargeDone1
                SGifts = lblGifts01
                SGiftsT = lblGifttotal1
            Case 2
                SPort = lblPort2
                SNum = lblNum2
                SBal = lblBal2
                SGiftV = lblGiftV2
                Sret = txtRet02
                SDone = lblChargeDone2
                SGifts = lblGifts02
                SGiftsT = lblGifttotal2
            Case 3
                SPort = lblPort3
                SNum = lblNum3
                SBal = lblBal3
                SGiftV = lblGiftV3
                Sret = txtRet03
                SDone = lblChargeDone3
                SGifts = lblGifts03
                SGiftsT = lblGifttotal3
            Case 4
                SPort = lblPort4
                SNum = lblNum4
                SBal = lblBal4
                SGiftV = lblGiftV4
                Sret = txtRet04
                SDone = lblChargeDone4
                SGifts = lblGifts04
                SGiftsT = lblGifttotal4
            Case 5
                SPort = lblPort5
                SNum = lblNum5
                SBal = lblBal5
                SGiftV = lblGiftV5
                Sret = txtRet05
                SDone = lblChargeDone5
                SGifts = lblGifts05
                SGiftsT = lblGifttotal5
            Case 6
                SPort = lblPort6
                SNum = lblNum6
                SBal = lblBal6
                SGiftV = lblGiftV6
                Sret = txtRet06
                SDone = lblChargeDone6
                SGifts = lblGifts06
                SGiftsT = lblGifttotal6
            Case Else
                SPort = lblPort6
                SNum = lblNum6
                SBal = lblBal6
                SGiftV = lblGiftV6
                Sret = txtRet06
                SDone = lblChargeDone6
                SGifts = lblGifts06
                SGiftsT = lblGifttotal6
        End Select

        Dim tmpTxt As String = FPort.Text
        Dim tmpTxt1 As String = FNum.Text
        Dim tmpTxt2 As String = FBal.Text
        Dim tmpTxt3 As String = FGiftV.Text
        Dim tmpColor As Color = FPort.ForeColor
        Dim tmpTxt4 As String = Fret.Text
        Dim tmpColor1 As Color = Fret.ForeColor
        Dim tmpTxt5 As String = FDone.Text
        Dim tmpTxt6 As String = FGifts.Text
        Dim tmpTxt7 As String = FGiftsT.Text

        FPort.Text = SPort.Text
        FNum.Text = SNum.Text
        FBal.Text = SBal.Text
        FGiftV.Text = SGiftV.Text
        FPort.ForeColor = SPort.ForeColor
        Fret.Text = Sret.Text
        Fret.ForeColor = Sret.ForeColor
        FDone.Text = SDone.Text
        FGifts.Text = SGifts.Text
        FGiftsT.Text = SGiftsT.Text


        SPort.Text = tmpTxt
        SNum.Text = tmpTxt1
        SBal.Text = tmpTxt2
        SGiftV.Text = tmpTxt3
        SPort.ForeColor = tmpColor
        Sret.Text = tmpTxt4
        Sret.ForeColor = tmpColor1
        SDone.Text = tmpTxt5
        SGifts.Text = tmpTxt6
        SGiftsT.Text = tmpTxt7

    End Sub

    Private Sub btnRunAuto_Click(sender As Object, e As EventArgs) Handles btnRunAuto.Click

        If MysqlConn.MainProgLic < 3 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If

        If lblNum1.Text.Trim = "" Then chkCh1.Checked = False
        If lblNum2.Text.Trim = "" Then chkCh2.Checked = False
        If lblNum3.Text.Trim = "" Then chkCh3.Checked = False
        If lblNum4.Text.Trim = "" Then chkCh4.Checked = False
        If lblNum5.Text.Trim = "" Then chkCh5.Checked = False
        If lblNum6.Text.Trim = "" Then chkCh6.Checked = False

        Application.DoEvents()
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        Application.DoEvents()
        btnUssdReset_Click(sender, e)
        Application.DoEvents()
        Dim tmpQty, tmpLick As Integer
        tmpLick = 1

        tmpQty = Val(txtQtyDone.Text)

SetUssdOrder:

        If tmpQty <= lstNumbers.Items.Count - 1 Then
            If chkChargedB4(tmpQty) Then
                txtInfo.Text = "توجد ارقام تم شحنها بنفس رقم التشغيل من قبل" + vbCrLf + txtInfo.Text
                GoTo NextOne
            End If
            fullNums(tmpQty)
            Application.DoEvents()
            bt_Click(sender, e)
            Application.DoEvents()
            tmpLick = tmpLick + 1
            Application.DoEvents()
            Thread.Sleep(200)
        Else
            GoTo RunActions
        End If
        btnRun02_Click(sender, e)
        Application.DoEvents()
        If chkStop.Checked = True Then
            Exit Sub
        End If
        If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            Exit Sub
        End If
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
        btnTransVal_Click(sender, e)
        Application.DoEvents()
NextOne:
        tmpQty = tmpQty + 1
        txtQtyDone.Text = tmpQty

        If lblNum1.Text.Trim <> "" Then chkCh1.Checked = True
        If lblNum2.Text.Trim <> "" Then chkCh2.Checked = True
        If lblNum3.Text.Trim <> "" Then chkCh3.Checked = True
        If lblNum4.Text.Trim <> "" Then chkCh4.Checked = True
        If lblNum5.Text.Trim <> "" Then chkCh5.Checked = True
        If lblNum6.Text.Trim <> "" Then chkCh6.Checked = True



        Application.DoEvents()
        lblGifts01.Text = "0"
        lblGifts02.Text = "0"
        lblGifts03.Text = "0"
        lblGifts04.Text = "0"
        lblGifts05.Text = "0"
        lblGifts06.Text = "0"
        Application.DoEvents()
        GoTo SetUssdOrder
RunActions:
    End Sub


    Private Sub SetUssdOrder6VCCx(ByVal Exxc As Label)
        On Error GoTo L0
        Dim ThisPortThread As System.IO.Ports.SerialPort
        ThisPortThread = New System.IO.Ports.SerialPort
        ThisPortThread.PortName = Exxc.Text
        If ThisPortThread.IsOpen = False Then
            ThisPortThread.Open()
        End If

        Dim tmpRMsg As String

        Dim strCommand As String
        Dim strTmpReadData As String
        Dim strmgPort As String
        strmgPort = "*6#"

        'send command to modem
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(1500)
        Application.DoEvents()
        strTmpReadData = ThisPortThread.ReadExisting()
        If Val(txt205.Text) = 205 And Len(strTmpReadData) >= 2 Then
            txtInfo.Text = strTmpReadData & vbCrLf & txtInfo.Text
        End If
        If strTmpReadData.Contains("+CUSD: ") Then
            Dim uTMsg As String
            Dim Tmore As Integer
            Dim tmpRxMsg As String

            uTMsg = strTmpReadData
            Tmore = strTmpReadData.IndexOf("+CUSD: ")
            uTMsg = strTmpReadData.Substring(Tmore + 10, strTmpReadData.Length - Tmore - 10).Trim.Trim("o").Trim(vbCrLf).Trim(vbCr).Trim

            Tmore = uTMsg.IndexOf(",")
            tmpRMsg = uTMsg.Substring(0, Tmore).Trim.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            tmpRMsg = tmpRMsg.Trim(Chr(34)).Trim(",").Trim(Chr(34))
            If tmpRMsg.Substring(0, 1) = "0" Then
                Dim bytes As Byte() = Encoding_mod.StrToByteArray(tmpRMsg)
                tmpRxMsg = System.Text.Encoding.BigEndianUnicode.GetString(bytes)
            Else
                tmpRxMsg = Encoding_mod.Decode7Bit(tmpRMsg)
            End If
            OutBoxDrop(Exxc, tmpRxMsg)
        End If
        GoTo OrderFinish
L0:
OrderFinish:
        ThisPortThread.Close()
        ThisPortThread.Dispose()
        ThisPortThread = Nothing
        Application.DoEvents()
    End Sub


    Private Sub SetUssdOrderVcashTraInvX(ByVal Exxc As Label)
        On Error GoTo L0
        Dim ThisPortThread As System.IO.Ports.SerialPort
        ThisPortThread = New System.IO.Ports.SerialPort
        ThisPortThread.PortName = Exxc.Text
        If ThisPortThread.IsOpen = False Then
            ThisPortThread.Open()
        End If

        Dim strCommand As String
        Dim strmgPort As String
        strmgPort = "*9*4*" & txtTransNum.Text & "*" & txtTransMoney.Text & "#"

        'send command to modem
        strCommand = Encoding_mod.GetCommandCode((strmgPort))
        ThisPortThread.WriteLine(strCommand & vbCr)
        Thread.Sleep(500)
        Application.DoEvents()
        GoTo OrderFinish
L0:
OrderFinish:
        ThisPortThread.Close()
        ThisPortThread.Dispose()
        ThisPortThread = Nothing
        Application.DoEvents()
    End Sub

End Class
