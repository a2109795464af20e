Imports System.Reflection
Imports System.Text.RegularExpressions
Imports Microsoft.Win32

'The jobs whose handlers were joined to their controls: each test clicks the control itself.
<TestFixture>
Public Class JoinTests
    Const Code1 = "1234567890123401", Code2 = "1234567890123402", Code3 = "1234567890123403"

    'The form at the licence given, with line k on modem k (Vodafone colour), numbered 0100000000k and ticked.
    Private Function Lines(ByVal m As Modems, ByVal count As Integer, Optional ByVal licence As Integer = 100) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        For k = 1 To count
            CType(f.Controls.Find("lblPort" & k, True)(0), Label).Text = m.Port(k - 1)
            f.Controls.Find("lblPort" & k, True)(0).ForeColor = Color.Red
            f.Controls.Find("lblNum" & k, True)(0).Text = "0100000000" & k
            CType(f.Controls.Find("chkCh" & k, True)(0), CheckBox).Checked = True
        Next
        Return f
    End Function

    'The USSD requests modem n got, in order.
    Private Function Sent(ByVal m As Modems, ByVal n As Integer) As String()
        Return Regex.Matches(m.Log(n), "\[(.*)\]").Cast(Of Match).Select(Function(x) x.Groups(1).Value).ToArray()
    End Function

    <Test>
    Public Sub LockPanelOkHidesIt()
        Dim f = Helpers.OpenForm(0)
        Assert.That(f.gboxLock.Visible, Iz.True)
        Helpers.Click(f.btnLockOK)
        Assert.That(f.gboxLock.Visible, Iz.False)
        f.Hide()
    End Sub

    <Test>
    Public Sub CardLabelsTakeAnElevenDigitNumberFromTheClipboard()
        Dim f = Helpers.OpenForm(100)
        f.lblCard1.Text = "" : f.lblCard4.Text = ""
        Clipboard.SetText("01012345678")
        Helpers.Click(f.lblCard1)
        Assert.That(f.lblCard1.Text, Iz.EqualTo("01012345678"))
        Assert.That(f.lblCard4.Text, Iz.EqualTo(""))
        Clipboard.SetText("0101234")
        Helpers.Click(f.lblCard4)
        Assert.That(f.lblCard4.Text, Iz.EqualTo(""))
        f.Hide()
    End Sub

    <Test>
    Public Sub OcMainLabelCopiesItselfToTheNextMain()
        Dim f = Helpers.OpenForm(100)
        f.lblOCMain.Text = "01200000001" : f.txtOCNextMain.Text = ""
        Helpers.Click(f.lblOCMain)
        Assert.That(f.txtOCNextMain.Text, Iz.EqualTo("01200000001"))
        f.Hide()
    End Sub

    <Test>
    Public Sub CodeLookupFindsACardAndDoubleClickGivesItTheOrder()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cashyou (enum, ecode, f1, eproc) values ('" & Code1 & "', '01000000001', '50', '0')")
        Dim f = Helpers.OpenForm(100)
        f.txtQryOrder.Text = Code1
        Helpers.KeyPress(f.txtQryOrder, Chr(13))
        Assert.That({f.lblONnumQ.Text, f.lblONvQ.Text}, Iz.EqualTo({"01000000001", "50"}))
        f.txtQryOrder.Text = "55501"
        f.txtQryOrder.GetType().GetMethod("OnMouseDoubleClick", BindingFlags.Instance Or BindingFlags.NonPublic).Invoke(f.txtQryOrder, {New MouseEventArgs(MouseButtons.Left, 2, 1, 1, 0)})
        Dim order = db.QueryDatabase("select eproc from cashyou where enum = '" & Code1 & "'").Rows(0)(0)
        db.DatabaseCommand("delete from cashyou where enum = '" & Code1 & "'")
        Assert.That(order, Iz.EqualTo("55501"))
        f.Hide()
    End Sub

    <Test>
    Public Sub OrderBoxesRecordTheTypedOrAnAutomaticOrderNumber()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into cashyou (enum, ecode, f1, eproc) values ('" & Code1 & "', '#1', '5', '0'), ('" & Code2 & "', '#2', '5', '0'), ('" & Code3 & "', '#3', '5', '0')")
        Registry.CurrentUser.CreateSubKey("Software\DraveTo").SetValue("LastGenNumber", "41")
        Dim f = Helpers.OpenForm(100)
        For k = 1 To 6
            f.Controls.Find("lblONmc" & k, True)(0).Text = "#"
            f.Controls.Find("txtONorder" & k, True)(0).Text = ""
        Next
        f.lblONmc1.Text = Code1 : f.lblONmc2.Text = Code2 : f.lblONmc3.Text = Code3
        f.txtONorder1.Text = "70001"
        Helpers.KeyPress(f.txtONorder1, Chr(13))
        Helpers.Click(f.btnAutoGet)
        Dim orders = db.QueryDatabase("select eproc from cashyou where enum in ('" & Code1 & "', '" & Code2 & "', '" & Code3 & "') order by enum").Rows.Cast(Of DataRow).Select(Function(r) r(0)).ToArray()
        db.DatabaseCommand("delete from cashyou where enum in ('" & Code1 & "', '" & Code2 & "', '" & Code3 & "')")
        Dim reg = Registry.CurrentUser.CreateSubKey("Software\DraveTo")
        Dim last = reg.GetValue("LastGenNumber")
        reg.DeleteValue("LastGenNumber")
        Assert.That(orders, Iz.EqualTo({"70001", "42", "43"}))
        Assert.That(last, Iz.EqualTo("43"))
        f.Hide()
    End Sub
End Class
