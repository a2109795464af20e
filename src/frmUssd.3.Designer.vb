Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart3()
        Me.btnReplyBy0.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy0.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy0.Location = New System.Drawing.Point(445, 9)
        Me.btnReplyBy0.Name = "btnReplyBy0"
        Me.btnReplyBy0.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy0.TabIndex = 949
        Me.btnReplyBy0.Text = "Reply"
        Me.btnReplyBy0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy0.UseVisualStyleBackColor = False
        Me.MainTC.Controls.Add(Me.VodaCashPAnel)
        Me.MainTC.Controls.Add(Me.tabvc2)
        Me.MainTC.Controls.Add(Me.tab365_2)
        Me.MainTC.Controls.Add(Me.TabPage4)
        Me.MainTC.Controls.Add(Me.tabOcash)
        Me.MainTC.Controls.Add(Me.tabOCCon)
        Me.MainTC.Controls.Add(Me.tabOCMaster)
        Me.MainTC.Controls.Add(Me.tabOCGifts)
        Me.MainTC.Controls.Add(Me.tabOCSetup)
        Me.MainTC.Controls.Add(Me.tabOrngInv)
        Me.MainTC.Controls.Add(Me.TabPage1)
        Me.MainTC.Controls.Add(Me.TabPage7)
        Me.MainTC.Controls.Add(Me.tabPrint)
        Me.MainTC.Controls.Add(Me.TabPage3)
        Me.MainTC.Controls.Add(Me.TabPage5)
        Me.MainTC.Controls.Add(Me.TabPage14)
        Me.MainTC.Controls.Add(Me.TabPage12)
        Me.MainTC.Controls.Add(Me.TabPage13)
        Me.MainTC.Controls.Add(Me.TabPage6)
        Me.MainTC.Controls.Add(Me.tabTayer)
        Me.MainTC.Controls.Add(Me.tabEzoo)
        Me.MainTC.Controls.Add(Me.tab365)
        Me.MainTC.Controls.Add(Me.tabpoints)
        Me.MainTC.Controls.Add(Me.tabON)
        Me.MainTC.Controls.Add(Me.TabPage2)
        Me.MainTC.Controls.Add(Me.TabPage8)
        Me.MainTC.Controls.Add(Me.TabPage9)
        Me.MainTC.Controls.Add(Me.TabPage10)
        Me.MainTC.Location = New System.Drawing.Point(6, 393)
        Me.MainTC.Name = "MainTC"
        Me.MainTC.SelectedIndex = 0
        Me.MainTC.Size = New System.Drawing.Size(942, 321)
        Me.MainTC.TabIndex = 951
        '
        'VodaCashPAnel
        '
        Me.VodaCashPAnel.BackColor = System.Drawing.Color.Red
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransToNm)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransFromNm)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransGiftAutoSpValAll0)
        Me.VodaCashPAnel.Controls.Add(Me.btnRun02NmDwl)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransGiftAuto)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransGiftAutoSpValAll)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransFromNm)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransToNm)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnRun02Nm)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransGiftAutoSpValAll)
        Me.VodaCashPAnel.Controls.Add(Me.chkAutoTransferCash)
        Me.VodaCashPAnel.Controls.Add(Me.lbl100)
        Me.VodaCashPAnel.Controls.Add(Me.lbl35)
        Me.VodaCashPAnel.Controls.Add(Me.lbl50)
        Me.VodaCashPAnel.Controls.Add(Me.chkAutoTransferNrm)
        Me.VodaCashPAnel.Controls.Add(Me.chAutoGooo2)
        Me.VodaCashPAnel.Controls.Add(Me.lbl45)
        Me.VodaCashPAnel.Controls.Add(Me.lbl40)
        Me.VodaCashPAnel.Controls.Add(Me.chAutoGooo)
        Me.VodaCashPAnel.Controls.Add(Me.ckbtnTransGiftAutoSpVal)
        Me.VodaCashPAnel.Controls.Add(Me.btnAutoVC_SeresWtop)
        Me.VodaCashPAnel.Controls.Add(Me.ckTransP)
        Me.VodaCashPAnel.Controls.Add(Me.txtTransP)
        Me.VodaCashPAnel.Controls.Add(Me.lbl30)
        Me.VodaCashPAnel.Controls.Add(Me.lbl25)
        Me.VodaCashPAnel.Controls.Add(Me.lbl20)
        Me.VodaCashPAnel.Controls.Add(Me.lbl15)
        Me.VodaCashPAnel.Controls.Add(Me.lbl10)
        Me.VodaCashPAnel.Controls.Add(Me.lbl05)
        Me.VodaCashPAnel.Controls.Add(Me.chkTransGift)
        Me.VodaCashPAnel.Controls.Add(Me.chkGetgift)
        Me.VodaCashPAnel.Controls.Add(Me.btnExchangeNN)
        Me.VodaCashPAnel.Controls.Add(Me.chbeep)
        Me.VodaCashPAnel.Controls.Add(Me.chkInDB)
        Me.VodaCashPAnel.Controls.Add(Me.btnAutoVC_Hez)
        Me.VodaCashPAnel.Controls.Add(Me.chkRefref)
        Me.VodaCashPAnel.Controls.Add(Me.cknull)
        Me.VodaCashPAnel.Controls.Add(Me.btnAutoVC_Seres)
        Me.VodaCashPAnel.Controls.Add(Me.txtVCForceMony)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransToNextMain)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransGiftAutoSpVal)
        Me.VodaCashPAnel.Controls.Add(Me.Label37)
        Me.VodaCashPAnel.Controls.Add(Me.Label24)
        Me.VodaCashPAnel.Controls.Add(Me.btnAutoVCnorm)
        Me.VodaCashPAnel.Controls.Add(Me.Label14)
        Me.VodaCashPAnel.Controls.Add(Me.txtTransNum2)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransGiftAuto)
        Me.VodaCashPAnel.Controls.Add(Me.txtCashNextMaster)
        Me.VodaCashPAnel.Controls.Add(Me.btnRun02Nm)
        Me.VodaCashPAnel.Controls.Add(Me.lblMain)
        Me.VodaCashPAnel.Controls.Add(Me.Label21)
        Me.VodaCashPAnel.Controls.Add(Me.txtMonyMn)
        Me.VodaCashPAnel.Controls.Add(Me.btnGetBal2)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransAllMn)
        Me.VodaCashPAnel.Controls.Add(Me.btnTransGiftAutoNorm)
        Me.VodaCashPAnel.ForeColor = System.Drawing.Color.Black
        Me.VodaCashPAnel.Location = New System.Drawing.Point(4, 22)
        Me.VodaCashPAnel.Name = "VodaCashPAnel"
        Me.VodaCashPAnel.Padding = New System.Windows.Forms.Padding(3)
        Me.VodaCashPAnel.Size = New System.Drawing.Size(934, 295)
        Me.VodaCashPAnel.TabIndex = 6
        Me.VodaCashPAnel.Text = "VfC Series"
        '
        'ckbtnTransToNm
        '
        Me.ckbtnTransToNm.AutoSize = True
        Me.ckbtnTransToNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTransToNm.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransToNm.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransToNm.Location = New System.Drawing.Point(884, 209)
        Me.ckbtnTransToNm.Name = "ckbtnTransToNm"
        Me.ckbtnTransToNm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransToNm.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnTransToNm.TabIndex = 1076
        Me.ckbtnTransToNm.Text = "Au"
        Me.ckbtnTransToNm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransToNm.UseVisualStyleBackColor = False
        '
        'ckbtnTransFromNm
        '
        Me.ckbtnTransFromNm.AutoSize = True
        Me.ckbtnTransFromNm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTransFromNm.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransFromNm.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransFromNm.Location = New System.Drawing.Point(887, 250)
        Me.ckbtnTransFromNm.Name = "ckbtnTransFromNm"
        Me.ckbtnTransFromNm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransFromNm.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnTransFromNm.TabIndex = 1075
        Me.ckbtnTransFromNm.Text = "Au"
        Me.ckbtnTransFromNm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransFromNm.UseVisualStyleBackColor = False
        '
        'ckbtnTransGiftAutoSpValAll0
        '
        Me.ckbtnTransGiftAutoSpValAll0.AutoSize = True
        Me.ckbtnTransGiftAutoSpValAll0.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.ckbtnTransGiftAutoSpValAll0.Font = New System.Drawing.Font("Microsoft Sans Serif", 10.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransGiftAutoSpValAll0.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransGiftAutoSpValAll0.Location = New System.Drawing.Point(7, 268)
        Me.ckbtnTransGiftAutoSpValAll0.Name = "ckbtnTransGiftAutoSpValAll0"
        Me.ckbtnTransGiftAutoSpValAll0.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransGiftAutoSpValAll0.Size = New System.Drawing.Size(46, 21)
        Me.ckbtnTransGiftAutoSpValAll0.TabIndex = 1074
        Me.ckbtnTransGiftAutoSpValAll0.Text = "Au"
        Me.ckbtnTransGiftAutoSpValAll0.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransGiftAutoSpValAll0.UseVisualStyleBackColor = False
        '
        'btnRun02NmDwl
        '
        Me.btnRun02NmDwl.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRun02NmDwl.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnRun02NmDwl.Location = New System.Drawing.Point(234, 73)
        Me.btnRun02NmDwl.Name = "btnRun02NmDwl"
        Me.btnRun02NmDwl.Size = New System.Drawing.Size(190, 39)
        Me.btnRun02NmDwl.TabIndex = 1073
        Me.btnRun02NmDwl.Text = "الهدايا"
        Me.btnRun02NmDwl.UseVisualStyleBackColor = False
        '
        'ckbtnTransGiftAuto
        '
        Me.ckbtnTransGiftAuto.AutoSize = True
        Me.ckbtnTransGiftAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTransGiftAuto.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransGiftAuto.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransGiftAuto.Location = New System.Drawing.Point(381, 179)
        Me.ckbtnTransGiftAuto.Name = "ckbtnTransGiftAuto"
        Me.ckbtnTransGiftAuto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransGiftAuto.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnTransGiftAuto.TabIndex = 1050
        Me.ckbtnTransGiftAuto.Text = "Au"
        Me.ckbtnTransGiftAuto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransGiftAuto.UseVisualStyleBackColor = False
        '
        'ckbtnTransGiftAutoSpValAll
        '
        Me.ckbtnTransGiftAutoSpValAll.AutoSize = True
        Me.ckbtnTransGiftAutoSpValAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTransGiftAutoSpValAll.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransGiftAutoSpValAll.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransGiftAutoSpValAll.Location = New System.Drawing.Point(179, 245)
        Me.ckbtnTransGiftAutoSpValAll.Name = "ckbtnTransGiftAutoSpValAll"
        Me.ckbtnTransGiftAutoSpValAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransGiftAutoSpValAll.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnTransGiftAutoSpValAll.TabIndex = 1072
        Me.ckbtnTransGiftAutoSpValAll.Text = "Au"
        Me.ckbtnTransGiftAutoSpValAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransGiftAutoSpValAll.UseVisualStyleBackColor = False
        '
        'btnTransFromNm
        '
        Me.btnTransFromNm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransFromNm.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransFromNm.Location = New System.Drawing.Point(722, 250)
        Me.btnTransFromNm.Name = "btnTransFromNm"
        Me.btnTransFromNm.Size = New System.Drawing.Size(204, 39)
        Me.btnTransFromNm.TabIndex = 983
        Me.btnTransFromNm.Text = "تحويل من الكل الى"
        Me.btnTransFromNm.UseVisualStyleBackColor = False
        '
        'btnTransToNm
        '
        Me.btnTransToNm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransToNm.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransToNm.Location = New System.Drawing.Point(722, 205)
        Me.btnTransToNm.Name = "btnTransToNm"
        Me.btnTransToNm.Size = New System.Drawing.Size(203, 39)
        Me.btnTransToNm.TabIndex = 982
        Me.btnTransToNm.Text = "تحويل من الاساسى"
        Me.btnTransToNm.UseVisualStyleBackColor = False
        '
        'ckbtnRun02Nm
        '
        Me.ckbtnRun02Nm.AutoSize = True
        Me.ckbtnRun02Nm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnRun02Nm.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnRun02Nm.ForeColor = System.Drawing.Color.Black
        Me.ckbtnRun02Nm.Location = New System.Drawing.Point(381, 120)
        Me.ckbtnRun02Nm.Name = "ckbtnRun02Nm"
        Me.ckbtnRun02Nm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnRun02Nm.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnRun02Nm.TabIndex = 1049
        Me.ckbtnRun02Nm.Text = "Au"
        Me.ckbtnRun02Nm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnRun02Nm.UseVisualStyleBackColor = False
        '
        'btnTransGiftAutoSpValAll
        '
        Me.btnTransGiftAutoSpValAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransGiftAutoSpValAll.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransGiftAutoSpValAll.Location = New System.Drawing.Point(7, 236)
        Me.btnTransGiftAutoSpValAll.Name = "btnTransGiftAutoSpValAll"
        Me.btnTransGiftAutoSpValAll.Size = New System.Drawing.Size(215, 53)
        Me.btnTransGiftAutoSpValAll.TabIndex = 1071
        Me.btnTransGiftAutoSpValAll.Text = "TopUp All Cash Back"
        Me.btnTransGiftAutoSpValAll.UseVisualStyleBackColor = False
        '
        'chkAutoTransferCash
        '
        Me.chkAutoTransferCash.AutoSize = True
        Me.chkAutoTransferCash.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAutoTransferCash.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAutoTransferCash.ForeColor = System.Drawing.Color.Black
        Me.chkAutoTransferCash.Location = New System.Drawing.Point(884, 16)
        Me.chkAutoTransferCash.Name = "chkAutoTransferCash"
        Me.chkAutoTransferCash.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAutoTransferCash.Size = New System.Drawing.Size(41, 17)
        Me.chkAutoTransferCash.TabIndex = 1050
        Me.chkAutoTransferCash.Text = "Au"
        Me.chkAutoTransferCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoTransferCash.UseVisualStyleBackColor = False
        '
        'lbl100
        '
        Me.lbl100.BackColor = System.Drawing.Color.White
        Me.lbl100.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl100.ForeColor = System.Drawing.Color.Black
        Me.lbl100.Location = New System.Drawing.Point(8, 193)
        Me.lbl100.Name = "lbl100"
        Me.lbl100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl100.Size = New System.Drawing.Size(104, 37)
        Me.lbl100.TabIndex = 1070
        Me.lbl100.Text = "100"
        Me.lbl100.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl35
        '
        Me.lbl35.BackColor = System.Drawing.Color.White
        Me.lbl35.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl35.ForeColor = System.Drawing.Color.Black
        Me.lbl35.Location = New System.Drawing.Point(118, 151)
        Me.lbl35.Name = "lbl35"
        Me.lbl35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl35.Size = New System.Drawing.Size(49, 37)
        Me.lbl35.TabIndex = 1069
        Me.lbl35.Text = "35"
        Me.lbl35.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl50
        '
        Me.lbl50.BackColor = System.Drawing.Color.White
        Me.lbl50.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl50.ForeColor = System.Drawing.Color.Black
        Me.lbl50.Location = New System.Drawing.Point(118, 193)
        Me.lbl50.Name = "lbl50"
        Me.lbl50.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl50.Size = New System.Drawing.Size(49, 37)
        Me.lbl50.TabIndex = 1068
        Me.lbl50.Text = "50"
        Me.lbl50.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkAutoTransferNrm
        '
        Me.chkAutoTransferNrm.AutoSize = True
        Me.chkAutoTransferNrm.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAutoTransferNrm.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAutoTransferNrm.ForeColor = System.Drawing.Color.Black
        Me.chkAutoTransferNrm.Location = New System.Drawing.Point(885, 72)
        Me.chkAutoTransferNrm.Name = "chkAutoTransferNrm"
        Me.chkAutoTransferNrm.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAutoTransferNrm.Size = New System.Drawing.Size(41, 17)
        Me.chkAutoTransferNrm.TabIndex = 1051
        Me.chkAutoTransferNrm.Text = "Au"
        Me.chkAutoTransferNrm.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoTransferNrm.UseVisualStyleBackColor = False
        '
        'chAutoGooo2
        '
        Me.chAutoGooo2.AutoSize = True
        Me.chAutoGooo2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chAutoGooo2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chAutoGooo2.ForeColor = System.Drawing.Color.Black
        Me.chAutoGooo2.Location = New System.Drawing.Point(619, 245)
        Me.chAutoGooo2.Name = "chAutoGooo2"
        Me.chAutoGooo2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chAutoGooo2.Size = New System.Drawing.Size(42, 17)
        Me.chAutoGooo2.TabIndex = 1009
        Me.chAutoGooo2.Text = "AU"
        Me.chAutoGooo2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chAutoGooo2.UseVisualStyleBackColor = False
        '
        'lbl45
        '
        Me.lbl45.BackColor = System.Drawing.Color.White
        Me.lbl45.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl45.ForeColor = System.Drawing.Color.Black
        Me.lbl45.Location = New System.Drawing.Point(175, 193)
        Me.lbl45.Name = "lbl45"
        Me.lbl45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl45.Size = New System.Drawing.Size(49, 37)
        Me.lbl45.TabIndex = 1067
        Me.lbl45.Text = "45"
        Me.lbl45.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl40
        '
        Me.lbl40.BackColor = System.Drawing.Color.White
        Me.lbl40.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl40.ForeColor = System.Drawing.Color.Black
        Me.lbl40.Location = New System.Drawing.Point(175, 151)
        Me.lbl40.Name = "lbl40"
        Me.lbl40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl40.Size = New System.Drawing.Size(49, 37)
        Me.lbl40.TabIndex = 1066
        Me.lbl40.Text = "40"
        Me.lbl40.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chAutoGooo
        '
        Me.chAutoGooo.AutoSize = True
        Me.chAutoGooo.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chAutoGooo.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chAutoGooo.ForeColor = System.Drawing.Color.Black
        Me.chAutoGooo.Location = New System.Drawing.Point(378, 15)
        Me.chAutoGooo.Name = "chAutoGooo"
        Me.chAutoGooo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chAutoGooo.Size = New System.Drawing.Size(42, 17)
        Me.chAutoGooo.TabIndex = 1008
        Me.chAutoGooo.Text = "AU"
        Me.chAutoGooo.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chAutoGooo.UseVisualStyleBackColor = False
        '
        'ckbtnTransGiftAutoSpVal
        '
        Me.ckbtnTransGiftAutoSpVal.AutoSize = True
        Me.ckbtnTransGiftAutoSpVal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTransGiftAutoSpVal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTransGiftAutoSpVal.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTransGiftAutoSpVal.Location = New System.Drawing.Point(183, 56)
        Me.ckbtnTransGiftAutoSpVal.Name = "ckbtnTransGiftAutoSpVal"
        Me.ckbtnTransGiftAutoSpVal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTransGiftAutoSpVal.Size = New System.Drawing.Size(41, 17)
        Me.ckbtnTransGiftAutoSpVal.TabIndex = 1064
        Me.ckbtnTransGiftAutoSpVal.Text = "Au"
        Me.ckbtnTransGiftAutoSpVal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTransGiftAutoSpVal.UseVisualStyleBackColor = False
        '
        'btnAutoVC_SeresWtop
        '
        Me.btnAutoVC_SeresWtop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVC_SeresWtop.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoVC_SeresWtop.Location = New System.Drawing.Point(722, 153)
        Me.btnAutoVC_SeresWtop.Name = "btnAutoVC_SeresWtop"
        Me.btnAutoVC_SeresWtop.Size = New System.Drawing.Size(204, 47)
        Me.btnAutoVC_SeresWtop.TabIndex = 1063
        Me.btnAutoVC_SeresWtop.Text = "شحن متتالى"
        Me.btnAutoVC_SeresWtop.UseVisualStyleBackColor = False
        '
        'ckTransP
        '
        Me.ckTransP.AutoSize = True
        Me.ckTransP.BackColor = System.Drawing.Color.Red
        Me.ckTransP.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckTransP.Location = New System.Drawing.Point(537, 213)
        Me.ckTransP.Name = "ckTransP"
        Me.ckTransP.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckTransP.Size = New System.Drawing.Size(78, 17)
        Me.ckTransP.TabIndex = 1062
        Me.ckTransP.Text = "خصم مبلغ"
        Me.ckTransP.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckTransP.UseVisualStyleBackColor = False
        '
        'txtTransP
        '
        Me.txtTransP.BackColor = System.Drawing.Color.White
        Me.txtTransP.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransP.ForeColor = System.Drawing.Color.Black
        Me.txtTransP.Location = New System.Drawing.Point(436, 209)
        Me.txtTransP.MaxLength = 100
        Me.txtTransP.Name = "txtTransP"
        Me.txtTransP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransP.Size = New System.Drawing.Size(95, 24)
        Me.txtTransP.TabIndex = 1061
        Me.txtTransP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbl30
        '
        Me.lbl30.BackColor = System.Drawing.Color.White
        Me.lbl30.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl30.ForeColor = System.Drawing.Color.Black
        Me.lbl30.Location = New System.Drawing.Point(63, 151)
        Me.lbl30.Name = "lbl30"
        Me.lbl30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl30.Size = New System.Drawing.Size(49, 37)
        Me.lbl30.TabIndex = 1059
        Me.lbl30.Text = "30"
        Me.lbl30.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl25
        '
        Me.lbl25.BackColor = System.Drawing.Color.White
        Me.lbl25.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl25.ForeColor = System.Drawing.Color.Black
        Me.lbl25.Location = New System.Drawing.Point(8, 151)
        Me.lbl25.Name = "lbl25"
        Me.lbl25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl25.Size = New System.Drawing.Size(49, 37)
        Me.lbl25.TabIndex = 1058
        Me.lbl25.Text = "25"
        Me.lbl25.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl20
        '
        Me.lbl20.BackColor = System.Drawing.Color.White
        Me.lbl20.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl20.ForeColor = System.Drawing.Color.Black
        Me.lbl20.Location = New System.Drawing.Point(8, 109)
        Me.lbl20.Name = "lbl20"
        Me.lbl20.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl20.Size = New System.Drawing.Size(49, 37)
        Me.lbl20.TabIndex = 1057
        Me.lbl20.Text = "20"
        Me.lbl20.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl15
        '
        Me.lbl15.BackColor = System.Drawing.Color.White
        Me.lbl15.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl15.ForeColor = System.Drawing.Color.Black
        Me.lbl15.Location = New System.Drawing.Point(63, 109)
        Me.lbl15.Name = "lbl15"
        Me.lbl15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl15.Size = New System.Drawing.Size(49, 37)
        Me.lbl15.TabIndex = 1056
        Me.lbl15.Text = "15"
        Me.lbl15.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl10
        '
        Me.lbl10.BackColor = System.Drawing.Color.White
        Me.lbl10.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl10.ForeColor = System.Drawing.Color.Black
        Me.lbl10.Location = New System.Drawing.Point(118, 109)
        Me.lbl10.Name = "lbl10"
        Me.lbl10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl10.Size = New System.Drawing.Size(49, 37)
        Me.lbl10.TabIndex = 1055
        Me.lbl10.Text = "10"
        Me.lbl10.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lbl05
        '
        Me.lbl05.BackColor = System.Drawing.Color.White
        Me.lbl05.Font = New System.Drawing.Font("Tahoma", 20.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbl05.ForeColor = System.Drawing.Color.Black
        Me.lbl05.Location = New System.Drawing.Point(175, 109)
        Me.lbl05.Name = "lbl05"
        Me.lbl05.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbl05.Size = New System.Drawing.Size(49, 37)
        Me.lbl05.TabIndex = 1054
        Me.lbl05.Text = "5"
        Me.lbl05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'chkTransGift
        '
        Me.chkTransGift.AutoSize = True
        Me.chkTransGift.BackColor = System.Drawing.Color.Red
        Me.chkTransGift.Checked = True
        Me.chkTransGift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkTransGift.Font = New System.Drawing.Font("Microsoft Sans Serif", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkTransGift.ForeColor = System.Drawing.Color.Black
        Me.chkTransGift.Location = New System.Drawing.Point(235, 196)
        Me.chkTransGift.Name = "chkTransGift"
        Me.chkTransGift.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTransGift.Size = New System.Drawing.Size(50, 24)
        Me.chkTransGift.TabIndex = 1053
        Me.chkTransGift.Text = "Au"
        Me.chkTransGift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTransGift.UseVisualStyleBackColor = False
        '
        'chkGetgift
        '
        Me.chkGetgift.AutoSize = True
        Me.chkGetgift.BackColor = System.Drawing.Color.Red
        Me.chkGetgift.Checked = True
        Me.chkGetgift.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkGetgift.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkGetgift.ForeColor = System.Drawing.Color.Black
        Me.chkGetgift.Location = New System.Drawing.Point(235, 138)
        Me.chkGetgift.Name = "chkGetgift"
        Me.chkGetgift.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkGetgift.Size = New System.Drawing.Size(50, 23)
        Me.chkGetgift.TabIndex = 1052
        Me.chkGetgift.Text = "Au"
        Me.chkGetgift.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkGetgift.UseVisualStyleBackColor = False
        '
        'btnExchangeNN
        '
        Me.btnExchangeNN.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnExchangeNN.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnExchangeNN.Location = New System.Drawing.Point(505, 95)
        Me.btnExchangeNN.Name = "btnExchangeNN"
        Me.btnExchangeNN.Size = New System.Drawing.Size(42, 23)
        Me.btnExchangeNN.TabIndex = 1049
        Me.btnExchangeNN.Text = "||"
        Me.btnExchangeNN.UseVisualStyleBackColor = False
        '
        'chbeep
        '
        Me.chbeep.AutoSize = True
        Me.chbeep.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chbeep.ForeColor = System.Drawing.Color.Cyan
        Me.chbeep.Location = New System.Drawing.Point(599, 11)
        Me.chbeep.Name = "chbeep"
        Me.chbeep.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chbeep.Size = New System.Drawing.Size(49, 17)
        Me.chbeep.TabIndex = 1019
        Me.chbeep.Text = "تنبيه"
        Me.chbeep.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.chbeep.UseVisualStyleBackColor = True
        '
        'chkInDB
        '
        Me.chkInDB.AutoSize = True
        Me.chkInDB.Checked = True
        Me.chkInDB.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkInDB.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkInDB.ForeColor = System.Drawing.Color.Cyan
        Me.chkInDB.Location = New System.Drawing.Point(460, 99)
        Me.chkInDB.Name = "chkInDB"
        Me.chkInDB.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkInDB.Size = New System.Drawing.Size(39, 17)
        Me.chkInDB.TabIndex = 1018
        Me.chkInDB.Text = "ck"
        Me.chkInDB.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkInDB.UseVisualStyleBackColor = True
        '
        'btnAutoVC_Hez
        '
        Me.btnAutoVC_Hez.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVC_Hez.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoVC_Hez.Location = New System.Drawing.Point(6, 10)
        Me.btnAutoVC_Hez.Name = "btnAutoVC_Hez"
        Me.btnAutoVC_Hez.Size = New System.Drawing.Size(104, 38)
        Me.btnAutoVC_Hez.TabIndex = 1014
        Me.btnAutoVC_Hez.Text = "متردد"
        Me.btnAutoVC_Hez.UseVisualStyleBackColor = False
        '
        'chkRefref
        '
        Me.chkRefref.AutoSize = True
        Me.chkRefref.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkRefref.Location = New System.Drawing.Point(0, 281)
        Me.chkRefref.Name = "chkRefref"
        Me.chkRefref.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkRefref.Size = New System.Drawing.Size(15, 14)
        Me.chkRefref.TabIndex = 1013
        Me.chkRefref.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkRefref.UseVisualStyleBackColor = True
        '
        'cknull
        '
        Me.cknull.AutoSize = True
        Me.cknull.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.cknull.Location = New System.Drawing.Point(1, 281)
        Me.cknull.Name = "cknull"
        Me.cknull.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cknull.Size = New System.Drawing.Size(15, 14)
        Me.cknull.TabIndex = 1010
        Me.cknull.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.cknull.UseVisualStyleBackColor = True
        Me.cknull.Visible = False
        '
        'btnAutoVC_Seres
        '
        Me.btnAutoVC_Seres.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVC_Seres.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoVC_Seres.Location = New System.Drawing.Point(235, 12)
        Me.btnAutoVC_Seres.Name = "btnAutoVC_Seres"
        Me.btnAutoVC_Seres.Size = New System.Drawing.Size(187, 55)
        Me.btnAutoVC_Seres.TabIndex = 1008
        Me.btnAutoVC_Seres.Text = "متتالى"
        Me.btnAutoVC_Seres.UseVisualStyleBackColor = False
        '
        'txtVCForceMony
        '
        Me.txtVCForceMony.BackColor = System.Drawing.Color.White
        Me.txtVCForceMony.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtVCForceMony.ForeColor = System.Drawing.Color.Black
        Me.txtVCForceMony.Location = New System.Drawing.Point(6, 61)
        Me.txtVCForceMony.Name = "txtVCForceMony"
        Me.txtVCForceMony.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVCForceMony.Size = New System.Drawing.Size(63, 36)
        Me.txtVCForceMony.TabIndex = 1007
        Me.txtVCForceMony.Text = "0"
        Me.txtVCForceMony.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransToNextMain
        '
        Me.btnTransToNextMain.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransToNextMain.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransToNextMain.Location = New System.Drawing.Point(459, 161)
        Me.btnTransToNextMain.Name = "btnTransToNextMain"
        Me.btnTransToNextMain.Size = New System.Drawing.Size(207, 39)
        Me.btnTransToNextMain.TabIndex = 1006
        Me.btnTransToNextMain.Text = "من الاساسى للاساسى التالى"
        Me.btnTransToNextMain.UseVisualStyleBackColor = False
        '
        'btnTransGiftAutoSpVal
        '
        Me.btnTransGiftAutoSpVal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransGiftAutoSpVal.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransGiftAutoSpVal.Location = New System.Drawing.Point(75, 51)
        Me.btnTransGiftAutoSpVal.Name = "btnTransGiftAutoSpVal"
        Me.btnTransGiftAutoSpVal.Size = New System.Drawing.Size(154, 55)
        Me.btnTransGiftAutoSpVal.TabIndex = 1005
        Me.btnTransGiftAutoSpVal.Text = "TopUp"
        Me.btnTransGiftAutoSpVal.UseVisualStyleBackColor = False
        '
        'Label37
        '
        Me.Label37.AutoSize = True
        Me.Label37.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label37.ForeColor = System.Drawing.Color.Black
        Me.Label37.Location = New System.Drawing.Point(565, 100)
        Me.Label37.Name = "Label37"
        Me.Label37.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label37.Size = New System.Drawing.Size(94, 13)
        Me.Label37.TabIndex = 1001
        Me.Label37.Text = "الاساسى التالى"
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label24.ForeColor = System.Drawing.Color.Black
        Me.Label24.Location = New System.Drawing.Point(548, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label24.Size = New System.Drawing.Size(45, 17)
        Me.Label24.TabIndex = 1000
        Me.Label24.Text = "المبلغ"
        '
        'btnAutoVCnorm
        '
        Me.btnAutoVCnorm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVCnorm.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoVCnorm.Location = New System.Drawing.Point(111, 11)
        Me.btnAutoVCnorm.Name = "btnAutoVCnorm"
        Me.btnAutoVCnorm.Size = New System.Drawing.Size(118, 38)
        Me.btnAutoVCnorm.TabIndex = 998
        Me.btnAutoVCnorm.Text = "جماعى"
        Me.btnAutoVCnorm.UseVisualStyleBackColor = False
        '
        'Label14
        '
        Me.Label14.AutoSize = True
        Me.Label14.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.Label14.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label14.ForeColor = System.Drawing.Color.Black
        Me.Label14.Location = New System.Drawing.Point(235, 230)
        Me.Label14.Name = "Label14"
        Me.Label14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label14.Size = New System.Drawing.Size(191, 17)
        Me.Label14.TabIndex = 997
        Me.Label14.Text = "الخط مستقبل الرصيد العادى"
        '
        'txtTransNum2
        '
        Me.txtTransNum2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtTransNum2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransNum2.ForeColor = System.Drawing.Color.Black
        Me.txtTransNum2.Location = New System.Drawing.Point(235, 250)
        Me.txtTransNum2.MaxLength = 11
        Me.txtTransNum2.Name = "txtTransNum2"
        Me.txtTransNum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNum2.Size = New System.Drawing.Size(190, 36)
        Me.txtTransNum2.TabIndex = 996
        Me.txtTransNum2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransGiftAuto
        '
        Me.btnTransGiftAuto.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransGiftAuto.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransGiftAuto.Location = New System.Drawing.Point(291, 176)
        Me.btnTransGiftAuto.Name = "btnTransGiftAuto"
        Me.btnTransGiftAuto.Size = New System.Drawing.Size(133, 51)
        Me.btnTransGiftAuto.TabIndex = 995
        Me.btnTransGiftAuto.Text = "شحن الهدية"
        Me.btnTransGiftAuto.UseVisualStyleBackColor = False
        '
        'txtCashNextMaster
        '
        Me.txtCashNextMaster.BackColor = System.Drawing.Color.White
        Me.txtCashNextMaster.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtCashNextMaster.ForeColor = System.Drawing.Color.Black
        Me.txtCashNextMaster.Location = New System.Drawing.Point(459, 122)
        Me.txtCashNextMaster.MaxLength = 11
        Me.txtCashNextMaster.Name = "txtCashNextMaster"
        Me.txtCashNextMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCashNextMaster.Size = New System.Drawing.Size(202, 36)
        Me.txtCashNextMaster.TabIndex = 994
        Me.txtCashNextMaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnRun02Nm
        '
        Me.btnRun02Nm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRun02Nm.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnRun02Nm.Location = New System.Drawing.Point(291, 117)
        Me.btnRun02Nm.Name = "btnRun02Nm"
        Me.btnRun02Nm.Size = New System.Drawing.Size(133, 56)
        Me.btnRun02Nm.TabIndex = 984
        Me.btnRun02Nm.Text = "استقبالا الهدايا"
        Me.btnRun02Nm.UseVisualStyleBackColor = False
        '
        'lblMain
        '
        Me.lblMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblMain.ForeColor = System.Drawing.Color.Black
        Me.lblMain.Location = New System.Drawing.Point(459, 56)
        Me.lblMain.Name = "lblMain"
        Me.lblMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMain.Size = New System.Drawing.Size(202, 38)
        Me.lblMain.TabIndex = 981
        Me.lblMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label21.ForeColor = System.Drawing.Color.Black
        Me.Label21.Location = New System.Drawing.Point(590, 33)
        Me.Label21.Name = "Label21"
        Me.Label21.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label21.Size = New System.Drawing.Size(72, 17)
        Me.Label21.TabIndex = 975
        Me.Label21.Text = "الاساسى"
        '
        'txtMonyMn
        '
        Me.txtMonyMn.BackColor = System.Drawing.Color.White
        Me.txtMonyMn.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtMonyMn.ForeColor = System.Drawing.Color.Black
        Me.txtMonyMn.Location = New System.Drawing.Point(459, 15)
        Me.txtMonyMn.Name = "txtMonyMn"
        Me.txtMonyMn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonyMn.Size = New System.Drawing.Size(84, 36)
        Me.txtMonyMn.TabIndex = 974
        Me.txtMonyMn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnGetBal2
        '
        Me.btnGetBal2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetBal2.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnGetBal2.Location = New System.Drawing.Point(434, 236)
        Me.btnGetBal2.Name = "btnGetBal2"
        Me.btnGetBal2.Size = New System.Drawing.Size(232, 53)
        Me.btnGetBal2.TabIndex = 902
        Me.btnGetBal2.Text = "استعلام عن رصيدالكاش"
        Me.btnGetBal2.UseVisualStyleBackColor = False
        '
        'btnTransAllMn
        '
        Me.btnTransAllMn.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransAllMn.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransAllMn.Location = New System.Drawing.Point(722, 13)
        Me.btnTransAllMn.Name = "btnTransAllMn"
        Me.btnTransAllMn.Size = New System.Drawing.Size(204, 50)
        Me.btnTransAllMn.TabIndex = 979
        Me.btnTransAllMn.Text = "تحويل كامل مبلغ الكاش"
        Me.btnTransAllMn.UseVisualStyleBackColor = False
        '
        'btnTransGiftAutoNorm
        '
        Me.btnTransGiftAutoNorm.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransGiftAutoNorm.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransGiftAutoNorm.Location = New System.Drawing.Point(723, 65)
        Me.btnTransGiftAutoNorm.Name = "btnTransGiftAutoNorm"
        Me.btnTransGiftAutoNorm.Size = New System.Drawing.Size(203, 51)
        Me.btnTransGiftAutoNorm.TabIndex = 1012
        Me.btnTransGiftAutoNorm.Text = "تحويل كامل الرصيد العادى"
        Me.btnTransGiftAutoNorm.UseVisualStyleBackColor = False
        '
        'tabvc2
        '
        Me.tabvc2.BackColor = System.Drawing.Color.Red
        Me.tabvc2.Controls.Add(Me.ckbtnCashKing)
        Me.tabvc2.Controls.Add(Me.btnCashKing)
        Me.tabvc2.Controls.Add(Me.btn365_9093)
        Me.tabvc2.Controls.Add(Me.ck365_902)
        Me.tabvc2.Controls.Add(Me.ck365_T2)
        Me.tabvc2.Controls.Add(Me.ck365_toup)
        Me.tabvc2.Controls.Add(Me.ck365_90)
        Me.tabvc2.Controls.Add(Me.ck365_T)
        Me.tabvc2.Controls.Add(Me.ck365_901)
        Me.tabvc2.Controls.Add(Me.btn365_90)
        Me.tabvc2.Controls.Add(Me.btn365_901)
        Me.tabvc2.Controls.Add(Me.ckbtnVodaAuto3652)
        Me.tabvc2.Controls.Add(Me.btnVodaAuto3652)
        Me.tabvc2.Controls.Add(Me.ckbtnVodaCashFreeTransfer)
        Me.tabvc2.Controls.Add(Me.btnVodaCashFreeTransfer)
        Me.tabvc2.Controls.Add(Me.ckbtnVodaAuto365)
        Me.tabvc2.Controls.Add(Me.btnVodaAuto365)
        Me.tabvc2.Controls.Add(Me.btnVCtransFrom3Up)
        Me.tabvc2.Controls.Add(Me.btnVCtransFrom3Dn)
        Me.tabvc2.Controls.Add(Me.ckTrans)
        Me.tabvc2.Controls.Add(Me.chkimpsms)
        Me.tabvc2.Controls.Add(Me.txtCHS)
        Me.tabvc2.Location = New System.Drawing.Point(4, 22)
        Me.tabvc2.Name = "tabvc2"
        Me.tabvc2.Padding = New System.Windows.Forms.Padding(3)
        Me.tabvc2.Size = New System.Drawing.Size(934, 295)
        Me.tabvc2.TabIndex = 25
        Me.tabvc2.Text = "VfC Series2"
        '
        'ckbtnCashKing
        '
        Me.ckbtnCashKing.AutoSize = True
        Me.ckbtnCashKing.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnCashKing.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnCashKing.ForeColor = System.Drawing.Color.Black
        Me.ckbtnCashKing.Location = New System.Drawing.Point(211, 154)
        Me.ckbtnCashKing.Name = "ckbtnCashKing"
        Me.ckbtnCashKing.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnCashKing.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnCashKing.TabIndex = 1111
        Me.ckbtnCashKing.Text = "Auto"
        Me.ckbtnCashKing.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnCashKing.UseVisualStyleBackColor = False
        '
        'btnCashKing
        '
        Me.btnCashKing.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnCashKing.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnCashKing.ForeColor = System.Drawing.Color.Black
        Me.btnCashKing.Location = New System.Drawing.Point(20, 152)
        Me.btnCashKing.Name = "btnCashKing"
        Me.btnCashKing.Size = New System.Drawing.Size(244, 53)
        Me.btnCashKing.TabIndex = 1110
        Me.btnCashKing.Text = "ملوك الكاش"
        Me.btnCashKing.UseVisualStyleBackColor = False
        '
        'btn365_9093
        '
        Me.btn365_9093.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn365_9093.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn365_9093.ForeColor = System.Drawing.Color.Black
        Me.btn365_9093.Location = New System.Drawing.Point(306, 187)
        Me.btn365_9093.Name = "btn365_9093"
        Me.btn365_9093.Size = New System.Drawing.Size(244, 45)
        Me.btn365_9093.TabIndex = 1109
        Me.btn365_9093.Text = "*365*90-93#"
        Me.btn365_9093.UseVisualStyleBackColor = False
        '
        'ck365_902
        '
        Me.ck365_902.AutoSize = True
        Me.ck365_902.BackColor = System.Drawing.Color.Silver
        Me.ck365_902.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_902.ForeColor = System.Drawing.Color.Black
        Me.ck365_902.Location = New System.Drawing.Point(680, 239)
        Me.ck365_902.Name = "ck365_902"
        Me.ck365_902.Size = New System.Drawing.Size(103, 17)
        Me.ck365_902.TabIndex = 1108
        Me.ck365_902.Text = "*365*90-93#"
        Me.ck365_902.UseVisualStyleBackColor = False
        '
        'ck365_T2
        '
        Me.ck365_T2.AutoSize = True
        Me.ck365_T2.BackColor = System.Drawing.Color.Silver
        Me.ck365_T2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_T2.ForeColor = System.Drawing.Color.Black
        Me.ck365_T2.Location = New System.Drawing.Point(680, 217)
        Me.ck365_T2.Name = "ck365_T2"
        Me.ck365_T2.Size = New System.Drawing.Size(74, 17)
        Me.ck365_T2.TabIndex = 1107
        Me.ck365_T2.Text = "Transfer"
        Me.ck365_T2.UseVisualStyleBackColor = False
        '
        'ck365_toup
        '
        Me.ck365_toup.AutoSize = True
        Me.ck365_toup.BackColor = System.Drawing.Color.Silver
        Me.ck365_toup.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_toup.ForeColor = System.Drawing.Color.Black
        Me.ck365_toup.Location = New System.Drawing.Point(680, 262)
        Me.ck365_toup.Name = "ck365_toup"
        Me.ck365_toup.Size = New System.Drawing.Size(76, 17)
        Me.ck365_toup.TabIndex = 1106
        Me.ck365_toup.Text = "TopUpAll"
        Me.ck365_toup.UseVisualStyleBackColor = False
        '
        'ck365_90
        '
        Me.ck365_90.AutoSize = True
        Me.ck365_90.BackColor = System.Drawing.Color.Silver
        Me.ck365_90.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_90.ForeColor = System.Drawing.Color.Black
        Me.ck365_90.Location = New System.Drawing.Point(680, 197)
        Me.ck365_90.Name = "ck365_90"
        Me.ck365_90.Size = New System.Drawing.Size(84, 17)
        Me.ck365_90.TabIndex = 1105
        Me.ck365_90.Text = "*365*90#"
        Me.ck365_90.UseVisualStyleBackColor = False
        '
        'ck365_T
        '
        Me.ck365_T.AutoSize = True
        Me.ck365_T.BackColor = System.Drawing.Color.Silver
        Me.ck365_T.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_T.ForeColor = System.Drawing.Color.Black
        Me.ck365_T.Location = New System.Drawing.Point(680, 174)
        Me.ck365_T.Name = "ck365_T"
        Me.ck365_T.Size = New System.Drawing.Size(74, 17)
        Me.ck365_T.TabIndex = 1104
        Me.ck365_T.Text = "Transfer"
        Me.ck365_T.UseVisualStyleBackColor = False
        '
        'ck365_901
        '
        Me.ck365_901.AutoSize = True
        Me.ck365_901.BackColor = System.Drawing.Color.Silver
        Me.ck365_901.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck365_901.ForeColor = System.Drawing.Color.Black
        Me.ck365_901.Location = New System.Drawing.Point(680, 149)
        Me.ck365_901.Name = "ck365_901"
        Me.ck365_901.Size = New System.Drawing.Size(98, 17)
        Me.ck365_901.TabIndex = 1103
        Me.ck365_901.Text = "*365*90*1#"
        Me.ck365_901.UseVisualStyleBackColor = False
        '
        'btn365_90
        '
        Me.btn365_90.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn365_90.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn365_90.ForeColor = System.Drawing.Color.Black
        Me.btn365_90.Location = New System.Drawing.Point(306, 136)
        Me.btn365_90.Name = "btn365_90"
        Me.btn365_90.Size = New System.Drawing.Size(244, 45)
        Me.btn365_90.TabIndex = 1102
        Me.btn365_90.Text = "*365*90#"
        Me.btn365_90.UseVisualStyleBackColor = False
        '
        'btn365_901
        '
        Me.btn365_901.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btn365_901.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btn365_901.ForeColor = System.Drawing.Color.Black
        Me.btn365_901.Location = New System.Drawing.Point(306, 85)
        Me.btn365_901.Name = "btn365_901"
        Me.btn365_901.Size = New System.Drawing.Size(244, 45)
        Me.btn365_901.TabIndex = 1101
        Me.btn365_901.Text = "*365*90*1#"
        Me.btn365_901.UseVisualStyleBackColor = False
        '
        'ckbtnVodaAuto3652
        '
        Me.ckbtnVodaAuto3652.AutoSize = True
        Me.ckbtnVodaAuto3652.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnVodaAuto3652.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnVodaAuto3652.ForeColor = System.Drawing.Color.Black
        Me.ckbtnVodaAuto3652.Location = New System.Drawing.Point(856, 88)
        Me.ckbtnVodaAuto3652.Name = "ckbtnVodaAuto3652"
        Me.ckbtnVodaAuto3652.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnVodaAuto3652.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnVodaAuto3652.TabIndex = 1100
        Me.ckbtnVodaAuto3652.Text = "Auto"
        Me.ckbtnVodaAuto3652.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnVodaAuto3652.UseVisualStyleBackColor = False
        '
        'btnVodaAuto3652
        '
        Me.btnVodaAuto3652.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVodaAuto3652.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVodaAuto3652.ForeColor = System.Drawing.Color.Black
        Me.btnVodaAuto3652.Location = New System.Drawing.Point(668, 85)
        Me.btnVodaAuto3652.Name = "btnVodaAuto3652"
        Me.btnVodaAuto3652.Size = New System.Drawing.Size(244, 53)
        Me.btnVodaAuto3652.TabIndex = 1099
        Me.btnVodaAuto3652.Text = "تشغيل كامل 365"
        Me.btnVodaAuto3652.UseVisualStyleBackColor = False
        '
        'ckbtnVodaCashFreeTransfer
        '
        Me.ckbtnVodaCashFreeTransfer.AutoSize = True
        Me.ckbtnVodaCashFreeTransfer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnVodaCashFreeTransfer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnVodaCashFreeTransfer.ForeColor = System.Drawing.Color.Black
        Me.ckbtnVodaCashFreeTransfer.Location = New System.Drawing.Point(497, 22)
        Me.ckbtnVodaCashFreeTransfer.Name = "ckbtnVodaCashFreeTransfer"
        Me.ckbtnVodaCashFreeTransfer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnVodaCashFreeTransfer.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnVodaCashFreeTransfer.TabIndex = 1098
        Me.ckbtnVodaCashFreeTransfer.Text = "Auto"
        Me.ckbtnVodaCashFreeTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnVodaCashFreeTransfer.UseVisualStyleBackColor = False
        '
        'btnVodaCashFreeTransfer
        '
        Me.btnVodaCashFreeTransfer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVodaCashFreeTransfer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVodaCashFreeTransfer.ForeColor = System.Drawing.Color.Black
        Me.btnVodaCashFreeTransfer.Location = New System.Drawing.Point(306, 20)
        Me.btnVodaCashFreeTransfer.Name = "btnVodaCashFreeTransfer"
        Me.btnVodaCashFreeTransfer.Size = New System.Drawing.Size(244, 53)
        Me.btnVodaCashFreeTransfer.TabIndex = 1097
        Me.btnVodaCashFreeTransfer.Text = "عرض الصيف للتحويل مجانى"
        Me.btnVodaCashFreeTransfer.UseVisualStyleBackColor = False
        '
        'ckbtnVodaAuto365
        '
        Me.ckbtnVodaAuto365.AutoSize = True
        Me.ckbtnVodaAuto365.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnVodaAuto365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnVodaAuto365.ForeColor = System.Drawing.Color.Black
        Me.ckbtnVodaAuto365.Location = New System.Drawing.Point(859, 17)
        Me.ckbtnVodaAuto365.Name = "ckbtnVodaAuto365"
        Me.ckbtnVodaAuto365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnVodaAuto365.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnVodaAuto365.TabIndex = 1095
        Me.ckbtnVodaAuto365.Text = "Auto"
        Me.ckbtnVodaAuto365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnVodaAuto365.UseVisualStyleBackColor = False
        '
        'btnVodaAuto365
        '
        Me.btnVodaAuto365.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVodaAuto365.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnVodaAuto365.ForeColor = System.Drawing.Color.Black
        Me.btnVodaAuto365.Location = New System.Drawing.Point(671, 14)
        Me.btnVodaAuto365.Name = "btnVodaAuto365"
        Me.btnVodaAuto365.Size = New System.Drawing.Size(244, 53)
        Me.btnVodaAuto365.TabIndex = 1094
        Me.btnVodaAuto365.Text = "تشغيل تلقائى كامل متعدد"
        Me.btnVodaAuto365.UseVisualStyleBackColor = False
        '
        'btnVCtransFrom3Up
        '
        Me.btnVCtransFrom3Up.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVCtransFrom3Up.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold)
        Me.btnVCtransFrom3Up.Location = New System.Drawing.Point(10, 15)
        Me.btnVCtransFrom3Up.Name = "btnVCtransFrom3Up"
        Me.btnVCtransFrom3Up.Size = New System.Drawing.Size(223, 31)
        Me.btnVCtransFrom3Up.TabIndex = 987
        Me.btnVCtransFrom3Up.Text = "تحويل من الثلاثة العلوية الى السفلية"
        Me.btnVCtransFrom3Up.UseVisualStyleBackColor = False
        '
        'btnVCtransFrom3Dn
        '
        Me.btnVCtransFrom3Dn.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVCtransFrom3Dn.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Bold)
        Me.btnVCtransFrom3Dn.Location = New System.Drawing.Point(10, 46)
        Me.btnVCtransFrom3Dn.Name = "btnVCtransFrom3Dn"
        Me.btnVCtransFrom3Dn.Size = New System.Drawing.Size(223, 27)
        Me.btnVCtransFrom3Dn.TabIndex = 988
        Me.btnVCtransFrom3Dn.Text = "تحويل من الثلاثة السفلية الى العلوية"
        Me.btnVCtransFrom3Dn.UseVisualStyleBackColor = False
        '
        'ckTrans
        '
        Me.ckTrans.AutoSize = True
        Me.ckTrans.BackColor = System.Drawing.Color.Red
        Me.ckTrans.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckTrans.Location = New System.Drawing.Point(82, 94)
        Me.ckTrans.Name = "ckTrans"
        Me.ckTrans.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckTrans.Size = New System.Drawing.Size(141, 17)
        Me.ckTrans.TabIndex = 1002
        Me.ckTrans.Text = "تحويل واستبال اجبارى"
        Me.ckTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckTrans.UseVisualStyleBackColor = False
        '
        'chkimpsms
        '
        Me.chkimpsms.AutoSize = True
        Me.chkimpsms.BackColor = System.Drawing.Color.Red
        Me.chkimpsms.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkimpsms.Location = New System.Drawing.Point(73, 117)
        Me.chkimpsms.Name = "chkimpsms"
        Me.chkimpsms.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkimpsms.Size = New System.Drawing.Size(150, 17)
        Me.chkimpsms.TabIndex = 1004
        Me.chkimpsms.Text = "دمج الرسائل فى التنفيذ"
        Me.chkimpsms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkimpsms.UseVisualStyleBackColor = False
        '
        'txtCHS
        '
        Me.txtCHS.BackColor = System.Drawing.Color.White
        Me.txtCHS.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtCHS.ForeColor = System.Drawing.Color.Black
        Me.txtCHS.Location = New System.Drawing.Point(20, 110)
        Me.txtCHS.MaxLength = 1
        Me.txtCHS.Name = "txtCHS"
        Me.txtCHS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCHS.Size = New System.Drawing.Size(35, 24)
        Me.txtCHS.TabIndex = 1003
        Me.txtCHS.Text = "1"
        Me.txtCHS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tab365_2
        '
        Me.tab365_2.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tab365_2.Controls.Add(Me.btnDelTarfehy)
        Me.tab365_2.Controls.Add(Me.chkNewWallet)
        Me.tab365_2.Controls.Add(Me.btnGetVodaBal365)
    End Sub

End Class
