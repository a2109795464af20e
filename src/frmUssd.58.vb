Imports System.IO.Ports
Imports System.Threading

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The SMS centre for a message sent about this number. No operator's centre is named in
    ''' these files, so none goes into the PDU ("00") and the modem uses the SIM's own.
    ''' </summary>
    Private Function GetSmsCenter(ByVal EEnum As String) As String
        Return ""
    End Function

    ''' <summary>
    ''' Reads the messages kept on the line's SIM into its reply box, newest on top, and puts the
    ''' balance the newest such message states into its balance box. Text mode with the UCS2
    ''' character set, so Arabic texts come as hex and survive.
    ''' </summary>
    Private Sub ReadSMSSM30E(ByVal Exxc As Label, ByVal Eeret As TextBox, ByVal EeBal As Label, ByVal EeNum As Label)
        On Error GoTo L0
        Dim SmsPort As New SerialPort
        Dim strAll As String = ""
        Dim smsText As String
        Dim indexP As Integer
        Dim cnt As Integer

        SmsPort.PortName = Exxc.Text
        If SmsPort.IsOpen = False Then SmsPort.Open()
        lblProgress.Text = "Read SMS " & EeNum.Text
        Application.DoEvents()

        SmsPort.WriteLine("AT+CMGF=1" & vbCr)
        Thread.Sleep(300)
        SmsPort.WriteLine("AT+CPMS=""SM"",""SM"",""SM""" & vbCr)
        Thread.Sleep(300)
        SmsPort.WriteLine("AT+CSCS=""UCS2""" & vbCr)
        Thread.Sleep(300)
        ' The answers so far are dropped, so only the list is parsed.
        SmsPort.ReadExisting()
        SmsPort.WriteLine("AT+CMGL=""ALL""" & vbCr)
        ' Up to 20 reads, 500 ms apart, until the list ends with OK.
        For cnt = 0 To 19
            Thread.Sleep(500)
            strAll = strAll & SmsPort.ReadExisting
            If strAll.Contains("OK") Or strAll.Contains("ERROR") Then Exit For
            Application.DoEvents()
        Next

        ' Each message is a "+CMGL: index,status,sender,,time" line and then its text. The SIM
        ' lists them oldest first, so each one goes on top of the ones before it.
        For Each sms As String In strAll.Split(New String() {"+CMGL:"}, StringSplitOptions.None).Skip(1)
            indexP = sms.IndexOf(vbLf)
            If indexP < 0 Then Continue For
            smsText = sms.Substring(indexP + 1).Trim(Chr(13), Chr(10), " "c)
            ' The last message ends with the list's OK.
            If smsText.EndsWith("OK") Then smsText = smsText.Substring(0, smsText.Length - 2).Trim(Chr(13), Chr(10), " "c)
            ' Hex of four digits a character is UCS2; a modem that kept its own character set
            ' gives the text as it is.
            If smsText.Length Mod 4 = 0 And smsText.Length > 0 And
               smsText.Trim("0123456789ABCDEFabcdef".ToCharArray) = "" Then
                smsText = System.Text.Encoding.BigEndianUnicode.GetString(StrToByteArray(smsText))
            End If
            Eeret.Text = smsText & vbCrLf & Eeret.Text
            ' The balance follows "الحالي" (current) or "دلوقتي" (now), as in the USSD balance
            ' replies; Val keeps the leading number, so " 125.50 جنيه" gives 125.5.
            For Each marker As String In New String() {"الحالي", "دلوقتي"}
                indexP = smsText.IndexOf(marker)
                If indexP >= 0 Then EeBal.Text = Val(smsText.Substring(indexP + marker.Length).Trim.Trim(Chr(34)))
            Next
        Next
L0:
        Application.DoEvents()
        SmsPort.Close()
        SmsPort.Dispose()
        SmsPort = Nothing
    End Sub

    ''' <summary>
    ''' Deletes every message kept on the line's SIM.
    ''' </summary>
    Private Sub DelSMSSM30E(ByVal Exxc As Label)
        On Error GoTo L0
        Dim SmsPort As New SerialPort
        SmsPort.PortName = Exxc.Text
        If SmsPort.IsOpen = False Then SmsPort.Open()
        SmsPort.WriteLine("AT+CPMS=""SM"",""SM"",""SM""" & vbCr)
        Thread.Sleep(300)
        ' Flag 4 deletes all messages in the storage; the index is then ignored.
        SmsPort.WriteLine("AT+CMGD=1,4" & vbCr)
        Thread.Sleep(1000)
L0:
        Application.DoEvents()
        SmsPort.Close()
        SmsPort.Dispose()
        SmsPort = Nothing
    End Sub

    ''' <summary>
    ''' The SMS list's AddBoxToLstPre: codes of any length go in once (case counts), and
    ''' lblCountPresms follows the count.
    ''' </summary>
    Private Sub AddBoxToLstPreSMS(ByVal EER As String)
        On Error Resume Next
        If EER.Trim = "" Then Exit Sub
        If Not lstOCNumberssms.Items.Contains(EER) Then lstOCNumberssms.Items.Add(EER)
        lblCountPresms.Text = lstOCNumberssms.Items.Count
        Application.DoEvents()
    End Sub

    Private Sub txtOCNumbersms_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtOCNumbersms.KeyPress
        ' Key 42 is "*". It adds each line's number, as in txtOCNumber.
        If Asc(e.KeyChar) = 42 Then
            AddBoxToLstPreSMS(lblNum1.Text.Trim)
            AddBoxToLstPreSMS(lblNum2.Text.Trim)
            AddBoxToLstPreSMS(lblNum3.Text.Trim)
            AddBoxToLstPreSMS(lblNum4.Text.Trim)
            AddBoxToLstPreSMS(lblNum5.Text.Trim)
            AddBoxToLstPreSMS(lblNum6.Text.Trim)
            e.KeyChar = Chr(0)
        End If
        ' Enter adds the typed entry. Codes hold letters, so other keys reach the box as typed.
        If Asc(e.KeyChar) = 13 Then
            AddBoxToLstPreSMS(txtOCNumbersms.Text.Trim)
            txtOCNumbersms.Text = ""
            e.KeyChar = Chr(0)
        End If
    End Sub
End Class
