Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The text of the +CUSD reply in one port read, decoded as the senders decode it: a payload
    ''' starting with "0" is UCS2 hex, anything else packed 7-bit. "" when the read holds no reply
    ''' or a payload of three characters or fewer.
    ''' </summary>
    Private Function CusdText(ByVal Info As String) As String
        Dim Index As Integer = Info.IndexOf("+CUSD: ")
        If Index < 0 Or Info.Length < Index + 10 Then Return ""
        ' Index + 10 skips "+CUSD: " plus the status digit, comma and opening quote, and the text
        ' up to the next comma is the payload.
        Info = Info.Substring(Index + 10).Trim.Trim("o"c).Trim(Chr(13)).Trim
        Index = Info.IndexOf(",")
        If Index < 0 Then Return ""
        Info = Info.Substring(0, Index).Trim.Trim(""""c).Trim(","c).Trim(""""c)
        If Info.Length <= 3 Then Return ""
        If Info.Substring(0, 1) = "0" Then Return System.Text.Encoding.BigEndianUnicode.GetString(StrToByteArray(Info))
        Return Decode7Bit(Info)
    End Function

    ''' <summary>
    ''' The master line (slot 1) sends amount to the line's number with *9*7*, answers the PIN
    ''' prompt with the master PIN txtPassMs, and puts every reply in both reply boxes. A transfer
    ''' done is logged to _transfer; done or refused, the line is unticked.
    ''' </summary>
    Private Sub TransVCfromMsToNm(ByVal msPort As Label, ByVal dstNum As Label, ByVal dstPort As Label, ByVal msRet As TextBox, ByVal dstRet As TextBox, ByVal amount As TextBox)
        Dim Info, STKComand, Reply As String
        Dim kk, ssR As Integer
        Dim serport As New SerialPort
        ' Every failure jumps to Eror, which is also the normal exit, so the port is closed on
        ' each path.
        On Error GoTo Eror
        If msPort.ForeColor = Color.White Then Exit Sub
        serport.PortName = msPort.Text
        If (serport.IsOpen = False) Then serport.Open()
        ' Discards output already waiting, so the reads below belong to this request.
        Info = serport.ReadExisting
StartTrans:
        ssR = ssR + 1
        STKComand = "*9*7*" & dstNum.Text & "*" & amount.Text & "#"
        serport.WriteLine(GetCommandCode(STKComand) & Chr(13))
        Thread.Sleep(1000)
        lblProgress.Text = "Trans " & dstNum.Text & "(" & ssR & ")"
        Application.DoEvents()
