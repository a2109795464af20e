' Prints barcode labels and checks stored phone-number lists on this form. The two print functions
' run the same sequence of printer calls: open the port named in cmbPrinter, clear the buffer, set
' up the label, place text and a Code 128 barcode, print, and close the port. Every position is
' read from a text box with Val and multiplied by 8. The two list routines share the
' StoredSa3ed_Nums array: one blanks it, and the other compares its rows and writes the result
' into txtInfo.
Imports MySql.Data.MySqlClient
Imports System.Math
Imports System.IO.Ports

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' These are designer-declared controls. The print functions read layout values from the txt
    ''' fields, and CkStoredSa3ed writes its report to txtInfo.
    ''' </summary>
    Friend WithEvents btn365_90 As System.Windows.Forms.Button
    Friend WithEvents btn365_901 As System.Windows.Forms.Button
    Friend WithEvents ck365_toup As System.Windows.Forms.CheckBox
    Friend WithEvents ck365_902 As System.Windows.Forms.CheckBox
    Friend WithEvents ck365_T2 As System.Windows.Forms.CheckBox
    Friend WithEvents ckSetThisNumberToValedPeriod As System.Windows.Forms.CheckBox
    Friend WithEvents txtDelayToGet58 As System.Windows.Forms.TextBox
    Friend WithEvents ckbtnDoOfferWithdraw As System.Windows.Forms.CheckBox
    Friend WithEvents btnDoOfferWithdraw As System.Windows.Forms.Button
    Friend WithEvents txtDoOfferWithdraw2 As System.Windows.Forms.TextBox
    Friend WithEvents Label108 As System.Windows.Forms.Label
    Friend WithEvents txtDoOfferWithdraw1 As System.Windows.Forms.TextBox
    Friend WithEvents Label107 As System.Windows.Forms.Label
    Friend WithEvents ckVerifyNumber As System.Windows.Forms.CheckBox
    Friend WithEvents ckbtnTransToNm As System.Windows.Forms.CheckBox
    Friend WithEvents ckbtnTransFromNm As System.Windows.Forms.CheckBox
    Friend WithEvents ckbtnTayerPullAllBalsMony As System.Windows.Forms.CheckBox
    Friend WithEvents btnTayerPullAllBalsMony As System.Windows.Forms.Button
    Friend WithEvents ck2x1 As System.Windows.Forms.CheckBox
    Friend WithEvents btn365_9093 As System.Windows.Forms.Button
    Friend WithEvents txtPrintOut2 As System.Windows.Forms.TextBox
    Friend WithEvents txtPrintOut1 As System.Windows.Forms.TextBox
    Friend WithEvents btnPrintOUT As System.Windows.Forms.Button
    Friend WithEvents Label109 As System.Windows.Forms.Label
    Friend WithEvents txtSmsT_S As System.Windows.Forms.TextBox
    Friend WithEvents txtSmsT_M As System.Windows.Forms.TextBox
    Friend WithEvents txtSmsT_H As System.Windows.Forms.TextBox
    Friend WithEvents txtSmsT_SR As System.Windows.Forms.TextBox
    Friend WithEvents txtSmsT_MR As System.Windows.Forms.TextBox
    Friend WithEvents txtSmsT_HR As System.Windows.Forms.TextBox
    Friend WithEvents btnFromMainToAll As System.Windows.Forms.Button
    Friend WithEvents gboxSms As System.Windows.Forms.GroupBox
    Friend WithEvents txtGboxMain As System.Windows.Forms.TextBox
    Friend WithEvents txtGboxSub As System.Windows.Forms.TextBox
    Friend WithEvents btngboxSmsAdd As System.Windows.Forms.Button
    Friend WithEvents txtGboxQty As System.Windows.Forms.TextBox
    Friend WithEvents ckbtnCashKing As System.Windows.Forms.CheckBox
    Friend WithEvents btnCashKing As System.Windows.Forms.Button
    Friend WithEvents txtInfoSizeH As System.Windows.Forms.TextBox
    Friend WithEvents Label110 As System.Windows.Forms.Label
    Friend WithEvents txtInfoSize As System.Windows.Forms.TextBox
    Friend WithEvents Label89 As System.Windows.Forms.Label

    ''' <summary>
    ''' Prints one label split into two halves, each with the info text, a caption and a barcode.
    ''' Ename1 goes on the top half and Ename2 on the bottom half. It always returns "0", so callers
    ''' cannot use the return value to detect a failure.
    ''' </summary>
    Private Function CreatPrintCodeDIVTSPLDLL(ByVal Ename1 As String, ByVal Ename2 As String) As String
        ' Half the label height is the vertical offset of the second copy. For example, txtH = 50
        ' gives lbl_h = 25.
        Dim lbl_h As Double = Val(txtH.Text) / 2

        ' The port must be opened before any buffer or drawing call. closeport at the end releases
        ' it for the next print.
        openport(cmbPrinter.Text.Trim)

        clearbuffer()

        setup(txtW.Text, txtH.Text, "6.0", Val(txtHn.Text).ToString(), "0", "3", "0")       '0-cvt-nogap from base control,0        ' سماكة الاستيكر,100 
        sendcommand("DIRECTION 1")

        windowsfont(Val(txtInfoX.Text) * 8, Val(txtInfoY.Text) * 8, Val(txtInfoSize.Text), 0, 0, 0, "ARIAL", txtInfoT.Text.ToString()) ' رقم القائمه
        windowsfont(Val(txtBar_x.Text) * 8, Val(txtBar_y.Text) * 8, Val(txtInfoSizeH.Text), 0, 0, 0, "ARIAL", Ename1.ToString())
        ' The barcode is placed 2 units below the caption's bar area. With txtBar_y = 3 and
        ' txtBar_H = 10, its y is (3 + 10 + 2) * 8 = 120.
        barcode(Format(Val(txtBar_x.Text) * 8, "####"), Format((Val(txtBar_y.Text) + Val(txtBar_H.Text) + 2) * 8, "####"), "128", Format(Val(txtBar_H.Text) * 8, "####"), "0", "0", Format(Val(txtBar_tk.Text), "0"), Format(Val(txtBar_tn.Text), "0"), Ename1.Trim) 'CIPHER 

        ' The same layout is repeated shifted down by lbl_h. With lbl_h = 25, txtBar_y = 3 and
        ' txtBar_H = 10, the second barcode's y is (25 + 2 + 3 + 10) * 8 = 320.
        windowsfont(Val(txtInfoX.Text) * 8, (lbl_h + Val(txtInfoY.Text)) * 8, Val(txtInfoSize.Text), 0, 0, 0, "ARIAL", txtInfoT.Text.ToString()) ' رقم القائمه
        windowsfont(Val(txtBar_x.Text) * 8, (lbl_h + Val(txtBar_y.Text)) * 8, Val(txtInfoSizeH.Text), 0, 0, 0, "ARIAL", Ename2.ToString())
        barcode(Format(Val(txtBar_x.Text) * 8, "####"), Format((lbl_h + 2 + Val(txtBar_y.Text) + Val(txtBar_H.Text)) * 8, "####"), "128", Format(Val(txtBar_H.Text) * 8, "####"), "0", "0", Format(Val(txtBar_tk.Text), "0"), Format(Val(txtBar_tn.Text), "0"), Ename2.Trim) 'CIPHER 

        ' A single printlabel call outputs both halves together as one label.
        printlabel("1", "1")
        closeport()

        Return "0"
    End Function

    ''' <summary>
    ''' Single-copy variant: it draws only the top half's text and barcode for Ename1, using the
    ''' same setup as CreatPrintCodeDIVTSPLDLL.
    ''' </summary>
    Private Function CreatPrintCodeDIVTSPLDLL_2in1(ByVal Ename1 As String) As String
        Dim lbl_h As Double = Val(txtH.Text) / 2

        openport(cmbPrinter.Text.Trim)

        clearbuffer()

        setup(txtW.Text, txtH.Text, "6.0", Val(txtHn.Text).ToString(), "0", "3", "0")       '0-cvt-nogap from base control,0        ' سماكة الاستيكر,100 
        sendcommand("DIRECTION 1")

        windowsfont(Val(txtInfoX.Text) * 8, Val(txtInfoY.Text) * 8, Val(txtInfoSize.Text), 0, 0, 0, "ARIAL", txtInfoT.Text.ToString()) ' رقم القائمه
        windowsfont(Val(txtBar_x.Text) * 8, Val(txtBar_y.Text) * 8, Val(txtInfoSizeH.Text), 0, 0, 0, "ARIAL", Ename1.ToString())
        barcode(Format(Val(txtBar_x.Text) * 8, "####"), Format((Val(txtBar_y.Text) + Val(txtBar_H.Text) + 2) * 8, "####"), "128", Format(Val(txtBar_H.Text) * 8, "####"), "0", "0", Format(Val(txtBar_tk.Text), "0"), Format(Val(txtBar_tn.Text), "0"), Ename1.Trim) 'CIPHER 

        printlabel("1", "1")
        closeport()

        Return "0"
    End Function


    ''' <summary>
    ''' Sets rows 0 to 6 and columns 0 to 49 of StoredSa3ed_Nums to empty strings. Empty entries
    ''' have length 0, so CkStoredSa3ed skips them.
    ''' </summary>
    Private Sub ClearStoredSa3ed()
        Dim i, j As Integer
        On Error Resume Next
        For j = 0 To 6
            For i = 0 To 49
                StoredSa3ed_Nums(j, i) = ""
            Next
        Next
    End Sub
    ''' <summary>
    ''' Checks that the lists stored in rows 1 to 6 agree position by position, for positions 1 to
    ''' 40.
    ''' </summary>
    Private Sub CkStoredSa3ed()
        Dim i, j As Integer
        Dim IsEro As Boolean = False
        On Error Resume Next
        For i = 1 To 40
            For j = 1 To 5
                ' Only pairs where both entries are exactly 11 characters are compared. A blank or
                ' shorter entry never counts as a mismatch.
                If StoredSa3ed_Nums(j, i).Length = 11 And StoredSa3ed_Nums(j + 1, i).Length = 11 Then
                    ' Comparison is between adjacent rows j and j+1 only. Row 1 differing from row
                    ' 3 is caught only through row 2.
                    If StoredSa3ed_Nums(j, i) <> StoredSa3ed_Nums(j + 1, i) Then IsEro = True

                End If
            Next
        Next
        If IsEro = False Then
            txtInfo.Text = "جميع ارقام القوائم متطابقة" & vbCrLf & txtInfo.Text
        Else
            ' Each line is prepended in turn, so the mismatch message ends up framed between two
            ' warning lines above the old text.
            txtInfo.Text = "%%%%%  تحذير  %%%%%" & vbCrLf & txtInfo.Text : txtInfo.Text = "ارقام غير متطابقة بالقوائم " & vbCrLf & txtInfo.Text : txtInfo.Text = "%%%%%  تحذير  %%%%%" & vbCrLf & txtInfo.Text
        End If

    End Sub


End Class
