Imports Microsoft.Win32
Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' The line (1 to 6) whose port label holds this port name, 0 for none.
    ''' </summary>
    Private Function LineOfPort(ByVal portName As String) As Integer
        Dim ports() As Label = {lblPort1, lblPort2, lblPort3, lblPort4, lblPort5, lblPort6}
        For n As Integer = 0 To 5
            If ports(n).Text = portName Then Return n + 1
        Next
        Return 0
    End Function

    ''' <summary>
    ''' Unticks the line after a job is done on it. Its colours stay as the caller set them.
    ''' </summary>
    Private Sub DisablePort(ByVal port As Label)
        Dim checks() As CheckBox = {Nothing, chkCh1, chkCh2, chkCh3, chkCh4, chkCh5, chkCh6}
        Dim n As Integer = LineOfPort(port.Text)
        If n > 0 Then checks(n).Checked = False
    End Sub

    ''' <summary>
    ''' Unticks the line after a failure reply (no balance, wrong PIN), as DisablePort does.
    ''' </summary>
    Private Sub DisablePortdonnt(ByVal port As Label)
        DisablePort(port)
    End Sub

    ''' <summary>
    ''' Puts the text, newest first, at the top of the line's reply box. A card's data from Online
    ''' Get (GEtONCode ends its session on it) also fills the line's row on tabON: the number, the
    ''' card's 16-digit code and the value asked, which btnOnOut_Click saves; the line is then done.
    ''' </summary>
    Private Sub OutBoxDrop(ByVal port As Label, ByVal text As String)
        OutBoxDropCon(port.Text, text)
        Dim code As String = System.Text.RegularExpressions.Regex.Match(text, "\d{16}").Value
        Dim n As Integer = LineOfPort(port.Text)
        If Not text.Contains("بيانات الكارت") Or code = "" Or n = 0 Then Exit Sub
        Dim nums() As Label = {Nothing, lblONnum1, lblONnum2, lblONnum3, lblONnum4, lblONnum5, lblONnum6}
        Dim codes() As Label = {Nothing, lblONmc1, lblONmc2, lblONmc3, lblONmc4, lblONmc5, lblONmc6}
        Dim values() As Label = {Nothing, lblONv1, lblONv2, lblONv3, lblONv4, lblONv5, lblONv6}
        nums(n).Text = GetNumberByPort(port.Text)
        codes(n).Text = code
        values(n).Text = txtOnValue.Text
        DisablePort(port)
    End Sub

    ''' <summary>
    ''' OutBoxDrop keyed by the port's name.
    ''' </summary>
    Private Sub OutBoxDropCon(ByVal portName As String, ByVal status As String)
        Dim boxes() As TextBox = {Nothing, txtRet01, txtRet02, txtRet03, txtRet04, txtRet05, txtRet06}
        Dim n As Integer = LineOfPort(portName)
        If n > 0 Then boxes(n).Text = status & vbCrLf & boxes(n).Text
        Application.DoEvents()
    End Sub

    ''' <summary>
    ''' Before a modem restart: puts the line's number into its reply box, so the box tells which
    ''' SIM the restart was for.
    ''' </summary>
    Private Sub OutBoxDropNumber(ByVal port As Label)
        OutBoxDrop(port, GetNumberByPort(port.Text))
    End Sub

    ''' <summary>
    ''' After a modem restart found its SIM again: reads the line's number anew, as Run does, and
    ''' ticks the line again when the number is whole.
    ''' </summary>
    Private Sub OutOfgetnumber(ByVal port As Label)
        Dim nums() As Label = {Nothing, lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim n As Integer = LineOfPort(port.Text)
        If n = 0 Then Exit Sub
        SetNumberForIndex(port, nums(n))
        Threading.Thread.Sleep(1000)
        GetNumberForIndex(port, nums(n))
        EnableThisCheck(port)
    End Sub

    ''' <summary>
    ''' The number of the line on this port, "" for no line.
    ''' </summary>
    Private Function GetNumberByPort(ByVal portName As String) As String
        Dim nums() As Label = {Nothing, lblNum1, lblNum2, lblNum3, lblNum4, lblNum5, lblNum6}
        Dim n As Integer = LineOfPort(portName)
        If n = 0 Then Return ""
        Return nums(n).Text
    End Function

    ''' <summary>
    ''' Writes the balance into the line's balance box; its TextChanged handler records it.
    ''' </summary>
    Private Sub AddToBalBox(ByVal port As Label, ByVal bal As Double)
        Dim bals() As Label = {Nothing, lblBal1, lblBal2, lblBal3, lblBal4, lblBal5, lblBal6}
        Dim n As Integer = LineOfPort(port.Text)
        If n > 0 Then bals(n).Text = bal.ToString
    End Sub

    ''' <summary>
    ''' The settings store, HKCU\Software\DraveTo. Value names compare without case, as Windows
    ''' compares them.
    ''' </summary>
    Private Sub savedataToReg(ByVal key As String, ByVal value As String)
        Using reg As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\DraveTo")
            reg.SetValue(RegName(reg, key), value)
        End Using
    End Sub

    ''' <summary>
    ''' A setting's value, "" when it was never written.
    ''' </summary>
    Private Function getdataFromReg(ByVal key As String) As String
        Using reg As RegistryKey = Registry.CurrentUser.CreateSubKey("Software\DraveTo")
            Return CStr(reg.GetValue(RegName(reg, key), ""))
        End Using
    End Function

    ''' <summary>
    ''' The stored name that equals this one without case, or the name itself when none does.
    ''' </summary>
    Private Function RegName(ByVal reg As RegistryKey, ByVal key As String) As String
        For Each stored As String In reg.GetValueNames()
            If String.Compare(stored, key, True) = 0 Then Return stored
        Next
        Return key
    End Function
End Class
