Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart4()
        tab365_2.Controls.Add(txtLoopSSD365_2)
        tab365_2.Controls.Add(txtLoopFSD365_2)
        tab365_2.Controls.Add(chkApply365Trans)
        tab365_2.Controls.Add(txtTransNum2365_n)
        tab365_2.Controls.Add(Label63)
        tab365_2.Controls.Add(btnTransGiftAutoNorm365)
        tab365_2.Controls.Add(txtVCForceMony365_n)
        tab365_2.Controls.Add(chkTransferAllNormalVoda365)
        tab365_2.Controls.Add(chkApply365Bakat)
        tab365_2.Controls.Add(btnApply365Bakat)
        tab365_2.Controls.Add(btnChkNewSims)
        tab365_2.ForeColor = System.Drawing.Color.Black
        tab365_2.Location = New System.Drawing.Point(4, 22)
        tab365_2.Name = "tab365_2"
        tab365_2.Size = New System.Drawing.Size(934, 295)
        tab365_2.TabIndex = 17
        tab365_2.Text = "365_2"
        '
        'btnDelTarfehy
        '
        btnDelTarfehy.BackColor = System.Drawing.SystemColors.ButtonFace
        btnDelTarfehy.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnDelTarfehy.Location = New System.Drawing.Point(648, 137)
        btnDelTarfehy.Name = "btnDelTarfehy"
        btnDelTarfehy.Size = New System.Drawing.Size(188, 41)
        btnDelTarfehy.TabIndex = 1047
        btnDelTarfehy.Text = "الغاء الخدمات الترفيهية"
        btnDelTarfehy.UseVisualStyleBackColor = False
        '
        'chkNewWallet
        '
        chkNewWallet.AutoSize = True
        chkNewWallet.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        chkNewWallet.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        chkNewWallet.Location = New System.Drawing.Point(229, 224)
        chkNewWallet.Name = "chkNewWallet"
        chkNewWallet.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        chkNewWallet.Size = New System.Drawing.Size(53, 17)
        chkNewWallet.TabIndex = 1046
        chkNewWallet.Text = "Auto"
        chkNewWallet.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        chkNewWallet.UseVisualStyleBackColor = False
        '
        'btnGetVodaBal365
        '
        btnGetVodaBal365.BackColor = System.Drawing.SystemColors.ButtonFace
        btnGetVodaBal365.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnGetVodaBal365.Location = New System.Drawing.Point(592, 201)
        btnGetVodaBal365.Name = "btnGetVodaBal365"
        btnGetVodaBal365.Size = New System.Drawing.Size(249, 40)
        btnGetVodaBal365.TabIndex = 1045
        btnGetVodaBal365.Text = "استعلام عن الرصيد العادى للخط"
        btnGetVodaBal365.UseVisualStyleBackColor = False
        '
        'txtLoopSSD365_2
        '
        txtLoopSSD365_2.BackColor = System.Drawing.Color.Black
        txtLoopSSD365_2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtLoopSSD365_2.ForeColor = System.Drawing.Color.Lime
        txtLoopSSD365_2.Location = New System.Drawing.Point(213, 79)
        txtLoopSSD365_2.Name = "txtLoopSSD365_2"
        txtLoopSSD365_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoopSSD365_2.Size = New System.Drawing.Size(55, 24)
        txtLoopSSD365_2.TabIndex = 1044
        txtLoopSSD365_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSD365_2
        '
        txtLoopFSD365_2.BackColor = System.Drawing.Color.Black
        txtLoopFSD365_2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtLoopFSD365_2.ForeColor = System.Drawing.Color.Lime
        txtLoopFSD365_2.Location = New System.Drawing.Point(214, 51)
        txtLoopFSD365_2.Name = "txtLoopFSD365_2"
        txtLoopFSD365_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoopFSD365_2.Size = New System.Drawing.Size(54, 24)
        txtLoopFSD365_2.TabIndex = 1043
        txtLoopFSD365_2.Text = "1"
        txtLoopFSD365_2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkApply365Trans
        '
        chkApply365Trans.AutoSize = True
        chkApply365Trans.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        chkApply365Trans.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        chkApply365Trans.ForeColor = System.Drawing.Color.Black
        chkApply365Trans.Location = New System.Drawing.Point(142, 40)
        chkApply365Trans.Name = "chkApply365Trans"
        chkApply365Trans.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        chkApply365Trans.Size = New System.Drawing.Size(53, 17)
        chkApply365Trans.TabIndex = 1042
        chkApply365Trans.Text = "Auto"
        chkApply365Trans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        chkApply365Trans.UseVisualStyleBackColor = False
        '
        'txtTransNum2365_n
        '
        txtTransNum2365_n.BackColor = System.Drawing.Color.White
        txtTransNum2365_n.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtTransNum2365_n.ForeColor = System.Drawing.Color.Black
        txtTransNum2365_n.Location = New System.Drawing.Point(13, 163)
        txtTransNum2365_n.MaxLength = 11
        txtTransNum2365_n.Name = "txtTransNum2365_n"
        txtTransNum2365_n.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtTransNum2365_n.Size = New System.Drawing.Size(187, 36)
        txtTransNum2365_n.TabIndex = 1041
        txtTransNum2365_n.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label63
        '
        Label63.AutoSize = True
        Label63.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label63.ForeColor = System.Drawing.Color.Black
        Label63.Location = New System.Drawing.Point(139, 115)
        Label63.Name = "Label63"
        Label63.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label63.Size = New System.Drawing.Size(45, 17)
        Label63.TabIndex = 1040
        Label63.Text = "المبلغ"
        '
        'btnTransGiftAutoNorm365
        '
        btnTransGiftAutoNorm365.BackColor = System.Drawing.SystemColors.ButtonFace
        btnTransGiftAutoNorm365.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnTransGiftAutoNorm365.Location = New System.Drawing.Point(14, 37)
        btnTransGiftAutoNorm365.Name = "btnTransGiftAutoNorm365"
        btnTransGiftAutoNorm365.Size = New System.Drawing.Size(186, 66)
        btnTransGiftAutoNorm365.TabIndex = 1039
        btnTransGiftAutoNorm365.Text = "تحويل رصيد عادى"
        btnTransGiftAutoNorm365.UseVisualStyleBackColor = False
        '
        'txtVCForceMony365_n
        '
        txtVCForceMony365_n.BackColor = System.Drawing.Color.White
        txtVCForceMony365_n.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        txtVCForceMony365_n.ForeColor = System.Drawing.Color.Black
        txtVCForceMony365_n.Location = New System.Drawing.Point(66, 109)
        txtVCForceMony365_n.Name = "txtVCForceMony365_n"
        txtVCForceMony365_n.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtVCForceMony365_n.Size = New System.Drawing.Size(67, 27)
        txtVCForceMony365_n.TabIndex = 1038
        txtVCForceMony365_n.Text = "0"
        txtVCForceMony365_n.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'chkTransferAllNormalVoda365
        '
        chkTransferAllNormalVoda365.AutoSize = True
        chkTransferAllNormalVoda365.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        chkTransferAllNormalVoda365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        chkTransferAllNormalVoda365.Location = New System.Drawing.Point(38, 138)
        chkTransferAllNormalVoda365.Name = "chkTransferAllNormalVoda365"
        chkTransferAllNormalVoda365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        chkTransferAllNormalVoda365.Size = New System.Drawing.Size(161, 17)
        chkTransferAllNormalVoda365.TabIndex = 1037
        chkTransferAllNormalVoda365.Text = "تحويل كامل الرصيد العادى"
        chkTransferAllNormalVoda365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        chkTransferAllNormalVoda365.UseVisualStyleBackColor = False
        '
        'chkApply365Bakat
        '
        chkApply365Bakat.AutoSize = True
        chkApply365Bakat.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        chkApply365Bakat.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        chkApply365Bakat.ForeColor = System.Drawing.Color.Black
        chkApply365Bakat.Location = New System.Drawing.Point(783, 36)
        chkApply365Bakat.Name = "chkApply365Bakat"
        chkApply365Bakat.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        chkApply365Bakat.Size = New System.Drawing.Size(53, 17)
        chkApply365Bakat.TabIndex = 1036
        chkApply365Bakat.Text = "Auto"
        chkApply365Bakat.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        chkApply365Bakat.UseVisualStyleBackColor = False
        '
        'btnApply365Bakat
        '
        btnApply365Bakat.BackColor = System.Drawing.SystemColors.ButtonFace
        btnApply365Bakat.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnApply365Bakat.Location = New System.Drawing.Point(653, 33)
        btnApply365Bakat.Name = "btnApply365Bakat"
        btnApply365Bakat.Size = New System.Drawing.Size(188, 64)
        btnApply365Bakat.TabIndex = 1035
        btnApply365Bakat.Text = "الباقات"
        btnApply365Bakat.UseVisualStyleBackColor = False
        '
        'btnChkNewSims
        '
        btnChkNewSims.BackColor = System.Drawing.SystemColors.ButtonFace
        btnChkNewSims.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnChkNewSims.Location = New System.Drawing.Point(13, 222)
        btnChkNewSims.Name = "btnChkNewSims"
        btnChkNewSims.Size = New System.Drawing.Size(269, 57)
        btnChkNewSims.TabIndex = 1048
        btnChkNewSims.Text = "استعلام تلقائى عن المحافظ الجديدة"
        btnChkNewSims.UseVisualStyleBackColor = False
        '
        'TabPage4
        '
        TabPage4.BackColor = System.Drawing.Color.Red
        TabPage4.Controls.Add(ckbtnChangePassNew)
        TabPage4.Controls.Add(ckbtnChangePass)
        TabPage4.Controls.Add(btnChangePassNew)
        TabPage4.Controls.Add(BDatedel)
        TabPage4.Controls.Add(btnDlGifts)
        TabPage4.Controls.Add(Label51)
        TabPage4.Controls.Add(btnChangePass)
        TabPage4.Controls.Add(Label50)
        TabPage4.Controls.Add(txtOldPass)
        TabPage4.Controls.Add(Label49)
        TabPage4.Controls.Add(txtNewPass)
        TabPage4.Controls.Add(chkPay)
        TabPage4.Controls.Add(btnGetBalNM)
        TabPage4.Controls.Add(btnCopyAll)
        TabPage4.Controls.Add(txtSpNum6)
        TabPage4.Controls.Add(txtSpNum5)
        TabPage4.Controls.Add(txtSpNum4)
        TabPage4.Controls.Add(txtSpNum3)
        TabPage4.Controls.Add(txtSpNum2)
        TabPage4.Controls.Add(Label11)
        TabPage4.Controls.Add(txtSpNum1)
        TabPage4.Controls.Add(Label2)
        TabPage4.Controls.Add(txtwait)
        TabPage4.Controls.Add(Label1)
        TabPage4.Controls.Add(txtPass)
        TabPage4.Controls.Add(btnAddItems)
        TabPage4.Location = New System.Drawing.Point(4, 22)
        TabPage4.Name = "TabPage4"
        TabPage4.Padding = New System.Windows.Forms.Padding(3)
        TabPage4.Size = New System.Drawing.Size(934, 295)
        TabPage4.TabIndex = 3
        TabPage4.Text = "VFsetting"
        '
        'ckbtnChangePassNew
        '
        ckbtnChangePassNew.AutoSize = True
        ckbtnChangePassNew.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnChangePassNew.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnChangePassNew.ForeColor = System.Drawing.Color.Black
        ckbtnChangePassNew.Location = New System.Drawing.Point(857, 232)
        ckbtnChangePassNew.Name = "ckbtnChangePassNew"
        ckbtnChangePassNew.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnChangePassNew.Size = New System.Drawing.Size(53, 17)
        ckbtnChangePassNew.TabIndex = 1044
        ckbtnChangePassNew.Text = "Auto"
        ckbtnChangePassNew.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnChangePassNew.UseVisualStyleBackColor = False
        '
        'ckbtnChangePass
        '
        ckbtnChangePass.AutoSize = True
        ckbtnChangePass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnChangePass.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnChangePass.ForeColor = System.Drawing.Color.Black
        ckbtnChangePass.Location = New System.Drawing.Point(559, 119)
        ckbtnChangePass.Name = "ckbtnChangePass"
        ckbtnChangePass.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnChangePass.Size = New System.Drawing.Size(53, 17)
        ckbtnChangePass.TabIndex = 1043
        ckbtnChangePass.Text = "Auto"
        ckbtnChangePass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnChangePass.UseVisualStyleBackColor = False
        '
        'btnChangePassNew
        '
        btnChangePassNew.BackColor = System.Drawing.SystemColors.ButtonFace
        btnChangePassNew.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnChangePassNew.Location = New System.Drawing.Point(693, 232)
        btnChangePassNew.Name = "btnChangePassNew"
        btnChangePassNew.Size = New System.Drawing.Size(217, 51)
        btnChangePassNew.TabIndex = 987
        btnChangePassNew.Text = "تسجيل اول مرة لكل الخطوط"
        btnChangePassNew.UseVisualStyleBackColor = False
        '
        'BDatedel
        '
        BDatedel.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        BDatedel.Location = New System.Drawing.Point(52, 263)
        BDatedel.Name = "BDatedel"
        BDatedel.Size = New System.Drawing.Size(88, 20)
        BDatedel.TabIndex = 986
        '
        'btnDlGifts
        '
        btnDlGifts.BackColor = System.Drawing.SystemColors.ButtonFace
        btnDlGifts.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnDlGifts.Location = New System.Drawing.Point(13, 229)
        btnDlGifts.Name = "btnDlGifts"
        btnDlGifts.Size = New System.Drawing.Size(170, 32)
        btnDlGifts.TabIndex = 985
        btnDlGifts.Text = "حذف الهدايا قبل تاريخ"
        btnDlGifts.UseVisualStyleBackColor = False
        '
        'Label51
        '
        Label51.AutoSize = True
        Label51.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label51.ForeColor = System.Drawing.Color.Black
        Label51.Location = New System.Drawing.Point(394, 22)
        Label51.Name = "Label51"
        Label51.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label51.Size = New System.Drawing.Size(199, 17)
        Label51.TabIndex = 984
        Label51.Text = "تعديل كلمة السر لكل الخطوط"
        '
        'btnChangePass
        '
        btnChangePass.BackColor = System.Drawing.SystemColors.ButtonFace
        btnChangePass.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnChangePass.Location = New System.Drawing.Point(361, 110)
        btnChangePass.Name = "btnChangePass"
        btnChangePass.Size = New System.Drawing.Size(192, 32)
        btnChangePass.TabIndex = 983
        btnChangePass.Text = "تعديل كلمة السر"
        btnChangePass.UseVisualStyleBackColor = False
        '
        'Label50
        '
        Label50.AutoSize = True
        Label50.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label50.ForeColor = System.Drawing.Color.Black
        Label50.Location = New System.Drawing.Point(476, 53)
        Label50.Name = "Label50"
        Label50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label50.Size = New System.Drawing.Size(127, 17)
        Label50.TabIndex = 982
        Label50.Text = "كلمة السر القديمة"
        '
        'txtOldPass
        '
        txtOldPass.BackColor = System.Drawing.Color.White
        txtOldPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtOldPass.ForeColor = System.Drawing.Color.Black
        txtOldPass.Location = New System.Drawing.Point(361, 47)
        txtOldPass.MaxLength = 6
        txtOldPass.Name = "txtOldPass"
        txtOldPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOldPass.Size = New System.Drawing.Size(109, 27)
        txtOldPass.TabIndex = 981
        '
        'Label49
        '
        Label49.AutoSize = True
        Label49.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label49.ForeColor = System.Drawing.Color.Black
        Label49.Location = New System.Drawing.Point(476, 83)
        Label49.Name = "Label49"
        Label49.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label49.Size = New System.Drawing.Size(128, 17)
        Label49.TabIndex = 980
        Label49.Text = "كلمة السر الجديدة"
        '
        'txtNewPass
        '
        txtNewPass.BackColor = System.Drawing.Color.White
        txtNewPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtNewPass.ForeColor = System.Drawing.Color.Black
        txtNewPass.Location = New System.Drawing.Point(361, 77)
        txtNewPass.MaxLength = 6
        txtNewPass.Name = "txtNewPass"
        txtNewPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtNewPass.Size = New System.Drawing.Size(109, 27)
        txtNewPass.TabIndex = 979
        '
        'chkPay
        '
        chkPay.AutoSize = True
        chkPay.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        chkPay.Location = New System.Drawing.Point(662, 28)
        chkPay.Name = "chkPay"
        chkPay.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        chkPay.Size = New System.Drawing.Size(15, 14)
        chkPay.TabIndex = 978
        chkPay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        chkPay.UseVisualStyleBackColor = True
        '
        'btnGetBalNM
        '
        btnGetBalNM.BackColor = System.Drawing.SystemColors.ButtonFace
        btnGetBalNM.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnGetBalNM.Location = New System.Drawing.Point(650, 12)
        btnGetBalNM.Name = "btnGetBalNM"
        btnGetBalNM.Size = New System.Drawing.Size(278, 51)
        btnGetBalNM.TabIndex = 977
        btnGetBalNM.Text = "استعلام عن الرصيد العادى للخط"
        btnGetBalNM.UseVisualStyleBackColor = False
        '
        'btnCopyAll
        '
        btnCopyAll.BackColor = System.Drawing.SystemColors.ButtonFace
        btnCopyAll.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        btnCopyAll.Location = New System.Drawing.Point(162, 165)
        btnCopyAll.Name = "btnCopyAll"
        btnCopyAll.Size = New System.Drawing.Size(87, 27)
        btnCopyAll.TabIndex = 906
        btnCopyAll.Text = "نسخ الكل"
        btnCopyAll.UseVisualStyleBackColor = False
        '
        'txtSpNum6
        '
        txtSpNum6.BackColor = System.Drawing.Color.White
        txtSpNum6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum6.ForeColor = System.Drawing.Color.Black
        txtSpNum6.Location = New System.Drawing.Point(6, 164)
        txtSpNum6.MaxLength = 11
        txtSpNum6.Name = "txtSpNum6"
        txtSpNum6.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum6.Size = New System.Drawing.Size(150, 27)
        txtSpNum6.TabIndex = 905
        '
        'txtSpNum5
        '
        txtSpNum5.BackColor = System.Drawing.Color.White
        txtSpNum5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum5.ForeColor = System.Drawing.Color.Black
        txtSpNum5.Location = New System.Drawing.Point(6, 137)
        txtSpNum5.MaxLength = 11
        txtSpNum5.Name = "txtSpNum5"
        txtSpNum5.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum5.Size = New System.Drawing.Size(150, 27)
        txtSpNum5.TabIndex = 904
        '
        'txtSpNum4
        '
        txtSpNum4.BackColor = System.Drawing.Color.White
        txtSpNum4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum4.ForeColor = System.Drawing.Color.Black
        txtSpNum4.Location = New System.Drawing.Point(6, 110)
        txtSpNum4.MaxLength = 11
        txtSpNum4.Name = "txtSpNum4"
        txtSpNum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum4.Size = New System.Drawing.Size(150, 27)
        txtSpNum4.TabIndex = 903
        '
        'txtSpNum3
        '
        txtSpNum3.BackColor = System.Drawing.Color.White
        txtSpNum3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum3.ForeColor = System.Drawing.Color.Black
        txtSpNum3.Location = New System.Drawing.Point(6, 83)
        txtSpNum3.MaxLength = 11
        txtSpNum3.Name = "txtSpNum3"
        txtSpNum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum3.Size = New System.Drawing.Size(150, 27)
        txtSpNum3.TabIndex = 902
        '
        'txtSpNum2
        '
        txtSpNum2.BackColor = System.Drawing.Color.White
        txtSpNum2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum2.ForeColor = System.Drawing.Color.Black
        txtSpNum2.Location = New System.Drawing.Point(6, 56)
        txtSpNum2.MaxLength = 11
        txtSpNum2.Name = "txtSpNum2"
        txtSpNum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum2.Size = New System.Drawing.Size(150, 27)
        txtSpNum2.TabIndex = 901
        '
        'Label11
        '
        Label11.AutoSize = True
        Label11.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label11.ForeColor = System.Drawing.Color.Black
        Label11.Location = New System.Drawing.Point(40, 8)
        Label11.Name = "Label11"
        Label11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label11.Size = New System.Drawing.Size(84, 17)
        Label11.TabIndex = 900
        Label11.Text = "ارقام سحب"
        '
        'txtSpNum1
        '
        txtSpNum1.BackColor = System.Drawing.Color.White
        txtSpNum1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtSpNum1.ForeColor = System.Drawing.Color.Black
        txtSpNum1.Location = New System.Drawing.Point(6, 29)
        txtSpNum1.MaxLength = 11
        txtSpNum1.Name = "txtSpNum1"
        txtSpNum1.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtSpNum1.Size = New System.Drawing.Size(150, 27)
        txtSpNum1.TabIndex = 899
        '
        'Label2
        '
        Label2.AutoSize = True
        Label2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label2.ForeColor = System.Drawing.Color.Black
        Label2.Location = New System.Drawing.Point(159, 202)
        Label2.Name = "Label2"
        Label2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label2.Size = New System.Drawing.Size(55, 17)
        Label2.TabIndex = 884
        Label2.Text = "الانتظار"
        '
        'txtwait
        '
        txtwait.BackColor = System.Drawing.Color.White
        txtwait.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtwait.ForeColor = System.Drawing.Color.Black
        txtwait.Location = New System.Drawing.Point(47, 196)
        txtwait.Name = "txtwait"
        txtwait.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtwait.Size = New System.Drawing.Size(109, 27)
        txtwait.TabIndex = 883
        '
        'Label1
        '
        Label1.AutoSize = True
        Label1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label1.ForeColor = System.Drawing.Color.Black
        Label1.Location = New System.Drawing.Point(544, 209)
        Label1.Name = "Label1"
        Label1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label1.Size = New System.Drawing.Size(270, 17)
        Label1.TabIndex = 882
        Label1.Text = "كلمة السر لخطوط فودافون كاش العادية"
        '
        'txtPass
        '
        txtPass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        txtPass.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtPass.ForeColor = System.Drawing.Color.Black
        txtPass.Location = New System.Drawing.Point(541, 238)
        txtPass.MaxLength = 6
        txtPass.Name = "txtPass"
        txtPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtPass.Size = New System.Drawing.Size(146, 40)
        txtPass.TabIndex = 881
        txtPass.Text = "606060"
        txtPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddItems
        '
        btnAddItems.BackColor = System.Drawing.SystemColors.ButtonFace
        btnAddItems.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        btnAddItems.ForeColor = System.Drawing.Color.Black
        btnAddItems.Location = New System.Drawing.Point(162, 29)
        btnAddItems.Name = "btnAddItems"
        btnAddItems.Size = New System.Drawing.Size(151, 65)
        btnAddItems.TabIndex = 880
        btnAddItems.Text = "اضافة خطوط لاستقبال الرصيد"
        btnAddItems.UseVisualStyleBackColor = False
        '
        'tabOcash
        '
        tabOcash.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        tabOcash.Controls.Add(txtOCtopupDelayCash)
        tabOcash.Controls.Add(txtOCTransferAll)
        tabOcash.Controls.Add(txtOCchargeNumOne)
        tabOcash.Controls.Add(ckbtnOCTopupOne)
        tabOcash.Controls.Add(btnOCTopupOne)
        tabOcash.Controls.Add(txtOCtopupDelay)
        tabOcash.Controls.Add(ckOCBalWithBack)
        tabOcash.Controls.Add(Label105)
        tabOcash.Controls.Add(txtOCTransferSub)
        tabOcash.Controls.Add(CheckBox1)
        tabOcash.Controls.Add(btnOCTransferSame)
        tabOcash.Controls.Add(txtOCValueSame)
        tabOcash.Controls.Add(Label95)
        tabOcash.Controls.Add(lblOCvTotal)
        tabOcash.Controls.Add(lblOCvsub)
        tabOcash.Controls.Add(lblOCvPlus)
        tabOcash.Controls.Add(lblOCv100)
        tabOcash.Controls.Add(lblOCv90)
        tabOcash.Controls.Add(lblOCv85)
        tabOcash.Controls.Add(lblOCv75)
        tabOcash.Controls.Add(lblOCv65)
        tabOcash.Controls.Add(lblOCv50)
        tabOcash.Controls.Add(lblOCv45)
        tabOcash.Controls.Add(lblOCv35)
        tabOcash.Controls.Add(lblOCv25)
        tabOcash.Controls.Add(ckbtnOCTransferAll)
        tabOcash.Controls.Add(txtLoopSSDOC)
        tabOcash.Controls.Add(txtLoopFSDOC)
        tabOcash.Controls.Add(Label82)
        tabOcash.Controls.Add(lblOCv20)
        tabOcash.Controls.Add(btnOCTransferAll)
        tabOcash.Controls.Add(lblOCv15)
        tabOcash.Controls.Add(lblOCv10)
        tabOcash.Controls.Add(lblOCv5)
        tabOcash.Controls.Add(ckbtnOCTopup)
        tabOcash.Controls.Add(txtOCchargeNum6)
        tabOcash.Controls.Add(txtOCchargeNum5)
        tabOcash.Controls.Add(txtOCchargeNum4)
        tabOcash.Controls.Add(txtOCchargeNum3)
        tabOcash.Controls.Add(txtOCchargeNum2)
        tabOcash.Controls.Add(txtOCTopValue)
        tabOcash.Controls.Add(btnOCTopup)
        tabOcash.Controls.Add(ckbtnOCGetBal)
        tabOcash.Controls.Add(Label74)
        tabOcash.Controls.Add(txtOCchargeNum1)
        tabOcash.Controls.Add(btnOCGetBal)
        tabOcash.Location = New System.Drawing.Point(4, 22)
        tabOcash.Name = "tabOcash"
        tabOcash.Padding = New System.Windows.Forms.Padding(3)
        tabOcash.Size = New System.Drawing.Size(934, 295)
        tabOcash.TabIndex = 20
        tabOcash.Text = "OC Topup Transfer"
        '
        'txtOCtopupDelayCash
        '
        txtOCtopupDelayCash.BackColor = System.Drawing.Color.Blue
        txtOCtopupDelayCash.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtOCtopupDelayCash.ForeColor = System.Drawing.Color.White
        txtOCtopupDelayCash.Location = New System.Drawing.Point(843, 154)
        txtOCtopupDelayCash.Name = "txtOCtopupDelayCash"
        txtOCtopupDelayCash.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCtopupDelayCash.Size = New System.Drawing.Size(64, 24)
        txtOCtopupDelayCash.TabIndex = 1131
        txtOCtopupDelayCash.Text = "1"
        txtOCtopupDelayCash.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCTransferAll
        '
        txtOCTransferAll.BackColor = System.Drawing.Color.White
        txtOCTransferAll.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCTransferAll.ForeColor = System.Drawing.Color.Black
        txtOCTransferAll.Location = New System.Drawing.Point(409, 253)
        txtOCTransferAll.MaxLength = 11
        txtOCTransferAll.Name = "txtOCTransferAll"
        txtOCTransferAll.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCTransferAll.Size = New System.Drawing.Size(222, 36)
        txtOCTransferAll.TabIndex = 1129
        txtOCTransferAll.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCchargeNumOne
        '
        txtOCchargeNumOne.BackColor = System.Drawing.Color.White
        txtOCchargeNumOne.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNumOne.ForeColor = System.Drawing.Color.Black
        txtOCchargeNumOne.Location = New System.Drawing.Point(415, 88)
        txtOCchargeNumOne.MaxLength = 11
        txtOCchargeNumOne.Name = "txtOCchargeNumOne"
        txtOCchargeNumOne.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNumOne.Size = New System.Drawing.Size(222, 36)
        txtOCchargeNumOne.TabIndex = 1128
        txtOCchargeNumOne.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbtnOCTopupOne
        '
        ckbtnOCTopupOne.AutoSize = True
        ckbtnOCTopupOne.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnOCTopupOne.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnOCTopupOne.ForeColor = System.Drawing.Color.Black
        ckbtnOCTopupOne.Location = New System.Drawing.Point(581, 16)
        ckbtnOCTopupOne.Name = "ckbtnOCTopupOne"
        ckbtnOCTopupOne.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnOCTopupOne.Size = New System.Drawing.Size(53, 17)
        ckbtnOCTopupOne.TabIndex = 1127
        ckbtnOCTopupOne.Text = "Auto"
        ckbtnOCTopupOne.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnOCTopupOne.UseVisualStyleBackColor = False
        '
        'btnOCTopupOne
        '
        btnOCTopupOne.BackColor = System.Drawing.SystemColors.ButtonFace
        btnOCTopupOne.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnOCTopupOne.Location = New System.Drawing.Point(499, 13)
        btnOCTopupOne.Name = "btnOCTopupOne"
        btnOCTopupOne.Size = New System.Drawing.Size(138, 69)
        btnOCTopupOne.TabIndex = 1126
        btnOCTopupOne.Text = "TopUp to 1"
        btnOCTopupOne.UseVisualStyleBackColor = False
        '
        'txtOCtopupDelay
        '
        txtOCtopupDelay.BackColor = System.Drawing.Color.Blue
        txtOCtopupDelay.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtOCtopupDelay.ForeColor = System.Drawing.Color.White
        txtOCtopupDelay.Location = New System.Drawing.Point(429, 20)
        txtOCtopupDelay.Name = "txtOCtopupDelay"
        txtOCtopupDelay.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCtopupDelay.Size = New System.Drawing.Size(64, 24)
        txtOCtopupDelay.TabIndex = 1125
        txtOCtopupDelay.Text = "1"
        txtOCtopupDelay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckOCBalWithBack
        '
        ckOCBalWithBack.AutoSize = True
        ckOCBalWithBack.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        ckOCBalWithBack.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        ckOCBalWithBack.Location = New System.Drawing.Point(737, 118)
        ckOCBalWithBack.Name = "ckOCBalWithBack"
        ckOCBalWithBack.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckOCBalWithBack.Size = New System.Drawing.Size(167, 21)
        ckOCBalWithBack.TabIndex = 1124
        ckOCBalWithBack.Text = "شحن الباك مع الرصيد"
        ckOCBalWithBack.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckOCBalWithBack.UseVisualStyleBackColor = False
        '
        'Label105
        '
        Label105.AutoSize = True
        Label105.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label105.ForeColor = System.Drawing.Color.Black
        Label105.Location = New System.Drawing.Point(707, 157)
        Label105.Name = "Label105"
        Label105.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label105.Size = New System.Drawing.Size(119, 17)
        Label105.TabIndex = 1123
        Label105.Text = "باقى رصيد بالخط"
        Label105.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOCTransferSub
        '
        txtOCTransferSub.BackColor = System.Drawing.Color.White
        txtOCTransferSub.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        txtOCTransferSub.ForeColor = System.Drawing.Color.Black
        txtOCTransferSub.Location = New System.Drawing.Point(643, 151)
        txtOCTransferSub.Name = "txtOCTransferSub"
        txtOCTransferSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCTransferSub.Size = New System.Drawing.Size(58, 27)
        txtOCTransferSub.TabIndex = 1122
        txtOCTransferSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'CheckBox1
        '
        CheckBox1.AutoSize = True
        CheckBox1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        CheckBox1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        CheckBox1.ForeColor = System.Drawing.Color.Black
        CheckBox1.Location = New System.Drawing.Point(851, 53)
        CheckBox1.Name = "CheckBox1"
        CheckBox1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        CheckBox1.Size = New System.Drawing.Size(53, 17)
        CheckBox1.TabIndex = 1121
        CheckBox1.Text = "Auto"
        CheckBox1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        CheckBox1.UseVisualStyleBackColor = False
        '
        'btnOCTransferSame
        '
        btnOCTransferSame.BackColor = System.Drawing.SystemColors.ButtonFace
        btnOCTransferSame.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnOCTransferSame.Location = New System.Drawing.Point(643, 46)
        btnOCTransferSame.Name = "btnOCTransferSame"
        btnOCTransferSame.Size = New System.Drawing.Size(267, 59)
        btnOCTransferSame.TabIndex = 1120
        btnOCTransferSame.Text = "تحويل مبلغ من الكل"
        btnOCTransferSame.UseVisualStyleBackColor = False
        '
        'txtOCValueSame
        '
        txtOCValueSame.BackColor = System.Drawing.Color.White
        txtOCValueSame.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCValueSame.ForeColor = System.Drawing.Color.Black
        txtOCValueSame.Location = New System.Drawing.Point(719, 8)
        txtOCValueSame.Name = "txtOCValueSame"
        txtOCValueSame.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCValueSame.Size = New System.Drawing.Size(99, 36)
        txtOCValueSame.TabIndex = 1118
        txtOCValueSame.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label95
        '
        Label95.AutoSize = True
        Label95.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label95.ForeColor = System.Drawing.Color.Black
        Label95.Location = New System.Drawing.Point(825, 18)
        Label95.Name = "Label95"
        Label95.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label95.Size = New System.Drawing.Size(88, 17)
        Label95.TabIndex = 1119
        Label95.Text = "مبلغ التحويل"
        '
        'lblOCvTotal
        '
        lblOCvTotal.BackColor = System.Drawing.Color.White
        lblOCvTotal.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCvTotal.ForeColor = System.Drawing.Color.Black
        lblOCvTotal.Location = New System.Drawing.Point(224, 249)
        lblOCvTotal.Name = "lblOCvTotal"
        lblOCvTotal.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCvTotal.Size = New System.Drawing.Size(179, 35)
        lblOCvTotal.TabIndex = 1117
        lblOCvTotal.Text = "Total Bal"
        lblOCvTotal.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCvsub
        '
        lblOCvsub.BackColor = System.Drawing.Color.White
        lblOCvsub.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCvsub.ForeColor = System.Drawing.Color.Black
        lblOCvsub.Location = New System.Drawing.Point(293, 221)
        lblOCvsub.Name = "lblOCvsub"
        lblOCvsub.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCvsub.Size = New System.Drawing.Size(51, 24)
        lblOCvsub.TabIndex = 1116
        lblOCvsub.Text = "-5"
        lblOCvsub.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCvPlus
        '
        lblOCvPlus.BackColor = System.Drawing.Color.White
        lblOCvPlus.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCvPlus.ForeColor = System.Drawing.Color.Black
        lblOCvPlus.Location = New System.Drawing.Point(351, 221)
        lblOCvPlus.Name = "lblOCvPlus"
        lblOCvPlus.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCvPlus.Size = New System.Drawing.Size(51, 24)
        lblOCvPlus.TabIndex = 1115
        lblOCvPlus.Text = "+5"
        lblOCvPlus.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv100
        '
        lblOCv100.BackColor = System.Drawing.Color.White
        lblOCv100.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv100.ForeColor = System.Drawing.Color.Black
        lblOCv100.Location = New System.Drawing.Point(226, 221)
        lblOCv100.Name = "lblOCv100"
        lblOCv100.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv100.Size = New System.Drawing.Size(61, 24)
        lblOCv100.TabIndex = 1114
        lblOCv100.Text = "100"
        lblOCv100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv90
        '
        lblOCv90.BackColor = System.Drawing.Color.White
        lblOCv90.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv90.ForeColor = System.Drawing.Color.Black
        lblOCv90.Location = New System.Drawing.Point(226, 190)
        lblOCv90.Name = "lblOCv90"
        lblOCv90.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv90.Size = New System.Drawing.Size(40, 24)
        lblOCv90.TabIndex = 1113
        lblOCv90.Text = "90"
        lblOCv90.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv85
        '
        lblOCv85.BackColor = System.Drawing.Color.White
        lblOCv85.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv85.ForeColor = System.Drawing.Color.Black
        lblOCv85.Location = New System.Drawing.Point(270, 190)
        lblOCv85.Name = "lblOCv85"
        lblOCv85.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv85.Size = New System.Drawing.Size(40, 24)
        lblOCv85.TabIndex = 1112
        lblOCv85.Text = "85"
        lblOCv85.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv75
        '
        lblOCv75.BackColor = System.Drawing.Color.White
        lblOCv75.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv75.ForeColor = System.Drawing.Color.Black
        lblOCv75.Location = New System.Drawing.Point(316, 190)
        lblOCv75.Name = "lblOCv75"
        lblOCv75.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv75.Size = New System.Drawing.Size(40, 24)
        lblOCv75.TabIndex = 1111
        lblOCv75.Text = "75"
        lblOCv75.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv65
        '
        lblOCv65.BackColor = System.Drawing.Color.White
        lblOCv65.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv65.ForeColor = System.Drawing.Color.Black
        lblOCv65.Location = New System.Drawing.Point(362, 190)
        lblOCv65.Name = "lblOCv65"
        lblOCv65.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv65.Size = New System.Drawing.Size(40, 24)
        lblOCv65.TabIndex = 1110
        lblOCv65.Text = "65"
        lblOCv65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv50
        '
        lblOCv50.BackColor = System.Drawing.Color.White
        lblOCv50.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv50.ForeColor = System.Drawing.Color.Black
        lblOCv50.Location = New System.Drawing.Point(224, 159)
        lblOCv50.Name = "lblOCv50"
        lblOCv50.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv50.Size = New System.Drawing.Size(40, 24)
        lblOCv50.TabIndex = 1109
        lblOCv50.Text = "50"
        lblOCv50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv45
        '
        lblOCv45.BackColor = System.Drawing.Color.White
        lblOCv45.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv45.ForeColor = System.Drawing.Color.Black
        lblOCv45.Location = New System.Drawing.Point(270, 159)
        lblOCv45.Name = "lblOCv45"
        lblOCv45.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv45.Size = New System.Drawing.Size(40, 24)
        lblOCv45.TabIndex = 1108
        lblOCv45.Text = "45"
        lblOCv45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv35
        '
        lblOCv35.BackColor = System.Drawing.Color.White
        lblOCv35.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv35.ForeColor = System.Drawing.Color.Black
        lblOCv35.Location = New System.Drawing.Point(316, 159)
        lblOCv35.Name = "lblOCv35"
        lblOCv35.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv35.Size = New System.Drawing.Size(40, 24)
        lblOCv35.TabIndex = 1107
        lblOCv35.Text = "35"
        lblOCv35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv25
        '
        lblOCv25.BackColor = System.Drawing.Color.White
        lblOCv25.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv25.ForeColor = System.Drawing.Color.Black
        lblOCv25.Location = New System.Drawing.Point(362, 159)
        lblOCv25.Name = "lblOCv25"
        lblOCv25.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv25.Size = New System.Drawing.Size(40, 24)
        lblOCv25.TabIndex = 1106
        lblOCv25.Text = "25"
        lblOCv25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbtnOCTransferAll
        '
        ckbtnOCTransferAll.AutoSize = True
        ckbtnOCTransferAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnOCTransferAll.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnOCTransferAll.ForeColor = System.Drawing.Color.Black
        ckbtnOCTransferAll.Location = New System.Drawing.Point(578, 194)
        ckbtnOCTransferAll.Name = "ckbtnOCTransferAll"
        ckbtnOCTransferAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnOCTransferAll.Size = New System.Drawing.Size(53, 17)
        ckbtnOCTransferAll.TabIndex = 1105
        ckbtnOCTransferAll.Text = "Auto"
        ckbtnOCTransferAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnOCTransferAll.UseVisualStyleBackColor = False
        '
        'txtLoopSSDOC
        '
        txtLoopSSDOC.BackColor = System.Drawing.Color.Black
        txtLoopSSDOC.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtLoopSSDOC.ForeColor = System.Drawing.Color.Lime
        txtLoopSSDOC.Location = New System.Drawing.Point(364, 48)
        txtLoopSSDOC.Name = "txtLoopSSDOC"
        txtLoopSSDOC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoopSSDOC.Size = New System.Drawing.Size(44, 24)
        txtLoopSSDOC.TabIndex = 1098
        txtLoopSSDOC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSDOC
        '
        txtLoopFSDOC.BackColor = System.Drawing.Color.Black
        txtLoopFSDOC.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        txtLoopFSDOC.ForeColor = System.Drawing.Color.Lime
        txtLoopFSDOC.Location = New System.Drawing.Point(365, 20)
        txtLoopFSDOC.Name = "txtLoopFSDOC"
        txtLoopFSDOC.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtLoopFSDOC.Size = New System.Drawing.Size(43, 24)
        txtLoopFSDOC.TabIndex = 1097
        txtLoopFSDOC.Text = "1"
        txtLoopFSDOC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label82
        '
        Label82.AutoSize = True
        Label82.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label82.ForeColor = System.Drawing.Color.Black
        Label82.Location = New System.Drawing.Point(352, 92)
        Label82.Name = "Label82"
        Label82.RightToLeft = System.Windows.Forms.RightToLeft.No
        Label82.Size = New System.Drawing.Size(45, 17)
        Label82.TabIndex = 1087
        Label82.Text = "المبلغ"
        '
        'lblOCv20
        '
        lblOCv20.BackColor = System.Drawing.Color.White
        lblOCv20.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv20.ForeColor = System.Drawing.Color.Black
        lblOCv20.Location = New System.Drawing.Point(224, 127)
        lblOCv20.Name = "lblOCv20"
        lblOCv20.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv20.Size = New System.Drawing.Size(40, 24)
        lblOCv20.TabIndex = 1075
        lblOCv20.Text = "20"
        lblOCv20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnOCTransferAll
        '
        btnOCTransferAll.BackColor = System.Drawing.SystemColors.ButtonFace
        btnOCTransferAll.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnOCTransferAll.Location = New System.Drawing.Point(410, 192)
        btnOCTransferAll.Name = "btnOCTransferAll"
        btnOCTransferAll.Size = New System.Drawing.Size(221, 55)
        btnOCTransferAll.TabIndex = 1104
        btnOCTransferAll.Text = "تحويل كل الكاش على الرقم"
        btnOCTransferAll.UseVisualStyleBackColor = False
        '
        'lblOCv15
        '
        lblOCv15.BackColor = System.Drawing.Color.White
        lblOCv15.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv15.ForeColor = System.Drawing.Color.Black
        lblOCv15.Location = New System.Drawing.Point(270, 127)
        lblOCv15.Name = "lblOCv15"
        lblOCv15.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv15.Size = New System.Drawing.Size(40, 24)
        lblOCv15.TabIndex = 1074
        lblOCv15.Text = "15"
        lblOCv15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv10
        '
        lblOCv10.BackColor = System.Drawing.Color.White
        lblOCv10.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv10.ForeColor = System.Drawing.Color.Black
        lblOCv10.Location = New System.Drawing.Point(316, 127)
        lblOCv10.Name = "lblOCv10"
        lblOCv10.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv10.Size = New System.Drawing.Size(40, 24)
        lblOCv10.TabIndex = 1073
        lblOCv10.Text = "10"
        lblOCv10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblOCv5
        '
        lblOCv5.BackColor = System.Drawing.Color.White
        lblOCv5.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        lblOCv5.ForeColor = System.Drawing.Color.Black
        lblOCv5.Location = New System.Drawing.Point(362, 127)
        lblOCv5.Name = "lblOCv5"
        lblOCv5.RightToLeft = System.Windows.Forms.RightToLeft.No
        lblOCv5.Size = New System.Drawing.Size(40, 24)
        lblOCv5.TabIndex = 1072
        lblOCv5.Text = "5"
        lblOCv5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckbtnOCTopup
        '
        ckbtnOCTopup.AutoSize = True
        ckbtnOCTopup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnOCTopup.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnOCTopup.ForeColor = System.Drawing.Color.Black
        ckbtnOCTopup.Location = New System.Drawing.Point(302, 13)
        ckbtnOCTopup.Name = "ckbtnOCTopup"
        ckbtnOCTopup.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnOCTopup.Size = New System.Drawing.Size(53, 17)
        ckbtnOCTopup.TabIndex = 1071
        ckbtnOCTopup.Text = "Auto"
        ckbtnOCTopup.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnOCTopup.UseVisualStyleBackColor = False
        '
        'txtOCchargeNum6
        '
        txtOCchargeNum6.BackColor = System.Drawing.Color.White
        txtOCchargeNum6.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNum6.ForeColor = System.Drawing.Color.Black
        txtOCchargeNum6.Location = New System.Drawing.Point(15, 210)
        txtOCchargeNum6.MaxLength = 11
        txtOCchargeNum6.Name = "txtOCchargeNum6"
        txtOCchargeNum6.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNum6.Size = New System.Drawing.Size(187, 36)
        txtOCchargeNum6.TabIndex = 1067
        txtOCchargeNum6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCchargeNum5
        '
        txtOCchargeNum5.BackColor = System.Drawing.Color.White
        txtOCchargeNum5.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNum5.ForeColor = System.Drawing.Color.Black
        txtOCchargeNum5.Location = New System.Drawing.Point(15, 173)
        txtOCchargeNum5.MaxLength = 11
        txtOCchargeNum5.Name = "txtOCchargeNum5"
        txtOCchargeNum5.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNum5.Size = New System.Drawing.Size(187, 36)
        txtOCchargeNum5.TabIndex = 1066
        txtOCchargeNum5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCchargeNum4
        '
        txtOCchargeNum4.BackColor = System.Drawing.Color.White
        txtOCchargeNum4.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNum4.ForeColor = System.Drawing.Color.Black
        txtOCchargeNum4.Location = New System.Drawing.Point(15, 137)
        txtOCchargeNum4.MaxLength = 11
        txtOCchargeNum4.Name = "txtOCchargeNum4"
        txtOCchargeNum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNum4.Size = New System.Drawing.Size(187, 36)
        txtOCchargeNum4.TabIndex = 1065
        txtOCchargeNum4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCchargeNum3
        '
        txtOCchargeNum3.BackColor = System.Drawing.Color.White
        txtOCchargeNum3.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNum3.ForeColor = System.Drawing.Color.Black
        txtOCchargeNum3.Location = New System.Drawing.Point(15, 101)
        txtOCchargeNum3.MaxLength = 11
        txtOCchargeNum3.Name = "txtOCchargeNum3"
        txtOCchargeNum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNum3.Size = New System.Drawing.Size(187, 36)
        txtOCchargeNum3.TabIndex = 1064
        txtOCchargeNum3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCchargeNum2
        '
        txtOCchargeNum2.BackColor = System.Drawing.Color.White
        txtOCchargeNum2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        txtOCchargeNum2.ForeColor = System.Drawing.Color.Black
        txtOCchargeNum2.Location = New System.Drawing.Point(14, 65)
        txtOCchargeNum2.MaxLength = 11
        txtOCchargeNum2.Name = "txtOCchargeNum2"
        txtOCchargeNum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCchargeNum2.Size = New System.Drawing.Size(187, 36)
        txtOCchargeNum2.TabIndex = 1063
        txtOCchargeNum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCTopValue
        '
        txtOCTopValue.BackColor = System.Drawing.Color.White
        txtOCTopValue.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        txtOCTopValue.ForeColor = System.Drawing.Color.Black
        txtOCTopValue.Location = New System.Drawing.Point(222, 81)
        txtOCTopValue.Name = "txtOCTopValue"
        txtOCTopValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        txtOCTopValue.Size = New System.Drawing.Size(122, 40)
        txtOCTopValue.TabIndex = 1060
        txtOCTopValue.Text = "0"
        txtOCTopValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOCTopup
        '
        btnOCTopup.BackColor = System.Drawing.SystemColors.ButtonFace
        btnOCTopup.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        btnOCTopup.Location = New System.Drawing.Point(220, 10)
        btnOCTopup.Name = "btnOCTopup"
        btnOCTopup.Size = New System.Drawing.Size(138, 69)
        btnOCTopup.TabIndex = 1058
        btnOCTopup.Text = "TopUp To 6"
        btnOCTopup.UseVisualStyleBackColor = False
        '
        'ckbtnOCGetBal
        '
        ckbtnOCGetBal.AutoSize = True
        ckbtnOCGetBal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        ckbtnOCGetBal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        ckbtnOCGetBal.ForeColor = System.Drawing.Color.Black
        ckbtnOCGetBal.Location = New System.Drawing.Point(859, 239)
        ckbtnOCGetBal.Name = "ckbtnOCGetBal"
        ckbtnOCGetBal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        ckbtnOCGetBal.Size = New System.Drawing.Size(53, 17)
        ckbtnOCGetBal.TabIndex = 1088
        ckbtnOCGetBal.Text = "Auto"
        ckbtnOCGetBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        ckbtnOCGetBal.UseVisualStyleBackColor = False
        '
        'Label74
        '
        Label74.AutoSize = True
        Label74.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Label74.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Label74.ForeColor = System.Drawing.Color.Black
        Label74.Location = New System.Drawing.Point(11, 9)
        Label74.Name = "Label74"
    End Sub


End Class