WtagainSS:
        ' 21 reads 800 ms apart; each answered prompt opens a fresh window.
        For kk = 0 To 20
            Thread.Sleep(800)
            Info = serport.ReadExisting
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then txtInfo.Text = Info & vbNewLine & txtInfo.Text
            Reply = CusdText(Info)
            If Reply <> "" Then
                msRet.Text = Reply & vbCrLf & msRet.Text
                dstRet.Text = Reply & vbCrLf & dstRet.Text
            End If
            If Reply.Contains("تم تحويل") Then
                ' "9" closes the menu before the transfer is recorded remotely.
                serport.WriteLine(GetCommandCode("9") & Chr(13))
                Thread.Sleep(1000)
                AddToRemoteDB_Transfer(GetNumberByPort(msPort.Text), dstNum.Text, Val(amount.Text))
                DisablePort(dstPort)
                GoTo Eror
            ElseIf Reply.Contains("لا يوجد رصيد") Or Reply.Contains("لا يمكن إتمام العملية") Or Reply.Contains("غير صحيح") Then
                DisablePortdonnt(dstPort)
                GoTo Eror
            ElseIf Reply.Contains("ادخل رقمك") Or Reply.Contains("ادخل الرقم ال") Or Reply.Contains("أدخل الرقم ا") Then
                ' The master's PIN prompt, as GetBalVCMS answers it.
                serport.WriteLine(GetCommandCode(txtPassMs.Text) & Chr(13))
                Thread.Sleep(2000)
                GoTo WtagainSS
            ElseIf Info.Contains("+CUSD: 5") Or Info.Contains("unknown") Or Info.Contains("retry operation") Or Reply.Contains("Service is currently unavailable") Then
                ' A busy network gets the code again, three sends in all.
                If ssR <= 2 Then GoTo StartTrans
                GoTo Eror
            End If
            Application.DoEvents()
            If chkStop.Checked Then GoTo Eror
        Next
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Send only: the line asks to pay amount to the master and answers the PIN prompt. Its caller
    ''' waits txtwait and ReturnRead reads the outcome.
    ''' </summary>
    Private Sub TransVCfromMsToNmRS(ByVal msPort As Label, ByVal srcNum As Label, ByVal srcPort As Label, ByVal srcRet As TextBox, ByVal amount As TextBox)
        TransVCtoMsSend(msPort, srcNum, srcPort, srcRet, amount.Text)
    End Sub

    ''' <summary>
    ''' TransVCfromMsToNmRS with the line's whole balance: srcBal less 2, floored, as
    ''' ApplyUssdCodeVC_EXAll takes it.
    ''' </summary>
    Private Sub TransVCfromMsToNmRS_All(ByVal msPort As Label, ByVal srcNum As Label, ByVal srcPort As Label, ByVal srcBal As Label, ByVal srcRet As TextBox)
        TransVCtoMsSend(msPort, srcNum, srcPort, srcRet, Int(Val(srcBal.Text) - 2).ToString)
    End Sub

    ''' <summary>
    ''' Sends *9*7*&lt;master&gt;*&lt;amount&gt;# from the line and answers its PIN prompt with the
    ''' lines' PIN txtPass. The reply to the PIN is left in the modem for ReturnRead.
    ''' </summary>
    Private Sub TransVCtoMsSend(ByVal msPort As Label, ByVal srcNum As Label, ByVal srcPort As Label, ByVal srcRet As TextBox, ByVal TR_Mony As String)
        Dim Info, Reply As String
        Dim kk As Integer
        Dim serport As New SerialPort
        On Error GoTo Eror
        If srcPort.ForeColor = Color.White Then Exit Sub
        serport.PortName = srcPort.Text
        If (serport.IsOpen = False) Then serport.Open()
        Info = serport.ReadExisting
        lblProgress.Text = "Send " & srcNum.Text
        Application.DoEvents()
        serport.WriteLine(GetCommandCode("*9*7*" & GetNumberByPort(msPort.Text) & "*" & TR_Mony & "#") & Chr(13))
        Thread.Sleep(1000)
        ' Up to 11 reads 800 ms apart for the PIN prompt.
        For kk = 0 To 10
            Thread.Sleep(800)
            Info = serport.ReadExisting
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then txtInfo.Text = Info & vbNewLine & txtInfo.Text
            Reply = CusdText(Info)
            If Reply <> "" Then srcRet.Text = Reply & vbCrLf & srcRet.Text
            If Reply.Contains("لا يوجد رصيد") Or Reply.Contains("لا يمكن إتمام العملية") Or Reply.Contains("غير صحيح") Then
                DisablePortdonnt(srcPort)
                GoTo Eror
            ElseIf Reply.Contains("ادخل الرقم ال") Or Reply.Contains("أدخل الرقم ا") Then
                serport.WriteLine(GetCommandCode(txtPass.Text) & Chr(13))
                GoTo Eror
            End If
            Application.DoEvents()
            If chkStop.Checked Then GoTo Eror
        Next
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Moves the line's normal (airtime) balance to toNum (txtTransNum2 when not given) with
    ''' *868*2*, answering the confirmation with "1". TR_Mony 0 means the whole balance: *60# is
    ''' asked first and read as GetBalVCReal reads it, less 2. The line is unticked when done or
    ''' when under 5 is left, so the caller's passes end; with no answer it stays ticked.
    ''' </summary>
    Private Sub TransferAllVodaNormBal(ByVal port As Label, Optional ByVal toNum As String = Nothing, Optional ByVal TR_Mony As Double = 0)
        Dim Info, Reply As String
        Dim kk, ssR As Integer
        Dim serport As New SerialPort
        On Error GoTo Eror
        If port.ForeColor = Color.White Then Exit Sub
        If toNum Is Nothing Then toNum = txtTransNum2.Text
        serport.PortName = port.Text
        If (serport.IsOpen = False) Then serport.Open()
        Info = serport.ReadExisting
