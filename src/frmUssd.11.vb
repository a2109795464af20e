Imports MySql.Data.MySqlClient
Imports System.Threading.Timer
Imports System.Math
Imports System.Management
Imports System.Security.AccessControl

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    Private Sub SetUssdOrderSa3edAdd(ByVal UssdBox As TextBox)
        ' Errors are skipped, so a port that fails does not stop the ports after it.
        On Error Resume Next
        ' A port is used only when its port label is not blank and its checkbox is ticked. VB's
        ' And does not short-circuit, so both sides are always evaluated. Ports run in order 1 to
        ' 6.
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeSa3edAdd(lblPort6)
        End If
        ' DoEvents lets the form repaint and handle input once all six ports have been handled.
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub SetUssdOrderSa3edDell(ByVal UssdBox As TextBox)
        On Error Resume Next
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeSa3edDell(lblPort6)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub SetUssdOrderSa3edDellView(ByVal UssdBox As TextBox)
        On Error Resume Next
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeSa3edDellView(lblPort6)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub SetUssdOrderSa3ed(ByVal UssdBox As TextBox)
        On Error Resume Next
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeSa3ed(lblPort6)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Sends the digit typed in txtReplyBy as a menu reply. Each port is passed the txtRet box with
    ''' its own index.
    ''' </summary>
    Private Sub SetUssdOrderBy()
        On Error Resume Next
        Dim VDA As String = ""
        ' Val reads leading digits and ignores the rest. It gives 0 for blank or non-numeric text,
        ' so "", "x" and "0" all send "0", while "3abc" sends "3". Only values outside 0 to 9 or
        ' with a fraction, such as 12 or 2.5, leave VDA empty.
        If Val(txtReplyBy.Text) = 1 Then
            VDA = "1"
        ElseIf Val(txtReplyBy.Text) = 2 Then
            VDA = "2"
        ElseIf Val(txtReplyBy.Text) = 3 Then
            VDA = "3"
        ElseIf Val(txtReplyBy.Text) = 4 Then
            VDA = "4"
        ElseIf Val(txtReplyBy.Text) = 5 Then
            VDA = "5"
        ElseIf Val(txtReplyBy.Text) = 6 Then
            VDA = "6"
        ElseIf Val(txtReplyBy.Text) = 7 Then
            VDA = "7"
        ElseIf Val(txtReplyBy.Text) = 8 Then
            VDA = "8"
        ElseIf Val(txtReplyBy.Text) = 9 Then
            VDA = "9"
        ElseIf Val(txtReplyBy.Text) = 0 Then
            VDA = "0"
        End If
        ' Nothing is sent when the chain above matched no digit.
        If VDA.Length = 0 Then
            Exit Sub
        End If
        ' The digit is encoded once here, and the same result goes to every selected port.
        VDA = encoding_mod.GetCommandCode(VDA)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeBy(lblPort1, txtRet01, VDA)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeBy(lblPort2, txtRet02, VDA)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeBy(lblPort3, txtRet03, VDA)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeBy(lblPort4, txtRet04, VDA)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeBy(lblPort5, txtRet05, VDA)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeBy(lblPort6, txtRet06, VDA)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same rules as SetUssdOrderBy, but the digit is read from txtReplyBy2.
    ''' </summary>
    Private Sub SetUssdOrderBy2()
        On Error Resume Next
        Dim VDA As String = ""
        If Val(txtReplyBy2.Text) = 1 Then
            VDA = "1"
        ElseIf Val(txtReplyBy2.Text) = 2 Then
            VDA = "2"
        ElseIf Val(txtReplyBy2.Text) = 3 Then
            VDA = "3"
        ElseIf Val(txtReplyBy2.Text) = 4 Then
            VDA = "4"
        ElseIf Val(txtReplyBy2.Text) = 5 Then
            VDA = "5"
        ElseIf Val(txtReplyBy2.Text) = 6 Then
            VDA = "6"
        ElseIf Val(txtReplyBy2.Text) = 7 Then
            VDA = "7"
        ElseIf Val(txtReplyBy2.Text) = 8 Then
            VDA = "8"
        ElseIf Val(txtReplyBy2.Text) = 9 Then
            VDA = "9"
        ElseIf Val(txtReplyBy2.Text) = 0 Then
            VDA = "0"
        End If
        If VDA.Length = 0 Then
            Exit Sub
        End If
        VDA = encoding_mod.GetCommandCode(VDA)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeBy(lblPort1, txtRet01, VDA)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeBy(lblPort2, txtRet02, VDA)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeBy(lblPort3, txtRet03, VDA)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeBy(lblPort4, txtRet04, VDA)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeBy(lblPort5, txtRet05, VDA)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeBy(lblPort6, txtRet06, VDA)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same rules as SetUssdOrderBy, but the digit is read from txtReplyBy3.
    ''' </summary>
    Private Sub SetUssdOrderBy3()
        On Error Resume Next
        Dim VDA As String = ""
        If Val(txtReplyBy3.Text) = 1 Then
            VDA = "1"
        ElseIf Val(txtReplyBy3.Text) = 2 Then
            VDA = "2"
        ElseIf Val(txtReplyBy3.Text) = 3 Then
            VDA = "3"
        ElseIf Val(txtReplyBy3.Text) = 4 Then
            VDA = "4"
        ElseIf Val(txtReplyBy3.Text) = 5 Then
            VDA = "5"
        ElseIf Val(txtReplyBy3.Text) = 6 Then
            VDA = "6"
        ElseIf Val(txtReplyBy3.Text) = 7 Then
            VDA = "7"
        ElseIf Val(txtReplyBy3.Text) = 8 Then
            VDA = "8"
        ElseIf Val(txtReplyBy3.Text) = 9 Then
            VDA = "9"
        ElseIf Val(txtReplyBy3.Text) = 0 Then
            VDA = "0"
        End If
        If VDA.Length = 0 Then
            Exit Sub
        End If
        VDA = encoding_mod.GetCommandCode(VDA)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeBy(lblPort1, txtRet01, VDA)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeBy(lblPort2, txtRet02, VDA)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeBy(lblPort3, txtRet03, VDA)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeBy(lblPort4, txtRet04, VDA)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeBy(lblPort5, txtRet05, VDA)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeBy(lblPort6, txtRet06, VDA)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Same rules as SetUssdOrderBy, but the digit is read from the box the caller passes in.
    ''' </summary>
    Private Sub SetUssdOrderByX(ByVal UssdBox As TextBox)
        On Error Resume Next
        Dim VDA As String = ""
        If Val(UssdBox.Text) = 1 Then
            VDA = "1"
        ElseIf Val(UssdBox.Text) = 2 Then
            VDA = "2"
        ElseIf Val(UssdBox.Text) = 3 Then
            VDA = "3"
        ElseIf Val(UssdBox.Text) = 4 Then
            VDA = "4"
        ElseIf Val(UssdBox.Text) = 5 Then
            VDA = "5"
        ElseIf Val(UssdBox.Text) = 6 Then
            VDA = "6"
        ElseIf Val(UssdBox.Text) = 7 Then
            VDA = "7"
        ElseIf Val(UssdBox.Text) = 8 Then
            VDA = "8"
        ElseIf Val(UssdBox.Text) = 9 Then
            VDA = "9"
        ElseIf Val(UssdBox.Text) = 0 Then
            VDA = "0"
        End If
        If VDA.Length = 0 Then
            Exit Sub
        End If
        VDA = encoding_mod.GetCommandCode(VDA)
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCodeBy(lblPort1, txtRet01, VDA)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCodeBy(lblPort2, txtRet02, VDA)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCodeBy(lblPort3, txtRet03, VDA)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCodeBy(lblPort4, txtRet04, VDA)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCodeBy(lblPort5, txtRet05, VDA)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCodeBy(lblPort6, txtRet06, VDA)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub SetUssdOrderGG(ByVal UssdBox As TextBox)
        On Error Resume Next
        ' The trimmed text is sent as is to every selected port, even when the box is empty.
        Dim VDA As String = UssdBox.Text.Trim
        If lblPort1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdCode(lblPort1, VDA)
        End If
        If lblPort2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdCode(lblPort2, VDA)
        End If
        If lblPort3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdCode(lblPort3, VDA)
        End If
        If lblPort4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdCode(lblPort4, VDA)
        End If
        If lblPort5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdCode(lblPort5, VDA)
        End If
        If lblPort6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdCode(lblPort6, VDA)
        End If
        System.Windows.Forms.Application.DoEvents()
    End Sub

    Private Sub ReSetUssdOrder()
        On Error Resume Next
        ' This is set before the resets start and is not changed here when they end.
        lblProgress.Text = "Refresh ports"
        ' This gate checks the number label, not the port label. A port with a name but no number
        ' is not reset, and one with a number is reset whatever its port label holds.
        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            ResetUssdCode(lblPort1)
        End If
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            ResetUssdCode(lblPort2)
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            ResetUssdCode(lblPort3)
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            ResetUssdCode(lblPort4)
        End If
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            ResetUssdCode(lblPort5)
        End If
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            ResetUssdCode(lblPort6)
        End If
    End Sub

    Private Sub ReSetUssdOrderEmpty()
        On Error Resume Next
        ' Only selected ports whose reply box is still blank are reset. Ports that already have
        ' text in their reply box are left alone.
        If lblPort1.Text.Trim <> "" And txtRet01.Text.Trim = "" And chkCh1.Checked = True Then
            ResetUssdCode(lblPort1)
        End If
        If lblPort2.Text.Trim <> "" And txtRet02.Text.Trim = "" And chkCh2.Checked = True Then
            ResetUssdCode(lblPort2)
        End If
        If lblPort3.Text.Trim <> "" And txtRet03.Text.Trim = "" And chkCh3.Checked = True Then
            ResetUssdCode(lblPort3)
        End If
        If lblPort4.Text.Trim <> "" And txtRet04.Text.Trim = "" And chkCh4.Checked = True Then
            ResetUssdCode(lblPort4)
        End If
        If lblPort5.Text.Trim <> "" And txtRet05.Text.Trim = "" And chkCh5.Checked = True Then
            ResetUssdCode(lblPort5)
        End If
        If lblPort6.Text.Trim <> "" And txtRet06.Text.Trim = "" And chkCh6.Checked = True Then
            ResetUssdCode(lblPort6)
        End If
    End Sub

    ''' <summary>
    ''' Exxc is a serial port name such as COM3.
    ''' </summary>
    Private Sub RestartModem(ByVal Exxc As String)
        ' Any failure while opening or writing jumps to L0, so the port is still closed and
        ' disposed.
        On Error GoTo L0
        ' A new SerialPort uses the class defaults of 9600 baud, 8 data bits, no parity and one
        ' stop bit.
        Dim PPort As System.IO.Ports.SerialPort = New System.IO.Ports.SerialPort()
        PPort.PortName = Exxc
        If PPort.IsOpen = False Then
            PPort.Open()
        End If
        Dim Sent As Boolean = True
        ' AT+CFUN=1,1 asks the modem for full functionality with a reset. WriteLine appends
        ' NewLine, "\n" by default, after the vbCr.
        PPort.WriteLine("AT+CFUN=1,1" & vbCr)
L0:
        ' This is reached on success too, so the port is closed right after the command is
        ' written, without reading any reply.
        PPort.Close()
        PPort.Dispose()
        PPort = Nothing
    End Sub

End Class
