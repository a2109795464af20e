'The Vodafone Cash jobs of issue 7 on stand-in modems. Each modem's script answers the wallet's
'menus with the texts the form looks for ("\n" is a line break); Run reads the numbers
'01000000001, 01000000002, ... and ticks the lines.
<TestFixture>
Public Class VodafoneCashTests
    Const Rcv = "01000000009"

    Private Function Sims(ByVal ParamArray scripts() As String) As Modems
        Return New Modems(scripts.Select(Function(s, n) "60202000000000" & (n + 1)).ToArray,
                          scripts.Select(Function(s, n) "*878#" & vbTab & "Your number is 0100000000" & (n + 1) & vbLf & s).ToArray)
    End Function

    Private Function Lines(ByVal licence As Integer) As frmUssd
        Dim f = Helpers.OpenForm(licence)
        MysqlConn.OpenDate = Now
        Helpers.Click(f.btnRefresh)
        f.txtPass.Text = "606060"
        Return f
    End Function

    <Test>
    Public Sub MasterTransferSendsWithTheMasterPinAndRecordsIt()
        Using m = Sims("*9*7*01000000002*50#" & vbTab & "للاستمرار من فضلك ادخل رقمك السري" & vbLf &
                       "*9*7*01000000002*50#>123456" & vbTab & "تم تحويل 50 جنيه الى 01000000002", "")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.txtPassMs.Text = "123456" : f.txtMoneyMS2.Text = "50"
            Helpers.Click(f.btnTransFromMS)
            Dim rdb As New cdataMysql()
            Dim t = rdb.QueryDatabase("select trans_value from drv_transfer where mob_number = '01000000001' and rec_number = '01000000002'")
            rdb.DatabaseCommand("delete from drv_transfer where mob_number = '01000000001'")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01000000002*50#]").And.Contain("[123456]"))
            Assert.That(f.txtRet02.Text, Does.Contain("تم تحويل 50"))
            Assert.That(f.chkCh2.Checked, Iz.False)
            Assert.That(t.Rows(0)(0), Iz.EqualTo(50))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PullFromLinesSendsToTheMasterAndReadsTheBalanceLeft()
        Using m = Sims("", "*9*7*01000000001*20#" & vbTab & "ادخل الرقم السري" & vbLf &
                           "*9*7*01000000001*20#>606060" & vbTab & "تم تحويل 20 جنيه. لديك 80 جنيه في رصيد حسابك")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.txtMoneyMS2.Text = "20" : f.txtwait.Text = "1000"
            Helpers.Click(f.btnTransTo)
            Assert.That(m.Log(1), Does.Contain("[*9*7*01000000001*20#]").And.Contain("[606060]"))
            Assert.That(f.lblBal2.Text, Iz.EqualTo("80"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub PullAllSendsTheLinesBalanceLessTwo()
        Using m = Sims("", "*9*7*01000000001*50#" & vbTab & "ادخل الرقم السري")
            Dim f = Lines(3)
            f.txtMS01.Text = "01000000001" : f.lblBal2.Text = "52.5"
            Helpers.Click(f.btnTransToA)
            Assert.That(m.Log(1), Does.Contain("[*9*7*01000000001*50#]").And.Contain("[606060]"))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub SweepNormalCreditMovesTheWholeBalanceAndSkipsALowOne()
        Using m = Sims("*60#" & vbTab & "رصيدك الاساسي 27.5 جنيه" & vbLf &
                       "*868*2*01000000009*25#" & vbTab & "لتأكيد تحويل 25 جنيه الى 01000000009 اضغط 1" & vbLf &
                       "*868*2*01000000009*25#>1" & vbTab & "تم تحويل الرصيد بنجاح",
                       "*60#" & vbTab & "رصيدك الاساسي 6 جنيه")
            Dim f = Lines(6)
            f.txtTransNum2.Text = Rcv
            Helpers.Click(f.btnTransGiftAutoNorm)
            Assert.That(m.Log(0), Does.Contain("[*868*2*01000000009*25#]").And.Contain("[1]"))
            Assert.That(m.Log(1), Does.Contain("[*60#]").And.Not.Contain("*868*"))
            Assert.That(f.txtRet02.Text, Does.Contain("لا يوجد رصيد كافى للتحويل"))
            Assert.That({f.chkCh1.Checked, f.chkCh2.Checked}, Iz.EqualTo({False, False}))
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub NormalCreditOn365SendsTheSetAmount()
        Using m = Sims("*868*2*01000000009*10#" & vbTab & "لتأكيد تحويل 10 جنيه الى 01000000009 اضغط 1" & vbLf &
                       "*868*2*01000000009*10#>1" & vbTab & "تم تحويل الرصيد بنجاح")
            Dim f = Lines(7)
            f.txtTransNum2365_n.Text = Rcv : f.txtVCForceMony365_n.Text = "10"
            Helpers.Click(f.btnTransGiftAutoNorm365)
            Assert.That(m.Log(0), Does.Contain("[*868*2*01000000009*10#]").And.Not.Contain("[*60#]"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub FirstTimePinCreatesAndConfirmsIt()
        Using m = Sims("*9#" & vbTab & "لاستخدام فودافون كاش انشئ رقم سري من 6 ارقام" & vbLf &
                       "*9#>606060" & vbTab & "برجاء تأكيد الرقم السري" & vbLf &
                       "*9#>606060>606060" & vbTab & "تم انشاء الرقم السري بنجاح")
            Dim f = Lines(6)
            Helpers.Click(f.btnChangePassNew)
            Assert.That(m.Log(0).Split({"[606060]"}, StringSplitOptions.None).Length, Iz.EqualTo(3))
            Assert.That(f.txtRet01.Text, Does.Contain("بنجاح"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub ChangePinTakesTheMenusPinEntryThenOldNewAndConfirmation()
        Using m = Sims("*9#" & vbTab & "فودافون كاش\n1.تحويل\n2.شحن رصيد\n6.تغيير الرقم السري" & vbLf &
                       "*9#>6" & vbTab & "ادخل الرقم السري الحالي" & vbLf &
                       "*9#>6>606060" & vbTab & "ادخل الرقم السري الجديد" & vbLf &
                       "*9#>6>606060>121212" & vbTab & "برجاء تأكيد الرقم السري الجديد" & vbLf &
                       "*9#>6>606060>121212>121212" & vbTab & "تم تغيير الرقم السري بنجاح")
            Dim f = Lines(7)
            f.txtOldPass.Text = "606060" : f.txtNewPass.Text = "121212"
            Helpers.Click(f.btnChangePass)
            Assert.That(m.Log(0), Does.Contain("[6]").And.Contain("[606060]").And.Contain("[121212]"))
            Assert.That(f.txtRet01.Text, Does.Contain("تم تغيير الرقم السري بنجاح"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    <Test>
    Public Sub TopUpAllCashBackAsksForTheWholeGiftTheNetworkOffers()
        Using m = Sims("*7000*3*01000000009*200#" & vbTab & "1:لاستخدام 35 ج من الكاش باك\n2:الغاء" & vbLf &
                       "*7000*3*01000000009*35#" & vbTab & "1:لاستخدام 35 ج من الكاش باك\n2:الغاء" & vbLf &
                       "*7000*3*01000000009*35#>1" & vbTab & "سيتم خصم مبلغ 35 جنيه من الكاش باك" & vbLf &
                       "*7000*3*01000000009*35#>1>606060" & vbTab & "تم شحن رصيد 35 جنيه للرقم 01000000009")
            Dim f = Lines(11)
            f.txtTransNum2.Text = Rcv
            Helpers.Click(f.btnTransGiftAutoSpValAll)
            Assert.That(m.Log(0), Does.Contain("[*7000*3*01000000009*35#]").And.Contain("[606060]"))
            Assert.That(f.txtRet01.Text, Does.Contain("تم شحن رصيد 35"))
            Assert.That(f.chkCh1.Checked, Iz.False)
            f.Hide()
        End Using
    End Sub

    'The list's second number went to this line under this work id before, so only the first is sent.
    <Test>
    Public Sub AutoRunSendsToEachListNumberNotChargedBeforeInThisRun()
        Dim db = Helpers.LocalDb()
        db.DatabaseCommand("insert into vcnums (mobnum, enums) values ('01011111111', 77), ('01022222222', 77)")
        Using m = Sims("*9*7*01011111111*10#" & vbTab & "ادخل الرقم السري" & vbLf &
                       "*9*7*01011111111*10#>606060" & vbTab & "تم تحويل 10 جنيه الى 01011111111")
            Dim f = Lines(7)
            db.DatabaseCommand("insert into vcnumsrun (mobnum, enums, mobnum2) values ('01022222222', " & Val(f.txtWorkID.Text) & ", '01000000001')")
            f.txtEnumsVC.Text = "77"
            Helpers.Click(f.btnNextItems)
            f.txtMoney.Text = "10" : f.chkGetgift.Checked = False : f.txtTransNum.Text = Rcv : f.txtTransMoney.Text = "5"
            Helpers.Click(f.btnRunAuto)
            Dim runs = db.QueryDatabase("select mobnum from vcnumsrun where mobnum2 = '01000000001' order by mobnum")
            db.DatabaseCommand("delete from vcnums where enums = 77")
            db.DatabaseCommand("delete from vcnumsrun where mobnum2 = '01000000001'")
            Assert.That(m.Log(0), Does.Contain("[*9*7*01011111111*10#]").And.Contain("[606060]").And.Not.Contain("01022222222"))
            Assert.That(f.txtInfo.Text, Does.Contain("توجد ارقام تم شحنها بنفس رقم التشغيل من قبل"))
            Assert.That(runs.Rows.Cast(Of DataRow).Select(Function(r) r(0)), Iz.EqualTo({"01011111111", "01022222222"}))
            f.Hide()
        End Using
    End Sub
End Class