StartTrans:
        ssR = ssR + 1
        If TR_Mony = 0 Then Info = "*60#" Else Info = "*868*2*" & toNum & "*" & TR_Mony.ToString(Globalization.CultureInfo.InvariantCulture) & "#"
        serport.WriteLine(GetCommandCode(Info) & Chr(13))
        Thread.Sleep(1000)
        lblProgress.Text = "Trans " & GetNumberByPort(port.Text) & "(" & ssR & ")"
        Application.DoEvents()
        For kk = 0 To 20
            Thread.Sleep(800)
            Info = serport.ReadExisting
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then txtInfo.Text = Info & vbNewLine & txtInfo.Text
            Reply = CusdText(Info)
            If Reply <> "" Then OutBoxDrop(port, Reply)
            If Reply.Contains("الاساسي") Then
                ' "الاساسي" is 7 letters; +8 also skips the separator.
                TR_Mony = Int(Val(Reply.Substring(Reply.IndexOf("الاساسي") + 8)) - 2)
                If TR_Mony >= 5 Then GoTo StartTrans
                OutBoxDrop(port, "لا يوجد رصيد كافى للتحويل")
                DisablePortdonnt(port)
                GoTo Eror
            ElseIf Reply.Contains("لتأكيد تحويل") Then
                serport.WriteLine(GetCommandCode("1") & Chr(13))
                Thread.Sleep(1000)
            ElseIf Reply.Contains("تم تحويل") Then
                DisablePort(port)
                GoTo Eror
            ElseIf Reply.Contains("لا يوجد") Or Reply.Contains("لا يمكن") Or Reply.Contains("غير صحيح") Then
                DisablePortdonnt(port)
                GoTo Eror
            ElseIf Info.Contains("+CUSD: 5") Or Info.Contains("unknown") Or Info.Contains("retry operation") Or Reply.Contains("Service is currently unavailable") Then
                If ssR <= 2 Then GoTo StartTrans
                GoTo Eror
            End If
            Application.DoEvents()
            If chkStop.Checked Then GoTo Eror
        Next
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' TransferAllVodaNormBal to txtTransNum2365_n: the whole balance when its box is ticked or no
    ''' amount is set, else the amount in txtVCForceMony365_n.
    ''' </summary>
    Private Sub TransferAllVodaNormBal365(ByVal port As Label)
        TransferAllVodaNormBal(port, txtTransNum2365_n.Text, If(chkTransferAllNormalVoda365.Checked, 0, Val(txtVCForceMony365_n.Text)))
    End Sub

    ''' <summary>
    ''' Sets the wallet PIN on one line through *9#. With no oldPin it is the first-time PIN: the
    ''' wallet asks to create one and newPin (txtPass when not given) is sent and confirmed. With
    ''' oldPin the menu's PIN entry is chosen, then old, new and confirmation are answered. The
    ''' line is unticked when done or refused.
    ''' </summary>
    Private Sub ChangeOldPassNew(ByVal port As Label, Optional ByVal oldPin As String = "", Optional ByVal newPin As String = "")
        Dim Info, Reply, Answer As String
        Dim kk, Index As Integer
        Dim serport As New SerialPort
        On Error GoTo Eror
        If port.ForeColor = Color.White Then Exit Sub
        If newPin = "" Then newPin = txtPass.Text
        serport.PortName = port.Text
        If (serport.IsOpen = False) Then serport.Open()
        Info = serport.ReadExisting
        lblProgress.Text = "Send " & GetNumberByPort(port.Text)
        Application.DoEvents()
        serport.WriteLine(GetCommandCode("*9#") & Chr(13))
        Thread.Sleep(1000)
WtagainSS:
        For kk = 0 To 20
            Thread.Sleep(800)
            Info = serport.ReadExisting
            If Val(txt205.Text) = 205 And Len(Info) >= 2 Then txtInfo.Text = Info & vbNewLine & txtInfo.Text
            Reply = CusdText(Info)
            Answer = ""
            If Reply <> "" Then OutBoxDrop(port, Reply)
            If Reply.Contains("غير صحيح") Or Reply.Contains("لا يمكن") Then
                DisablePortdonnt(port)
                GoTo Eror
            ElseIf Reply.Contains("بنجاح") Then
                DisablePort(port)
                GoTo Eror
            ElseIf Reply.Contains("انشئ رقم سري") Or Reply.Contains("تأكيد") Or Reply.Contains("الجديد") Then
                Answer = newPin
            ElseIf Reply.Contains("الحالي") Or Reply.Contains("القديم") Then
                Answer = oldPin
            ElseIf Reply.Contains("1.") And Reply.Contains("الرقم السري") And oldPin <> "" Then
                ' The menu's PIN entry is answered with its own number: "6.تغيير الرقم السري" gives 6.
                Index = Reply.IndexOf("الرقم السري")
                Answer = Val(Reply.Substring(Reply.LastIndexOf(vbLf, Index) + 1)).ToString
            ElseIf Reply.Contains("1.") Then
                ' The wallet menu on a first-time run: the wallet has a PIN already.
                DisablePortdonnt(port)
                GoTo Eror
            End If
            If Answer <> "" Then
                serport.WriteLine(GetCommandCode(Answer) & Chr(13))
                Thread.Sleep(1000)
                GoTo WtagainSS
            End If
            Application.DoEvents()
            If chkStop.Checked Then GoTo Eror
        Next
