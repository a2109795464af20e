'The Vodafone Cash jobs on stand-in modems. Scripts answer the wallet's menus with
'the texts the form looks for ("\n" is a line break); Run reads the numbers 01000000001, ...
<TestFixture>
Public Class VodafoneCashTests
    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60202000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) "*878#" & vbTab & "Your number is 0100000000" & (n + 1) & vbLf & s.Replace("|", vbTab)).ToArray)
    End Function

    Private Function Lines(ByVal licence As Integer) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        Helpers.Click(f.btnRefresh)
        f.txtPass.Text = "606060"
        Return f
    End Function

    <Test>
    Public Sub MasterTransferUsesTheMasterPinAndIsRecorded()
        Using m = Sims("*9*7*01000000002*50#|ادخل رقمك السري" & vbLf & "*9*7*01000000002*50#>1234|تم تحويل 50", "")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.txtPassMs.Text = "1234" : f.txtMoneyMS2.Text = "50"
            Helpers.Click(f.btnTransFromMS)
            Dim t = Remote("select trans_value from drv_transfer where mob_number = @p0 and rec_number = @p1", "01000000001", "01000000002")
            Remote("delete from drv_transfer where mob_number = @p0", "01000000001")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01000000002*50#]").And.Contain("[1234]"))
            Assert.That({f.txtRet02.Text.Contains("تم تحويل 50"), f.chkCh2.Checked, t.Rows(0)(0) = 50}, Iz.EqualTo({True, False, True}))
            f.Hide()
        End Using
    End Sub

    'Lines 3 and 4 each wait their own delay after the line before.
    <Test>
    Public Sub MasterTransferWaitsEachLinesOwnDelay()
        Dim script = String.Join(vbLf, {2, 3, 4}.Select(Function(k) "*9*7*0100000000" & k & "*50#|ادخل رقمك السري" & vbLf & "*9*7*0100000000" & k & "*50#>1234|تم تحويل 50"))
        Using m = Sims(script, "", "", "")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.txtPassMs.Text = "1234"
            f.txtMoneyMS2.Text = "50" : f.txtMoneyMS3.Text = "50" : f.txtMoneyMS4.Text = "50" : f.txtMoneyMS3Dly.Text = "0.02" : f.txtMoneyMS4Dly.Text = "0.02"
            Helpers.Click(f.btnTransFromMS)
            Remote("delete from drv_transfer where mob_number = @p0", "01000000001")
            Assert.That(f.txtNextPortNum.Text, Iz.EqualTo("4"))
            f.Hide()
        End Using
    End Sub

    'A master number on none of the lines: line 1 sends nothing.
    <Test>
    Public Sub MasterTransferNeedsTheMasterOnALine()
        Using m = Sims("*9*7*01000000002*50#|ادخل رقمك السري", "")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000009" : f.txtPassMs.Text = "1234" : f.txtMoneyMS2.Text = "50"
            Helpers.Click(f.btnTransFromMS)
            Assert.That(m.Log(0), Does.Not.Contain("*9*7*"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PullSendsToTheMasterAndReadsTheBalanceLeft()
        Using m = Sims("", "*9*7*01000000001*20#|ادخل الرقم السري" & vbLf & "*9*7*01000000001*20#>606060|تم تحويل 20. لديك 80 جنيه في رصيد حسابك")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.txtMoneyMS2.Text = "20" : f.txtwait.Text = "1000"
            Helpers.Click(f.btnTransTo)
            Assert.That(m.Log(1), Does.Contain("[*9*7*01000000001*20#]").And.Contain("[606060]"))
            Assert.That(f.lblBal2.Text, Iz.EqualTo("80"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PullAllSendsTheBalanceLessTwo()
        Using m = Sims("", "*9*7*01000000001*50#|ادخل الرقم السري")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.lblBal2.Text = "52.5"
            Helpers.Click(f.btnTransToA)
            Assert.That(m.Log(1), Does.Contain("[*9*7*01000000001*50#]").And.Contain("[606060]"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SweepNormalCreditMovesTheWholeBalanceAndSkipsALowOne()
        Using m = Sims("*60#|رصيدك الاساسي 27.5 جنيه" & vbLf & "*868*2*01000000009*25#|لتأكيد تحويل 25" & vbLf & "*868*2*01000000009*25#>1|تم تحويل الرصيد",
                       "*60#|رصيدك الاساسي 6 جنيه")
            Dim f = Lines(6)
            f.txtTransNum2.Text = "01000000009"
            Helpers.Click(f.btnTransGiftAutoNorm)
            Assert.That(m.Log(0), Does.Contain("[*868*2*01000000009*25#]").And.Contain("[1]"))
            Assert.That(m.Log(1), Does.Contain("[*60#]").And.Not.Contain("*868*"))
            Assert.That({f.txtRet02.Text.Contains("لا يوجد رصيد"), f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({True, False, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalCreditOn365SendsTheSetAmount()
        Using m = Sims("*868*2*01000000009*10#|لتأكيد تحويل 10" & vbLf & "*868*2*01000000009*10#>1|تم تحويل الرصيد")
            Dim f = Lines(7)
            f.txtTransNum2365_n.Text = "01000000009" : f.txtVCForceMony365_n.Text = "10"
            Helpers.Click(f.btnTransGiftAutoNorm365)
            Assert.That(m.Log(0), Does.Contain("[*868*2*01000000009*10#]").And.Not.Contain("[*60#]"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub FirstTimePinCreatesAndConfirmsIt()
        Using m = Sims("*9#|لاستخدام فودافون كاش انشئ رقم سري" & vbLf & "*9#>606060|برجاء تأكيد الرقم السري" & vbLf & "*9#>606060>606060|تم بنجاح")
            Dim f = Lines(6)
            Helpers.Click(f.btnChangePassNew)
            Assert.That(m.Log(0).Split({"[606060]"}, StringSplitOptions.None).Length, Iz.EqualTo(3))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChangePinPicksTheMenusPinEntryThenOldNewAndConfirmation()
        Using m = Sims("*9#|فودافون كاش\n1.تحويل\n6.تغيير الرقم السري" & vbLf & "*9#>6|ادخل الرقم السري الحالي" & vbLf &
                       "*9#>6>606060|ادخل الرقم السري الجديد" & vbLf & "*9#>6>606060>121212|تأكيد الرقم السري" & vbLf & "*9#>6>606060>121212>121212|تم بنجاح")
            Dim f = Lines(7)
            f.txtOldPass.Text = "606060" : f.txtNewPass.Text = "121212"
            Helpers.Click(f.btnChangePass)
            Assert.That(m.Log(0), Does.Match("\[\*9#][\s\S]*\[6][\s\S]*\[606060][\s\S]*\[121212][\s\S]*\[121212]"))
            Assert.That({f.txtRet01.Text.Contains("تم بنجاح"), f.chkCh1.Checked}, Iz.EqualTo({True, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TopUpAllCashBackAsksForTheGiftTheNetworkOffers()
        Using m = Sims("*7000*3*01000000009*200#|1:لاستخدام 35 ج من الكاش باك" & vbLf & "*7000*3*01000000009*35#|1:لاستخدام 35 ج من الكاش باك" & vbLf &
                       "*7000*3*01000000009*35#>1|سيتم خصم مبلغ 35" & vbLf & "*7000*3*01000000009*35#>1>606060|تم شحن رصيد 35")
            Dim f = Lines(11)
            f.txtTransNum2.Text = "01000000009"
            Helpers.Click(f.btnTransGiftAutoSpValAll)
            Assert.That(m.Log(0), Does.Contain("[*7000*3*01000000009*35#]").And.Contain("[606060]"))
            Assert.That({f.txtRet01.Text.Contains("تم شحن رصيد 35"), f.chkCh1.Checked}, Iz.EqualTo({True, False}))
            f.Hide()
        End Using
    End Sub

    'The list's second number went to this line under this work id before: only the first is sent.
    <Test>
    Public Sub AutoRunSkipsANumberChargedBeforeInThisRun()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values (@p0, @p2), (@p1, @p2)", "01011111111", "01022222222", 77)
        Using m = Sims("*9*7*01011111111*10#|ادخل الرقم السري" & vbLf & "*9*7*01011111111*10#>606060|تم تحويل 10")
            Dim f = Lines(7)
            db.DatabaseCommand("insert into vcnumsrun (mobnum, enums, mobnum2) values (@p0, @p1, @p2)", "01022222222", Val(f.txtWorkID.Text), "01000000001")
            f.txtEnumsVC.Text = "77"
            Helpers.Click(f.btnNextItems)
            f.txtMoney.Text = "10" : f.chkGetgift.Checked = False : f.txtTransNum.Text = "01000000009" : f.txtTransMoney.Text = "5"
            Helpers.Click(f.btnRunAuto)
            Dim runs = db.QueryDatabase("select mobnum from vcnumsrun where mobnum2 = @p0 order by mobnum", "01000000001")
            db.DatabaseCommand("delete from vcnums where enums = @p0", 77)
            db.DatabaseCommand("delete from vcnumsrun where mobnum2 = @p0", "01000000001")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01011111111*10#]").And.Contain("[606060]").And.Not.Contain("01022222222"))
            Assert.That(f.txtInfo.Text, Does.Contain("توجد ارقام تم شحنها بنفس رقم التشغيل من قبل"))
            Assert.That(runs.Rows.Cast(Of DataRow).Select(Function(r) r(0)), Iz.EqualTo({"01011111111", "01022222222"}))
            f.Hide()
        End Using
    End Sub
End Class
