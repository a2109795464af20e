Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart6()
        Dim DataGridViewCellStyle5 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle1 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle2 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle3 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Dim DataGridViewCellStyle4 As System.Windows.Forms.DataGridViewCellStyle = New System.Windows.Forms.DataGridViewCellStyle()
        Me.btnTrans1000.Size = New System.Drawing.Size(187, 58)
        Me.btnTrans1000.TabIndex = 1111
        Me.btnTrans1000.Text = "Wait Then Get"
        Me.btnTrans1000.UseVisualStyleBackColor = False
        Me.ckbtnTrans100.AutoSize = True
        Me.ckbtnTrans100.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTrans100.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTrans100.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTrans100.Location = New System.Drawing.Point(148, 105)
        Me.ckbtnTrans100.Name = "ckbtnTrans100"
        Me.ckbtnTrans100.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTrans100.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTrans100.TabIndex = 1110
        Me.ckbtnTrans100.Text = "Auto"
        Me.ckbtnTrans100.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTrans100.UseVisualStyleBackColor = False
        Me.btnTrans100.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTrans100.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTrans100.ForeColor = System.Drawing.Color.Black
        Me.btnTrans100.Location = New System.Drawing.Point(17, 100)
        Me.btnTrans100.Name = "btnTrans100"
        Me.btnTrans100.Size = New System.Drawing.Size(187, 65)
        Me.btnTrans100.TabIndex = 1109
        Me.btnTrans100.Text = "trans 2S"
        Me.btnTrans100.UseVisualStyleBackColor = False
        Me.btnOCGetBalPAy2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGetBalPAy2.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCGetBalPAy2.Location = New System.Drawing.Point(663, 218)
        Me.btnOCGetBalPAy2.Name = "btnOCGetBalPAy2"
        Me.btnOCGetBalPAy2.Size = New System.Drawing.Size(245, 65)
        Me.btnOCGetBalPAy2.TabIndex = 1108
        Me.btnOCGetBalPAy2.Text = "استعلام عن رصيدالكاش"
        Me.btnOCGetBalPAy2.UseVisualStyleBackColor = False
        Me.ckbtnOCApply58.AutoSize = True
        Me.ckbtnOCApply58.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCApply58.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCApply58.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCApply58.Location = New System.Drawing.Point(148, 29)
        Me.ckbtnOCApply58.Name = "ckbtnOCApply58"
        Me.ckbtnOCApply58.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCApply58.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCApply58.TabIndex = 1103
        Me.ckbtnOCApply58.Text = "Auto"
        Me.ckbtnOCApply58.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCApply58.UseVisualStyleBackColor = False
        Me.ckbtnOCGiftsCheckConf.AutoSize = True
        Me.ckbtnOCGiftsCheckConf.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCGiftsCheckConf.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCGiftsCheckConf.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCGiftsCheckConf.Location = New System.Drawing.Point(847, 91)
        Me.ckbtnOCGiftsCheckConf.Name = "ckbtnOCGiftsCheckConf"
        Me.ckbtnOCGiftsCheckConf.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCGiftsCheckConf.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCGiftsCheckConf.TabIndex = 1102
        Me.ckbtnOCGiftsCheckConf.Text = "Auto"
        Me.ckbtnOCGiftsCheckConf.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCGiftsCheckConf.UseVisualStyleBackColor = False
        Me.btnOCGiftsCheckConf.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGiftsCheckConf.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCGiftsCheckConf.ForeColor = System.Drawing.Color.Black
        Me.btnOCGiftsCheckConf.Location = New System.Drawing.Point(662, 86)
        Me.btnOCGiftsCheckConf.Name = "btnOCGiftsCheckConf"
        Me.btnOCGiftsCheckConf.Size = New System.Drawing.Size(246, 53)
        Me.btnOCGiftsCheckConf.TabIndex = 1101
        Me.btnOCGiftsCheckConf.Text = "Confirm"
        Me.btnOCGiftsCheckConf.UseVisualStyleBackColor = False
        Me.txtLoopSSOCG.BackColor = System.Drawing.Color.Black
        Me.txtLoopSSOCG.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSOCG.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSSOCG.Location = New System.Drawing.Point(206, 57)
        Me.txtLoopSSOCG.Name = "txtLoopSSOCG"
        Me.txtLoopSSOCG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSOCG.Size = New System.Drawing.Size(44, 24)
        Me.txtLoopSSOCG.TabIndex = 1100
        Me.txtLoopSSOCG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLoopFSOCG.BackColor = System.Drawing.Color.Black
        Me.txtLoopFSOCG.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSOCG.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFSOCG.Location = New System.Drawing.Point(207, 29)
        Me.txtLoopFSOCG.Name = "txtLoopFSOCG"
        Me.txtLoopFSOCG.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSOCG.Size = New System.Drawing.Size(43, 24)
        Me.txtLoopFSOCG.TabIndex = 1099
        Me.txtLoopFSOCG.Text = "1"
        Me.txtLoopFSOCG.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.btnOCApply58.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCApply58.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCApply58.ForeColor = System.Drawing.Color.Black
        Me.btnOCApply58.Location = New System.Drawing.Point(17, 21)
        Me.btnOCApply58.Name = "btnOCApply58"
        Me.btnOCApply58.Size = New System.Drawing.Size(187, 73)
        Me.btnOCApply58.TabIndex = 1094
        Me.btnOCApply58.Text = "#58#"
        Me.btnOCApply58.UseVisualStyleBackColor = False
        Me.ckbtnOCGiftsCheck.AutoSize = True
        Me.ckbtnOCGiftsCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCGiftsCheck.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCGiftsCheck.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCGiftsCheck.Location = New System.Drawing.Point(845, 21)
        Me.ckbtnOCGiftsCheck.Name = "ckbtnOCGiftsCheck"
        Me.ckbtnOCGiftsCheck.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCGiftsCheck.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCGiftsCheck.TabIndex = 1093
        Me.ckbtnOCGiftsCheck.Text = "Auto"
        Me.ckbtnOCGiftsCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCGiftsCheck.UseVisualStyleBackColor = False
        Me.btnOCGiftsCheck.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGiftsCheck.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCGiftsCheck.ForeColor = System.Drawing.Color.Black
        Me.btnOCGiftsCheck.Location = New System.Drawing.Point(662, 14)
        Me.btnOCGiftsCheck.Name = "btnOCGiftsCheck"
        Me.btnOCGiftsCheck.Size = New System.Drawing.Size(246, 66)
        Me.btnOCGiftsCheck.TabIndex = 597
        Me.btnOCGiftsCheck.Text = "Check"
        Me.btnOCGiftsCheck.UseVisualStyleBackColor = False
        Me.tabOCSetup.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabOCSetup.Controls.Add(Me.Label84)
        Me.tabOCSetup.Controls.Add(Me.txtEtsCashPass)
        Me.tabOCSetup.Controls.Add(Me.Label92)
        Me.tabOCSetup.Controls.Add(Me.txtOCOldPass)
        Me.tabOCSetup.Controls.Add(Me.Label88)
        Me.tabOCSetup.Controls.Add(Me.txtOTyrPass)
        Me.tabOCSetup.Controls.Add(Me.Label83)
        Me.tabOCSetup.Controls.Add(Me.txtOCPassMaster)
        Me.tabOCSetup.Controls.Add(Me.ckOCEditPass)
        Me.tabOCSetup.Controls.Add(Me.btnOCEditPass)
        Me.tabOCSetup.Controls.Add(Me.Label78)
        Me.tabOCSetup.Controls.Add(Me.txtOCNewPass)
        Me.tabOCSetup.Controls.Add(Me.Label77)
        Me.tabOCSetup.Controls.Add(Me.txtOCPass)
        Me.tabOCSetup.Location = New System.Drawing.Point(4, 22)
        Me.tabOCSetup.Name = "tabOCSetup"
        Me.tabOCSetup.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOCSetup.Size = New System.Drawing.Size(934, 295)
        Me.tabOCSetup.TabIndex = 22
        Me.tabOCSetup.Text = "OC Setup"
        Me.Label84.AutoSize = True
        Me.Label84.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label84.ForeColor = System.Drawing.Color.Black
        Me.Label84.Location = New System.Drawing.Point(188, 184)
        Me.Label84.Name = "Label84"
        Me.Label84.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label84.Size = New System.Drawing.Size(163, 17)
        Me.Label84.TabIndex = 1055
        Me.Label84.Text = "كلمة مرور اتصالات كاش"
        Me.txtEtsCashPass.BackColor = System.Drawing.Color.White
        Me.txtEtsCashPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtEtsCashPass.ForeColor = System.Drawing.Color.Black
        Me.txtEtsCashPass.Location = New System.Drawing.Point(191, 216)
        Me.txtEtsCashPass.MaxLength = 11
        Me.txtEtsCashPass.Name = "txtEtsCashPass"
        Me.txtEtsCashPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEtsCashPass.Size = New System.Drawing.Size(151, 27)
        Me.txtEtsCashPass.TabIndex = 1054
        Me.txtEtsCashPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label92.AutoSize = True
        Me.Label92.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label92.ForeColor = System.Drawing.Color.Black
        Me.Label92.Location = New System.Drawing.Point(783, 29)
        Me.Label92.Name = "Label92"
        Me.Label92.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label92.Size = New System.Drawing.Size(127, 17)
        Me.Label92.TabIndex = 1053
        Me.Label92.Text = "كلمة السر القديمة"
        Me.txtOCOldPass.BackColor = System.Drawing.Color.White
        Me.txtOCOldPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOCOldPass.ForeColor = System.Drawing.Color.Black
        Me.txtOCOldPass.Location = New System.Drawing.Point(668, 23)
        Me.txtOCOldPass.MaxLength = 6
        Me.txtOCOldPass.Name = "txtOCOldPass"
        Me.txtOCOldPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCOldPass.Size = New System.Drawing.Size(109, 27)
        Me.txtOCOldPass.TabIndex = 1052
        Me.Label88.AutoSize = True
        Me.Label88.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label88.ForeColor = System.Drawing.Color.Black
        Me.Label88.Location = New System.Drawing.Point(36, 188)
        Me.Label88.Name = "Label88"
        Me.Label88.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label88.Size = New System.Drawing.Size(104, 17)
        Me.Label88.TabIndex = 1051
        Me.Label88.Text = "كلمة مرور الهوا"
        Me.txtOTyrPass.BackColor = System.Drawing.Color.White
        Me.txtOTyrPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtOTyrPass.ForeColor = System.Drawing.Color.Black
        Me.txtOTyrPass.Location = New System.Drawing.Point(24, 216)
        Me.txtOTyrPass.MaxLength = 11
        Me.txtOTyrPass.Name = "txtOTyrPass"
        Me.txtOTyrPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOTyrPass.Size = New System.Drawing.Size(139, 27)
        Me.txtOTyrPass.TabIndex = 1050
        Me.txtOTyrPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label83.AutoSize = True
        Me.Label83.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label83.ForeColor = System.Drawing.Color.Black
        Me.Label83.Location = New System.Drawing.Point(36, 110)
        Me.Label83.Name = "Label83"
        Me.Label83.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label83.Size = New System.Drawing.Size(115, 17)
        Me.Label83.TabIndex = 1049
        Me.Label83.Text = "كلمة مرور ماستر"
        Me.txtOCPassMaster.BackColor = System.Drawing.Color.White
        Me.txtOCPassMaster.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCPassMaster.ForeColor = System.Drawing.Color.Black
        Me.txtOCPassMaster.Location = New System.Drawing.Point(24, 138)
        Me.txtOCPassMaster.MaxLength = 11
        Me.txtOCPassMaster.Name = "txtOCPassMaster"
        Me.txtOCPassMaster.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCPassMaster.Size = New System.Drawing.Size(139, 27)
        Me.txtOCPassMaster.TabIndex = 1048
        Me.txtOCPassMaster.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ckOCEditPass.AutoSize = True
        Me.ckOCEditPass.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckOCEditPass.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckOCEditPass.ForeColor = System.Drawing.Color.Black
        Me.ckOCEditPass.Location = New System.Drawing.Point(866, 98)
        Me.ckOCEditPass.Name = "ckOCEditPass"
        Me.ckOCEditPass.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckOCEditPass.Size = New System.Drawing.Size(53, 17)
        Me.ckOCEditPass.TabIndex = 1047
        Me.ckOCEditPass.Text = "Auto"
        Me.ckOCEditPass.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckOCEditPass.UseVisualStyleBackColor = False
        Me.btnOCEditPass.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCEditPass.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnOCEditPass.Location = New System.Drawing.Point(668, 89)
        Me.btnOCEditPass.Name = "btnOCEditPass"
        Me.btnOCEditPass.Size = New System.Drawing.Size(192, 32)
        Me.btnOCEditPass.TabIndex = 1046
        Me.btnOCEditPass.Text = "تعديل كلمة السر"
        Me.btnOCEditPass.UseVisualStyleBackColor = False
        Me.Label78.AutoSize = True
        Me.Label78.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label78.ForeColor = System.Drawing.Color.Black
        Me.Label78.Location = New System.Drawing.Point(783, 62)
        Me.Label78.Name = "Label78"
        Me.Label78.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label78.Size = New System.Drawing.Size(128, 17)
        Me.Label78.TabIndex = 1045
        Me.Label78.Text = "كلمة السر الجديدة"
        Me.txtOCNewPass.BackColor = System.Drawing.Color.White
        Me.txtOCNewPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOCNewPass.ForeColor = System.Drawing.Color.Black
        Me.txtOCNewPass.Location = New System.Drawing.Point(668, 56)
        Me.txtOCNewPass.MaxLength = 6
        Me.txtOCNewPass.Name = "txtOCNewPass"
        Me.txtOCNewPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCNewPass.Size = New System.Drawing.Size(109, 27)
        Me.txtOCNewPass.TabIndex = 1044
        Me.Label77.AutoSize = True
        Me.Label77.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label77.ForeColor = System.Drawing.Color.Black
        Me.Label77.Location = New System.Drawing.Point(18, 24)
        Me.Label77.Name = "Label77"
        Me.Label77.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label77.Size = New System.Drawing.Size(145, 17)
        Me.Label77.TabIndex = 917
        Me.Label77.Text = "كلمة مرور اورنج كاش"
        Me.txtOCPass.BackColor = System.Drawing.Color.White
        Me.txtOCPass.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCPass.ForeColor = System.Drawing.Color.Black
        Me.txtOCPass.Location = New System.Drawing.Point(21, 56)
        Me.txtOCPass.MaxLength = 11
        Me.txtOCPass.Name = "txtOCPass"
        Me.txtOCPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCPass.Size = New System.Drawing.Size(139, 27)
        Me.txtOCPass.TabIndex = 916
        Me.txtOCPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.tabOrngInv.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabOrngInv.Controls.Add(Me.ckbtnOtransRun)
        Me.tabOrngInv.Controls.Add(Me.ckbtnGetOrngBal)
        Me.tabOrngInv.Controls.Add(Me.dataViewGrid)
        Me.tabOrngInv.Controls.Add(Me.btnOrngAccQry)
        Me.tabOrngInv.Controls.Add(Me.btnGetOrngBal)
        Me.tabOrngInv.Controls.Add(Me.btnGetOrngBalAcc)
        Me.tabOrngInv.Controls.Add(Me.btnSaveAS3)
        Me.tabOrngInv.Controls.Add(Me.btnExport3)
        Me.tabOrngInv.Controls.Add(Me.btnOtransRun)
        Me.tabOrngInv.Controls.Add(Me.Label30)
        Me.tabOrngInv.Controls.Add(Me.txtOTotalTransQ)
        Me.tabOrngInv.Controls.Add(Me.Label25)
        Me.tabOrngInv.Controls.Add(Me.txtOtotalTrans)
        Me.tabOrngInv.Controls.Add(Me.txtOtransRem)
        Me.tabOrngInv.Controls.Add(Me.txtOtransMP)
        Me.tabOrngInv.Controls.Add(Me.txtOtransACC)
        Me.tabOrngInv.Controls.Add(Me.txtOtransTN)
        Me.tabOrngInv.Controls.Add(Me.Label29)
        Me.tabOrngInv.Controls.Add(Me.Label28)
        Me.tabOrngInv.Controls.Add(Me.Label27)
        Me.tabOrngInv.Controls.Add(Me.Label26)
        Me.tabOrngInv.Controls.Add(Me.lblSavePath3)
        Me.tabOrngInv.Location = New System.Drawing.Point(4, 22)
        Me.tabOrngInv.Name = "tabOrngInv"
        Me.tabOrngInv.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOrngInv.Size = New System.Drawing.Size(934, 295)
        Me.tabOrngInv.TabIndex = 10
        Me.tabOrngInv.Text = "Orng Inv"
        Me.ckbtnOtransRun.AutoSize = True
        Me.ckbtnOtransRun.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOtransRun.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOtransRun.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOtransRun.Location = New System.Drawing.Point(847, 79)
        Me.ckbtnOtransRun.Name = "ckbtnOtransRun"
        Me.ckbtnOtransRun.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOtransRun.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOtransRun.TabIndex = 1095
        Me.ckbtnOtransRun.Text = "Auto"
        Me.ckbtnOtransRun.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOtransRun.UseVisualStyleBackColor = False
        Me.ckbtnGetOrngBal.AutoSize = True
        Me.ckbtnGetOrngBal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnGetOrngBal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnGetOrngBal.ForeColor = System.Drawing.Color.Black
        Me.ckbtnGetOrngBal.Location = New System.Drawing.Point(545, 10)
        Me.ckbtnGetOrngBal.Name = "ckbtnGetOrngBal"
        Me.ckbtnGetOrngBal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnGetOrngBal.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnGetOrngBal.TabIndex = 1094
        Me.ckbtnGetOrngBal.Text = "Auto"
        Me.ckbtnGetOrngBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnGetOrngBal.UseVisualStyleBackColor = False
        Me.dataViewGrid.AllowUserToAddRows = False
        Me.dataViewGrid.AllowUserToDeleteRows = False
        DataGridViewCellStyle5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataViewGrid.AlternatingRowsDefaultCellStyle = DataGridViewCellStyle5
        Me.dataViewGrid.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
            Or System.Windows.Forms.AnchorStyles.Left) _
            Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.dataViewGrid.BackgroundColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        DataGridViewCellStyle1.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleCenter
        DataGridViewCellStyle1.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        DataGridViewCellStyle1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle1.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle1.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle1.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle1.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataViewGrid.ColumnHeadersDefaultCellStyle = DataGridViewCellStyle1
        Me.dataViewGrid.ColumnHeadersHeightSizeMode = System.Windows.Forms.DataGridViewColumnHeadersHeightSizeMode.AutoSize
        DataGridViewCellStyle2.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle2.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle2.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle2.ForeColor = System.Drawing.Color.Black
        DataGridViewCellStyle2.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle2.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle2.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataViewGrid.DefaultCellStyle = DataGridViewCellStyle2
        Me.dataViewGrid.Location = New System.Drawing.Point(6, 134)
        Me.dataViewGrid.Name = "dataViewGrid"
        Me.dataViewGrid.ReadOnly = True
        Me.dataViewGrid.RightToLeft = System.Windows.Forms.RightToLeft.No
        DataGridViewCellStyle3.Alignment = System.Windows.Forms.DataGridViewContentAlignment.MiddleLeft
        DataGridViewCellStyle3.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        DataGridViewCellStyle3.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        DataGridViewCellStyle3.ForeColor = System.Drawing.SystemColors.WindowText
        DataGridViewCellStyle3.SelectionBackColor = System.Drawing.SystemColors.Highlight
        DataGridViewCellStyle3.SelectionForeColor = System.Drawing.SystemColors.HighlightText
        DataGridViewCellStyle3.WrapMode = System.Windows.Forms.DataGridViewTriState.[True]
        Me.dataViewGrid.RowHeadersDefaultCellStyle = DataGridViewCellStyle3
        Me.dataViewGrid.RowHeadersWidth = 51
        DataGridViewCellStyle4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.dataViewGrid.RowsDefaultCellStyle = DataGridViewCellStyle4
        Me.dataViewGrid.Size = New System.Drawing.Size(721, 155)
        Me.dataViewGrid.TabIndex = 1012
        Me.btnOrngAccQry.Location = New System.Drawing.Point(6, 40)
        Me.btnOrngAccQry.Name = "btnOrngAccQry"
        Me.btnOrngAccQry.Size = New System.Drawing.Size(195, 27)
        Me.btnOrngAccQry.TabIndex = 1010
        Me.btnOrngAccQry.Text = "استعلام عن العمليات الCOMة"
        Me.btnOrngAccQry.UseVisualStyleBackColor = True
        Me.btnGetOrngBal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetOrngBal.Location = New System.Drawing.Point(492, 6)
        Me.btnGetOrngBal.Name = "btnGetOrngBal"
        Me.btnGetOrngBal.Size = New System.Drawing.Size(110, 114)
        Me.btnGetOrngBal.TabIndex = 1009
        Me.btnGetOrngBal.Text = "استعلام الرصيد العادى"
        Me.btnGetOrngBal.UseVisualStyleBackColor = True
        Me.btnGetOrngBalAcc.Location = New System.Drawing.Point(446, 152)
        Me.btnGetOrngBalAcc.Name = "btnGetOrngBalAcc"
        Me.btnGetOrngBalAcc.Size = New System.Drawing.Size(176, 27)
        Me.btnGetOrngBalAcc.TabIndex = 1008
        Me.btnGetOrngBalAcc.Text = "استعلام الرصيد برقم حساب"
        Me.btnGetOrngBalAcc.UseVisualStyleBackColor = True
        Me.btnSaveAS3.Location = New System.Drawing.Point(474, 232)
        Me.btnSaveAS3.Name = "btnSaveAS3"
        Me.btnSaveAS3.Size = New System.Drawing.Size(45, 38)
        Me.btnSaveAS3.TabIndex = 1002
        Me.btnSaveAS3.Text = "مكان الحفظ"
        Me.btnSaveAS3.UseVisualStyleBackColor = True
        Me.btnExport3.Location = New System.Drawing.Point(474, 266)
        Me.btnExport3.Name = "btnExport3"
        Me.btnExport3.Size = New System.Drawing.Size(45, 23)
        Me.btnExport3.TabIndex = 1001
        Me.btnExport3.Text = "تصدير"
        Me.btnExport3.UseVisualStyleBackColor = True
        Me.btnOtransRun.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOtransRun.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOtransRun.ForeColor = System.Drawing.Color.Black
        Me.btnOtransRun.Location = New System.Drawing.Point(610, 70)
        Me.btnOtransRun.Name = "btnOtransRun"
        Me.btnOtransRun.Size = New System.Drawing.Size(300, 54)
        Me.btnOtransRun.TabIndex = 1000
        Me.btnOtransRun.Text = "بدا التحويل"
        Me.btnOtransRun.UseVisualStyleBackColor = False
        Me.Label30.AutoSize = True
        Me.Label30.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label30.ForeColor = System.Drawing.Color.Black
        Me.Label30.Location = New System.Drawing.Point(126, 107)
        Me.Label30.Name = "Label30"
        Me.Label30.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label30.Size = New System.Drawing.Size(138, 17)
        Me.Label30.TabIndex = 999
        Me.Label30.Text = "عدد عمليات التحويل"
        Me.txtOTotalTransQ.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtOTotalTransQ.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOTotalTransQ.ForeColor = System.Drawing.Color.Black
        Me.txtOTotalTransQ.Location = New System.Drawing.Point(6, 101)
        Me.txtOTotalTransQ.MaxLength = 11
        Me.txtOTotalTransQ.Name = "txtOTotalTransQ"
        Me.txtOTotalTransQ.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOTotalTransQ.Size = New System.Drawing.Size(114, 27)
        Me.txtOTotalTransQ.TabIndex = 998
        Me.txtOTotalTransQ.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label25.AutoSize = True
        Me.Label25.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label25.ForeColor = System.Drawing.Color.Black
        Me.Label25.Location = New System.Drawing.Point(126, 79)
        Me.Label25.Name = "Label25"
        Me.Label25.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label25.Size = New System.Drawing.Size(150, 17)
        Me.Label25.TabIndex = 997
        Me.Label25.Text = "اجمالى المبلغ المحول"
        Me.txtOtotalTrans.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtOtotalTrans.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtotalTrans.ForeColor = System.Drawing.Color.Black
        Me.txtOtotalTrans.Location = New System.Drawing.Point(6, 73)
        Me.txtOtotalTrans.MaxLength = 11
        Me.txtOtotalTrans.Name = "txtOtotalTrans"
        Me.txtOtotalTrans.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtotalTrans.Size = New System.Drawing.Size(114, 27)
        Me.txtOtotalTrans.TabIndex = 996
        Me.txtOtotalTrans.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtOtransRem.BackColor = System.Drawing.Color.White
        Me.txtOtransRem.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtransRem.ForeColor = System.Drawing.Color.Black
        Me.txtOtransRem.Location = New System.Drawing.Point(612, 34)
        Me.txtOtransRem.MaxLength = 11
        Me.txtOtransRem.Name = "txtOtransRem"
        Me.txtOtransRem.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtransRem.Size = New System.Drawing.Size(87, 27)
        Me.txtOtransRem.TabIndex = 993
        Me.txtOtransRem.Text = "0.15"
        Me.txtOtransRem.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtOtransMP.BackColor = System.Drawing.Color.White
        Me.txtOtransMP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtransMP.ForeColor = System.Drawing.Color.Black
        Me.txtOtransMP.Location = New System.Drawing.Point(612, 7)
        Me.txtOtransMP.MaxLength = 11
        Me.txtOtransMP.Name = "txtOtransMP"
        Me.txtOtransMP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtransMP.Size = New System.Drawing.Size(87, 27)
        Me.txtOtransMP.TabIndex = 992
        Me.txtOtransMP.Text = "0"
        Me.txtOtransMP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtOtransACC.BackColor = System.Drawing.Color.White
        Me.txtOtransACC.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtransACC.ForeColor = System.Drawing.Color.Black
        Me.txtOtransACC.Location = New System.Drawing.Point(6, 12)
        Me.txtOtransACC.MaxLength = 11
        Me.txtOtransACC.Name = "txtOtransACC"
        Me.txtOtransACC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtransACC.Size = New System.Drawing.Size(195, 27)
        Me.txtOtransACC.TabIndex = 991
        Me.txtOtransACC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtOtransTN.BackColor = System.Drawing.Color.White
        Me.txtOtransTN.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtOtransTN.ForeColor = System.Drawing.Color.Black
        Me.txtOtransTN.Location = New System.Drawing.Point(474, 202)
        Me.txtOtransTN.MaxLength = 11
        Me.txtOtransTN.Name = "txtOtransTN"
        Me.txtOtransTN.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOtransTN.Size = New System.Drawing.Size(145, 27)
        Me.txtOtransTN.TabIndex = 990
        Me.txtOtransTN.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.Label29.AutoSize = True
        Me.Label29.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label29.ForeColor = System.Drawing.Color.Black
        Me.Label29.Location = New System.Drawing.Point(705, 13)
        Me.Label29.Name = "Label29"
        Me.Label29.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label29.Size = New System.Drawing.Size(123, 17)
        Me.Label29.TabIndex = 989
        Me.Label29.Text = "المبلغ المراد دفعة"
        Me.Label28.AutoSize = True
        Me.Label28.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label28.ForeColor = System.Drawing.Color.Black
        Me.Label28.Location = New System.Drawing.Point(705, 38)
        Me.Label28.Name = "Label28"
        Me.Label28.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label28.Size = New System.Drawing.Size(133, 17)
        Me.Label28.TabIndex = 987
        Me.Label28.Text = "المبلغ الباقى بالخط"
        Me.Label27.AutoSize = True
        Me.Label27.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label27.ForeColor = System.Drawing.Color.Black
        Me.Label27.Location = New System.Drawing.Point(204, 14)
        Me.Label27.Name = "Label27"
        Me.Label27.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label27.Size = New System.Drawing.Size(62, 17)
        Me.Label27.TabIndex = 986
        Me.Label27.Text = "الحساب"
        Me.Label26.AutoSize = True
        Me.Label26.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label26.ForeColor = System.Drawing.Color.Black
        Me.Label26.Location = New System.Drawing.Point(531, 182)
        Me.Label26.Name = "Label26"
        Me.Label26.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label26.Size = New System.Drawing.Size(81, 17)
        Me.Label26.TabIndex = 985
        Me.Label26.Text = "رقم العملية"
        Me.lblSavePath3.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.lblSavePath3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblSavePath3.Font = New System.Drawing.Font("Tahoma", 6.75!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblSavePath3.ForeColor = System.Drawing.Color.Black
        Me.lblSavePath3.Location = New System.Drawing.Point(521, 232)
        Me.lblSavePath3.Name = "lblSavePath3"
        Me.lblSavePath3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblSavePath3.Size = New System.Drawing.Size(98, 57)
        Me.lblSavePath3.TabIndex = 1003
        Me.lblSavePath3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.TabPage1.Controls.Add(Me.ckbtnMacro)
        Me.TabPage1.Controls.Add(Me.btnMacro)
        Me.TabPage1.Controls.Add(Me.txtMacro16)
        Me.TabPage1.Controls.Add(Me.txtMacro15)
        Me.TabPage1.Controls.Add(Me.txtMacro9)
        Me.TabPage1.Controls.Add(Me.txtMacro14)
        Me.TabPage1.Controls.Add(Me.txtMacro13)
        Me.TabPage1.Controls.Add(Me.txtMacro10)
        Me.TabPage1.Controls.Add(Me.txtMacro11)
        Me.TabPage1.Controls.Add(Me.txtMacro12)
        Me.TabPage1.Controls.Add(Me.txtMacro8)
        Me.TabPage1.Controls.Add(Me.txtMacro7)
        Me.TabPage1.Controls.Add(Me.txtMacro1)
        Me.TabPage1.Controls.Add(Me.txtMacro6)
        Me.TabPage1.Controls.Add(Me.txtMacro5)
        Me.TabPage1.Controls.Add(Me.txtMacro2)
        Me.TabPage1.Controls.Add(Me.txtMacro3)
        Me.TabPage1.Controls.Add(Me.txtMacro4)
        Me.TabPage1.Controls.Add(Me.txtReplyBy7)
        Me.TabPage1.Controls.Add(Me.btnReplyBy7)
        Me.TabPage1.Controls.Add(Me.txtReplyBy6)
        Me.TabPage1.Controls.Add(Me.btnReplyBy6)
        Me.TabPage1.Controls.Add(Me.txtUssdc10)
        Me.TabPage1.Controls.Add(Me.txtReplyBy0)
        Me.TabPage1.Controls.Add(Me.btnRunUssd5)
        Me.TabPage1.Controls.Add(Me.btnReplyBy0)
        Me.TabPage1.Controls.Add(Me.txtUssdc5)
        Me.TabPage1.Controls.Add(Me.txtReplyBy5)
        Me.TabPage1.Controls.Add(Me.btnRunUssd10)
        Me.TabPage1.Controls.Add(Me.btnReplyBy5)
        Me.TabPage1.Controls.Add(Me.txtUssdc7)
        Me.TabPage1.Controls.Add(Me.txtReplyBy4)
        Me.TabPage1.Controls.Add(Me.btnRunUssd6)
        Me.TabPage1.Controls.Add(Me.btnReplyBy4)
        Me.TabPage1.Controls.Add(Me.txtUssdc6)
        Me.TabPage1.Controls.Add(Me.btnRunUssd7)
        Me.TabPage1.Controls.Add(Me.btnRunUssd8)
        Me.TabPage1.Controls.Add(Me.txtUssdc8)
        Me.TabPage1.Controls.Add(Me.btnRunUssd)
        Me.TabPage1.Controls.Add(Me.btnRunUssd2)
        Me.TabPage1.Controls.Add(Me.btnRunUssd3)
        Me.TabPage1.Controls.Add(Me.btnRunUssd4)
        Me.TabPage1.Controls.Add(Me.btnRunUssd9)
        Me.TabPage1.Controls.Add(Me.txtUssd)
        Me.TabPage1.Controls.Add(Me.txtUssdc2)
        Me.TabPage1.Controls.Add(Me.txtUssdc3)
        Me.TabPage1.Controls.Add(Me.txtUssdc4)
        Me.TabPage1.Controls.Add(Me.txtUssdc9)
        Me.TabPage1.Controls.Add(Me.txtReplyBy)
        Me.TabPage1.Controls.Add(Me.txtReplyBy2)
        Me.TabPage1.Controls.Add(Me.txtReplyBy3)
        Me.TabPage1.Controls.Add(Me.btnReplyBy)
        Me.TabPage1.Controls.Add(Me.btnReplyBy2)
        Me.TabPage1.Controls.Add(Me.btnReplyBy3)
        Me.TabPage1.Controls.Add(Me.btnRunUssdGG)
        Me.TabPage1.Location = New System.Drawing.Point(4, 22)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage1.Size = New System.Drawing.Size(934, 295)
        Me.TabPage1.TabIndex = 0
        Me.TabPage1.Text = "Nrm Ussd"
        Me.TabPage1.UseVisualStyleBackColor = True
        Me.ckbtnMacro.AutoSize = True
        Me.ckbtnMacro.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnMacro.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnMacro.ForeColor = System.Drawing.Color.Black
        Me.ckbtnMacro.Location = New System.Drawing.Point(761, 217)
        Me.ckbtnMacro.Name = "ckbtnMacro"
        Me.ckbtnMacro.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnMacro.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnMacro.TabIndex = 1044
        Me.ckbtnMacro.Text = "Auto"
        Me.ckbtnMacro.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnMacro.UseVisualStyleBackColor = False
        Me.btnMacro.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnMacro.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnMacro.ForeColor = System.Drawing.Color.Black
        Me.btnMacro.Location = New System.Drawing.Point(646, 213)
        Me.btnMacro.Name = "btnMacro"
        Me.btnMacro.Size = New System.Drawing.Size(168, 70)
        Me.btnMacro.TabIndex = 971
        Me.btnMacro.Text = "Macro"
        Me.btnMacro.UseVisualStyleBackColor = False
        Me.txtMacro16.BackColor = System.Drawing.Color.White
        Me.txtMacro16.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro16.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro16.ForeColor = System.Drawing.Color.Black
        Me.txtMacro16.Location = New System.Drawing.Point(588, 242)
        Me.txtMacro16.MaxLength = 2
        Me.txtMacro16.Name = "txtMacro16"
        Me.txtMacro16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro16.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro16.TabIndex = 970
        Me.txtMacro16.TabStop = False
        Me.txtMacro16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro15.BackColor = System.Drawing.Color.White
        Me.txtMacro15.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro15.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro15.ForeColor = System.Drawing.Color.Black
        Me.txtMacro15.Location = New System.Drawing.Point(587, 209)
        Me.txtMacro15.MaxLength = 2
        Me.txtMacro15.Name = "txtMacro15"
        Me.txtMacro15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro15.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro15.TabIndex = 969
        Me.txtMacro15.TabStop = False
        Me.txtMacro15.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro9.BackColor = System.Drawing.Color.White
        Me.txtMacro9.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro9.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacro9.ForeColor = System.Drawing.Color.Black
        Me.txtMacro9.Location = New System.Drawing.Point(587, 12)
        Me.txtMacro9.MaxLength = 1
        Me.txtMacro9.Name = "txtMacro9"
        Me.txtMacro9.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro9.Size = New System.Drawing.Size(37, 30)
        Me.txtMacro9.TabIndex = 968
        Me.txtMacro9.TabStop = False
        Me.txtMacro9.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro14.BackColor = System.Drawing.Color.White
        Me.txtMacro14.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro14.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro14.ForeColor = System.Drawing.Color.Black
        Me.txtMacro14.Location = New System.Drawing.Point(587, 176)
        Me.txtMacro14.MaxLength = 1
        Me.txtMacro14.Name = "txtMacro14"
        Me.txtMacro14.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro14.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro14.TabIndex = 967
        Me.txtMacro14.TabStop = False
        Me.txtMacro14.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro13.BackColor = System.Drawing.Color.White
        Me.txtMacro13.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro13.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro13.ForeColor = System.Drawing.Color.Black
        Me.txtMacro13.Location = New System.Drawing.Point(587, 144)
        Me.txtMacro13.MaxLength = 1
        Me.txtMacro13.Name = "txtMacro13"
        Me.txtMacro13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro13.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro13.TabIndex = 966
        Me.txtMacro13.TabStop = False
        Me.txtMacro13.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro10.BackColor = System.Drawing.Color.White
        Me.txtMacro10.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro10.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacro10.ForeColor = System.Drawing.Color.Black
        Me.txtMacro10.Location = New System.Drawing.Point(587, 45)
        Me.txtMacro10.MaxLength = 1
        Me.txtMacro10.Name = "txtMacro10"
        Me.txtMacro10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro10.Size = New System.Drawing.Size(37, 30)
        Me.txtMacro10.TabIndex = 963
        Me.txtMacro10.TabStop = False
        Me.txtMacro10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro11.BackColor = System.Drawing.Color.White
        Me.txtMacro11.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro11.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro11.ForeColor = System.Drawing.Color.Black
        Me.txtMacro11.Location = New System.Drawing.Point(587, 79)
        Me.txtMacro11.MaxLength = 1
        Me.txtMacro11.Name = "txtMacro11"
        Me.txtMacro11.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro11.Size = New System.Drawing.Size(37, 27)
        Me.txtMacro11.TabIndex = 964
        Me.txtMacro11.TabStop = False
        Me.txtMacro11.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro12.BackColor = System.Drawing.Color.White
        Me.txtMacro12.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro12.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro12.ForeColor = System.Drawing.Color.Black
        Me.txtMacro12.Location = New System.Drawing.Point(587, 111)
        Me.txtMacro12.MaxLength = 1
        Me.txtMacro12.Name = "txtMacro12"
        Me.txtMacro12.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro12.Size = New System.Drawing.Size(37, 27)
        Me.txtMacro12.TabIndex = 965
        Me.txtMacro12.TabStop = False
        Me.txtMacro12.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro8.BackColor = System.Drawing.Color.White
        Me.txtMacro8.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro8.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro8.ForeColor = System.Drawing.Color.Black
        Me.txtMacro8.Location = New System.Drawing.Point(396, 217)
        Me.txtMacro8.MaxLength = 2
        Me.txtMacro8.Name = "txtMacro8"
        Me.txtMacro8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro8.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro8.TabIndex = 962
        Me.txtMacro8.TabStop = False
        Me.txtMacro8.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro7.BackColor = System.Drawing.Color.White
        Me.txtMacro7.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro7.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro7.ForeColor = System.Drawing.Color.Black
        Me.txtMacro7.Location = New System.Drawing.Point(396, 189)
        Me.txtMacro7.MaxLength = 2
        Me.txtMacro7.Name = "txtMacro7"
        Me.txtMacro7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro7.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro7.TabIndex = 961
        Me.txtMacro7.TabStop = False
        Me.txtMacro7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro1.BackColor = System.Drawing.Color.White
        Me.txtMacro1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro1.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacro1.ForeColor = System.Drawing.Color.Black
        Me.txtMacro1.Location = New System.Drawing.Point(396, 8)
        Me.txtMacro1.MaxLength = 1
        Me.txtMacro1.Name = "txtMacro1"
        Me.txtMacro1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro1.Size = New System.Drawing.Size(37, 30)
        Me.txtMacro1.TabIndex = 960
        Me.txtMacro1.TabStop = False
        Me.txtMacro1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro6.BackColor = System.Drawing.Color.White
        Me.txtMacro6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro6.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro6.ForeColor = System.Drawing.Color.Black
        Me.txtMacro6.Location = New System.Drawing.Point(396, 161)
        Me.txtMacro6.MaxLength = 1
        Me.txtMacro6.Name = "txtMacro6"
        Me.txtMacro6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro6.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro6.TabIndex = 959
        Me.txtMacro6.TabStop = False
        Me.txtMacro6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro5.BackColor = System.Drawing.Color.White
        Me.txtMacro5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro5.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro5.ForeColor = System.Drawing.Color.Black
        Me.txtMacro5.Location = New System.Drawing.Point(396, 132)
        Me.txtMacro5.MaxLength = 1
        Me.txtMacro5.Name = "txtMacro5"
        Me.txtMacro5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro5.Size = New System.Drawing.Size(36, 27)
        Me.txtMacro5.TabIndex = 958
        Me.txtMacro5.TabStop = False
        Me.txtMacro5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro2.BackColor = System.Drawing.Color.White
        Me.txtMacro2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro2.Font = New System.Drawing.Font("Tahoma", 14.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMacro2.ForeColor = System.Drawing.Color.Black
        Me.txtMacro2.Location = New System.Drawing.Point(396, 40)
        Me.txtMacro2.MaxLength = 1
        Me.txtMacro2.Name = "txtMacro2"
        Me.txtMacro2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro2.Size = New System.Drawing.Size(37, 30)
        Me.txtMacro2.TabIndex = 955
        Me.txtMacro2.TabStop = False
        Me.txtMacro2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro3.BackColor = System.Drawing.Color.White
        Me.txtMacro3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro3.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro3.ForeColor = System.Drawing.Color.Black
        Me.txtMacro3.Location = New System.Drawing.Point(396, 74)
        Me.txtMacro3.MaxLength = 1
        Me.txtMacro3.Name = "txtMacro3"
        Me.txtMacro3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro3.Size = New System.Drawing.Size(37, 27)
        Me.txtMacro3.TabIndex = 956
        Me.txtMacro3.TabStop = False
        Me.txtMacro3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtMacro4.BackColor = System.Drawing.Color.White
        Me.txtMacro4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMacro4.Font = New System.Drawing.Font("Tahoma", 12.25!, System.Drawing.FontStyle.Bold)
        Me.txtMacro4.ForeColor = System.Drawing.Color.Black
        Me.txtMacro4.Location = New System.Drawing.Point(396, 103)
        Me.txtMacro4.MaxLength = 1
        Me.txtMacro4.Name = "txtMacro4"
        Me.txtMacro4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMacro4.Size = New System.Drawing.Size(37, 27)
        Me.txtMacro4.TabIndex = 957
        Me.txtMacro4.TabStop = False
        Me.txtMacro4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtReplyBy7.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy7.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy7.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtReplyBy7.Location = New System.Drawing.Point(456, 246)
        Me.txtReplyBy7.MaxLength = 2
        Me.txtReplyBy7.Name = "txtReplyBy7"
        Me.txtReplyBy7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy7.Size = New System.Drawing.Size(36, 17)
        Me.txtReplyBy7.TabIndex = 954
        Me.txtReplyBy7.TabStop = False
        Me.txtReplyBy7.Text = "7"
        Me.txtReplyBy7.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.btnReplyBy7.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy7.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy7.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy7.Location = New System.Drawing.Point(445, 240)
        Me.btnReplyBy7.Name = "btnReplyBy7"
        Me.btnReplyBy7.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy7.TabIndex = 953
        Me.btnReplyBy7.Text = "Reply"
        Me.btnReplyBy7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy7.UseVisualStyleBackColor = False
        Me.txtReplyBy6.BackColor = System.Drawing.Color.Black
        Me.txtReplyBy6.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyBy6.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyBy6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.txtReplyBy6.Location = New System.Drawing.Point(456, 215)
        Me.txtReplyBy6.MaxLength = 2
        Me.txtReplyBy6.Name = "txtReplyBy6"
        Me.txtReplyBy6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyBy6.Size = New System.Drawing.Size(36, 17)
        Me.txtReplyBy6.TabIndex = 952
        Me.txtReplyBy6.TabStop = False
        Me.txtReplyBy6.Text = "6"
        Me.txtReplyBy6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.btnReplyBy6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnReplyBy6.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btnReplyBy6.ForeColor = System.Drawing.Color.Black
        Me.btnReplyBy6.Location = New System.Drawing.Point(445, 207)
        Me.btnReplyBy6.Name = "btnReplyBy6"
        Me.btnReplyBy6.Size = New System.Drawing.Size(112, 33)
        Me.btnReplyBy6.TabIndex = 951
        Me.btnReplyBy6.Text = "Reply"
        Me.btnReplyBy6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.btnReplyBy6.UseVisualStyleBackColor = False
        Me.TabPage7.BackColor = System.Drawing.Color.PaleGreen
        Me.TabPage7.Controls.Add(Me.btnFromMainToAll)
        Me.TabPage7.Controls.Add(Me.ckbtnECRun777111)
        Me.TabPage7.Controls.Add(Me.btnECConvertTocash)
        Me.TabPage7.Controls.Add(Me.btnECRun777111)
        Me.TabPage7.Controls.Add(Me.TempCheck)
        Me.TabPage7.Controls.Add(Me.ckbtnAutoES_Seres)
        Me.TabPage7.Controls.Add(Me.btnAutoES_Seres)
        Me.TabPage7.Controls.Add(Me.Label104)
        Me.TabPage7.Controls.Add(Me.Label106)
        Me.TabPage7.Controls.Add(Me.txtESAdd)
        Me.TabPage7.Controls.Add(Me.txtESSub)
        Me.TabPage7.Controls.Add(Me.btnAutoVCnormECOne)
        Me.TabPage7.Controls.Add(Me.ckbtnGetBal2EC)
        Me.TabPage7.Controls.Add(Me.lblMainEC)
        Me.TabPage7.Controls.Add(Me.Label42)
        Me.TabPage7.Controls.Add(Me.Label39)
        Me.TabPage7.Controls.Add(Me.Label40)
        Me.TabPage7.Controls.Add(Me.btnAutoVCnormEC)
        Me.TabPage7.Controls.Add(Me.txtCashNextMasterEC)
        Me.TabPage7.Controls.Add(Me.txtMonyMnEC)
        Me.TabPage7.Controls.Add(Me.btnGetBal2EC)
        Me.TabPage7.Controls.Add(Me.Label38)
        Me.TabPage7.Controls.Add(Me.txtPassEC)
        Me.TabPage7.Location = New System.Drawing.Point(4, 22)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Size = New System.Drawing.Size(934, 295)
        Me.TabPage7.TabIndex = 12
        Me.TabPage7.Text = "Ets"
        Me.btnFromMainToAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnFromMainToAll.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnFromMainToAll.Location = New System.Drawing.Point(341, 120)
        Me.btnFromMainToAll.Name = "btnFromMainToAll"
        Me.btnFromMainToAll.Size = New System.Drawing.Size(147, 80)
        Me.btnFromMainToAll.TabIndex = 1117
        Me.btnFromMainToAll.Text = "تحويل من الاساسى للكل"
        Me.btnFromMainToAll.UseVisualStyleBackColor = False
        Me.ckbtnECRun777111.AutoSize = True
        Me.ckbtnECRun777111.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.ckbtnECRun777111.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnECRun777111.ForeColor = System.Drawing.Color.Black
        Me.ckbtnECRun777111.Location = New System.Drawing.Point(150, 23)
        Me.ckbtnECRun777111.Name = "ckbtnECRun777111"
        Me.ckbtnECRun777111.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnECRun777111.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnECRun777111.TabIndex = 1116
        Me.ckbtnECRun777111.Text = "Auto"
        Me.ckbtnECRun777111.TextAlign = System.Drawing.ContentAlignment.MiddleRight

    End Sub
End Class