Eror:
        serport.Close()
        serport.Dispose()
        serport = Nothing
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Changes the wallet PIN txtOldPass to txtNewPass on every ticked line, as
    ''' BtnChangePassNew_Click sets the first one.
    ''' </summary>
    Private Sub BtnChangePass_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnChangePass.Click
        If MysqlConn.MainProgLic < 6 Then
            lblProgress.Text = "Inactive function"
            Return
        End If
        If txtOldPass.Text.Length <> 6 Or txtNewPass.Text.Length <> 6 Then
            lblProgress.Text = "ادخل كلمة السر"
            Return
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Return
        End If
        lblProgress.BackColor = Color.Red
        lblProgress.Text = "تعديل كلمة السر"
        DisableCntl()
        ReSetUssdOrder()
        Application.DoEvents()
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then ChangeOldPassNew(lblPort1, txtOldPass.Text, txtNewPass.Text)
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then ChangeOldPassNew(lblPort2, txtOldPass.Text, txtNewPass.Text)
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then ChangeOldPassNew(lblPort3, txtOldPass.Text, txtNewPass.Text)
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then ChangeOldPassNew(lblPort4, txtOldPass.Text, txtNewPass.Text)
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then ChangeOldPassNew(lblPort5, txtOldPass.Text, txtNewPass.Text)
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then ChangeOldPassNew(lblPort6, txtOldPass.Text, txtNewPass.Text)
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Picks the next main by the rule of the manual fall-back beside its callers: the highest
    ''' filled line from 6 down to 2, here leaving out the line that is main now.
    ''' </summary>
    Private Sub SelectnextMainAuto()
        Dim nums() As Label = {lblNum6, lblNum5, lblNum4, lblNum3, lblNum2}
        For Each n As Label In nums
            If n.Text.Trim <> "" And n.Text <> lblMain.Text Then
                txtCashNextMaster.Text = n.Text
                Exit Sub
            End If
        Next
    End Sub

    ''' <summary>
    ''' TopUp All Cash Back: BtnTransGiftAutoSpVal_Click with each ticked line's whole gift, which
    ''' SetUssdOrderVcashTraVXPVaryGiftAll asks the network for. It stops when no line is ticked,
    ''' on Stop, or after 26 passes.
    ''' </summary>
    Private Sub btnTransGiftAutoSpValAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles btnTransGiftAutoSpValAll.Click
        On Error Resume Next
        Dim i As Integer = 0, j As Integer = 0
        Dim ports() As Label = {lblPort1, lblPort2, lblPort3, lblPort4, lblPort5, lblPort6}
        Dim nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim checks() As CheckBox = {chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}

        If MainProgLic < 11 Then
            lblProgress.Text = "Inactive function"
            Return
        End If
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        If txtTransNum2.Text.Trim.Length <> 11 And Not chkChargeOnSame.Checked Then
            MsgBox("ادخل رقم الخط المراد التحويل  له")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "TopUp All Cash Back"
        DisableCntl()
        Do
            i = i + 1 : j = j + 1
            If chkCh1.Checked = False And chkCh2.Checked = False And chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then Exit Do
            For n As Integer = 0 To 5
                If nums(n).Text.Trim <> "" And checks(n).Checked = True Then
                    ' The twin's reset schedule: rounds 4, 8, 12 and 15, restarted when a line is done.
                    If i = 4 Then ResetUssdCodeVC(ports(n))
                    If i = 8 Or i = 12 Or i = 15 Then ResetUssdCode(ports(n))
                    SetUssdOrderVcashTraVXPVaryGiftAll(ports(n), txtTransNum2.Text)
                    If checks(n).Checked = False Then i = 0
                End If
                If chkStop.Checked = True Then Exit Do
            Next
            Application.DoEvents()
        Loop Until j > 25

        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' True when a number that fullNums(index) would give a line went to that line already under
    ''' this work id: vcnumsrun keeps each pair AddCardTochargedarchCV logged.
    ''' </summary>
    Private Function chkChargedB4(ByVal index As Integer) As Boolean
        On Error GoTo L0
        Dim nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        For Each n As Label In nums
            If n.Text.Length > 10 Then
                If objData.QueryDatabase("SELECT mobnum FROM vcnumsrun WHERE mobnum = @p0 AND mobnum2 = @p1 AND enums = @p2", lstNumbers.Items(index).ToString, n.Text, CInt(Val(txtWorkID.Text))).Rows.Count > 0 Then Return True
                index = (index + 1) Mod lstNumbers.Items.Count
            End If
        Next
L0:
        Return False
    End Function

    ''' <summary>
    ''' Gives the lines with a number the list's entries from index on, one each, wrapping to entry
    ''' 0 after the last, as btnExnums_Click does.
    ''' </summary>
    Private Sub fullNums(ByVal index As Integer)
        Dim nums() As Label = {lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim cards() As Label = {lblCard1, lblCard2, lblCard3, lblCard4, lblCard5, lblCard6}
        For n As Integer = 0 To 5
            If nums(n).Text.Length > 10 Then
                cards(n).Text = lstNumbers.Items(index)
                index = (index + 1) Mod lstNumbers.Items.Count
            End If
        Next
    End Sub
End Class
