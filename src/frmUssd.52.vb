Imports System.IO.Ports
Imports System.Management
Imports System.Drawing.Drawing2D

Imports System.Data.Sql
Imports System.Data.SqlClient
Imports MySql.Data.MySqlClient
Imports System.Drawing.Text

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form

    ''' <summary>
    ''' Runs four USSD stages in order (*365*90#, *365*91#, *365*92#, *365*93#) on every checked
    ''' port that has a number. Each stage works only on lines still checked when the previous stage
    ''' ends.
    ''' </summary>
    Private Sub btn365_9093_Click(sender As Object, e As EventArgs) Handles btn365_9093.Click

        Dim stp As New Stopwatch
        Dim ussdcount As Integer = 0
        Dim retval As Integer
        ' The original selection is captured before anything runs. Later steps re-check or restore
        ' lines from these values, not from the live checkboxes.
        Dim ch1 As Boolean = chkCh1.Checked
        Dim ch2 As Boolean = chkCh2.Checked
        Dim ch3 As Boolean = chkCh3.Checked
        Dim ch4 As Boolean = chkCh4.Checked
        Dim ch5 As Boolean = chkCh5.Checked
        Dim ch6 As Boolean = chkCh6.Checked

        ' Licence gate: a value of 10 or less ends the handler before any port is touched or any
        ' control is disabled.
        If MainProgLic <= 10 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If


        ' Only port 1's label is tested. An empty label is taken to mean the ports and lines have
        ' not been read yet.
        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        lblProgress.Text = "*365*90-93#"
        ' Every path from here on leaves through Step0, which calls EnableCntl. A new exit added
        ' after this line must jump to Step0, or the form stays disabled.
        DisableCntl()
        ReSetUssdOrder()


        If ch1 Then
            txtRet01.Text = txtRet01.Text.Replace("العرض غير ساري", "")
        End If

        If ch2 Then
            txtRet02.Text = txtRet02.Text.Replace("العرض غير ساري", "")
        End If
        If ch3 Then
            txtRet03.Text = txtRet03.Text.Replace("العرض غير ساري", "")
        End If
        If ch4 Then
            txtRet04.Text = txtRet04.Text.Replace("العرض غير ساري", "")
        End If
        If ch5 Then
            txtRet05.Text = txtRet05.Text.Replace("العرض غير ساري", "")
        End If
        If ch6 Then
            txtRet06.Text = txtRet06.Text.Replace("العرض غير ساري", "")
        End If

        ' ussdcount counts the passes of a stage and starts from 0 at each stage, so each stage
        ' has up to 11 passes.
        Do
            ussdcount += 1


            ' The loop also ends early once every line has dropped out, without waiting for the
            ' pass cap.
            If chkCh1.Checked = False And chkCh2.Checked = False And
                              chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Exit Do
            End If

            ' A line takes part only if it has a number and its checkbox is still ticked.
            ' Unticking a box mid-run removes that line from the remaining passes.
            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort1, "*365*90#")

            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort2, "*365*90#")
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort3, "*365*90#")
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort4, "*365*90#")
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort5, "*365*90#")
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort6, "*365*90#")
            End If

            ' chkStop is read only at these points, between whole rounds over the ports. A click
            ' registers during a DoEvents call and takes effect at the next check.
            If chkStop.Checked = True Then
                GoTo Step0
            End If



            ' Replies are collected only after the code has been sent on every selected port.
            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort1)
            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort2)
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort3)
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort4)
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort5)
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort6)
            End If

            If chkStop.Checked = True Then
                GoTo Step0
            End If

            If ussdcount = 2 Or ussdcount = 5 Or ussdcount = 8 Then
                ReSetUssdOrder()
                Application.DoEvents()
            End If


            ' A line that was selected at the start is put back in the loop unless its reply shows
            ' either the in-progress text or the offer-not-valid text.
            If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False And txtRet01.Text.Contains("العرض غير ساري") = False Then
                chkCh1.Checked = True
            End If

            If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False And txtRet02.Text.Contains("العرض غير ساري") = False Then
                chkCh2.Checked = True
            End If

            If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False And txtRet03.Text.Contains("العرض غير ساري") = False Then
                chkCh3.Checked = True
            End If


            If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False And txtRet04.Text.Contains("العرض غير ساري") = False Then
                chkCh4.Checked = True
            End If

            If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False And txtRet05.Text.Contains("العرض غير ساري") = False Then
                chkCh5.Checked = True
            End If

            If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False And txtRet06.Text.Contains("العرض غير ساري") = False Then
                chkCh6.Checked = True
            End If
            If ussdcount > 10 Then
                Application.DoEvents()
                Exit Do
            End If
        Loop

        ' After the first stage the starting selection is restored in full, so every originally
        ' chosen line enters the *365*91# stage.
        chkCh1.Checked = ch1
        chkCh2.Checked = ch2
        chkCh3.Checked = ch3
        chkCh4.Checked = ch4
        chkCh5.Checked = ch5
        chkCh6.Checked = ch6

        If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh1.Checked = True
        End If

        If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh2.Checked = True
        End If

        If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh3.Checked = True
        End If


        If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh4.Checked = True
        End If

        If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh5.Checked = True
        End If

        If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh6.Checked = True
        End If


        ' If no line is left, the remaining stages are skipped and the handler goes straight to
        ' the finish.
        If chkCh1.Checked = False And chkCh2.Checked = False And
                chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step0
        End If

        If ch1 Then
            txtRet01.Text = txtRet01.Text.Replace("العرض غير ساري", "")
        End If

        If ch2 Then
            txtRet02.Text = txtRet02.Text.Replace("العرض غير ساري", "")
        End If
        If ch3 Then
            txtRet03.Text = txtRet03.Text.Replace("العرض غير ساري", "")
        End If
        If ch4 Then
            txtRet04.Text = txtRet04.Text.Replace("العرض غير ساري", "")
        End If
        If ch5 Then
            txtRet05.Text = txtRet05.Text.Replace("العرض غير ساري", "")
        End If
        If ch6 Then
            txtRet06.Text = txtRet06.Text.Replace("العرض غير ساري", "")
        End If
        ' Second stage.
        ussdcount = 0
        Do
            ussdcount += 1


            If chkCh1.Checked = False And chkCh2.Checked = False And
                              chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Exit Do
            End If

            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort1, "*365*91#")

            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort2, "*365*91#")
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort3, "*365*91#")
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort4, "*365*91#")
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort5, "*365*91#")
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort6, "*365*91#")
            End If

            If chkStop.Checked = True Then
                GoTo Step0
            End If


            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort1)
            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort2)
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort3)
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort4)
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort5)
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort6)
            End If

            If chkStop.Checked = True Then
                GoTo Step0
            End If

            If ussdcount = 2 Or ussdcount = 5 Or ussdcount = 8 Then
                ReSetUssdOrder()
                Application.DoEvents()
            End If


            If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False And txtRet01.Text.Contains("العرض غير ساري") = False Then
                chkCh1.Checked = True
            End If

            If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False And txtRet02.Text.Contains("العرض غير ساري") = False Then
                chkCh2.Checked = True
            End If

            If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False And txtRet03.Text.Contains("العرض غير ساري") = False Then
                chkCh3.Checked = True
            End If


            If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False And txtRet04.Text.Contains("العرض غير ساري") = False Then
                chkCh4.Checked = True
            End If

            If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False And txtRet05.Text.Contains("العرض غير ساري") = False Then
                chkCh5.Checked = True
            End If

            If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False And txtRet06.Text.Contains("العرض غير ساري") = False Then
                chkCh6.Checked = True
            End If
            If ussdcount > 10 Then
                Application.DoEvents()
                Exit Do
            End If
        Loop


        ' Unlike after the first stage, the selection is not restored here. A line stays unchecked
        ' when its reply contains the in-progress text, and it skips the later stages.
        If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh1.Checked = True
        End If

        If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh2.Checked = True
        End If

        If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh3.Checked = True
        End If


        If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh4.Checked = True
        End If

        If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh5.Checked = True
        End If

        If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh6.Checked = True
        End If


        If chkCh1.Checked = False And chkCh2.Checked = False And
                chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step0
        End If

        If ch1 Then
            txtRet01.Text = txtRet01.Text.Replace("العرض غير ساري", "")
        End If

        If ch2 Then
            txtRet02.Text = txtRet02.Text.Replace("العرض غير ساري", "")
        End If
        If ch3 Then
            txtRet03.Text = txtRet03.Text.Replace("العرض غير ساري", "")
        End If
        If ch4 Then
            txtRet04.Text = txtRet04.Text.Replace("العرض غير ساري", "")
        End If
        If ch5 Then
            txtRet05.Text = txtRet05.Text.Replace("العرض غير ساري", "")
        End If
        If ch6 Then
            txtRet06.Text = txtRet06.Text.Replace("العرض غير ساري", "")
        End If

        ussdcount = 0
        Do
            ussdcount += 1


            If chkCh1.Checked = False And chkCh2.Checked = False And
                              chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
                Exit Do
            End If

            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort1, "*365*92#")

            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort2, "*365*92#")
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort3, "*365*92#")
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort4, "*365*92#")
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort5, "*365*92#")
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_get_93(lblPort6, "*365*92#")
            End If

            If chkStop.Checked = True Then
                GoTo Step0
            End If


            If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort1)
            End If

            If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort2)
            End If

            If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort3)
            End If

            If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort4)
            End If

            If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort5)
            End If

            If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
                ApplyUssdVCGIFTS365_getRet(lblPort6)
            End If

            If chkStop.Checked = True Then
                GoTo Step0
            End If

            If ussdcount = 2 Or ussdcount = 5 Or ussdcount = 8 Then
                ReSetUssdOrder()
                Application.DoEvents()
            End If


            If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False And txtRet01.Text.Contains("العرض غير ساري") = False Then
                chkCh1.Checked = True
            End If

            If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False And txtRet02.Text.Contains("العرض غير ساري") = False Then
                chkCh2.Checked = True
            End If

            If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False And txtRet03.Text.Contains("العرض غير ساري") = False Then
                chkCh3.Checked = True
            End If


            If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False And txtRet04.Text.Contains("العرض غير ساري") = False Then
                chkCh4.Checked = True
            End If

            If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False And txtRet05.Text.Contains("العرض غير ساري") = False Then
                chkCh5.Checked = True
            End If

            If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False And txtRet06.Text.Contains("العرض غير ساري") = False Then
                chkCh6.Checked = True
            End If
            If ussdcount > 10 Then
                Application.DoEvents()
                Exit Do
            End If
        Loop


        If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh1.Checked = True
        End If

        If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh2.Checked = True
        End If

        If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh3.Checked = True
        End If


        If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh4.Checked = True
        End If

        If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh5.Checked = True
        End If

        If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False Then
            chkCh6.Checked = True
        End If

        If chkCh1.Checked = False And chkCh2.Checked = False And
                  chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step0
        End If
        If ch1 Then
            txtRet01.Text = txtRet01.Text.Replace("العرض غير ساري", "")
        End If

        If ch2 Then
            txtRet02.Text = txtRet02.Text.Replace("العرض غير ساري", "")
        End If
        If ch3 Then
            txtRet03.Text = txtRet03.Text.Replace("العرض غير ساري", "")
        End If
        If ch4 Then
            txtRet04.Text = txtRet04.Text.Replace("العرض غير ساري", "")
        End If
        If ch5 Then
            txtRet05.Text = txtRet05.Text.Replace("العرض غير ساري", "")
        End If
        If ch6 Then
            txtRet06.Text = txtRet06.Text.Replace("العرض غير ساري", "")
        End If

        ussdcount = 0
' Step4 is a GoTo loop for the final stage. It follows the same rules as the Do loops above,
' including the cap.
Step4:
        ussdcount += 1


        If chkCh1.Checked = False And chkCh2.Checked = False And
                                      chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step0
        End If

        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort1, "*365*93#")

        End If

        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort2, "*365*93#")
        End If

        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort3, "*365*93#")
        End If

        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort4, "*365*93#")
        End If

        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort5, "*365*93#")
        End If

        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdVCGIFTS365_get_93(lblPort6, "*365*93#")
        End If

        If chkStop.Checked = True Then
            GoTo Step0
        End If


        If lblNum1.Text.Trim <> "" And chkCh1.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort1)
        End If

        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort2)
        End If

        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort3)
        End If

        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort4)
        End If

        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort5)
        End If

        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True Then
            ApplyUssdVCGIFTS365_getRet(lblPort6)
        End If

        If chkStop.Checked = True Then
            GoTo Step0
        End If

        If ussdcount = 2 Or ussdcount = 5 Or ussdcount = 8 Then
            ReSetUssdOrder()
            Application.DoEvents()
        End If


        If ch1 = True And txtRet01.Text.Contains("جاري تنفيذ طلبك") = False And txtRet01.Text.Contains("العرض غير ساري") = False Then
            chkCh1.Checked = True
        End If

        If ch2 = True And txtRet02.Text.Contains("جاري تنفيذ طلبك") = False And txtRet02.Text.Contains("العرض غير ساري") = False Then
            chkCh2.Checked = True
        End If

        If ch3 = True And txtRet03.Text.Contains("جاري تنفيذ طلبك") = False And txtRet03.Text.Contains("العرض غير ساري") = False Then
            chkCh3.Checked = True
        End If


        If ch4 = True And txtRet04.Text.Contains("جاري تنفيذ طلبك") = False And txtRet04.Text.Contains("العرض غير ساري") = False Then
            chkCh4.Checked = True
        End If

        If ch5 = True And txtRet05.Text.Contains("جاري تنفيذ طلبك") = False And txtRet05.Text.Contains("العرض غير ساري") = False Then
            chkCh5.Checked = True
        End If

        If ch6 = True And txtRet06.Text.Contains("جاري تنفيذ طلبك") = False And txtRet06.Text.Contains("العرض غير ساري") = False Then
            chkCh6.Checked = True
        End If
        If ussdcount > 10 Then
            Application.DoEvents()
        Else
            GoTo Step4
        End If

' Common exit. It re-enables the controls and shows OK, whether the run finished, was stopped, or
' ran out of lines.
Step0:
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"

    End Sub

    ''' <summary>
    ''' Sends the amount in txtMonyMnEC from the line on port 1 to each checked line on ports 2 to
    ''' 6. The run is repeated for at most 6 passes.
    ''' </summary>
    Private Sub btnFromMainToAll_Click(sender As Object, e As EventArgs) Handles btnFromMainToAll.Click
        Dim LoopEc As Integer = 0
        If MainProgLic <= 10 Then
            lblProgress.Text = "Inactive function"
            Exit Sub
        End If


        If lblPort1.Text.Trim.Length = 0 Then
            MsgBox("قم بقراءة المنافذ والخطوط اولا")
            Exit Sub
        End If
        ' Val reads only the leading number. "abc" gives 0 and is rejected, "50abc" gives 50, and
        ' "0.5" is rejected by the less-than-1 test.
        If Val(txtMonyMnEC.Text) < 1 Then
            MsgBox("حدد مبلغ للتحويل من فضلك")
            Exit Sub
        End If

        ' The cash password must be exactly 6 characters after trimming. The main number must be
        ' exactly 11.
        If txtPassEC.Text.Trim.Length <> 6 Then
            MsgBox("ادخل باسورد الكاش")
            Exit Sub
        End If

        If lblMainEC.Text.Trim.Length <> 11 Then
            MsgBox("حدد الرقم الاساسى")
            Exit Sub
        End If

        lblProgress.BackColor = Color.Red
        ' From here every exit goes through Step1, which re-enables the controls.
        DisableCntl()


        ArrangVClinesEC()

' Each pass increments LoopEc. Passes 1 to 6 run, and the test for more than 5 stops after the
' sixth.
Step0:
        lblProgress.BackColor = Color.Red
        LoopEc += 1
        If chkStop.Checked = True Then
            GoTo Step1
        End If

        If chkCh1.Checked = False And chkCh2.Checked = False And
                              chkCh3.Checked = False And chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step1
        End If
        lblProgress.Text = " ES Cash All "


        ' Port 1 is always the sending line. If chkCh1 is unchecked, no transfer is made on any
        ' port, and the loop only spins until the pass cap.
        If lblNum2.Text.Trim <> "" And chkCh2.Checked = True And chkCh1.Checked = True Then
            ' The target's checkbox is passed along with the call. The amount is re-read from the
            ' textbox on every call, so editing it mid-run changes later transfers.
            ApplyUssdCodeEC_Mex(lblPort1, lblNum2.Text.Trim, Val(txtMonyMnEC.Text), chkCh2, TempCheck)
        End If
        Application.DoEvents()

        ' Stop is checked between targets, so a transfer already started is not interrupted.
        If chkStop.Checked = True Then
            GoTo Step1
        End If
        If lblNum3.Text.Trim <> "" And chkCh3.Checked = True And chkCh1.Checked = True Then
            ApplyUssdCodeEC_Mex(lblPort1, lblNum3.Text.Trim, Val(txtMonyMnEC.Text), chkCh3, TempCheck)
        End If
        Application.DoEvents()


        If chkStop.Checked = True Then
            GoTo Step1
        End If
        If lblNum4.Text.Trim <> "" And chkCh4.Checked = True And chkCh1.Checked = True Then
            ApplyUssdCodeEC_Mex(lblPort1, lblNum4.Text.Trim, Val(txtMonyMnEC.Text), chkCh4, TempCheck)
            Application.DoEvents()

        End If

        If chkStop.Checked = True Then
            GoTo Step1
        End If
        Application.DoEvents()
        If lblNum5.Text.Trim <> "" And chkCh5.Checked = True And chkCh1.Checked = True Then
            ApplyUssdCodeEC_Mex(lblPort1, lblNum5.Text.Trim, Val(txtMonyMnEC.Text), chkCh5, TempCheck)
            Application.DoEvents()

        End If
        If chkStop.Checked = True Then
            GoTo Step1
        End If
        Application.DoEvents()
        If lblNum6.Text.Trim <> "" And chkCh6.Checked = True And chkCh1.Checked = True Then
            ApplyUssdCodeEC_Mex(lblPort1, lblNum6.Text.Trim, Val(txtMonyMnEC.Text), chkCh6, TempCheck)
            Application.DoEvents()

        End If

        ' A target stays in later passes while its checkbox remains checked. The run ends early
        ' once none of ports 2 to 6 is checked.
        If chkCh2.Checked = False And chkCh3.Checked = False And
             chkCh4.Checked = False And chkCh5.Checked = False And chkCh6.Checked = False Then
            GoTo Step1

        End If

        If LoopEc > 5 Then
            Application.DoEvents()
        Else
            GoTo Step0
        End If

Step1:
        Application.DoEvents()
        EnableCntl()
        lblProgress.BackColor = Color.LimeGreen
        lblProgress.Text = "OK"
    End Sub

    ''' <summary>
    ''' Adds entries of the form txtGboxMain + digit + character to the pre-SMS list, for example
    ''' "AB" with sub "7x" gives AB7x, AB7y, AB7z, AB8a, … up to AB9z. It stops early once the count
    ''' reaches txtGboxQty.
    ''' </summary>
    Private Sub btngboxSmsAdd_Click(sender As Object, e As EventArgs) Handles btngboxSmsAdd.Click

        ' txtGboxSub must hold at least 2 characters, or nothing is added. A non-digit first
        ' character makes Val return 0, so the run starts at digit 0.
        If txtGboxSub.Text.Length < 2 Then
            Exit Sub
        End If
        Dim ChNum As Integer = CInt(Val(txtGboxSub.Text.Substring(0, 1)))
        ' The second character's code is the starting point. An uppercase start such as "A" (65)
        ' also walks through the symbols between 'Z' and 'a' before reaching 122 ('z'). A code
        ' above 122 skips the first digit entirely.
        Dim ChLm As Integer = Asc(txtGboxSub.Text.Substring(1, 1))

        For i1 As Integer = ChNum To 9
            For i2 As Integer = ChLm To 122

                AddBoxToLstPreSMS(txtGboxMain.Text & i1.ToString & Chr(i2))
                ' The textbox always holds the last suffix added. A new click starts from that
                ' same suffix.
                txtGboxSub.Text = i1.ToString & Chr(i2)
                Application.DoEvents()

                ' The stop test reads lblCountPresms, so the batch ends early only if that label
                ' grows as entries are added. Otherwise it runs through to 9z.
                If Val(lblCountPresms.Text) >= Val(txtGboxQty.Text) Then
                    Exit For
                End If
            Next
            ' Only the starting digit begins mid-alphabet. Every later digit restarts at 97 ('a').
            ChLm = 97
            ' The inner Exit For leaves only the character loop, so the quantity is tested again
            ' here to end the digit loop as well.
            If Val(lblCountPresms.Text) >= Val(txtGboxQty.Text) Then
                Exit For
            End If
        Next


        Application.DoEvents()
    End Sub

    Private Sub txtOCNumbersms_TextChanged(sender As Object, e As EventArgs) Handles txtOCNumbersms.TextChanged

    End Sub


End Class
