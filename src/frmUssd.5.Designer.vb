Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart7()
        Me.ckbtnECRun777111.UseVisualStyleBackColor = False
        Me.btnECConvertTocash.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnECConvertTocash.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnECConvertTocash.ForeColor = System.Drawing.Color.Black
        Me.btnECConvertTocash.Location = New System.Drawing.Point(22, 94)
        Me.btnECConvertTocash.Name = "btnECConvertTocash"
        Me.btnECConvertTocash.Size = New System.Drawing.Size(181, 61)
        Me.btnECConvertTocash.TabIndex = 1115
        Me.btnECConvertTocash.Text = "CashBack to Cash"
        Me.btnECConvertTocash.UseVisualStyleBackColor = False
        Me.btnECRun777111.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnECRun777111.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnECRun777111.ForeColor = System.Drawing.Color.Black
        Me.btnECRun777111.Location = New System.Drawing.Point(22, 16)
        Me.btnECRun777111.Name = "btnECRun777111"
        Me.btnECRun777111.Size = New System.Drawing.Size(181, 65)
        Me.btnECRun777111.TabIndex = 1114
        Me.btnECRun777111.Text = "*777*111#"
        Me.btnECRun777111.UseVisualStyleBackColor = False
        '
        'TempCheck
        '
        Me.TempCheck.AutoSize = True
        Me.TempCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.TempCheck.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.TempCheck.ForeColor = System.Drawing.Color.Black
        Me.TempCheck.Location = New System.Drawing.Point(13, 273)
        Me.TempCheck.Name = "TempCheck"
        Me.TempCheck.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.TempCheck.Size = New System.Drawing.Size(15, 14)
        Me.TempCheck.TabIndex = 1113
        Me.TempCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TempCheck.UseVisualStyleBackColor = False
        Me.TempCheck.Visible = False
        '
        'ckbtnAutoES_Seres
        '
        Me.ckbtnAutoES_Seres.AutoSize = True
        Me.ckbtnAutoES_Seres.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnAutoES_Seres.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnAutoES_Seres.ForeColor = System.Drawing.Color.Black
        Me.ckbtnAutoES_Seres.Location = New System.Drawing.Point(856, 23)
        Me.ckbtnAutoES_Seres.Name = "ckbtnAutoES_Seres"
        Me.ckbtnAutoES_Seres.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnAutoES_Seres.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnAutoES_Seres.TabIndex = 1113
        Me.ckbtnAutoES_Seres.Text = "Auto"
        Me.ckbtnAutoES_Seres.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnAutoES_Seres.UseVisualStyleBackColor = False
        '
        'btnAutoES_Seres
        '
        Me.btnAutoES_Seres.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoES_Seres.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoES_Seres.Location = New System.Drawing.Point(671, 16)
        Me.btnAutoES_Seres.Name = "btnAutoES_Seres"
        Me.btnAutoES_Seres.Size = New System.Drawing.Size(247, 73)
        Me.btnAutoES_Seres.TabIndex = 1112
        Me.btnAutoES_Seres.Text = "متتالى"
        Me.btnAutoES_Seres.UseVisualStyleBackColor = False
        '
        'Label104
        '
        Me.Label104.AutoSize = True
        Me.Label104.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label104.ForeColor = System.Drawing.Color.Black
        Me.Label104.Location = New System.Drawing.Point(552, 64)
        Me.Label104.Name = "Label104"
        Me.Label104.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label104.Size = New System.Drawing.Size(29, 25)
        Me.Label104.TabIndex = 1111
        Me.Label104.Text = "+"
        '
        'Label106
        '
        Me.Label106.AutoSize = True
        Me.Label106.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label106.ForeColor = System.Drawing.Color.Black
        Me.Label106.Location = New System.Drawing.Point(555, 33)
        Me.Label106.Name = "Label106"
        Me.Label106.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label106.Size = New System.Drawing.Size(21, 25)
        Me.Label106.TabIndex = 1110
        Me.Label106.Text = "-"
        '
        'txtESAdd
        '
        Me.txtESAdd.BackColor = System.Drawing.Color.White
        Me.txtESAdd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtESAdd.ForeColor = System.Drawing.Color.Black
        Me.txtESAdd.Location = New System.Drawing.Point(586, 66)
        Me.txtESAdd.MaxLength = 100
        Me.txtESAdd.Name = "txtESAdd"
        Me.txtESAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtESAdd.Size = New System.Drawing.Size(69, 24)
        Me.txtESAdd.TabIndex = 1109
        Me.txtESAdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtESSub
        '
        Me.txtESSub.BackColor = System.Drawing.Color.White
        Me.txtESSub.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtESSub.ForeColor = System.Drawing.Color.Black
        Me.txtESSub.Location = New System.Drawing.Point(586, 35)
        Me.txtESSub.MaxLength = 100
        Me.txtESSub.Name = "txtESSub"
        Me.txtESSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtESSub.Size = New System.Drawing.Size(69, 24)
        Me.txtESSub.TabIndex = 1108
        Me.txtESSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAutoVCnormECOne
        '
        Me.btnAutoVCnormECOne.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVCnormECOne.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoVCnormECOne.Location = New System.Drawing.Point(341, 207)
        Me.btnAutoVCnormECOne.Name = "btnAutoVCnormECOne"
        Me.btnAutoVCnormECOne.Size = New System.Drawing.Size(147, 80)
        Me.btnAutoVCnormECOne.TabIndex = 1107
        Me.btnAutoVCnormECOne.Text = "تحويل من الاساسى للتالى"
        Me.btnAutoVCnormECOne.UseVisualStyleBackColor = False
        '
        'ckbtnGetBal2EC
        '
        Me.ckbtnGetBal2EC.AutoSize = True
        Me.ckbtnGetBal2EC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnGetBal2EC.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnGetBal2EC.ForeColor = System.Drawing.Color.Black
        Me.ckbtnGetBal2EC.Location = New System.Drawing.Point(865, 218)
        Me.ckbtnGetBal2EC.Name = "ckbtnGetBal2EC"
        Me.ckbtnGetBal2EC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnGetBal2EC.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnGetBal2EC.TabIndex = 1106
        Me.ckbtnGetBal2EC.Text = "Auto"
        Me.ckbtnGetBal2EC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnGetBal2EC.UseVisualStyleBackColor = False
        '
        'lblMainEC
        '
        Me.lblMainEC.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMainEC.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMainEC.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblMainEC.ForeColor = System.Drawing.Color.Black
        Me.lblMainEC.Location = New System.Drawing.Point(503, 178)
        Me.lblMainEC.Name = "lblMainEC"
        Me.lblMainEC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainEC.Size = New System.Drawing.Size(202, 38)
        Me.lblMainEC.TabIndex = 1009
        Me.lblMainEC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label42
        '
        Me.Label42.AutoSize = True
        Me.Label42.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label42.ForeColor = System.Drawing.Color.Black
        Me.Label42.Location = New System.Drawing.Point(571, 155)
        Me.Label42.Name = "Label42"
        Me.Label42.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label42.Size = New System.Drawing.Size(72, 17)
        Me.Label42.TabIndex = 1008
        Me.Label42.Text = "الاساسى"
        '
        'Label39
        '
        Me.Label39.AutoSize = True
        Me.Label39.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label39.ForeColor = System.Drawing.Color.Black
        Me.Label39.Location = New System.Drawing.Point(551, 224)
        Me.Label39.Name = "Label39"
        Me.Label39.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label39.Size = New System.Drawing.Size(115, 17)
        Me.Label39.TabIndex = 1007
        Me.Label39.Text = "الاساسى التالى"
        '
        'Label40
        '
        Me.Label40.AutoSize = True
        Me.Label40.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label40.ForeColor = System.Drawing.Color.Black
        Me.Label40.Location = New System.Drawing.Point(443, 25)
        Me.Label40.Name = "Label40"
        Me.Label40.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label40.Size = New System.Drawing.Size(45, 17)
        Me.Label40.TabIndex = 1006
        Me.Label40.Text = "المبلغ"
        '
        'btnAutoVCnormEC
        '
        Me.btnAutoVCnormEC.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVCnormEC.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoVCnormEC.Location = New System.Drawing.Point(201, 205)
        Me.btnAutoVCnormEC.Name = "btnAutoVCnormEC"
        Me.btnAutoVCnormEC.Size = New System.Drawing.Size(133, 82)
        Me.btnAutoVCnormEC.TabIndex = 1005
        Me.btnAutoVCnormEC.Text = "تحويل من الكل للاساسى التالى"
        Me.btnAutoVCnormEC.UseVisualStyleBackColor = False
        '
        'txtCashNextMasterEC
        '
        Me.txtCashNextMasterEC.BackColor = System.Drawing.Color.White
        Me.txtCashNextMasterEC.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtCashNextMasterEC.ForeColor = System.Drawing.Color.Black
        Me.txtCashNextMasterEC.Location = New System.Drawing.Point(503, 246)
        Me.txtCashNextMasterEC.MaxLength = 11
        Me.txtCashNextMasterEC.Name = "txtCashNextMasterEC"
        Me.txtCashNextMasterEC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCashNextMasterEC.Size = New System.Drawing.Size(202, 36)
        Me.txtCashNextMasterEC.TabIndex = 1004
        Me.txtCashNextMasterEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMonyMnEC
        '
        Me.txtMonyMnEC.BackColor = System.Drawing.Color.White
        Me.txtMonyMnEC.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtMonyMnEC.ForeColor = System.Drawing.Color.Black
        Me.txtMonyMnEC.Location = New System.Drawing.Point(393, 58)
        Me.txtMonyMnEC.Name = "txtMonyMnEC"
        Me.txtMonyMnEC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonyMnEC.Size = New System.Drawing.Size(133, 36)
        Me.txtMonyMnEC.TabIndex = 1003
        Me.txtMonyMnEC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnGetBal2EC
        '
        Me.btnGetBal2EC.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetBal2EC.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetBal2EC.Location = New System.Drawing.Point(716, 212)
        Me.btnGetBal2EC.Name = "btnGetBal2EC"
        Me.btnGetBal2EC.Size = New System.Drawing.Size(204, 77)
        Me.btnGetBal2EC.TabIndex = 1002
        Me.btnGetBal2EC.Text = "استعلام عن رصيد الكاش"
        Me.btnGetBal2EC.UseVisualStyleBackColor = False
        '
        'Label38
        '
        Me.Label38.AutoSize = True
        Me.Label38.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label38.ForeColor = System.Drawing.Color.Black
        Me.Label38.Location = New System.Drawing.Point(10, 228)
        Me.Label38.Name = "Label38"
        Me.Label38.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label38.Size = New System.Drawing.Size(157, 17)
        Me.Label38.TabIndex = 884
        Me.Label38.Text = "كلمة سر اتصالات كاش"
        '
        'txtPassEC
        '
        Me.txtPassEC.BackColor = System.Drawing.Color.White
        Me.txtPassEC.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassEC.ForeColor = System.Drawing.Color.Black
        Me.txtPassEC.Location = New System.Drawing.Point(22, 255)
        Me.txtPassEC.MaxLength = 6
        Me.txtPassEC.Name = "txtPassEC"
        Me.txtPassEC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassEC.Size = New System.Drawing.Size(127, 27)
        Me.txtPassEC.TabIndex = 883
        '
        'tabPrint
        '
        Me.tabPrint.BackColor = System.Drawing.Color.Teal
        Me.tabPrint.Controls.Add(Me.txtPrintOut2)
        Me.tabPrint.Controls.Add(Me.txtPrintOut1)
        Me.tabPrint.Controls.Add(Me.btnPrintOUT)
        Me.tabPrint.Controls.Add(Me.ck2x1)
        Me.tabPrint.Controls.Add(Me.txtPrintStr)
        Me.tabPrint.Controls.Add(Me.btnPrintstr)
        Me.tabPrint.Controls.Add(Me.txtPrintPd)
        Me.tabPrint.Controls.Add(Me.btnPrintRest)
        Me.tabPrint.Controls.Add(Me.ckPrint)
        Me.tabPrint.Controls.Add(Me.GroupBox2)
        Me.tabPrint.Controls.Add(Me.btnPrinter)
        Me.tabPrint.Controls.Add(Me.btnPrint)
        Me.tabPrint.Controls.Add(Me.GroupBox5)
        Me.tabPrint.Controls.Add(Me.GroupBox1)
        Me.tabPrint.Controls.Add(Me.cmbPrinter)
        Me.tabPrint.Location = New System.Drawing.Point(4, 22)
        Me.tabPrint.Name = "tabPrint"
        Me.tabPrint.Padding = New System.Windows.Forms.Padding(3)
        Me.tabPrint.Size = New System.Drawing.Size(934, 295)
        Me.tabPrint.TabIndex = 16
        Me.tabPrint.Text = "Print"
        '
        'txtPrintOut2
        '
        Me.txtPrintOut2.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintOut2.Location = New System.Drawing.Point(286, 207)
        Me.txtPrintOut2.MaxLength = 100
        Me.txtPrintOut2.Name = "txtPrintOut2"
        Me.txtPrintOut2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintOut2.Size = New System.Drawing.Size(176, 30)
        Me.txtPrintOut2.TabIndex = 1051
        Me.txtPrintOut2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtPrintOut1
        '
        Me.txtPrintOut1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintOut1.Location = New System.Drawing.Point(286, 176)
        Me.txtPrintOut1.MaxLength = 100
        Me.txtPrintOut1.Name = "txtPrintOut1"
        Me.txtPrintOut1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintOut1.Size = New System.Drawing.Size(176, 30)
        Me.txtPrintOut1.TabIndex = 1050
        Me.txtPrintOut1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrintOUT
        '
        Me.btnPrintOUT.Location = New System.Drawing.Point(468, 176)
        Me.btnPrintOUT.Name = "btnPrintOUT"
        Me.btnPrintOUT.Size = New System.Drawing.Size(76, 65)
        Me.btnPrintOUT.TabIndex = 1049
        Me.btnPrintOUT.Text = "طباعة خارج"
        Me.btnPrintOUT.UseVisualStyleBackColor = True
        '
        'ck2x1
        '
        Me.ck2x1.AutoSize = True
        Me.ck2x1.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ck2x1.Checked = True
        Me.ck2x1.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ck2x1.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ck2x1.ForeColor = System.Drawing.Color.Black
        Me.ck2x1.Location = New System.Drawing.Point(310, 28)
        Me.ck2x1.Name = "ck2x1"
        Me.ck2x1.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ck2x1.Size = New System.Drawing.Size(47, 17)
        Me.ck2x1.TabIndex = 1048
        Me.ck2x1.Text = "2x1"
        Me.ck2x1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ck2x1.UseVisualStyleBackColor = False
        '
        'txtPrintStr
        '
        Me.txtPrintStr.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPrintStr.Location = New System.Drawing.Point(641, 247)
        Me.txtPrintStr.Name = "txtPrintStr"
        Me.txtPrintStr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintStr.Size = New System.Drawing.Size(266, 30)
        Me.txtPrintStr.TabIndex = 1047
        Me.txtPrintStr.Text = "#"
        Me.txtPrintStr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrintstr
        '
        Me.btnPrintstr.Location = New System.Drawing.Point(812, 202)
        Me.btnPrintstr.Name = "btnPrintstr"
        Me.btnPrintstr.Size = New System.Drawing.Size(95, 43)
        Me.btnPrintstr.TabIndex = 1046
        Me.btnPrintstr.Text = "طباعة رقم"
        Me.btnPrintstr.UseVisualStyleBackColor = True
        '
        'txtPrintPd
        '
        Me.txtPrintPd.Font = New System.Drawing.Font("Tahoma", 15.0!)
        Me.txtPrintPd.Location = New System.Drawing.Point(703, 25)
        Me.txtPrintPd.Name = "txtPrintPd"
        Me.txtPrintPd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPrintPd.Size = New System.Drawing.Size(79, 32)
        Me.txtPrintPd.TabIndex = 1045
        Me.txtPrintPd.Text = "3000"
        Me.txtPrintPd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnPrintRest
        '
        Me.btnPrintRest.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrintRest.Location = New System.Drawing.Point(696, 20)
        Me.btnPrintRest.Name = "btnPrintRest"
        Me.btnPrintRest.Size = New System.Drawing.Size(214, 93)
        Me.btnPrintRest.TabIndex = 1044
        Me.btnPrintRest.Text = "Restart"
        Me.btnPrintRest.UseVisualStyleBackColor = True
        '
        'ckPrint
        '
        Me.ckPrint.AutoSize = True
        Me.ckPrint.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckPrint.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckPrint.ForeColor = System.Drawing.Color.Black
        Me.ckPrint.Location = New System.Drawing.Point(846, 128)
        Me.ckPrint.Name = "ckPrint"
        Me.ckPrint.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckPrint.Size = New System.Drawing.Size(53, 17)
        Me.ckPrint.TabIndex = 1043
        Me.ckPrint.Text = "Auto"
        Me.ckPrint.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckPrint.UseVisualStyleBackColor = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtInfoSizeH)
        Me.GroupBox2.Controls.Add(Me.Label110)
        Me.GroupBox2.Controls.Add(Me.txtInfoSize)
        Me.GroupBox2.Controls.Add(Me.Label89)
        Me.GroupBox2.Controls.Add(Me.txtInfoT)
        Me.GroupBox2.Controls.Add(Me.txtInfoY)
        Me.GroupBox2.Controls.Add(Me.txtInfoX)
        Me.GroupBox2.Controls.Add(Me.Label66)
        Me.GroupBox2.Controls.Add(Me.Label68)
        Me.GroupBox2.ForeColor = System.Drawing.Color.White
        Me.GroupBox2.Location = New System.Drawing.Point(277, 51)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(413, 94)
        Me.GroupBox2.TabIndex = 285
        Me.GroupBox2.TabStop = False
        '
        'txtInfoT
        '
        Me.txtInfoT.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtInfoT.Location = New System.Drawing.Point(216, 22)
        Me.txtInfoT.Name = "txtInfoT"
        Me.txtInfoT.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoT.Size = New System.Drawing.Size(168, 30)
        Me.txtInfoT.TabIndex = 9
        Me.txtInfoT.Text = "#"
        Me.txtInfoT.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInfoY
        '
        Me.txtInfoY.Location = New System.Drawing.Point(130, 33)
        Me.txtInfoY.Name = "txtInfoY"
        Me.txtInfoY.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoY.Size = New System.Drawing.Size(67, 20)
        Me.txtInfoY.TabIndex = 8
        Me.txtInfoY.Text = "7"
        Me.txtInfoY.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtInfoX
        '
        Me.txtInfoX.Location = New System.Drawing.Point(29, 32)
        Me.txtInfoX.Name = "txtInfoX"
        Me.txtInfoX.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoX.Size = New System.Drawing.Size(67, 20)
        Me.txtInfoX.TabIndex = 7
        Me.txtInfoX.Text = "31"
        Me.txtInfoX.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label66
        '
        Me.Label66.AutoSize = True
        Me.Label66.ForeColor = System.Drawing.Color.White
        Me.Label66.Location = New System.Drawing.Point(6, 35)
        Me.Label66.Name = "Label66"
        Me.Label66.Size = New System.Drawing.Size(14, 13)
        Me.Label66.TabIndex = 6
        Me.Label66.Text = "X"
        '
        'Label68
        '
        Me.Label68.AutoSize = True
        Me.Label68.ForeColor = System.Drawing.Color.White
        Me.Label68.Location = New System.Drawing.Point(111, 36)
        Me.Label68.Name = "Label68"
        Me.Label68.Size = New System.Drawing.Size(14, 13)
        Me.Label68.TabIndex = 4
        Me.Label68.Text = "Y"
        '
        'btnPrinter
        '
        Me.btnPrinter.Location = New System.Drawing.Point(589, 20)
        Me.btnPrinter.Name = "btnPrinter"
        Me.btnPrinter.Size = New System.Drawing.Size(90, 25)
        Me.btnPrinter.TabIndex = 284
        Me.btnPrinter.Text = "فتح الطابعة"
        Me.btnPrinter.UseVisualStyleBackColor = True
        '
        'btnPrint
        '
        Me.btnPrint.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnPrint.Location = New System.Drawing.Point(696, 119)
        Me.btnPrint.Name = "btnPrint"
        Me.btnPrint.Size = New System.Drawing.Size(214, 70)
        Me.btnPrint.TabIndex = 283
        Me.btnPrint.Text = "طباعة"
        Me.btnPrint.UseVisualStyleBackColor = True
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtBar_tn)
        Me.GroupBox5.Controls.Add(Me.Label58)
        Me.GroupBox5.Controls.Add(Me.txtBar_tk)
        Me.GroupBox5.Controls.Add(Me.Label59)
        Me.GroupBox5.Controls.Add(Me.txtBar_H)
        Me.GroupBox5.Controls.Add(Me.txtBar_y)
        Me.GroupBox5.Controls.Add(Me.txtBar_x)
        Me.GroupBox5.Controls.Add(Me.Label60)
        Me.GroupBox5.Controls.Add(Me.Label61)
        Me.GroupBox5.Controls.Add(Me.Label62)
        Me.GroupBox5.ForeColor = System.Drawing.Color.White
        Me.GroupBox5.Location = New System.Drawing.Point(17, 141)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(231, 148)
        Me.GroupBox5.TabIndex = 282
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "مقاسات الباركود"
        '
        'txtBar_tn
        '
        Me.txtBar_tn.Location = New System.Drawing.Point(130, 120)
        Me.txtBar_tn.Name = "txtBar_tn"
        Me.txtBar_tn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBar_tn.Size = New System.Drawing.Size(41, 20)
        Me.txtBar_tn.TabIndex = 13
        Me.txtBar_tn.Text = "4"
        Me.txtBar_tn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label58
        '
        Me.Label58.AutoSize = True
        Me.Label58.ForeColor = System.Drawing.Color.White
        Me.Label58.Location = New System.Drawing.Point(6, 123)
        Me.Label58.Name = "Label58"
        Me.Label58.Size = New System.Drawing.Size(82, 13)
        Me.Label58.TabIndex = 12
        Me.Label58.Text = "Wide Bar Width"
        '
        'txtBar_tk
        '
        Me.txtBar_tk.Location = New System.Drawing.Point(130, 91)
        Me.txtBar_tk.Name = "txtBar_tk"
        Me.txtBar_tk.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBar_tk.Size = New System.Drawing.Size(41, 20)
        Me.txtBar_tk.TabIndex = 11
        Me.txtBar_tk.Text = "2"
        Me.txtBar_tk.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label59
        '
        Me.Label59.AutoSize = True
        Me.Label59.ForeColor = System.Drawing.Color.White
        Me.Label59.Location = New System.Drawing.Point(6, 94)
        Me.Label59.Name = "Label59"
        Me.Label59.Size = New System.Drawing.Size(91, 13)
        Me.Label59.TabIndex = 10
        Me.Label59.Text = "Narrow Bar Width"
        '
        'txtBar_H
        '
        Me.txtBar_H.Location = New System.Drawing.Point(102, 32)
        Me.txtBar_H.Name = "txtBar_H"
        Me.txtBar_H.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBar_H.Size = New System.Drawing.Size(69, 20)
        Me.txtBar_H.TabIndex = 9
        Me.txtBar_H.Text = "4"
        Me.txtBar_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBar_y
        '
        Me.txtBar_y.Location = New System.Drawing.Point(29, 61)
        Me.txtBar_y.Name = "txtBar_y"
        Me.txtBar_y.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBar_y.Size = New System.Drawing.Size(67, 20)
        Me.txtBar_y.TabIndex = 8
        Me.txtBar_y.Text = "1"
        Me.txtBar_y.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtBar_x
        '
        Me.txtBar_x.Location = New System.Drawing.Point(29, 32)
        Me.txtBar_x.Name = "txtBar_x"
        Me.txtBar_x.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtBar_x.Size = New System.Drawing.Size(67, 20)
        Me.txtBar_x.TabIndex = 7
        Me.txtBar_x.Text = "2"
        Me.txtBar_x.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label60
        '
        Me.Label60.AutoSize = True
        Me.Label60.ForeColor = System.Drawing.Color.White
        Me.Label60.Location = New System.Drawing.Point(6, 35)
        Me.Label60.Name = "Label60"
        Me.Label60.Size = New System.Drawing.Size(14, 13)
        Me.Label60.TabIndex = 6
        Me.Label60.Text = "X"
        '
        'Label61
        '
        Me.Label61.AutoSize = True
        Me.Label61.ForeColor = System.Drawing.Color.White
        Me.Label61.Location = New System.Drawing.Point(177, 35)
        Me.Label61.Name = "Label61"
        Me.Label61.Size = New System.Drawing.Size(35, 13)
        Me.Label61.TabIndex = 5
        Me.Label61.Text = "ارتفاع"
        '
        'Label62
        '
        Me.Label62.AutoSize = True
        Me.Label62.ForeColor = System.Drawing.Color.White
        Me.Label62.Location = New System.Drawing.Point(6, 63)
        Me.Label62.Name = "Label62"
        Me.Label62.Size = New System.Drawing.Size(14, 13)
        Me.Label62.TabIndex = 4
        Me.Label62.Text = "Y"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtW)
        Me.GroupBox1.Controls.Add(Me.txtH)
        Me.GroupBox1.Controls.Add(Me.txtHn)
        Me.GroupBox1.Controls.Add(Me.Label55)
        Me.GroupBox1.Controls.Add(Me.Label56)
        Me.GroupBox1.Controls.Add(Me.Label57)
        Me.GroupBox1.ForeColor = System.Drawing.Color.White
        Me.GroupBox1.Location = New System.Drawing.Point(15, 21)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(231, 108)
        Me.GroupBox1.TabIndex = 281
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "مقاس الطابع بالملي"
        '
        'txtW
        '
        Me.txtW.Location = New System.Drawing.Point(16, 50)
        Me.txtW.Name = "txtW"
        Me.txtW.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtW.Size = New System.Drawing.Size(64, 20)
        Me.txtW.TabIndex = 9
        Me.txtW.Text = "40"
        Me.txtW.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtH
        '
        Me.txtH.Location = New System.Drawing.Point(16, 76)
        Me.txtH.Name = "txtH"
        Me.txtH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtH.Size = New System.Drawing.Size(64, 20)
        Me.txtH.TabIndex = 8
        Me.txtH.Text = "25"
        Me.txtH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtHn
        '
        Me.txtHn.Location = New System.Drawing.Point(16, 23)
        Me.txtHn.Name = "txtHn"
        Me.txtHn.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtHn.Size = New System.Drawing.Size(64, 20)
        Me.txtHn.TabIndex = 7
        Me.txtHn.Text = "15"
        Me.txtHn.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label55
        '
        Me.Label55.AutoSize = True
        Me.Label55.ForeColor = System.Drawing.Color.White
        Me.Label55.Location = New System.Drawing.Point(85, 26)
        Me.Label55.Name = "Label55"
        Me.Label55.Size = New System.Drawing.Size(69, 13)
        Me.Label55.TabIndex = 6
        Me.Label55.Text = "حرارة الطباعة"
        '
        'Label56
        '
        Me.Label56.AutoSize = True
        Me.Label56.ForeColor = System.Drawing.Color.White
        Me.Label56.Location = New System.Drawing.Point(85, 53)
        Me.Label56.Name = "Label56"
        Me.Label56.Size = New System.Drawing.Size(35, 13)
        Me.Label56.TabIndex = 5
        Me.Label56.Text = "العرض"
        '
        'Label57
        '
        Me.Label57.AutoSize = True
        Me.Label57.ForeColor = System.Drawing.Color.White
        Me.Label57.Location = New System.Drawing.Point(86, 79)
        Me.Label57.Name = "Label57"
        Me.Label57.Size = New System.Drawing.Size(33, 13)
        Me.Label57.TabIndex = 4
        Me.Label57.Text = "الطول"
        '
        'cmbPrinter
        '
        Me.cmbPrinter.Location = New System.Drawing.Point(363, 20)
        Me.cmbPrinter.Name = "cmbPrinter"
        Me.cmbPrinter.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.cmbPrinter.Size = New System.Drawing.Size(220, 20)
        Me.cmbPrinter.TabIndex = 280
        Me.cmbPrinter.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage3
        '
        Me.TabPage3.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabPage3.Controls.Add(Me.gboxSms)
        Me.TabPage3.Controls.Add(Me.txtSmsT_SR)
        Me.TabPage3.Controls.Add(Me.txtSmsT_MR)
        Me.TabPage3.Controls.Add(Me.txtSmsT_HR)
        Me.TabPage3.Controls.Add(Me.Label109)
        Me.TabPage3.Controls.Add(Me.txtSmsT_S)
        Me.TabPage3.Controls.Add(Me.txtSmsT_M)
        Me.TabPage3.Controls.Add(Me.txtSmsT_H)
        Me.TabPage3.Controls.Add(Me.ckbtnSendSmsToNumber)
        Me.TabPage3.Controls.Add(Me.txtSMStothisnumber)
        Me.TabPage3.Controls.Add(Me.txtSmsWait)
        Me.TabPage3.Controls.Add(Me.btnSendSmsToNumber)
        Me.TabPage3.Controls.Add(Me.Label23)
        Me.TabPage3.Controls.Add(Me.txtLoopSsms)
        Me.TabPage3.Controls.Add(Me.txtLoopFsms)
        Me.TabPage3.Controls.Add(Me.btnAddNumbersToOCsms)
        Me.TabPage3.Controls.Add(Me.lblCountPresms)
        Me.TabPage3.Controls.Add(Me.btnClearOCsms)
        Me.TabPage3.Controls.Add(Me.lblOCDonesms)
        Me.TabPage3.Controls.Add(Me.txtOCNumbersms)
        Me.TabPage3.Controls.Add(Me.lstOCNumberssms)
        Me.TabPage3.Location = New System.Drawing.Point(4, 22)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage3.Size = New System.Drawing.Size(934, 295)
        Me.TabPage3.TabIndex = 2
        Me.TabPage3.Text = "SMS"
        '
        'gboxSms
        '
        Me.gboxSms.Controls.Add(Me.txtGboxSub)
        Me.gboxSms.Controls.Add(Me.btngboxSmsAdd)
        Me.gboxSms.Controls.Add(Me.txtGboxQty)
        Me.gboxSms.Controls.Add(Me.txtGboxMain)
        Me.gboxSms.Location = New System.Drawing.Point(638, 128)
        Me.gboxSms.Name = "gboxSms"
        Me.gboxSms.Size = New System.Drawing.Size(269, 161)
        Me.gboxSms.TabIndex = 1152
        Me.gboxSms.TabStop = False
        '
        'txtGboxSub
        '
        Me.txtGboxSub.BackColor = System.Drawing.Color.White
        Me.txtGboxSub.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtGboxSub.ForeColor = System.Drawing.Color.Black
        Me.txtGboxSub.Location = New System.Drawing.Point(8, 61)
        Me.txtGboxSub.MaxLength = 11
        Me.txtGboxSub.Name = "txtGboxSub"
        Me.txtGboxSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGboxSub.Size = New System.Drawing.Size(82, 36)
        Me.txtGboxSub.TabIndex = 1146
        Me.txtGboxSub.Text = "1a"
        Me.txtGboxSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btngboxSmsAdd
        '
        Me.btngboxSmsAdd.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btngboxSmsAdd.Location = New System.Drawing.Point(117, 100)
        Me.btngboxSmsAdd.Name = "btngboxSmsAdd"
        Me.btngboxSmsAdd.Size = New System.Drawing.Size(87, 42)
        Me.btngboxSmsAdd.TabIndex = 1145
        Me.btngboxSmsAdd.Text = "Add"
        Me.btngboxSmsAdd.UseVisualStyleBackColor = True
        '
        'txtGboxQty
        '
        Me.txtGboxQty.BackColor = System.Drawing.Color.White
        Me.txtGboxQty.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtGboxQty.ForeColor = System.Drawing.Color.Black
        Me.txtGboxQty.Location = New System.Drawing.Point(8, 104)
        Me.txtGboxQty.MaxLength = 11
        Me.txtGboxQty.Name = "txtGboxQty"
        Me.txtGboxQty.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGboxQty.Size = New System.Drawing.Size(82, 36)
        Me.txtGboxQty.TabIndex = 1144
        Me.txtGboxQty.Text = "100"
        Me.txtGboxQty.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGboxMain
        '
        Me.txtGboxMain.BackColor = System.Drawing.Color.White
        Me.txtGboxMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtGboxMain.ForeColor = System.Drawing.Color.Black
        Me.txtGboxMain.Location = New System.Drawing.Point(8, 19)
        Me.txtGboxMain.MaxLength = 11
        Me.txtGboxMain.Name = "txtGboxMain"
        Me.txtGboxMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGboxMain.Size = New System.Drawing.Size(196, 36)
        Me.txtGboxMain.TabIndex = 1143
        Me.txtGboxMain.Text = "5w4a6u"
        Me.txtGboxMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsT_SR
        '
        Me.txtSmsT_SR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSmsT_SR.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_SR.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_SR.Location = New System.Drawing.Point(497, 236)
        Me.txtSmsT_SR.MaxLength = 2
        Me.txtSmsT_SR.Name = "txtSmsT_SR"
        Me.txtSmsT_SR.ReadOnly = True
        Me.txtSmsT_SR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_SR.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_SR.TabIndex = 1151
        Me.txtSmsT_SR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsT_MR
        '
        Me.txtSmsT_MR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSmsT_MR.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_MR.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_MR.Location = New System.Drawing.Point(445, 236)
        Me.txtSmsT_MR.MaxLength = 2
        Me.txtSmsT_MR.Name = "txtSmsT_MR"
        Me.txtSmsT_MR.ReadOnly = True
        Me.txtSmsT_MR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_MR.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_MR.TabIndex = 1150
        Me.txtSmsT_MR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsT_HR
        '
        Me.txtSmsT_HR.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtSmsT_HR.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_HR.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_HR.Location = New System.Drawing.Point(392, 236)
        Me.txtSmsT_HR.MaxLength = 2
        Me.txtSmsT_HR.Name = "txtSmsT_HR"
        Me.txtSmsT_HR.ReadOnly = True
        Me.txtSmsT_HR.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_HR.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_HR.TabIndex = 1149
        Me.txtSmsT_HR.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label109
        '
        Me.Label109.AutoSize = True
        Me.Label109.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label109.ForeColor = System.Drawing.Color.Black
        Me.Label109.Location = New System.Drawing.Point(389, 172)
        Me.Label109.Name = "Label109"
        Me.Label109.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label109.Size = New System.Drawing.Size(68, 17)
        Me.Label109.TabIndex = 1148
        Me.Label109.Text = "Set Time"
        '
        'txtSmsT_S
        '
        Me.txtSmsT_S.BackColor = System.Drawing.Color.White
        Me.txtSmsT_S.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_S.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_S.Location = New System.Drawing.Point(497, 194)
        Me.txtSmsT_S.MaxLength = 2
        Me.txtSmsT_S.Name = "txtSmsT_S"
        Me.txtSmsT_S.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_S.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_S.TabIndex = 1147
        Me.txtSmsT_S.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsT_M
        '
        Me.txtSmsT_M.BackColor = System.Drawing.Color.White
        Me.txtSmsT_M.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_M.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_M.Location = New System.Drawing.Point(445, 194)
        Me.txtSmsT_M.MaxLength = 2
        Me.txtSmsT_M.Name = "txtSmsT_M"
        Me.txtSmsT_M.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_M.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_M.TabIndex = 1146
        Me.txtSmsT_M.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsT_H
        '
        Me.txtSmsT_H.BackColor = System.Drawing.Color.White
        Me.txtSmsT_H.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsT_H.ForeColor = System.Drawing.Color.Black
        Me.txtSmsT_H.Location = New System.Drawing.Point(392, 194)
        Me.txtSmsT_H.MaxLength = 2
        Me.txtSmsT_H.Name = "txtSmsT_H"
        Me.txtSmsT_H.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsT_H.Size = New System.Drawing.Size(47, 36)
        Me.txtSmsT_H.TabIndex = 1145
        Me.txtSmsT_H.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbtnSendSmsToNumber
        '
        Me.ckbtnSendSmsToNumber.AutoSize = True
        Me.ckbtnSendSmsToNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnSendSmsToNumber.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnSendSmsToNumber.ForeColor = System.Drawing.Color.Black
        Me.ckbtnSendSmsToNumber.Location = New System.Drawing.Point(758, 42)
        Me.ckbtnSendSmsToNumber.Name = "ckbtnSendSmsToNumber"
        Me.ckbtnSendSmsToNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnSendSmsToNumber.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnSendSmsToNumber.TabIndex = 1143
        Me.ckbtnSendSmsToNumber.Text = "Auto"
        Me.ckbtnSendSmsToNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnSendSmsToNumber.UseVisualStyleBackColor = False
        '
        'txtSMStothisnumber
        '
        Me.txtSMStothisnumber.BackColor = System.Drawing.Color.White
        Me.txtSMStothisnumber.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSMStothisnumber.ForeColor = System.Drawing.Color.Black
        Me.txtSMStothisnumber.Location = New System.Drawing.Point(392, 131)
        Me.txtSMStothisnumber.MaxLength = 11
        Me.txtSMStothisnumber.Name = "txtSMStothisnumber"
        Me.txtSMStothisnumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSMStothisnumber.Size = New System.Drawing.Size(221, 36)
        Me.txtSMStothisnumber.TabIndex = 1142
        Me.txtSMStothisnumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtSmsWait
        '
        Me.txtSmsWait.BackColor = System.Drawing.Color.Blue
        Me.txtSmsWait.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtSmsWait.ForeColor = System.Drawing.Color.White
        Me.txtSmsWait.Location = New System.Drawing.Point(405, 42)
        Me.txtSmsWait.Name = "txtSmsWait"
        Me.txtSmsWait.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSmsWait.Size = New System.Drawing.Size(50, 24)
        Me.txtSmsWait.TabIndex = 1141
        Me.txtSmsWait.Text = "1"
        Me.txtSmsWait.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSendSmsToNumber
        '
        Me.btnSendSmsToNumber.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSendSmsToNumber.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSendSmsToNumber.Location = New System.Drawing.Point(392, 34)
        Me.btnSendSmsToNumber.Name = "btnSendSmsToNumber"
        Me.btnSendSmsToNumber.Size = New System.Drawing.Size(425, 64)
        Me.btnSendSmsToNumber.TabIndex = 1140
        Me.btnSendSmsToNumber.Text = "Send Sms"
        Me.btnSendSmsToNumber.UseVisualStyleBackColor = False
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label23.ForeColor = System.Drawing.Color.Black
        Me.Label23.Location = New System.Drawing.Point(389, 107)
        Me.Label23.Name = "Label23"
        Me.Label23.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label23.Size = New System.Drawing.Size(103, 17)
        Me.Label23.TabIndex = 1139
        Me.Label23.Text = "Send Number"
        '
        'txtLoopSsms
        '
        Me.txtLoopSsms.BackColor = System.Drawing.Color.Black
        Me.txtLoopSsms.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSsms.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSsms.Location = New System.Drawing.Point(823, 66)
        Me.txtLoopSsms.Name = "txtLoopSsms"
        Me.txtLoopSsms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSsms.Size = New System.Drawing.Size(44, 24)
        Me.txtLoopSsms.TabIndex = 1138
        Me.txtLoopSsms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFsms
        '
        Me.txtLoopFsms.BackColor = System.Drawing.Color.Black
        Me.txtLoopFsms.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFsms.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFsms.Location = New System.Drawing.Point(824, 38)
        Me.txtLoopFsms.Name = "txtLoopFsms"
        Me.txtLoopFsms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFsms.Size = New System.Drawing.Size(43, 24)
        Me.txtLoopFsms.TabIndex = 1137
        Me.txtLoopFsms.Text = "1"
        Me.txtLoopFsms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddNumbersToOCsms
        '
        Me.btnAddNumbersToOCsms.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAddNumbersToOCsms.Location = New System.Drawing.Point(6, 17)
        Me.btnAddNumbersToOCsms.Name = "btnAddNumbersToOCsms"
        Me.btnAddNumbersToOCsms.Size = New System.Drawing.Size(87, 42)
        Me.btnAddNumbersToOCsms.TabIndex = 1136
        Me.btnAddNumbersToOCsms.Text = "Add"
        Me.btnAddNumbersToOCsms.UseVisualStyleBackColor = True
        '
        'lblCountPresms
        '
        Me.lblCountPresms.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountPresms.ForeColor = System.Drawing.Color.Black
        Me.lblCountPresms.Location = New System.Drawing.Point(6, 183)
        Me.lblCountPresms.Name = "lblCountPresms"
        Me.lblCountPresms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountPresms.Size = New System.Drawing.Size(77, 19)
        Me.lblCountPresms.TabIndex = 1135
        Me.lblCountPresms.Text = "#"
        Me.lblCountPresms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClearOCsms
        '
        Me.btnClearOCsms.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnClearOCsms.Location = New System.Drawing.Point(5, 232)
        Me.btnClearOCsms.Name = "btnClearOCsms"
        Me.btnClearOCsms.Size = New System.Drawing.Size(88, 44)
        Me.btnClearOCsms.TabIndex = 1134
        Me.btnClearOCsms.Text = "Clear"
        Me.btnClearOCsms.UseVisualStyleBackColor = True
        '
        'lblOCDonesms
        '
        Me.lblOCDonesms.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOCDonesms.ForeColor = System.Drawing.Color.Black
        Me.lblOCDonesms.Location = New System.Drawing.Point(6, 136)
        Me.lblOCDonesms.Name = "lblOCDonesms"
        Me.lblOCDonesms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOCDonesms.Size = New System.Drawing.Size(77, 19)
        Me.lblOCDonesms.TabIndex = 1132
        Me.lblOCDonesms.Text = "#"
        Me.lblOCDonesms.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOCNumbersms
        '
        Me.txtOCNumbersms.BackColor = System.Drawing.Color.White
        Me.txtOCNumbersms.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCNumbersms.ForeColor = System.Drawing.Color.Black
        Me.txtOCNumbersms.Location = New System.Drawing.Point(100, 16)
        Me.txtOCNumbersms.Name = "txtOCNumbersms"
        Me.txtOCNumbersms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCNumbersms.Size = New System.Drawing.Size(231, 36)
        Me.txtOCNumbersms.TabIndex = 1131
        Me.txtOCNumbersms.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstOCNumberssms
        '
        Me.lstOCNumberssms.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lstOCNumberssms.FormattingEnabled = True
        Me.lstOCNumberssms.ItemHeight = 23
        Me.lstOCNumberssms.Location = New System.Drawing.Point(100, 59)
        Me.lstOCNumberssms.Name = "lstOCNumberssms"
        Me.lstOCNumberssms.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOCNumberssms.Size = New System.Drawing.Size(231, 188)
        Me.lstOCNumberssms.TabIndex = 1130
        '
        'TabPage5
        '
        Me.TabPage5.BackColor = System.Drawing.Color.Red
        Me.TabPage5.Controls.Add(Me.Label12)
        Me.TabPage5.Controls.Add(Me.txtGftLmt)
        Me.TabPage5.Controls.Add(Me.txtTotalTransVal)
        Me.TabPage5.Controls.Add(Me.btnTransAllMony)
        Me.TabPage5.Controls.Add(Me.btnVodaTrans)
        Me.TabPage5.Controls.Add(Me.btnRunAuto)
        Me.TabPage5.Controls.Add(Me.txtLoopSVC)
        Me.TabPage5.Controls.Add(Me.txtLoopFVC)
        Me.TabPage5.Controls.Add(Me.btnExnums)
        Me.TabPage5.Controls.Add(Me.lstNumbers)
        Me.TabPage5.Controls.Add(Me.txtEnumsVC)
        Me.TabPage5.Controls.Add(Me.btnTransInv)
        Me.TabPage5.Controls.Add(Me.Label9)
        Me.TabPage5.Controls.Add(Me.txtTransNum)
        Me.TabPage5.Controls.Add(Me.btnTransVal)
        Me.TabPage5.Controls.Add(Me.btnRunAll)
        Me.TabPage5.Controls.Add(Me.btnGetBal)
        Me.TabPage5.Controls.Add(Me.btnRun02)
        Me.TabPage5.Controls.Add(Me.bt)
        Me.TabPage5.Controls.Add(Me.btnNextItems)
        Me.TabPage5.Controls.Add(Me.btnWorkID)
        Me.TabPage5.Controls.Add(Me.Label8)
        Me.TabPage5.Controls.Add(Me.txtTransMoney)
        Me.TabPage5.Controls.Add(Me.Label6)
        Me.TabPage5.Controls.Add(Me.txtQtyDone)
        Me.TabPage5.Controls.Add(Me.Label5)
        Me.TabPage5.Controls.Add(Me.txtMoney)
        Me.TabPage5.Controls.Add(Me.Label3)
        Me.TabPage5.Controls.Add(Me.txtWorkID)
        Me.TabPage5.Location = New System.Drawing.Point(4, 22)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage5.Size = New System.Drawing.Size(934, 295)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Text = "VFOLd"
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label12.ForeColor = System.Drawing.Color.Black
        Me.Label12.Location = New System.Drawing.Point(182, 213)
        Me.Label12.Name = "Label12"
        Me.Label12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label12.Size = New System.Drawing.Size(118, 17)
        Me.Label12.TabIndex = 981
        Me.Label12.Text = "تحديد عدد الهدايا"
        '
        'txtGftLmt
        '
        Me.txtGftLmt.BackColor = System.Drawing.Color.White
        Me.txtGftLmt.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGftLmt.ForeColor = System.Drawing.Color.Black
        Me.txtGftLmt.Location = New System.Drawing.Point(206, 237)
        Me.txtGftLmt.Name = "txtGftLmt"
        Me.txtGftLmt.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGftLmt.Size = New System.Drawing.Size(63, 27)
        Me.txtGftLmt.TabIndex = 980
        Me.txtGftLmt.Text = "1"
        Me.txtGftLmt.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTotalTransVal
        '
        Me.txtTotalTransVal.BackColor = System.Drawing.Color.Black
        Me.txtTotalTransVal.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtTotalTransVal.ForeColor = System.Drawing.Color.Lime
        Me.txtTotalTransVal.Location = New System.Drawing.Point(173, 87)
        Me.txtTotalTransVal.Name = "txtTotalTransVal"
        Me.txtTotalTransVal.ReadOnly = True
        Me.txtTotalTransVal.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalTransVal.Size = New System.Drawing.Size(81, 24)
        Me.txtTotalTransVal.TabIndex = 979
        Me.txtTotalTransVal.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransAllMony
        '
        Me.btnTransAllMony.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransAllMony.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransAllMony.Location = New System.Drawing.Point(6, 235)
        Me.btnTransAllMony.Name = "btnTransAllMony"
        Me.btnTransAllMony.Size = New System.Drawing.Size(161, 27)
        Me.btnTransAllMony.TabIndex = 978
        Me.btnTransAllMony.Text = "تحويل كامل المبلغ كاش"
        Me.btnTransAllMony.UseVisualStyleBackColor = False
        '
        'btnVodaTrans
        '
        Me.btnVodaTrans.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVodaTrans.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVodaTrans.Location = New System.Drawing.Point(450, 121)
        Me.btnVodaTrans.Name = "btnVodaTrans"
        Me.btnVodaTrans.Size = New System.Drawing.Size(180, 27)
        Me.btnVodaTrans.TabIndex = 977
        Me.btnVodaTrans.Text = "تحويل رصيد عادى"
        Me.btnVodaTrans.UseVisualStyleBackColor = False
        '
        'btnRunAuto
        '
        Me.btnRunAuto.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunAuto.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRunAuto.Location = New System.Drawing.Point(363, 8)
        Me.btnRunAuto.Name = "btnRunAuto"
        Me.btnRunAuto.Size = New System.Drawing.Size(81, 53)
        Me.btnRunAuto.TabIndex = 973
        Me.btnRunAuto.Text = "تشغيل تلقائى"
        Me.btnRunAuto.UseVisualStyleBackColor = False
        '
        'txtLoopSVC
        '
        Me.txtLoopSVC.BackColor = System.Drawing.Color.Black
        Me.txtLoopSVC.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSVC.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSVC.Location = New System.Drawing.Point(323, 144)
        Me.txtLoopSVC.Name = "txtLoopSVC"
        Me.txtLoopSVC.ReadOnly = True
        Me.txtLoopSVC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSVC.Size = New System.Drawing.Size(55, 24)
        Me.txtLoopSVC.TabIndex = 972
        Me.txtLoopSVC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFVC
        '
        Me.txtLoopFVC.BackColor = System.Drawing.Color.Black
        Me.txtLoopFVC.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFVC.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFVC.Location = New System.Drawing.Point(263, 144)
        Me.txtLoopFVC.Name = "txtLoopFVC"
        Me.txtLoopFVC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFVC.Size = New System.Drawing.Size(54, 24)
        Me.txtLoopFVC.TabIndex = 971
        Me.txtLoopFVC.Text = "1"
        Me.txtLoopFVC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnExnums
        '
        Me.btnExnums.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnExnums.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnExnums.Location = New System.Drawing.Point(6, 159)
        Me.btnExnums.Name = "btnExnums"
        Me.btnExnums.Size = New System.Drawing.Size(162, 27)
        Me.btnExnums.TabIndex = 970
        Me.btnExnums.Text = "تبديل الخطوط"
        Me.btnExnums.UseVisualStyleBackColor = False
        '
        'lstNumbers
        '
        Me.lstNumbers.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lstNumbers.FormattingEnabled = True
        Me.lstNumbers.ItemHeight = 23
        Me.lstNumbers.Location = New System.Drawing.Point(5, 38)
        Me.lstNumbers.Name = "lstNumbers"
        Me.lstNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNumbers.Size = New System.Drawing.Size(162, 73)
        Me.lstNumbers.TabIndex = 969
        '
        'txtEnumsVC
        '
        Me.txtEnumsVC.BackColor = System.Drawing.Color.White
        Me.txtEnumsVC.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnumsVC.ForeColor = System.Drawing.Color.Black
        Me.txtEnumsVC.Location = New System.Drawing.Point(109, 5)
        Me.txtEnumsVC.Name = "txtEnumsVC"
        Me.txtEnumsVC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEnumsVC.Size = New System.Drawing.Size(58, 27)
        Me.txtEnumsVC.TabIndex = 907
        Me.txtEnumsVC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransInv
        '
        Me.btnTransInv.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransInv.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransInv.Location = New System.Drawing.Point(450, 92)
        Me.btnTransInv.Name = "btnTransInv"
        Me.btnTransInv.Size = New System.Drawing.Size(180, 27)
        Me.btnTransInv.TabIndex = 906
        Me.btnTransInv.Text = "تحويل الهدية فاتورة"
        Me.btnTransInv.UseVisualStyleBackColor = False
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label9.ForeColor = System.Drawing.Color.Black
        Me.Label9.Location = New System.Drawing.Point(213, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label9.Size = New System.Drawing.Size(181, 17)
        Me.Label9.TabIndex = 905
        Me.Label9.Text = "رقم الخط المحول له الهدية"
        '
        'txtTransNum
        '
        Me.txtTransNum.BackColor = System.Drawing.Color.White
        Me.txtTransNum.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransNum.ForeColor = System.Drawing.Color.Black
        Me.txtTransNum.Location = New System.Drawing.Point(263, 83)
        Me.txtTransNum.MaxLength = 11
        Me.txtTransNum.Name = "txtTransNum"
        Me.txtTransNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNum.Size = New System.Drawing.Size(129, 27)
        Me.txtTransNum.TabIndex = 904
        Me.txtTransNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransVal
        '
        Me.btnTransVal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransVal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransVal.Location = New System.Drawing.Point(450, 64)
        Me.btnTransVal.Name = "btnTransVal"
        Me.btnTransVal.Size = New System.Drawing.Size(180, 27)
        Me.btnTransVal.TabIndex = 903
        Me.btnTransVal.Text = "تحويل الهدية رصيد"
        Me.btnTransVal.UseVisualStyleBackColor = False
        '
        'btnRunAll
        '
        Me.btnRunAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunAll.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
    End Sub

End Class
