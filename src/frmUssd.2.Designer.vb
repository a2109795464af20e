Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart2()
        '
        'lblPort4
        '
        Me.lblPort4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblPort4.ForeColor = System.Drawing.Color.White
        Me.lblPort4.Location = New System.Drawing.Point(1229, 351)
        Me.lblPort4.Name = "lblPort4"
        Me.lblPort4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort4.Size = New System.Drawing.Size(65, 27)
        Me.lblPort4.TabIndex = 615
        Me.lblPort4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPort3
        '
        Me.lblPort3.BackColor = System.Drawing.Color.Black
        Me.lblPort3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPort3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblPort3.ForeColor = System.Drawing.Color.White
        Me.lblPort3.Location = New System.Drawing.Point(80, 135)
        Me.lblPort3.Name = "lblPort3"
        Me.lblPort3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort3.Size = New System.Drawing.Size(66, 27)
        Me.lblPort3.TabIndex = 613
        Me.lblPort3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPort2
        '
        Me.lblPort2.BackColor = System.Drawing.Color.Black
        Me.lblPort2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPort2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblPort2.ForeColor = System.Drawing.Color.White
        Me.lblPort2.Location = New System.Drawing.Point(630, 135)
        Me.lblPort2.Name = "lblPort2"
        Me.lblPort2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort2.Size = New System.Drawing.Size(59, 27)
        Me.lblPort2.TabIndex = 611
        Me.lblPort2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblPort1
        '
        Me.lblPort1.BackColor = System.Drawing.Color.Black
        Me.lblPort1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblPort1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblPort1.ForeColor = System.Drawing.Color.White
        Me.lblPort1.Location = New System.Drawing.Point(974, 138)
        Me.lblPort1.Name = "lblPort1"
        Me.lblPort1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblPort1.Size = New System.Drawing.Size(58, 27)
        Me.lblPort1.TabIndex = 608
        Me.lblPort1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnResetMissed
        '
        Me.btnResetMissed.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnResetMissed.Font = New System.Drawing.Font("Tahoma", 7.75!, System.Drawing.FontStyle.Bold)
        Me.btnResetMissed.ForeColor = System.Drawing.Color.Red
        Me.btnResetMissed.Location = New System.Drawing.Point(6, 5)
        Me.btnResetMissed.Name = "btnResetMissed"
        Me.btnResetMissed.Size = New System.Drawing.Size(75, 42)
        Me.btnResetMissed.TabIndex = 593
        Me.btnResetMissed.Text = "RST Missed"
        Me.btnResetMissed.UseVisualStyleBackColor = False
        '
        'btnGetSims
        '
        Me.btnGetSims.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnGetSims.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetSims.ForeColor = System.Drawing.Color.Red
        Me.btnGetSims.Location = New System.Drawing.Point(82, 47)
        Me.btnGetSims.Name = "btnGetSims"
        Me.btnGetSims.Size = New System.Drawing.Size(87, 42)
        Me.btnGetSims.TabIndex = 591
        Me.btnGetSims.Text = "RST All"
        Me.btnGetSims.UseVisualStyleBackColor = False
        '
        'lblProgress
        '
        Me.lblProgress.BackColor = System.Drawing.Color.White
        Me.lblProgress.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblProgress.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProgress.ForeColor = System.Drawing.Color.Black
        Me.lblProgress.Location = New System.Drawing.Point(152, 4)
        Me.lblProgress.Name = "lblProgress"
        Me.lblProgress.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblProgress.Size = New System.Drawing.Size(824, 35)
        Me.lblProgress.TabIndex = 616
        Me.lblProgress.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefresh
        '
        Me.btnRefresh.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.btnRefresh.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefresh.ForeColor = System.Drawing.Color.Green
        Me.btnRefresh.Location = New System.Drawing.Point(951, 396)
        Me.btnRefresh.Name = "btnRefresh"
        Me.btnRefresh.Size = New System.Drawing.Size(138, 117)
        Me.btnRefresh.TabIndex = 590
        Me.btnRefresh.Text = "Run"
        Me.btnRefresh.UseVisualStyleBackColor = False
        '
        'btnRunUssd
        '
        Me.btnRunUssd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd.Location = New System.Drawing.Point(328, 8)
        Me.btnRunUssd.Name = "btnRunUssd"
        Me.btnRunUssd.Size = New System.Drawing.Size(62, 27)
        Me.btnRunUssd.TabIndex = 596
        Me.btnRunUssd.Text = "تنفيذ"
        Me.btnRunUssd.UseVisualStyleBackColor = False
        '
        'txtRet01
        '
        Me.txtRet01.BackColor = System.Drawing.Color.Black
        Me.txtRet01.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet01.ForeColor = System.Drawing.Color.White
        Me.txtRet01.Location = New System.Drawing.Point(895, 101)
        Me.txtRet01.Multiline = True
        Me.txtRet01.Name = "txtRet01"
        Me.txtRet01.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet01.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet01.Size = New System.Drawing.Size(445, 113)
        Me.txtRet01.TabIndex = 769
        '
        'txtRet02
        '
        Me.txtRet02.BackColor = System.Drawing.Color.Black
        Me.txtRet02.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet02.ForeColor = System.Drawing.Color.White
        Me.txtRet02.Location = New System.Drawing.Point(450, 101)
        Me.txtRet02.Multiline = True
        Me.txtRet02.Name = "txtRet02"
        Me.txtRet02.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet02.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet02.Size = New System.Drawing.Size(443, 113)
        Me.txtRet02.TabIndex = 770
        '
        'txtRet03
        '
        Me.txtRet03.BackColor = System.Drawing.Color.Black
        Me.txtRet03.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet03.ForeColor = System.Drawing.Color.White
        Me.txtRet03.Location = New System.Drawing.Point(3, 101)
        Me.txtRet03.Multiline = True
        Me.txtRet03.Name = "txtRet03"
        Me.txtRet03.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet03.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet03.Size = New System.Drawing.Size(446, 113)
        Me.txtRet03.TabIndex = 771
        '
        'txtRet06
        '
        Me.txtRet06.BackColor = System.Drawing.Color.Black
        Me.txtRet06.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet06.ForeColor = System.Drawing.Color.White
        Me.txtRet06.Location = New System.Drawing.Point(3, 277)
        Me.txtRet06.Multiline = True
        Me.txtRet06.Name = "txtRet06"
        Me.txtRet06.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet06.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet06.Size = New System.Drawing.Size(446, 113)
        Me.txtRet06.TabIndex = 774
        '
        'txtRet05
        '
        Me.txtRet05.BackColor = System.Drawing.Color.Black
        Me.txtRet05.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet05.ForeColor = System.Drawing.Color.White
        Me.txtRet05.Location = New System.Drawing.Point(450, 277)
        Me.txtRet05.Multiline = True
        Me.txtRet05.Name = "txtRet05"
        Me.txtRet05.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet05.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet05.Size = New System.Drawing.Size(443, 113)
        Me.txtRet05.TabIndex = 773
        '
        'txtRet04
        '
        Me.txtRet04.BackColor = System.Drawing.Color.Black
        Me.txtRet04.Font = New System.Drawing.Font("Arial", 14.0!, System.Drawing.FontStyle.Bold)
        Me.txtRet04.ForeColor = System.Drawing.Color.White
        Me.txtRet04.Location = New System.Drawing.Point(895, 277)
        Me.txtRet04.Multiline = True
        Me.txtRet04.Name = "txtRet04"
        Me.txtRet04.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtRet04.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtRet04.Size = New System.Drawing.Size(445, 113)
        Me.txtRet04.TabIndex = 772
        '
        'btnRunUssd2
        '
        Me.btnRunUssd2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd2.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd2.Location = New System.Drawing.Point(328, 39)
        Me.btnRunUssd2.Name = "btnRunUssd2"
        Me.btnRunUssd2.Size = New System.Drawing.Size(62, 27)
        Me.btnRunUssd2.TabIndex = 775
        Me.btnRunUssd2.Text = "تنفيذ"
        Me.btnRunUssd2.UseVisualStyleBackColor = False
        '
        'btnRunUssd3
        '
        Me.btnRunUssd3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd3.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd3.Location = New System.Drawing.Point(147, 38)
        Me.btnRunUssd3.Name = "btnRunUssd3"
        Me.btnRunUssd3.Size = New System.Drawing.Size(62, 27)
        Me.btnRunUssd3.TabIndex = 776
        Me.btnRunUssd3.Text = "تنفيذ"
        Me.btnRunUssd3.UseVisualStyleBackColor = False
        '
        'btnRunUssd4
        '
        Me.btnRunUssd4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd4.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd4.Location = New System.Drawing.Point(328, 77)
        Me.btnRunUssd4.Name = "btnRunUssd4"
        Me.btnRunUssd4.Size = New System.Drawing.Size(62, 27)
        Me.btnRunUssd4.TabIndex = 777
        Me.btnRunUssd4.Text = "تنفيذ"
        Me.btnRunUssd4.UseVisualStyleBackColor = False
        '
        'txtUssdc4
        '
        Me.txtUssdc4.BackColor = System.Drawing.Color.White
        Me.txtUssdc4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc4.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc4.Location = New System.Drawing.Point(6, 77)
        Me.txtUssdc4.Name = "txtUssdc4"
        Me.txtUssdc4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc4.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc4.TabIndex = 778
        '
        'txtUssdc5
        '
        Me.txtUssdc5.BackColor = System.Drawing.Color.White
        Me.txtUssdc5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc5.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc5.Location = New System.Drawing.Point(6, 157)
        Me.txtUssdc5.Name = "txtUssdc5"
        Me.txtUssdc5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc5.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc5.TabIndex = 780
        '
        'btnRunUssd5
        '
        Me.btnRunUssd5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd5.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd5.Location = New System.Drawing.Point(328, 159)
        Me.btnRunUssd5.Name = "btnRunUssd5"
        Me.btnRunUssd5.Size = New System.Drawing.Size(63, 27)
        Me.btnRunUssd5.TabIndex = 779
        Me.btnRunUssd5.Text = "تنفيذ"
        Me.btnRunUssd5.UseVisualStyleBackColor = False
        '
        'txtUssdc6
        '
        Me.txtUssdc6.BackColor = System.Drawing.Color.White
        Me.txtUssdc6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc6.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc6.Location = New System.Drawing.Point(6, 185)
        Me.txtUssdc6.Name = "txtUssdc6"
        Me.txtUssdc6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc6.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc6.TabIndex = 782
        '
        'btnRunUssd6
        '
        Me.btnRunUssd6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd6.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd6.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd6.Location = New System.Drawing.Point(328, 186)
        Me.btnRunUssd6.Name = "btnRunUssd6"
        Me.btnRunUssd6.Size = New System.Drawing.Size(63, 27)
        Me.btnRunUssd6.TabIndex = 781
        Me.btnRunUssd6.Text = "تنفيذ"
        Me.btnRunUssd6.UseVisualStyleBackColor = False
        '
        'txtUssdc7
        '
        Me.txtUssdc7.BackColor = System.Drawing.Color.White
        Me.txtUssdc7.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc7.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc7.Location = New System.Drawing.Point(6, 212)
        Me.txtUssdc7.Name = "txtUssdc7"
        Me.txtUssdc7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc7.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc7.TabIndex = 784
        '
        'btnRunUssd7
        '
        Me.btnRunUssd7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd7.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd7.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd7.Location = New System.Drawing.Point(328, 213)
        Me.btnRunUssd7.Name = "btnRunUssd7"
        Me.btnRunUssd7.Size = New System.Drawing.Size(63, 27)
        Me.btnRunUssd7.TabIndex = 783
        Me.btnRunUssd7.Text = "تنفيذ"
        Me.btnRunUssd7.UseVisualStyleBackColor = False
        '
        'txtUssdc8
        '
        Me.txtUssdc8.BackColor = System.Drawing.Color.White
        Me.txtUssdc8.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc8.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc8.Location = New System.Drawing.Point(6, 239)
        Me.txtUssdc8.Name = "txtUssdc8"
        Me.txtUssdc8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc8.Size = New System.Drawing.Size(128, 27)
        Me.txtUssdc8.TabIndex = 786
        '
        'btnRunUssd8
        '
        Me.btnRunUssd8.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd8.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd8.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd8.Location = New System.Drawing.Point(138, 241)
        Me.btnRunUssd8.Name = "btnRunUssd8"
        Me.btnRunUssd8.Size = New System.Drawing.Size(63, 27)
        Me.btnRunUssd8.TabIndex = 785
        Me.btnRunUssd8.Text = "تنفيذ"
        Me.btnRunUssd8.UseVisualStyleBackColor = False
        '
        'txtUssdc9
        '
        Me.txtUssdc9.BackColor = System.Drawing.Color.White
        Me.txtUssdc9.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc9.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc9.Location = New System.Drawing.Point(6, 104)
        Me.txtUssdc9.Name = "txtUssdc9"
        Me.txtUssdc9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc9.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc9.TabIndex = 788
        '
        'btnRunUssd9
        '
        Me.btnRunUssd9.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd9.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd9.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd9.Location = New System.Drawing.Point(328, 104)
        Me.btnRunUssd9.Name = "btnRunUssd9"
        Me.btnRunUssd9.Size = New System.Drawing.Size(62, 27)
        Me.btnRunUssd9.TabIndex = 787
        Me.btnRunUssd9.Text = "تنفيذ"
        Me.btnRunUssd9.UseVisualStyleBackColor = False
        '
        'txtUssdc10
        '
        Me.txtUssdc10.BackColor = System.Drawing.Color.White
        Me.txtUssdc10.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdc10.ForeColor = System.Drawing.Color.Black
        Me.txtUssdc10.Location = New System.Drawing.Point(6, 131)
        Me.txtUssdc10.Name = "txtUssdc10"
        Me.txtUssdc10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdc10.Size = New System.Drawing.Size(316, 27)
        Me.txtUssdc10.TabIndex = 790
        '
        'btnRunUssd10
        '
        Me.btnRunUssd10.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssd10.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssd10.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssd10.Location = New System.Drawing.Point(328, 131)
        Me.btnRunUssd10.Name = "btnRunUssd10"
        Me.btnRunUssd10.Size = New System.Drawing.Size(63, 27)
        Me.btnRunUssd10.TabIndex = 789
        Me.btnRunUssd10.Text = "تنفيذ"
        Me.btnRunUssd10.UseVisualStyleBackColor = False
        '
        'btnClear
        '
        Me.btnClear.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnClear.Font = New System.Drawing.Font("Tahoma", 11.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClear.Location = New System.Drawing.Point(6, 4)
        Me.btnClear.Name = "btnClear"
        Me.btnClear.Size = New System.Drawing.Size(140, 35)
        Me.btnClear.TabIndex = 791
        Me.btnClear.Text = "Clear"
        Me.btnClear.UseVisualStyleBackColor = False
        '
        'btnRR
        '
        Me.btnRR.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRR.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRR.Location = New System.Drawing.Point(9, 179)
        Me.btnRR.Name = "btnRR"
        Me.btnRR.Size = New System.Drawing.Size(160, 30)
        Me.btnRR.TabIndex = 792
        Me.btnRR.Text = "قراءة الرد"
        Me.btnRR.UseVisualStyleBackColor = False
        '
        'btnUssdReset
        '
        Me.btnUssdReset.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnUssdReset.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUssdReset.Location = New System.Drawing.Point(3, 6)
        Me.btnUssdReset.Name = "btnUssdReset"
        Me.btnUssdReset.Size = New System.Drawing.Size(202, 65)
        Me.btnUssdReset.TabIndex = 793
        Me.btnUssdReset.Text = "Refresh USSD"
        Me.btnUssdReset.UseVisualStyleBackColor = False
        '
        'btnClearSMS
        '
        Me.btnClearSMS.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnClearSMS.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearSMS.Location = New System.Drawing.Point(6, 108)
        Me.btnClearSMS.Name = "btnClearSMS"
        Me.btnClearSMS.Size = New System.Drawing.Size(144, 27)
        Me.btnClearSMS.TabIndex = 809
        Me.btnClearSMS.Text = "مسح الرسائل"
        Me.btnClearSMS.UseVisualStyleBackColor = False
        '
        'btnReadSms
        '
        Me.btnReadSms.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.btnReadSms.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnReadSms.Location = New System.Drawing.Point(6, 77)
        Me.btnReadSms.Name = "btnReadSms"
        Me.btnReadSms.Size = New System.Drawing.Size(144, 27)
        Me.btnReadSms.TabIndex = 808
        Me.btnReadSms.Text = "قراءة الرسائل"
        Me.btnReadSms.UseVisualStyleBackColor = False
        '
        'lblNum6
        '
        Me.lblNum6.BackColor = System.Drawing.Color.Black
        Me.lblNum6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum6.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum6.Location = New System.Drawing.Point(222, 217)
        Me.lblNum6.Name = "lblNum6"
        Me.lblNum6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum6.Size = New System.Drawing.Size(227, 52)
        Me.lblNum6.TabIndex = 815
        Me.lblNum6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNum5
        '
        Me.lblNum5.BackColor = System.Drawing.Color.Black
        Me.lblNum5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum5.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum5.Location = New System.Drawing.Point(663, 218)
        Me.lblNum5.Name = "lblNum5"
        Me.lblNum5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum5.Size = New System.Drawing.Size(227, 52)
        Me.lblNum5.TabIndex = 814
        Me.lblNum5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNum4
        '
        Me.lblNum4.BackColor = System.Drawing.Color.Black
        Me.lblNum4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum4.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum4.Location = New System.Drawing.Point(1113, 218)
        Me.lblNum4.Name = "lblNum4"
        Me.lblNum4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum4.Size = New System.Drawing.Size(227, 52)
        Me.lblNum4.TabIndex = 813
        Me.lblNum4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNum3
        '
        Me.lblNum3.BackColor = System.Drawing.Color.Black
        Me.lblNum3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum3.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNum3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum3.Location = New System.Drawing.Point(222, 43)
        Me.lblNum3.Name = "lblNum3"
        Me.lblNum3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum3.Size = New System.Drawing.Size(227, 52)
        Me.lblNum3.TabIndex = 812
        Me.lblNum3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNum2
        '
        Me.lblNum2.BackColor = System.Drawing.Color.Black
        Me.lblNum2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum2.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold)
        Me.lblNum2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum2.Location = New System.Drawing.Point(663, 44)
        Me.lblNum2.Name = "lblNum2"
        Me.lblNum2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum2.Size = New System.Drawing.Size(227, 52)
        Me.lblNum2.TabIndex = 811
        Me.lblNum2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblNum1
        '
        Me.lblNum1.BackColor = System.Drawing.Color.Black
        Me.lblNum1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblNum1.Font = New System.Drawing.Font("Tahoma", 21.75!, System.Drawing.FontStyle.Bold)
        Me.lblNum1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblNum1.Location = New System.Drawing.Point(1113, 42)
        Me.lblNum1.Name = "lblNum1"
        Me.lblNum1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblNum1.Size = New System.Drawing.Size(227, 52)
        Me.lblNum1.TabIndex = 810
        Me.lblNum1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ckBox
        '
        Me.ckBox.AutoSize = True
        Me.ckBox.Checked = True
        Me.ckBox.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckBox.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckBox.ForeColor = System.Drawing.Color.Cyan
        Me.ckBox.Location = New System.Drawing.Point(110, 213)
        Me.ckBox.Name = "ckBox"
        Me.ckBox.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckBox.Size = New System.Drawing.Size(112, 17)
        Me.ckBox.TabIndex = 816
        Me.ckBox.Text = "تطبيق على الكل"
        Me.ckBox.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckBox.UseVisualStyleBackColor = True
        '
        'btnRefreshEmpty
        '
        Me.btnRefreshEmpty.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRefreshEmpty.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshEmpty.Location = New System.Drawing.Point(9, 210)
        Me.btnRefreshEmpty.Name = "btnRefreshEmpty"
        Me.btnRefreshEmpty.Size = New System.Drawing.Size(160, 32)
        Me.btnRefreshEmpty.TabIndex = 817
        Me.btnRefreshEmpty.Text = "Refresh"
        Me.btnRefreshEmpty.UseVisualStyleBackColor = False
        '
        'btnNumbers
        '
        Me.btnNumbers.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNumbers.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnNumbers.Location = New System.Drawing.Point(106, 87)
        Me.btnNumbers.Name = "btnNumbers"
        Me.btnNumbers.Size = New System.Drawing.Size(63, 40)
        Me.btnNumbers.TabIndex = 818
        Me.btnNumbers.Text = "MISSED Nums1"
        Me.btnNumbers.UseVisualStyleBackColor = False
        '
        'ckME
        '
        Me.ckME.AutoSize = True
        Me.ckME.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckME.ForeColor = System.Drawing.Color.Cyan
        Me.ckME.Location = New System.Drawing.Point(128, 60)
        Me.ckME.Name = "ckME"
        Me.ckME.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckME.Size = New System.Drawing.Size(94, 17)
        Me.ckME.TabIndex = 819
        Me.ckME.Text = "رسائل الجهاز"
        Me.ckME.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckME.UseVisualStyleBackColor = True
        '
        'btnGetOut
        '
        Me.btnGetOut.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetOut.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetOut.Location = New System.Drawing.Point(6, 170)
        Me.btnGetOut.Name = "btnGetOut"
        Me.btnGetOut.Size = New System.Drawing.Size(199, 42)
        Me.btnGetOut.TabIndex = 840
        Me.btnGetOut.Text = "Get "
        Me.btnGetOut.UseVisualStyleBackColor = False
        '
        'btnSaveOut
        '
        Me.btnSaveOut.BackColor = System.Drawing.Color.Silver
        Me.btnSaveOut.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSaveOut.Location = New System.Drawing.Point(1170, 4)
        Me.btnSaveOut.Name = "btnSaveOut"
        Me.btnSaveOut.Size = New System.Drawing.Size(170, 35)
        Me.btnSaveOut.TabIndex = 839
        Me.btnSaveOut.Text = "Save"
        Me.btnSaveOut.UseVisualStyleBackColor = False
        '
        'btnNumbers2
        '
        Me.btnNumbers2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNumbers2.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnNumbers2.Location = New System.Drawing.Point(6, 87)
        Me.btnNumbers2.Name = "btnNumbers2"
        Me.btnNumbers2.Size = New System.Drawing.Size(99, 40)
        Me.btnNumbers2.TabIndex = 851
        Me.btnNumbers2.Text = "MISSED Nums2"
        Me.btnNumbers2.UseVisualStyleBackColor = False
        '
        'btnNumbers3
        '
        Me.btnNumbers3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNumbers3.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnNumbers3.Location = New System.Drawing.Point(6, 127)
        Me.btnNumbers3.Name = "btnNumbers3"
        Me.btnNumbers3.Size = New System.Drawing.Size(99, 35)
        Me.btnNumbers3.TabIndex = 868
        Me.btnNumbers3.Text = "MISSED Nums3"
        Me.btnNumbers3.UseVisualStyleBackColor = False
        '
        'txtLoopS
        '
        Me.txtLoopS.BackColor = System.Drawing.Color.Black
        Me.txtLoopS.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopS.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopS.Location = New System.Drawing.Point(6, 34)
        Me.txtLoopS.Name = "txtLoopS"
        Me.txtLoopS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopS.Size = New System.Drawing.Size(37, 24)
        Me.txtLoopS.TabIndex = 870
        Me.txtLoopS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopF
        '
        Me.txtLoopF.BackColor = System.Drawing.Color.Black
        Me.txtLoopF.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopF.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopF.Location = New System.Drawing.Point(6, 8)
        Me.txtLoopF.Name = "txtLoopF"
        Me.txtLoopF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopF.Size = New System.Drawing.Size(37, 24)
        Me.txtLoopF.TabIndex = 869
        Me.txtLoopF.Text = "1"
        Me.txtLoopF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnRunUssdGG
        '
        Me.btnRunUssdGG.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunUssdGG.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnRunUssdGG.ForeColor = System.Drawing.Color.Black
        Me.btnRunUssdGG.Location = New System.Drawing.Point(203, 242)
        Me.btnRunUssdGG.Name = "btnRunUssdGG"
        Me.btnRunUssdGG.Size = New System.Drawing.Size(119, 27)
        Me.btnRunUssdGG.TabIndex = 871
        Me.btnRunUssdGG.Text = "تنفيذ مخصص"
        Me.btnRunUssdGG.UseVisualStyleBackColor = False
        '
        'btnReplyBy
        '
        Me.btnReplyBy.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy.Location = New System.Drawing.Point(445, 42)
        Me.btnReplyBy.Name = "btnReplyBy"
        Me.btnReplyBy.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy.TabIndex = 872
        Me.btnReplyBy.Text = "Reply"
        Me.btnReplyBy.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy.UseVisualStyleBackColor = False
        '
        'txtReplyBy
        '
        Me.txtReplyBy.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy.Location = New System.Drawing.Point(455, 49)
        Me.txtReplyBy.MaxLength = 1
        Me.txtReplyBy.Name = "txtReplyBy"
        Me.txtReplyBy.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy.Size = New System.Drawing.Size(37, 17)
        Me.txtReplyBy.TabIndex = 873
        Me.txtReplyBy.TabStop = False
        Me.txtReplyBy.Text = "1"
        Me.txtReplyBy.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReplyBy2
        '
        Me.txtReplyBy2.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy2.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy2.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy2.Location = New System.Drawing.Point(455, 82)
        Me.txtReplyBy2.MaxLength = 1
        Me.txtReplyBy2.Name = "txtReplyBy2"
        Me.txtReplyBy2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy2.Size = New System.Drawing.Size(37, 17)
        Me.txtReplyBy2.TabIndex = 878
        Me.txtReplyBy2.TabStop = False
        Me.txtReplyBy2.Text = "2"
        Me.txtReplyBy2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReplyBy2
        '
        Me.btnReplyBy2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy2.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy2.Location = New System.Drawing.Point(445, 75)
        Me.btnReplyBy2.Name = "btnReplyBy2"
        Me.btnReplyBy2.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy2.TabIndex = 877
        Me.btnReplyBy2.Text = "Reply"
        Me.btnReplyBy2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy2.UseVisualStyleBackColor = False
        '
        'btnFawrySms
        '
        Me.btnFawrySms.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnFawrySms.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFawrySms.ForeColor = System.Drawing.Color.Black
        Me.btnFawrySms.Location = New System.Drawing.Point(9, 242)
        Me.btnFawrySms.Name = "btnFawrySms"
        Me.btnFawrySms.Size = New System.Drawing.Size(160, 38)
        Me.btnFawrySms.TabIndex = 879
        Me.btnFawrySms.Text = "تصدير الرسائل"
        Me.btnFawrySms.UseVisualStyleBackColor = False
        '
        'lblBal6
        '
        Me.lblBal6.BackColor = System.Drawing.Color.Black
        Me.lblBal6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal6.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal6.Location = New System.Drawing.Point(42, 216)
        Me.lblBal6.Name = "lblBal6"
        Me.lblBal6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal6.Size = New System.Drawing.Size(107, 27)
        Me.lblBal6.TabIndex = 888
        Me.lblBal6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBal5
        '
        Me.lblBal5.BackColor = System.Drawing.Color.Black
        Me.lblBal5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal5.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal5.Location = New System.Drawing.Point(481, 216)
        Me.lblBal5.Name = "lblBal5"
        Me.lblBal5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal5.Size = New System.Drawing.Size(107, 27)
        Me.lblBal5.TabIndex = 887
        Me.lblBal5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBal4
        '
        Me.lblBal4.BackColor = System.Drawing.Color.Black
        Me.lblBal4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal4.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal4.Location = New System.Drawing.Point(923, 216)
        Me.lblBal4.Name = "lblBal4"
        Me.lblBal4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal4.Size = New System.Drawing.Size(117, 27)
        Me.lblBal4.TabIndex = 886
        Me.lblBal4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBal3
        '
        Me.lblBal3.BackColor = System.Drawing.Color.Black
        Me.lblBal3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal3.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal3.Location = New System.Drawing.Point(42, 42)
        Me.lblBal3.Name = "lblBal3"
        Me.lblBal3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal3.Size = New System.Drawing.Size(107, 27)
        Me.lblBal3.TabIndex = 885
        Me.lblBal3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBal2
        '
        Me.lblBal2.BackColor = System.Drawing.Color.Black
        Me.lblBal2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal2.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal2.Location = New System.Drawing.Point(481, 42)
        Me.lblBal2.Name = "lblBal2"
        Me.lblBal2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal2.Size = New System.Drawing.Size(107, 27)
        Me.lblBal2.TabIndex = 884
        Me.lblBal2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblBal1
        '
        Me.lblBal1.BackColor = System.Drawing.Color.Black
        Me.lblBal1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblBal1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblBal1.ForeColor = System.Drawing.Color.Yellow
        Me.lblBal1.Location = New System.Drawing.Point(923, 42)
        Me.lblBal1.Name = "lblBal1"
        Me.lblBal1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblBal1.Size = New System.Drawing.Size(117, 27)
        Me.lblBal1.TabIndex = 883
        Me.lblBal1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInfo
        '
        Me.txtInfo.BackColor = System.Drawing.Color.Black
        Me.txtInfo.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfo.ForeColor = System.Drawing.Color.Lime
        Me.txtInfo.Location = New System.Drawing.Point(6, 194)
        Me.txtInfo.Multiline = True
        Me.txtInfo.Name = "txtInfo"
        Me.txtInfo.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.txtInfo.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtInfo.Size = New System.Drawing.Size(216, 96)
        Me.txtInfo.TabIndex = 890
        '
        'txtEproc
        '
        Me.txtEproc.BackColor = System.Drawing.Color.Black
        Me.txtEproc.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtEproc.ForeColor = System.Drawing.Color.Yellow
        Me.txtEproc.Location = New System.Drawing.Point(0, 765)
        Me.txtEproc.Name = "txtEproc"
        Me.txtEproc.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEproc.Size = New System.Drawing.Size(150, 24)
        Me.txtEproc.TabIndex = 891
        Me.txtEproc.Visible = False
        '
        'txtReplyBy3
        '
        Me.txtReplyBy3.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy3.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy3.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy3.Location = New System.Drawing.Point(455, 116)
        Me.txtReplyBy3.MaxLength = 1
        Me.txtReplyBy3.Name = "txtReplyBy3"
        Me.txtReplyBy3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy3.Size = New System.Drawing.Size(37, 17)
        Me.txtReplyBy3.TabIndex = 893
        Me.txtReplyBy3.TabStop = False
        Me.txtReplyBy3.Text = "3"
        Me.txtReplyBy3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReplyBy3
        '
        Me.btnReplyBy3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy3.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy3.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy3.Location = New System.Drawing.Point(445, 108)
        Me.btnReplyBy3.Name = "btnReplyBy3"
        Me.btnReplyBy3.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy3.TabIndex = 892
        Me.btnReplyBy3.Text = "Reply"
        Me.btnReplyBy3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy3.UseVisualStyleBackColor = False
        '
        'lblCard4
        '
        Me.lblCard4.BackColor = System.Drawing.Color.Silver
        Me.lblCard4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard4.ForeColor = System.Drawing.Color.Black
        Me.lblCard4.Location = New System.Drawing.Point(731, 573)
        Me.lblCard4.Name = "lblCard4"
        Me.lblCard4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard4.Size = New System.Drawing.Size(140, 27)
        Me.lblCard4.TabIndex = 895
        Me.lblCard4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard4.Visible = False
        '
        'lblCard5
        '
        Me.lblCard5.BackColor = System.Drawing.Color.Silver
        Me.lblCard5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard5.ForeColor = System.Drawing.Color.Black
        Me.lblCard5.Location = New System.Drawing.Point(731, 514)
        Me.lblCard5.Name = "lblCard5"
        Me.lblCard5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard5.Size = New System.Drawing.Size(140, 27)
        Me.lblCard5.TabIndex = 896
        Me.lblCard5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard5.Visible = False
        '
        'lblCard6
        '
        Me.lblCard6.BackColor = System.Drawing.Color.Silver
        Me.lblCard6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard6.ForeColor = System.Drawing.Color.Black
        Me.lblCard6.Location = New System.Drawing.Point(731, 661)
        Me.lblCard6.Name = "lblCard6"
        Me.lblCard6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard6.Size = New System.Drawing.Size(140, 27)
        Me.lblCard6.TabIndex = 897
        Me.lblCard6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard6.Visible = False
        '
        'lblCard3
        '
        Me.lblCard3.BackColor = System.Drawing.Color.Silver
        Me.lblCard3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard3.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard3.ForeColor = System.Drawing.Color.Black
        Me.lblCard3.Location = New System.Drawing.Point(731, 631)
        Me.lblCard3.Name = "lblCard3"
        Me.lblCard3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard3.Size = New System.Drawing.Size(140, 27)
        Me.lblCard3.TabIndex = 900
        Me.lblCard3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard3.Visible = False
        '
        'lblCard2
        '
        Me.lblCard2.BackColor = System.Drawing.Color.Silver
        Me.lblCard2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard2.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard2.ForeColor = System.Drawing.Color.Black
        Me.lblCard2.Location = New System.Drawing.Point(731, 541)
        Me.lblCard2.Name = "lblCard2"
        Me.lblCard2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard2.Size = New System.Drawing.Size(140, 27)
        Me.lblCard2.TabIndex = 899
        Me.lblCard2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard2.Visible = False
        '
        'lblCard1
        '
        Me.lblCard1.BackColor = System.Drawing.Color.Silver
        Me.lblCard1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCard1.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.lblCard1.ForeColor = System.Drawing.Color.Black
        Me.lblCard1.Location = New System.Drawing.Point(731, 601)
        Me.lblCard1.Name = "lblCard1"
        Me.lblCard1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCard1.Size = New System.Drawing.Size(140, 27)
        Me.lblCard1.TabIndex = 898
        Me.lblCard1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblCard1.Visible = False
        '
        'btnApplyCards
        '
        Me.btnApplyCards.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnApplyCards.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyCards.Location = New System.Drawing.Point(419, 14)
        Me.btnApplyCards.Name = "btnApplyCards"
        Me.btnApplyCards.Size = New System.Drawing.Size(186, 44)
        Me.btnApplyCards.TabIndex = 901
        Me.btnApplyCards.Text = "شحن كروت جديدة"
        Me.btnApplyCards.UseVisualStyleBackColor = False
        '
        'ckCards
        '
        Me.ckCards.AutoSize = True
        Me.ckCards.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckCards.Location = New System.Drawing.Point(56, 83)
        Me.ckCards.Name = "ckCards"
        Me.ckCards.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckCards.Size = New System.Drawing.Size(113, 17)
        Me.ckCards.TabIndex = 902
        Me.ckCards.Text = "امان شحن كروت"
        Me.ckCards.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckCards.UseVisualStyleBackColor = True
        '
        'btnAddCards
        '
        Me.btnAddCards.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnAddCards.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAddCards.ForeColor = System.Drawing.Color.Black
        Me.btnAddCards.Location = New System.Drawing.Point(24, 14)
        Me.btnAddCards.Name = "btnAddCards"
        Me.btnAddCards.Size = New System.Drawing.Size(151, 40)
        Me.btnAddCards.TabIndex = 903
        Me.btnAddCards.Text = "اضافة كروت شحن"
        Me.btnAddCards.UseVisualStyleBackColor = False
        '
        'lblCardsQty
        '
        Me.lblCardsQty.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCardsQty.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCardsQty.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.lblCardsQty.ForeColor = System.Drawing.Color.White
        Me.lblCardsQty.Location = New System.Drawing.Point(99, 53)
        Me.lblCardsQty.Name = "lblCardsQty"
        Me.lblCardsQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCardsQty.Size = New System.Drawing.Size(50, 27)
        Me.lblCardsQty.TabIndex = 904
        Me.lblCardsQty.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'cmbEvalue
        '
        Me.cmbEvalue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbEvalue.FormattingEnabled = True
        Me.cmbEvalue.Location = New System.Drawing.Point(24, 57)
        Me.cmbEvalue.Name = "cmbEvalue"
        Me.cmbEvalue.Size = New System.Drawing.Size(69, 21)
        Me.cmbEvalue.TabIndex = 905
        '
        'chkCh1
        '
        Me.chkCh1.AutoSize = True
        Me.chkCh1.Checked = True
        Me.chkCh1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkCh1.Location = New System.Drawing.Point(902, 64)
        Me.chkCh1.Name = "chkCh1"
        Me.chkCh1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh1.Size = New System.Drawing.Size(15, 14)
        Me.chkCh1.TabIndex = 906
        Me.chkCh1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh1.UseVisualStyleBackColor = True
        '
        'chkCh2
        '
        Me.chkCh2.AutoSize = True
        Me.chkCh2.Checked = True
        Me.chkCh2.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkCh2.Location = New System.Drawing.Point(457, 63)
        Me.chkCh2.Name = "chkCh2"
        Me.chkCh2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh2.Size = New System.Drawing.Size(15, 14)
        Me.chkCh2.TabIndex = 907
        Me.chkCh2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh2.UseVisualStyleBackColor = True
        '
        'chkCh3
        '
        Me.chkCh3.AutoSize = True
        Me.chkCh3.Checked = True
        Me.chkCh3.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh3.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.chkCh3.Location = New System.Drawing.Point(12, 63)
        Me.chkCh3.Name = "chkCh3"
        Me.chkCh3.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh3.Size = New System.Drawing.Size(15, 14)
        Me.chkCh3.TabIndex = 908
        Me.chkCh3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh3.UseVisualStyleBackColor = True
        '
        'chkCh4
        '
        Me.chkCh4.AutoSize = True
        Me.chkCh4.Checked = True
        Me.chkCh4.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkCh4.Location = New System.Drawing.Point(902, 240)
        Me.chkCh4.Name = "chkCh4"
        Me.chkCh4.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh4.Size = New System.Drawing.Size(15, 14)
        Me.chkCh4.TabIndex = 909
        Me.chkCh4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh4.UseVisualStyleBackColor = True
        '
        'chkCh5
        '
        Me.chkCh5.AutoSize = True
        Me.chkCh5.Checked = True
        Me.chkCh5.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkCh5.Location = New System.Drawing.Point(457, 240)
        Me.chkCh5.Name = "chkCh5"
        Me.chkCh5.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh5.Size = New System.Drawing.Size(15, 14)
        Me.chkCh5.TabIndex = 910
        Me.chkCh5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh5.UseVisualStyleBackColor = True
        '
        'chkCh6
        '
        Me.chkCh6.AutoSize = True
        Me.chkCh6.Checked = True
        Me.chkCh6.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkCh6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkCh6.Location = New System.Drawing.Point(12, 240)
        Me.chkCh6.Name = "chkCh6"
        Me.chkCh6.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkCh6.Size = New System.Drawing.Size(15, 14)
        Me.chkCh6.TabIndex = 911
        Me.chkCh6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkCh6.UseVisualStyleBackColor = True
        '
        'txtChSS
        '
        Me.txtChSS.BackColor = System.Drawing.Color.White
        Me.txtChSS.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtChSS.ForeColor = System.Drawing.Color.Black
        Me.txtChSS.Location = New System.Drawing.Point(150, 53)
        Me.txtChSS.Name = "txtChSS"
        Me.txtChSS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtChSS.Size = New System.Drawing.Size(22, 27)
        Me.txtChSS.TabIndex = 912
        Me.txtChSS.Text = "0"
        '
        'btnApplyCards2
        '
        Me.btnApplyCards2.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnApplyCards2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnApplyCards2.Location = New System.Drawing.Point(420, 60)
        Me.btnApplyCards2.Name = "btnApplyCards2"
        Me.btnApplyCards2.Size = New System.Drawing.Size(186, 39)
        Me.btnApplyCards2.TabIndex = 913
        Me.btnApplyCards2.Text = "شحن الكروت الحالية"
        Me.btnApplyCards2.UseVisualStyleBackColor = False
        '
        'btnDeSA
        '
        Me.btnDeSA.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnDeSA.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnDeSA.Location = New System.Drawing.Point(6, 101)
        Me.btnDeSA.Name = "btnDeSA"
        Me.btnDeSA.Size = New System.Drawing.Size(139, 46)
        Me.btnDeSA.TabIndex = 932
        Me.btnDeSA.Text = "DeSel"
        Me.btnDeSA.UseVisualStyleBackColor = False
        '
        'btnSA
        '
        Me.btnSA.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSA.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSA.Location = New System.Drawing.Point(6, 60)
        Me.btnSA.Name = "btnSA"
        Me.btnSA.Size = New System.Drawing.Size(216, 44)
        Me.btnSA.TabIndex = 931
        Me.btnSA.Text = "Select All"
        Me.btnSA.UseVisualStyleBackColor = False
        '
        'chkIgnorSms
        '
        Me.chkIgnorSms.AutoSize = True
        Me.chkIgnorSms.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.chkIgnorSms.ForeColor = System.Drawing.Color.Cyan
        Me.chkIgnorSms.Location = New System.Drawing.Point(68, 27)
        Me.chkIgnorSms.Name = "chkIgnorSms"
        Me.chkIgnorSms.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkIgnorSms.Size = New System.Drawing.Size(154, 16)
        Me.chkIgnorSms.TabIndex = 941
        Me.chkIgnorSms.Text = "تجاهل الرسائل غير المرغوبة"
        Me.chkIgnorSms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkIgnorSms.UseVisualStyleBackColor = True
        '
        'RBEts
        '
        Me.RBEts.AutoSize = True
        Me.RBEts.Checked = True
        Me.RBEts.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.RBEts.ForeColor = System.Drawing.Color.Lime
        Me.RBEts.Location = New System.Drawing.Point(276, 31)
        Me.RBEts.Name = "RBEts"
        Me.RBEts.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBEts.Size = New System.Drawing.Size(119, 23)
        Me.RBEts.TabIndex = 942
        Me.RBEts.TabStop = True
        Me.RBEts.Text = "شحن اتصالات"
        Me.RBEts.UseVisualStyleBackColor = True
        '
        'RBVoda
        '
        Me.RBVoda.AutoSize = True
        Me.RBVoda.Font = New System.Drawing.Font("Tahoma", 12.0!)
        Me.RBVoda.ForeColor = System.Drawing.Color.Red
        Me.RBVoda.Location = New System.Drawing.Point(274, 60)
        Me.RBVoda.Name = "RBVoda"
        Me.RBVoda.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.RBVoda.Size = New System.Drawing.Size(121, 23)
        Me.RBVoda.TabIndex = 943
        Me.RBVoda.Text = "شحن فودافون"
        Me.RBVoda.UseVisualStyleBackColor = True
        '
        'chkSlowRead
        '
        Me.chkSlowRead.AutoSize = True
        Me.chkSlowRead.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkSlowRead.ForeColor = System.Drawing.Color.Cyan
        Me.chkSlowRead.Location = New System.Drawing.Point(92, 43)
        Me.chkSlowRead.Name = "chkSlowRead"
        Me.chkSlowRead.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkSlowRead.Size = New System.Drawing.Size(130, 17)
        Me.chkSlowRead.TabIndex = 944
        Me.chkSlowRead.Text = "قراءة بطيئة للرسائل"
        Me.chkSlowRead.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSlowRead.UseVisualStyleBackColor = True
        '
        'txtReplyBy4
        '
        Me.txtReplyBy4.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy4.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy4.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy4.Location = New System.Drawing.Point(456, 149)
        Me.txtReplyBy4.MaxLength = 1
        Me.txtReplyBy4.Name = "txtReplyBy4"
        Me.txtReplyBy4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy4.Size = New System.Drawing.Size(36, 17)
        Me.txtReplyBy4.TabIndex = 946
        Me.txtReplyBy4.TabStop = False
        Me.txtReplyBy4.Text = "4"
        Me.txtReplyBy4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReplyBy4
        '
        Me.btnReplyBy4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy4.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy4.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy4.Location = New System.Drawing.Point(445, 141)
        Me.btnReplyBy4.Name = "btnReplyBy4"
        Me.btnReplyBy4.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy4.TabIndex = 945
        Me.btnReplyBy4.Text = "Reply"
        Me.btnReplyBy4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy4.UseVisualStyleBackColor = False
        '
        'txtReplyBy5
        '
        Me.txtReplyBy5.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy5.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy5.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy5.Location = New System.Drawing.Point(456, 182)
        Me.txtReplyBy5.MaxLength = 1
        Me.txtReplyBy5.Name = "txtReplyBy5"
        Me.txtReplyBy5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy5.Size = New System.Drawing.Size(36, 17)
        Me.txtReplyBy5.TabIndex = 948
        Me.txtReplyBy5.TabStop = False
        Me.txtReplyBy5.Text = "5"
        Me.txtReplyBy5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReplyBy5
        '
        Me.btnReplyBy5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy5.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy5.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy5.Location = New System.Drawing.Point(445, 174)
        Me.btnReplyBy5.Name = "btnReplyBy5"
        Me.btnReplyBy5.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy5.TabIndex = 947
        Me.btnReplyBy5.Text = "Reply"
        Me.btnReplyBy5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy5.UseVisualStyleBackColor = False
        '
        'txtReplyBy0
        '
        Me.txtReplyBy0.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy0.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy0.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy0.ForeColor = System.Drawing.Color.White
        Me.txtReplyBy0.Location = New System.Drawing.Point(455, 21)
        Me.txtReplyBy0.MaxLength = 1
        Me.txtReplyBy0.Name = "txtReplyBy0"
        Me.txtReplyBy0.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy0.Size = New System.Drawing.Size(37, 17)
        Me.txtReplyBy0.TabIndex = 950
        Me.txtReplyBy0.TabStop = False
        Me.txtReplyBy0.Text = "0"
        Me.txtReplyBy0.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnReplyBy0
        '
        Me.btnReplyBy0.BackColor = System.Drawing.SystemColors.ButtonFace
    End Sub

End Class
