Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart9()
        Me.Label13.AutoSize = True
        Me.Label13.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label13.ForeColor = System.Drawing.Color.White
        Me.Label13.Location = New System.Drawing.Point(150, 92)
        Me.Label13.Name = "Label13"
        Me.Label13.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label13.Size = New System.Drawing.Size(94, 17)
        Me.Label13.TabIndex = 955
        Me.Label13.Text = "خط الماستر2"
        '
        'txtMS02
        '
        Me.txtMS02.BackColor = System.Drawing.Color.White
        Me.txtMS02.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMS02.ForeColor = System.Drawing.Color.Black
        Me.txtMS02.Location = New System.Drawing.Point(18, 86)
        Me.txtMS02.MaxLength = 11
        Me.txtMS02.Name = "txtMS02"
        Me.txtMS02.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMS02.Size = New System.Drawing.Size(126, 27)
        Me.txtMS02.TabIndex = 954
        Me.txtMS02.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransToA
        '
        Me.btnTransToA.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransToA.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransToA.Location = New System.Drawing.Point(720, 133)
        Me.btnTransToA.Name = "btnTransToA"
        Me.btnTransToA.Size = New System.Drawing.Size(186, 65)
        Me.btnTransToA.TabIndex = 953
        Me.btnTransToA.Text = "سحب كل الرصيد من الخطوط كاش"
        Me.btnTransToA.UseVisualStyleBackColor = False
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label10.ForeColor = System.Drawing.Color.White
        Me.Label10.Location = New System.Drawing.Point(97, 35)
        Me.Label10.Name = "Label10"
        Me.Label10.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label10.Size = New System.Drawing.Size(146, 17)
        Me.Label10.TabIndex = 900
        Me.Label10.Text = "كلمة سر خط الماستر"
        '
        'btnArrangIT
        '
        Me.btnArrangIT.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnArrangIT.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnArrangIT.Location = New System.Drawing.Point(18, 116)
        Me.btnArrangIT.Name = "btnArrangIT"
        Me.btnArrangIT.Size = New System.Drawing.Size(126, 27)
        Me.btnArrangIT.TabIndex = 952
        Me.btnArrangIT.Text = "ترتيب الخطوط"
        Me.btnArrangIT.UseVisualStyleBackColor = False
        '
        'txtPassMs
        '
        Me.txtPassMs.BackColor = System.Drawing.Color.White
        Me.txtPassMs.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPassMs.ForeColor = System.Drawing.Color.Black
        Me.txtPassMs.Location = New System.Drawing.Point(18, 30)
        Me.txtPassMs.MaxLength = 6
        Me.txtPassMs.Name = "txtPassMs"
        Me.txtPassMs.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtPassMs.Size = New System.Drawing.Size(77, 27)
        Me.txtPassMs.TabIndex = 899
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label7.ForeColor = System.Drawing.Color.White
        Me.Label7.Location = New System.Drawing.Point(150, 61)
        Me.Label7.Name = "Label7"
        Me.Label7.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label7.Size = New System.Drawing.Size(94, 17)
        Me.Label7.TabIndex = 950
        Me.Label7.Text = "خط الماستر1"
        '
        'txtMS01
        '
        Me.txtMS01.BackColor = System.Drawing.Color.White
        Me.txtMS01.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMS01.ForeColor = System.Drawing.Color.Black
        Me.txtMS01.Location = New System.Drawing.Point(18, 57)
        Me.txtMS01.MaxLength = 11
        Me.txtMS01.Name = "txtMS01"
        Me.txtMS01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMS01.Size = New System.Drawing.Size(126, 27)
        Me.txtMS01.TabIndex = 947
        Me.txtMS01.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnGetBalMS
        '
        Me.btnGetBalMS.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetBalMS.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetBalMS.Location = New System.Drawing.Point(14, 149)
        Me.btnGetBalMS.Name = "btnGetBalMS"
        Me.btnGetBalMS.Size = New System.Drawing.Size(126, 49)
        Me.btnGetBalMS.TabIndex = 906
        Me.btnGetBalMS.Text = "استعلام عن الرصيد"
        Me.btnGetBalMS.UseVisualStyleBackColor = False
        '
        'btnTransTo
        '
        Me.btnTransTo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransTo.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransTo.Location = New System.Drawing.Point(720, 70)
        Me.btnTransTo.Name = "btnTransTo"
        Me.btnTransTo.Size = New System.Drawing.Size(186, 48)
        Me.btnTransTo.TabIndex = 905
        Me.btnTransTo.Text = "سحب رصيد من الخطوط"
        Me.btnTransTo.UseVisualStyleBackColor = False
        '
        'btnTransFromMS
        '
        Me.btnTransFromMS.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransFromMS.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransFromMS.Location = New System.Drawing.Point(720, 14)
        Me.btnTransFromMS.Name = "btnTransFromMS"
        Me.btnTransFromMS.Size = New System.Drawing.Size(186, 51)
        Me.btnTransFromMS.TabIndex = 904
        Me.btnTransFromMS.Text = "تحويل من الماستر"
        Me.btnTransFromMS.UseVisualStyleBackColor = False
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label4.ForeColor = System.Drawing.Color.White
        Me.Label4.Location = New System.Drawing.Point(321, 8)
        Me.Label4.Name = "Label4"
        Me.Label4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label4.Size = New System.Drawing.Size(45, 17)
        Me.Label4.TabIndex = 903
        Me.Label4.Text = "المبلغ"
        '
        'tabTayer
        '
        Me.tabTayer.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabTayer.Controls.Add(Me.ckbtnTayerPullAllBalsMony)
        Me.tabTayer.Controls.Add(Me.btnTayerPullAllBalsMony)
        Me.tabTayer.Controls.Add(Me.btnTayerKikOut)
        Me.tabTayer.Controls.Add(Me.Label90)
        Me.tabTayer.Controls.Add(Me.btnAddCodeToTayer)
        Me.tabTayer.Controls.Add(Me.txtCodeTayer)
        Me.tabTayer.Controls.Add(Me.ckbtnTayerPullAllBals)
        Me.tabTayer.Controls.Add(Me.btnTayerPullAllBals)
        Me.tabTayer.Controls.Add(Me.ckbtnTayerSeries)
        Me.tabTayer.Controls.Add(Me.CheckBox2)
        Me.tabTayer.Controls.Add(Me.txtTayerF)
        Me.tabTayer.Controls.Add(Me.txtTayerS)
        Me.tabTayer.Controls.Add(Me.ckTayerGetBal)
        Me.tabTayer.Controls.Add(Me.btnTayerfromMtoN)
        Me.tabTayer.Controls.Add(Me.Label80)
        Me.tabTayer.Controls.Add(Me.TextBox1)
        Me.tabTayer.Controls.Add(Me.btnAutoVC_ChargeTayer)
        Me.tabTayer.Controls.Add(Me.Label70)
        Me.tabTayer.Controls.Add(Me.txtTayerPass)
        Me.tabTayer.Controls.Add(Me.ckTayerSub)
        Me.tabTayer.Controls.Add(Me.txtTayerSub)
        Me.tabTayer.Controls.Add(Me.btnTayerEX)
        Me.tabTayer.Controls.Add(Me.btnTayerSeries)
        Me.tabTayer.Controls.Add(Me.Label75)
        Me.tabTayer.Controls.Add(Me.Label79)
        Me.tabTayer.Controls.Add(Me.txtTayerNextMain)
        Me.tabTayer.Controls.Add(Me.lblTayerMain)
        Me.tabTayer.Controls.Add(Me.Label81)
        Me.tabTayer.Controls.Add(Me.txtTayerValue)
        Me.tabTayer.Controls.Add(Me.btnTayerGetBal)
        Me.tabTayer.Location = New System.Drawing.Point(4, 22)
        Me.tabTayer.Name = "tabTayer"
        Me.tabTayer.Padding = New System.Windows.Forms.Padding(3)
        Me.tabTayer.Size = New System.Drawing.Size(934, 295)
        Me.tabTayer.TabIndex = 23
        Me.tabTayer.Text = "Tayer"
        '
        'ckbtnTayerPullAllBalsMony
        '
        Me.ckbtnTayerPullAllBalsMony.AutoSize = True
        Me.ckbtnTayerPullAllBalsMony.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTayerPullAllBalsMony.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTayerPullAllBalsMony.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTayerPullAllBalsMony.Location = New System.Drawing.Point(355, 17)
        Me.ckbtnTayerPullAllBalsMony.Name = "ckbtnTayerPullAllBalsMony"
        Me.ckbtnTayerPullAllBalsMony.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTayerPullAllBalsMony.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTayerPullAllBalsMony.TabIndex = 1101
        Me.ckbtnTayerPullAllBalsMony.Text = "Auto"
        Me.ckbtnTayerPullAllBalsMony.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTayerPullAllBalsMony.UseVisualStyleBackColor = False
        '
        'btnTayerPullAllBalsMony
        '
        Me.btnTayerPullAllBalsMony.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerPullAllBalsMony.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTayerPullAllBalsMony.Location = New System.Drawing.Point(211, 14)
        Me.btnTayerPullAllBalsMony.Name = "btnTayerPullAllBalsMony"
        Me.btnTayerPullAllBalsMony.Size = New System.Drawing.Size(203, 87)
        Me.btnTayerPullAllBalsMony.TabIndex = 1100
        Me.btnTayerPullAllBalsMony.Text = "سحب من الكل الى النالى"
        Me.btnTayerPullAllBalsMony.UseVisualStyleBackColor = False
        '
        'btnTayerKikOut
        '
        Me.btnTayerKikOut.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerKikOut.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTayerKikOut.Location = New System.Drawing.Point(726, 108)
        Me.btnTayerKikOut.Name = "btnTayerKikOut"
        Me.btnTayerKikOut.Size = New System.Drawing.Size(189, 52)
        Me.btnTayerKikOut.TabIndex = 1099
        Me.btnTayerKikOut.Text = "Opt-Out"
        Me.btnTayerKikOut.UseVisualStyleBackColor = False
        '
        'Label90
        '
        Me.Label90.AutoSize = True
        Me.Label90.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.Label90.ForeColor = System.Drawing.Color.Black
        Me.Label90.Location = New System.Drawing.Point(718, 68)
        Me.Label90.Name = "Label90"
        Me.Label90.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label90.Size = New System.Drawing.Size(33, 33)
        Me.Label90.TabIndex = 1098
        Me.Label90.Text = "A"
        '
        'btnAddCodeToTayer
        '
        Me.btnAddCodeToTayer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAddCodeToTayer.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnAddCodeToTayer.Location = New System.Drawing.Point(726, 8)
        Me.btnAddCodeToTayer.Name = "btnAddCodeToTayer"
        Me.btnAddCodeToTayer.Size = New System.Drawing.Size(189, 52)
        Me.btnAddCodeToTayer.TabIndex = 1097
        Me.btnAddCodeToTayer.Text = "Opt-in"
        Me.btnAddCodeToTayer.UseVisualStyleBackColor = False
        '
        'txtCodeTayer
        '
        Me.txtCodeTayer.BackColor = System.Drawing.Color.White
        Me.txtCodeTayer.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtCodeTayer.ForeColor = System.Drawing.Color.Black
        Me.txtCodeTayer.Location = New System.Drawing.Point(757, 66)
        Me.txtCodeTayer.MaxLength = 20
        Me.txtCodeTayer.Name = "txtCodeTayer"
        Me.txtCodeTayer.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCodeTayer.Size = New System.Drawing.Size(158, 36)
        Me.txtCodeTayer.TabIndex = 1095
        Me.txtCodeTayer.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbtnTayerPullAllBals
        '
        Me.ckbtnTayerPullAllBals.AutoSize = True
        Me.ckbtnTayerPullAllBals.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTayerPullAllBals.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTayerPullAllBals.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTayerPullAllBals.Location = New System.Drawing.Point(858, 205)
        Me.ckbtnTayerPullAllBals.Name = "ckbtnTayerPullAllBals"
        Me.ckbtnTayerPullAllBals.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTayerPullAllBals.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTayerPullAllBals.TabIndex = 1094
        Me.ckbtnTayerPullAllBals.Text = "Auto"
        Me.ckbtnTayerPullAllBals.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTayerPullAllBals.UseVisualStyleBackColor = False
        '
        'btnTayerPullAllBals
        '
        Me.btnTayerPullAllBals.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerPullAllBals.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTayerPullAllBals.Location = New System.Drawing.Point(714, 202)
        Me.btnTayerPullAllBals.Name = "btnTayerPullAllBals"
        Me.btnTayerPullAllBals.Size = New System.Drawing.Size(203, 87)
        Me.btnTayerPullAllBals.TabIndex = 1093
        Me.btnTayerPullAllBals.Text = "سحب كل رصيد الطاير على الاساسى التالى"
        Me.btnTayerPullAllBals.UseVisualStyleBackColor = False
        '
        'ckbtnTayerSeries
        '
        Me.ckbtnTayerSeries.AutoSize = True
        Me.ckbtnTayerSeries.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTayerSeries.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTayerSeries.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTayerSeries.Location = New System.Drawing.Point(564, 10)
        Me.ckbtnTayerSeries.Name = "ckbtnTayerSeries"
        Me.ckbtnTayerSeries.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTayerSeries.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTayerSeries.TabIndex = 1092
        Me.ckbtnTayerSeries.Text = "Auto"
        Me.ckbtnTayerSeries.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTayerSeries.UseVisualStyleBackColor = False
        '
        'CheckBox2
        '
        Me.CheckBox2.AutoSize = True
        Me.CheckBox2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.CheckBox2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.CheckBox2.ForeColor = System.Drawing.Color.Black
        Me.CheckBox2.Location = New System.Drawing.Point(127, 23)
        Me.CheckBox2.Name = "CheckBox2"
        Me.CheckBox2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.CheckBox2.Size = New System.Drawing.Size(53, 17)
        Me.CheckBox2.TabIndex = 1091
        Me.CheckBox2.Text = "Auto"
        Me.CheckBox2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.CheckBox2.UseVisualStyleBackColor = False
        '
        'txtTayerF
        '
        Me.txtTayerF.BackColor = System.Drawing.Color.Black
        Me.txtTayerF.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerF.ForeColor = System.Drawing.Color.Lime
        Me.txtTayerF.Location = New System.Drawing.Point(138, 87)
        Me.txtTayerF.Name = "txtTayerF"
        Me.txtTayerF.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerF.Size = New System.Drawing.Size(42, 28)
        Me.txtTayerF.TabIndex = 1089
        Me.txtTayerF.Text = "3"
        Me.txtTayerF.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTayerS
        '
        Me.txtTayerS.BackColor = System.Drawing.Color.Black
        Me.txtTayerS.Font = New System.Drawing.Font("Tahoma", 13.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerS.ForeColor = System.Drawing.Color.Lime
        Me.txtTayerS.Location = New System.Drawing.Point(138, 116)
        Me.txtTayerS.Name = "txtTayerS"
        Me.txtTayerS.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerS.Size = New System.Drawing.Size(42, 28)
        Me.txtTayerS.TabIndex = 1090
        Me.txtTayerS.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckTayerGetBal
        '
        Me.ckTayerGetBal.AutoSize = True
        Me.ckTayerGetBal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckTayerGetBal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckTayerGetBal.ForeColor = System.Drawing.Color.Black
        Me.ckTayerGetBal.Location = New System.Drawing.Point(127, 161)
        Me.ckTayerGetBal.Name = "ckTayerGetBal"
        Me.ckTayerGetBal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckTayerGetBal.Size = New System.Drawing.Size(53, 17)
        Me.ckTayerGetBal.TabIndex = 1088
        Me.ckTayerGetBal.Text = "Auto"
        Me.ckTayerGetBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckTayerGetBal.UseVisualStyleBackColor = False
        '
        'btnTayerfromMtoN
        '
        Me.btnTayerfromMtoN.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerfromMtoN.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTayerfromMtoN.Location = New System.Drawing.Point(417, 250)
        Me.btnTayerfromMtoN.Name = "btnTayerfromMtoN"
        Me.btnTayerfromMtoN.Size = New System.Drawing.Size(202, 37)
        Me.btnTayerfromMtoN.TabIndex = 1087
        Me.btnTayerfromMtoN.Text = "من الاساسى للاساسى التالى"
        Me.btnTayerfromMtoN.UseVisualStyleBackColor = False
        '
        'Label80
        '
        Me.Label80.AutoSize = True
        Me.Label80.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label80.ForeColor = System.Drawing.Color.Black
        Me.Label80.Location = New System.Drawing.Point(35, 82)
        Me.Label80.Name = "Label80"
        Me.Label80.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label80.Size = New System.Drawing.Size(87, 17)
        Me.Label80.TabIndex = 1086
        Me.Label80.Text = "مبلغ الشحن"
        '
        'TextBox1
        '
        Me.TextBox1.BackColor = System.Drawing.Color.White
        Me.TextBox1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.TextBox1.ForeColor = System.Drawing.Color.Black
        Me.TextBox1.Location = New System.Drawing.Point(17, 105)
        Me.TextBox1.Name = "TextBox1"
        Me.TextBox1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.TextBox1.Size = New System.Drawing.Size(115, 36)
        Me.TextBox1.TabIndex = 1085
        Me.TextBox1.Text = "10"
        Me.TextBox1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAutoVC_ChargeTayer
        '
        Me.btnAutoVC_ChargeTayer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVC_ChargeTayer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnAutoVC_ChargeTayer.Location = New System.Drawing.Point(14, 19)
        Me.btnAutoVC_ChargeTayer.Name = "btnAutoVC_ChargeTayer"
        Me.btnAutoVC_ChargeTayer.Size = New System.Drawing.Size(166, 57)
        Me.btnAutoVC_ChargeTayer.TabIndex = 1084
        Me.btnAutoVC_ChargeTayer.Text = "شحن من طاير"
        Me.btnAutoVC_ChargeTayer.UseVisualStyleBackColor = False
        '
        'Label70
        '
        Me.Label70.AutoSize = True
        Me.Label70.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label70.ForeColor = System.Drawing.Color.Black
        Me.Label70.Location = New System.Drawing.Point(35, 227)
        Me.Label70.Name = "Label70"
        Me.Label70.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label70.Size = New System.Drawing.Size(113, 17)
        Me.Label70.TabIndex = 1083
        Me.Label70.Text = "كلمة مرور الطاير"
        '
        'txtTayerPass
        '
        Me.txtTayerPass.BackColor = System.Drawing.Color.White
        Me.txtTayerPass.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerPass.ForeColor = System.Drawing.Color.Black
        Me.txtTayerPass.Location = New System.Drawing.Point(38, 250)
        Me.txtTayerPass.MaxLength = 4
        Me.txtTayerPass.Name = "txtTayerPass"
        Me.txtTayerPass.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerPass.Size = New System.Drawing.Size(104, 36)
        Me.txtTayerPass.TabIndex = 1082
        Me.txtTayerPass.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckTayerSub
        '
        Me.ckTayerSub.AutoSize = True
        Me.ckTayerSub.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckTayerSub.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckTayerSub.Location = New System.Drawing.Point(486, 112)
        Me.ckTayerSub.Name = "ckTayerSub"
        Me.ckTayerSub.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckTayerSub.Size = New System.Drawing.Size(56, 17)
        Me.ckTayerSub.TabIndex = 1073
        Me.ckTayerSub.Text = "خصم "
        Me.ckTayerSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckTayerSub.UseVisualStyleBackColor = False
        '
        'txtTayerSub
        '
        Me.txtTayerSub.BackColor = System.Drawing.Color.White
        Me.txtTayerSub.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerSub.ForeColor = System.Drawing.Color.Black
        Me.txtTayerSub.Location = New System.Drawing.Point(418, 108)
        Me.txtTayerSub.MaxLength = 100
        Me.txtTayerSub.Name = "txtTayerSub"
        Me.txtTayerSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerSub.Size = New System.Drawing.Size(68, 24)
        Me.txtTayerSub.TabIndex = 1072
        Me.txtTayerSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTayerEX
        '
        Me.btnTayerEX.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerEX.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnTayerEX.Location = New System.Drawing.Point(418, 179)
        Me.btnTayerEX.Name = "btnTayerEX"
        Me.btnTayerEX.Size = New System.Drawing.Size(42, 23)
        Me.btnTayerEX.TabIndex = 1071
        Me.btnTayerEX.Text = "||"
        Me.btnTayerEX.UseVisualStyleBackColor = False
        '
        'btnTayerSeries
        '
        Me.btnTayerSeries.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerSeries.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTayerSeries.Location = New System.Drawing.Point(417, 6)
        Me.btnTayerSeries.Name = "btnTayerSeries"
        Me.btnTayerSeries.Size = New System.Drawing.Size(203, 59)
        Me.btnTayerSeries.TabIndex = 1070
        Me.btnTayerSeries.Text = "متتالى"
        Me.btnTayerSeries.UseVisualStyleBackColor = False
        '
        'Label75
        '
        Me.Label75.AutoSize = True
        Me.Label75.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label75.ForeColor = System.Drawing.Color.Black
        Me.Label75.Location = New System.Drawing.Point(518, 183)
        Me.Label75.Name = "Label75"
        Me.Label75.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label75.Size = New System.Drawing.Size(94, 13)
        Me.Label75.TabIndex = 1069
        Me.Label75.Text = "الاساسى التالى"
        '
        'Label79
        '
        Me.Label79.AutoSize = True
        Me.Label79.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label79.ForeColor = System.Drawing.Color.Black
        Me.Label79.Location = New System.Drawing.Point(537, 78)
        Me.Label79.Name = "Label79"
        Me.Label79.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label79.Size = New System.Drawing.Size(88, 17)
        Me.Label79.TabIndex = 1068
        Me.Label79.Text = "مبلغ التحويل"
        '
        'txtTayerNextMain
        '
        Me.txtTayerNextMain.BackColor = System.Drawing.Color.White
        Me.txtTayerNextMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerNextMain.ForeColor = System.Drawing.Color.Black
        Me.txtTayerNextMain.Location = New System.Drawing.Point(417, 208)
        Me.txtTayerNextMain.MaxLength = 11
        Me.txtTayerNextMain.Name = "txtTayerNextMain"
        Me.txtTayerNextMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerNextMain.Size = New System.Drawing.Size(202, 36)
        Me.txtTayerNextMain.TabIndex = 1067
        Me.txtTayerNextMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblTayerMain
        '
        Me.lblTayerMain.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblTayerMain.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblTayerMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblTayerMain.ForeColor = System.Drawing.Color.Black
        Me.lblTayerMain.Location = New System.Drawing.Point(418, 138)
        Me.lblTayerMain.Name = "lblTayerMain"
        Me.lblTayerMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblTayerMain.Size = New System.Drawing.Size(202, 38)
        Me.lblTayerMain.TabIndex = 1066
        Me.lblTayerMain.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label81
        '
        Me.Label81.AutoSize = True
        Me.Label81.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label81.ForeColor = System.Drawing.Color.Black
        Me.Label81.Location = New System.Drawing.Point(547, 116)
        Me.Label81.Name = "Label81"
        Me.Label81.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label81.Size = New System.Drawing.Size(72, 17)
        Me.Label81.TabIndex = 1065
        Me.Label81.Text = "الاساسى"
        '
        'txtTayerValue
        '
        Me.txtTayerValue.BackColor = System.Drawing.Color.White
        Me.txtTayerValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTayerValue.ForeColor = System.Drawing.Color.Black
        Me.txtTayerValue.Location = New System.Drawing.Point(417, 68)
        Me.txtTayerValue.Name = "txtTayerValue"
        Me.txtTayerValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTayerValue.Size = New System.Drawing.Size(114, 36)
        Me.txtTayerValue.TabIndex = 1064
        Me.txtTayerValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTayerGetBal
        '
        Me.btnTayerGetBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerGetBal.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTayerGetBal.Location = New System.Drawing.Point(14, 160)
        Me.btnTayerGetBal.Name = "btnTayerGetBal"
        Me.btnTayerGetBal.Size = New System.Drawing.Size(167, 61)
        Me.btnTayerGetBal.TabIndex = 1063
        Me.btnTayerGetBal.Text = "استعلام عن رصيدالطاير"
        Me.btnTayerGetBal.UseVisualStyleBackColor = False
        '
        'tabEzoo
        '
        Me.tabEzoo.BackColor = System.Drawing.Color.Purple
        Me.tabEzoo.Controls.Add(Me.ckbtnTal2aGetBal)
        Me.tabEzoo.Controls.Add(Me.ckTal2a)
        Me.tabEzoo.Controls.Add(Me.btnTal2aTransferFromOrange)
        Me.tabEzoo.Controls.Add(Me.Label102)
        Me.tabEzoo.Controls.Add(Me.txtTl2aOrangeValue)
        Me.tabEzoo.Controls.Add(Me.btnTal2aTransferVoda)
        Me.tabEzoo.Controls.Add(Me.btnTal2aGetBal)
        Me.tabEzoo.Controls.Add(Me.Label86)
        Me.tabEzoo.Controls.Add(Me.txtTl2aToVodaNumber)
        Me.tabEzoo.Controls.Add(Me.txtTl2aVodaValue)
        Me.tabEzoo.Location = New System.Drawing.Point(4, 22)
        Me.tabEzoo.Name = "tabEzoo"
        Me.tabEzoo.Size = New System.Drawing.Size(934, 295)
        Me.tabEzoo.TabIndex = 28
        Me.tabEzoo.Text = "EZOO Tal2a"
        '
        'ckbtnTal2aGetBal
        '
        Me.ckbtnTal2aGetBal.AutoSize = True
        Me.ckbtnTal2aGetBal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTal2aGetBal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTal2aGetBal.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTal2aGetBal.Location = New System.Drawing.Point(842, 222)
        Me.ckbtnTal2aGetBal.Name = "ckbtnTal2aGetBal"
        Me.ckbtnTal2aGetBal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTal2aGetBal.Size = New System.Drawing.Size(42, 17)
        Me.ckbtnTal2aGetBal.TabIndex = 1116
        Me.ckbtnTal2aGetBal.Text = "AU"
        Me.ckbtnTal2aGetBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTal2aGetBal.UseVisualStyleBackColor = False
        '
        'ckTal2a
        '
        Me.ckTal2a.AutoSize = True
        Me.ckTal2a.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckTal2a.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckTal2a.ForeColor = System.Drawing.Color.Black
        Me.ckTal2a.Location = New System.Drawing.Point(24, 37)
        Me.ckTal2a.Name = "ckTal2a"
        Me.ckTal2a.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckTal2a.Size = New System.Drawing.Size(75, 17)
        Me.ckTal2a.TabIndex = 1013
        Me.ckTal2a.Text = "Arrange "
        Me.ckTal2a.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckTal2a.UseVisualStyleBackColor = False
        '
        'btnTal2aTransferFromOrange
        '
        Me.btnTal2aTransferFromOrange.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTal2aTransferFromOrange.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTal2aTransferFromOrange.Location = New System.Drawing.Point(315, 101)
        Me.btnTal2aTransferFromOrange.Name = "btnTal2aTransferFromOrange"
        Me.btnTal2aTransferFromOrange.Size = New System.Drawing.Size(198, 51)
        Me.btnTal2aTransferFromOrange.TabIndex = 1012
        Me.btnTal2aTransferFromOrange.Text = "Transfer to Voda"
        Me.btnTal2aTransferFromOrange.UseVisualStyleBackColor = False
        '
        'Label102
        '
        Me.Label102.AutoSize = True
        Me.Label102.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label102.ForeColor = System.Drawing.Color.Black
        Me.Label102.Location = New System.Drawing.Point(453, 73)
        Me.Label102.Name = "Label102"
        Me.Label102.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label102.Size = New System.Drawing.Size(45, 17)
        Me.Label102.TabIndex = 1011
        Me.Label102.Text = "المبلغ"
        '
        'txtTl2aOrangeValue
        '
        Me.txtTl2aOrangeValue.BackColor = System.Drawing.Color.White
        Me.txtTl2aOrangeValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTl2aOrangeValue.ForeColor = System.Drawing.Color.Black
        Me.txtTl2aOrangeValue.Location = New System.Drawing.Point(315, 59)
        Me.txtTl2aOrangeValue.Name = "txtTl2aOrangeValue"
        Me.txtTl2aOrangeValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTl2aOrangeValue.Size = New System.Drawing.Size(132, 36)
        Me.txtTl2aOrangeValue.TabIndex = 1010
        Me.txtTl2aOrangeValue.Text = "30000"
        Me.txtTl2aOrangeValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTal2aTransferVoda
        '
        Me.btnTal2aTransferVoda.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTal2aTransferVoda.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTal2aTransferVoda.Location = New System.Drawing.Point(24, 222)
        Me.btnTal2aTransferVoda.Name = "btnTal2aTransferVoda"
        Me.btnTal2aTransferVoda.Size = New System.Drawing.Size(208, 51)
        Me.btnTal2aTransferVoda.TabIndex = 1009
        Me.btnTal2aTransferVoda.Text = "Transfer to Tal2a"
        Me.btnTal2aTransferVoda.UseVisualStyleBackColor = False
        '
        'btnTal2aGetBal
        '
        Me.btnTal2aGetBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTal2aGetBal.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTal2aGetBal.Location = New System.Drawing.Point(689, 220)
        Me.btnTal2aGetBal.Name = "btnTal2aGetBal"
        Me.btnTal2aGetBal.Size = New System.Drawing.Size(198, 53)
        Me.btnTal2aGetBal.TabIndex = 1008
        Me.btnTal2aGetBal.Text = "استعلام عن رصيدالكاش"
        Me.btnTal2aGetBal.UseVisualStyleBackColor = False
        '
        'Label86
        '
        Me.Label86.AutoSize = True
        Me.Label86.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label86.ForeColor = System.Drawing.Color.Black
        Me.Label86.Location = New System.Drawing.Point(172, 150)
        Me.Label86.Name = "Label86"
        Me.Label86.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label86.Size = New System.Drawing.Size(45, 17)
        Me.Label86.TabIndex = 1006
        Me.Label86.Text = "المبلغ"
        '
        'txtTl2aToVodaNumber
        '
        Me.txtTl2aToVodaNumber.BackColor = System.Drawing.Color.White
        Me.txtTl2aToVodaNumber.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTl2aToVodaNumber.ForeColor = System.Drawing.Color.Black
        Me.txtTl2aToVodaNumber.Location = New System.Drawing.Point(24, 180)
        Me.txtTl2aToVodaNumber.MaxLength = 11
        Me.txtTl2aToVodaNumber.Name = "txtTl2aToVodaNumber"
        Me.txtTl2aToVodaNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTl2aToVodaNumber.Size = New System.Drawing.Size(202, 36)
        Me.txtTl2aToVodaNumber.TabIndex = 1005
        Me.txtTl2aToVodaNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtTl2aVodaValue
        '
        Me.txtTl2aVodaValue.BackColor = System.Drawing.Color.White
        Me.txtTl2aVodaValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTl2aVodaValue.ForeColor = System.Drawing.Color.Black
        Me.txtTl2aVodaValue.Location = New System.Drawing.Point(24, 136)
        Me.txtTl2aVodaValue.Name = "txtTl2aVodaValue"
        Me.txtTl2aVodaValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTl2aVodaValue.Size = New System.Drawing.Size(132, 36)
        Me.txtTl2aVodaValue.TabIndex = 1002
        Me.txtTl2aVodaValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'tab365
        '
        Me.tab365.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.tab365.Controls.Add(Me.chkTransGiftAutoSpVal365)
        Me.tab365.Controls.Add(Me.txtLoopSSD365_f)
        Me.tab365.Controls.Add(Me.txtLoopFSD365_f)
        Me.tab365.Controls.Add(Me.txtGetgft365_2)
        Me.tab365.Controls.Add(Me.chkAuto365EXE_f)
        Me.tab365.Controls.Add(Me.txtGetgft365_f)
        Me.tab365.Controls.Add(Me.btnApply36590_f)
        Me.tab365.Controls.Add(Me.txtLoopSSD365Gft)
        Me.tab365.Controls.Add(Me.txtLoopFSD365Gft)
        Me.tab365.Controls.Add(Me.chkNoCharge50)
        Me.tab365.Controls.Add(Me.chkAuto365Trans)
        Me.tab365.Controls.Add(Me.chk250int)
        Me.tab365.Controls.Add(Me.chkApply365)
        Me.tab365.Controls.Add(Me.chkAuto365EXE)
        Me.tab365.Controls.Add(Me.chkFast365)
        Me.tab365.Controls.Add(Me.btnAuto365)
        Me.tab365.Controls.Add(Me.txtGetgft365)
        Me.tab365.Controls.Add(Me.txtVCForceMony365)
        Me.tab365.Controls.Add(Me.btnTransGiftAutoSpVal365)
        Me.tab365.Controls.Add(Me.Label54)
        Me.tab365.Controls.Add(Me.txtTransNum2365Gft)
        Me.tab365.Controls.Add(Me.txtLoopSSD365)
        Me.tab365.Controls.Add(Me.txtLoopFSD365)
        Me.tab365.Controls.Add(Me.btnApply36590)
        Me.tab365.Controls.Add(Me.chkChargeOnSame365)
        Me.tab365.Controls.Add(Me.Label52)
        Me.tab365.Controls.Add(Me.Label53)
        Me.tab365.Controls.Add(Me.txtTransNum2365)
        Me.tab365.Controls.Add(Me.txtMonyMn365)
        Me.tab365.Controls.Add(Me.btnApply365)
        Me.tab365.Location = New System.Drawing.Point(4, 22)
        Me.tab365.Name = "tab365"
        Me.tab365.Padding = New System.Windows.Forms.Padding(3)
        Me.tab365.Size = New System.Drawing.Size(934, 295)
        Me.tab365.TabIndex = 15
        Me.tab365.Text = "365"
        '
        'chkTransGiftAutoSpVal365
        '
        Me.chkTransGiftAutoSpVal365.AutoSize = True
        Me.chkTransGiftAutoSpVal365.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkTransGiftAutoSpVal365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkTransGiftAutoSpVal365.ForeColor = System.Drawing.Color.RoyalBlue
        Me.chkTransGiftAutoSpVal365.Location = New System.Drawing.Point(66, 227)
        Me.chkTransGiftAutoSpVal365.Name = "chkTransGiftAutoSpVal365"
        Me.chkTransGiftAutoSpVal365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkTransGiftAutoSpVal365.Size = New System.Drawing.Size(49, 17)
        Me.chkTransGiftAutoSpVal365.TabIndex = 1046
        Me.chkTransGiftAutoSpVal365.Text = "عداد"
        Me.chkTransGiftAutoSpVal365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkTransGiftAutoSpVal365.UseVisualStyleBackColor = False
        Me.chkTransGiftAutoSpVal365.Visible = False
        '
        'txtLoopSSD365_f
        '
        Me.txtLoopSSD365_f.BackColor = System.Drawing.Color.Black
        Me.txtLoopSSD365_f.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSD365_f.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSSD365_f.Location = New System.Drawing.Point(592, 22)
        Me.txtLoopSSD365_f.Name = "txtLoopSSD365_f"
        Me.txtLoopSSD365_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSD365_f.Size = New System.Drawing.Size(47, 24)
        Me.txtLoopSSD365_f.TabIndex = 1045
        Me.txtLoopSSD365_f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSD365_f
        '
        Me.txtLoopFSD365_f.BackColor = System.Drawing.Color.Black
        Me.txtLoopFSD365_f.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSD365_f.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFSD365_f.Location = New System.Drawing.Point(540, 22)
        Me.txtLoopFSD365_f.Name = "txtLoopFSD365_f"
        Me.txtLoopFSD365_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSD365_f.Size = New System.Drawing.Size(46, 24)
        Me.txtLoopFSD365_f.TabIndex = 1044
        Me.txtLoopFSD365_f.Text = "1"
        Me.txtLoopFSD365_f.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtGetgft365_2
        '
        Me.txtGetgft365_2.BackColor = System.Drawing.Color.White
        Me.txtGetgft365_2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGetgft365_2.ForeColor = System.Drawing.Color.Black
        Me.txtGetgft365_2.Location = New System.Drawing.Point(14, 139)
        Me.txtGetgft365_2.Name = "txtGetgft365_2"
        Me.txtGetgft365_2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetgft365_2.Size = New System.Drawing.Size(214, 27)
        Me.txtGetgft365_2.TabIndex = 1043
        Me.txtGetgft365_2.Text = "*365*91#"
        '
        'chkAuto365EXE_f
        '
        Me.chkAuto365EXE_f.AutoSize = True
        Me.chkAuto365EXE_f.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAuto365EXE_f.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAuto365EXE_f.ForeColor = System.Drawing.Color.Black
        Me.chkAuto365EXE_f.Location = New System.Drawing.Point(838, 18)
        Me.chkAuto365EXE_f.Name = "chkAuto365EXE_f"
        Me.chkAuto365EXE_f.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAuto365EXE_f.Size = New System.Drawing.Size(53, 17)
        Me.chkAuto365EXE_f.TabIndex = 1042
        Me.chkAuto365EXE_f.Text = "Auto"
        Me.chkAuto365EXE_f.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAuto365EXE_f.UseVisualStyleBackColor = False
        '
        'txtGetgft365_f
        '
        Me.txtGetgft365_f.BackColor = System.Drawing.Color.White
        Me.txtGetgft365_f.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGetgft365_f.ForeColor = System.Drawing.Color.Black
        Me.txtGetgft365_f.Location = New System.Drawing.Point(475, 51)
        Me.txtGetgft365_f.Name = "txtGetgft365_f"
        Me.txtGetgft365_f.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetgft365_f.Size = New System.Drawing.Size(164, 27)
        Me.txtGetgft365_f.TabIndex = 1041
        Me.txtGetgft365_f.Text = "*365*90#"
        '
        'btnApply36590_f
        '
        Me.btnApply36590_f.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnApply36590_f.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnApply36590_f.Location = New System.Drawing.Point(716, 42)
        Me.btnApply36590_f.Name = "btnApply36590_f"
        Me.btnApply36590_f.Size = New System.Drawing.Size(175, 36)
        Me.btnApply36590_f.TabIndex = 1040
        Me.btnApply36590_f.Text = "تنفيذ"
        Me.btnApply36590_f.UseVisualStyleBackColor = False
        '
        'txtLoopSSD365Gft
        '
        Me.txtLoopSSD365Gft.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLoopSSD365Gft.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSD365Gft.ForeColor = System.Drawing.Color.Black
        Me.txtLoopSSD365Gft.Location = New System.Drawing.Point(13, 242)
        Me.txtLoopSSD365Gft.Name = "txtLoopSSD365Gft"
        Me.txtLoopSSD365Gft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSD365Gft.Size = New System.Drawing.Size(50, 24)
        Me.txtLoopSSD365Gft.TabIndex = 1039
        Me.txtLoopSSD365Gft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLoopSSD365Gft.Visible = False
        '
        'txtLoopFSD365Gft
        '
        Me.txtLoopFSD365Gft.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.txtLoopFSD365Gft.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSD365Gft.ForeColor = System.Drawing.Color.Black
        Me.txtLoopFSD365Gft.Location = New System.Drawing.Point(14, 217)
        Me.txtLoopFSD365Gft.Name = "txtLoopFSD365Gft"
        Me.txtLoopFSD365Gft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSD365Gft.Size = New System.Drawing.Size(49, 24)
        Me.txtLoopFSD365Gft.TabIndex = 1038
        Me.txtLoopFSD365Gft.Text = "1"
        Me.txtLoopFSD365Gft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.txtLoopFSD365Gft.Visible = False
        '
        'chkNoCharge50
        '
        Me.chkNoCharge50.AutoSize = True
        Me.chkNoCharge50.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkNoCharge50.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkNoCharge50.ForeColor = System.Drawing.Color.Black
        Me.chkNoCharge50.Location = New System.Drawing.Point(492, 84)
        Me.chkNoCharge50.Name = "chkNoCharge50"
        Me.chkNoCharge50.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkNoCharge50.Size = New System.Drawing.Size(141, 17)
        Me.chkNoCharge50.TabIndex = 1037
        Me.chkNoCharge50.Text = "ممنوع شحن الهدية 50"
        Me.chkNoCharge50.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkNoCharge50.UseVisualStyleBackColor = False
        Me.chkNoCharge50.Visible = False
        '
        'chkAuto365Trans
        '
        Me.chkAuto365Trans.AutoSize = True
        Me.chkAuto365Trans.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAuto365Trans.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAuto365Trans.ForeColor = System.Drawing.Color.Black
        Me.chkAuto365Trans.Location = New System.Drawing.Point(175, 225)
        Me.chkAuto365Trans.Name = "chkAuto365Trans"
        Me.chkAuto365Trans.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAuto365Trans.Size = New System.Drawing.Size(53, 17)
        Me.chkAuto365Trans.TabIndex = 1036
        Me.chkAuto365Trans.Text = "Auto"
        Me.chkAuto365Trans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAuto365Trans.UseVisualStyleBackColor = False
        '
        'chk250int
        '
        Me.chk250int.AutoSize = True
        Me.chk250int.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chk250int.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chk250int.Location = New System.Drawing.Point(508, 110)
        Me.chk250int.Name = "chk250int"
        Me.chk250int.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chk250int.Size = New System.Drawing.Size(124, 17)
        Me.chk250int.TabIndex = 1035
        Me.chk250int.Text = "علم على 250 وحدة"
        Me.chk250int.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chk250int.UseVisualStyleBackColor = False
        '
        'chkApply365
        '
        Me.chkApply365.AutoSize = True
        Me.chkApply365.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkApply365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkApply365.ForeColor = System.Drawing.Color.Black
        Me.chkApply365.Location = New System.Drawing.Point(838, 87)
        Me.chkApply365.Name = "chkApply365"
        Me.chkApply365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkApply365.Size = New System.Drawing.Size(53, 17)
        Me.chkApply365.TabIndex = 1026
        Me.chkApply365.Text = "Auto"
        Me.chkApply365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkApply365.UseVisualStyleBackColor = False
        '
        'chkAuto365EXE
        '
        Me.chkAuto365EXE.AutoSize = True
        Me.chkAuto365EXE.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkAuto365EXE.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAuto365EXE.ForeColor = System.Drawing.Color.Black
        Me.chkAuto365EXE.Location = New System.Drawing.Point(175, 48)
        Me.chkAuto365EXE.Name = "chkAuto365EXE"
        Me.chkAuto365EXE.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAuto365EXE.Size = New System.Drawing.Size(53, 17)
        Me.chkAuto365EXE.TabIndex = 1025
        Me.chkAuto365EXE.Text = "Auto"
        Me.chkAuto365EXE.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAuto365EXE.UseVisualStyleBackColor = False
        '
        'chkFast365
        '
        Me.chkFast365.AutoSize = True
        Me.chkFast365.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkFast365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkFast365.Location = New System.Drawing.Point(540, 137)
        Me.chkFast365.Name = "chkFast365"
        Me.chkFast365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkFast365.Size = New System.Drawing.Size(99, 17)
        Me.chkFast365.TabIndex = 1024
        Me.chkFast365.Text = "استعلام سريع"
        Me.chkFast365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkFast365.UseVisualStyleBackColor = False
        '
        'btnAuto365
        '
        Me.btnAuto365.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAuto365.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAuto365.Location = New System.Drawing.Point(14, 9)
        Me.btnAuto365.Name = "btnAuto365"
        Me.btnAuto365.Size = New System.Drawing.Size(222, 33)
        Me.btnAuto365.TabIndex = 1023
        Me.btnAuto365.Text = "تشغيل ذكى استقبال وتحويل"
        Me.btnAuto365.UseVisualStyleBackColor = False
        '
        'txtGetgft365
        '
        Me.txtGetgft365.BackColor = System.Drawing.Color.White
        Me.txtGetgft365.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGetgft365.ForeColor = System.Drawing.Color.Black
        Me.txtGetgft365.Location = New System.Drawing.Point(14, 101)
        Me.txtGetgft365.Name = "txtGetgft365"
        Me.txtGetgft365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtGetgft365.Size = New System.Drawing.Size(214, 27)
        Me.txtGetgft365.TabIndex = 1022
        Me.txtGetgft365.Text = "*365*90#"
        '
        'txtVCForceMony365
        '
        Me.txtVCForceMony365.BackColor = System.Drawing.Color.White
        Me.txtVCForceMony365.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtVCForceMony365.ForeColor = System.Drawing.Color.Black
        Me.txtVCForceMony365.Location = New System.Drawing.Point(13, 186)
        Me.txtVCForceMony365.Name = "txtVCForceMony365"
        Me.txtVCForceMony365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtVCForceMony365.Size = New System.Drawing.Size(50, 27)
        Me.txtVCForceMony365.TabIndex = 1021
        Me.txtVCForceMony365.Text = "0"
        Me.txtVCForceMony365.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransGiftAutoSpVal365
        '
        Me.btnTransGiftAutoSpVal365.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransGiftAutoSpVal365.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnTransGiftAutoSpVal365.Location = New System.Drawing.Point(65, 172)
        Me.btnTransGiftAutoSpVal365.Name = "btnTransGiftAutoSpVal365"
        Me.btnTransGiftAutoSpVal365.Size = New System.Drawing.Size(163, 49)
        Me.btnTransGiftAutoSpVal365.TabIndex = 1020
        Me.btnTransGiftAutoSpVal365.Text = "شحن الهدية رصيد"
        Me.btnTransGiftAutoSpVal365.UseVisualStyleBackColor = False
        '
        'Label54
        '
        Me.Label54.AutoSize = True
        Me.Label54.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label54.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label54.ForeColor = System.Drawing.Color.Black
        Me.Label54.Location = New System.Drawing.Point(459, 195)
        Me.Label54.Name = "Label54"
        Me.Label54.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label54.Size = New System.Drawing.Size(186, 17)
        Me.Label54.TabIndex = 1019
        Me.Label54.Text = "الخط مستقبل شحن الهدية "
        '
        'txtTransNum2365Gft
        '
        Me.txtTransNum2365Gft.BackColor = System.Drawing.Color.White
        Me.txtTransNum2365Gft.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransNum2365Gft.ForeColor = System.Drawing.Color.Black
        Me.txtTransNum2365Gft.Location = New System.Drawing.Point(452, 221)
        Me.txtTransNum2365Gft.MaxLength = 11
        Me.txtTransNum2365Gft.Name = "txtTransNum2365Gft"
        Me.txtTransNum2365Gft.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNum2365Gft.Size = New System.Drawing.Size(187, 36)
        Me.txtTransNum2365Gft.TabIndex = 1018
        Me.txtTransNum2365Gft.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopSSD365
        '
        Me.txtLoopSSD365.BackColor = System.Drawing.Color.Black
        Me.txtLoopSSD365.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSD365.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSSD365.Location = New System.Drawing.Point(181, 71)
        Me.txtLoopSSD365.Name = "txtLoopSSD365"
        Me.txtLoopSSD365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSD365.Size = New System.Drawing.Size(47, 24)
        Me.txtLoopSSD365.TabIndex = 1017
        Me.txtLoopSSD365.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSD365
        '
        Me.txtLoopFSD365.BackColor = System.Drawing.Color.Black
        Me.txtLoopFSD365.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSD365.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFSD365.Location = New System.Drawing.Point(129, 71)
        Me.txtLoopFSD365.Name = "txtLoopFSD365"
        Me.txtLoopFSD365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSD365.Size = New System.Drawing.Size(46, 24)
        Me.txtLoopFSD365.TabIndex = 1016
        Me.txtLoopFSD365.Text = "1"
        Me.txtLoopFSD365.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnApply36590
        '
        Me.btnApply36590.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnApply36590.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnApply36590.Location = New System.Drawing.Point(14, 45)
        Me.btnApply36590.Name = "btnApply36590"
        Me.btnApply36590.Size = New System.Drawing.Size(109, 50)
        Me.btnApply36590.TabIndex = 1015
        Me.btnApply36590.Text = "تنفيذ"
        Me.btnApply36590.UseVisualStyleBackColor = False
        '
        'chkChargeOnSame365
        '
        Me.chkChargeOnSame365.AutoSize = True
        Me.chkChargeOnSame365.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkChargeOnSame365.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkChargeOnSame365.Location = New System.Drawing.Point(454, 160)
        Me.chkChargeOnSame365.Name = "chkChargeOnSame365"
        Me.chkChargeOnSame365.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkChargeOnSame365.Size = New System.Drawing.Size(175, 17)
        Me.chkChargeOnSame365.TabIndex = 1014
        Me.chkChargeOnSame365.Text = "شحن الهدية على نفس الرقم"
        Me.chkChargeOnSame365.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkChargeOnSame365.UseVisualStyleBackColor = False
        '
        'Label52
        '
        Me.Label52.AutoSize = True
        Me.Label52.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label52.ForeColor = System.Drawing.Color.Black
        Me.Label52.Location = New System.Drawing.Point(789, 165)
        Me.Label52.Name = "Label52"
        Me.Label52.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label52.Size = New System.Drawing.Size(113, 17)
        Me.Label52.TabIndex = 1013
        Me.Label52.Text = "المبلغ المشحون"
        '
        'Label53
        '
        Me.Label53.AutoSize = True
        Me.Label53.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.Label53.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label53.ForeColor = System.Drawing.Color.Black
        Me.Label53.Location = New System.Drawing.Point(724, 198)
        Me.Label53.Name = "Label53"
        Me.Label53.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label53.Size = New System.Drawing.Size(178, 17)
        Me.Label53.TabIndex = 1012
        Me.Label53.Text = "الخط مستقبل الرصيد  365"
        '
        'txtTransNum2365
        '
        Me.txtTransNum2365.BackColor = System.Drawing.Color.White
        Me.txtTransNum2365.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransNum2365.ForeColor = System.Drawing.Color.Black
        Me.txtTransNum2365.Location = New System.Drawing.Point(716, 221)
        Me.txtTransNum2365.MaxLength = 11
        Me.txtTransNum2365.Name = "txtTransNum2365"
        Me.txtTransNum2365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNum2365.Size = New System.Drawing.Size(187, 36)
        Me.txtTransNum2365.TabIndex = 1011
        Me.txtTransNum2365.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMonyMn365
        '
        Me.txtMonyMn365.BackColor = System.Drawing.Color.White
        Me.txtMonyMn365.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtMonyMn365.ForeColor = System.Drawing.Color.Black
        Me.txtMonyMn365.Location = New System.Drawing.Point(716, 156)
        Me.txtMonyMn365.Name = "txtMonyMn365"
        Me.txtMonyMn365.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonyMn365.Size = New System.Drawing.Size(70, 36)
        Me.txtMonyMn365.TabIndex = 1010
        Me.txtMonyMn365.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnApply365
        '
        Me.btnApply365.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnApply365.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnApply365.Location = New System.Drawing.Point(716, 110)
        Me.btnApply365.Name = "btnApply365"
        Me.btnApply365.Size = New System.Drawing.Size(175, 45)
        Me.btnApply365.TabIndex = 985
        Me.btnApply365.Text = "*365#"
        Me.btnApply365.UseVisualStyleBackColor = False
        '
        'tabpoints
        '
        Me.tabpoints.BackColor = System.Drawing.Color.Red
        Me.tabpoints.Controls.Add(Me.txtRet07)
        Me.tabpoints.Controls.Add(Me.txtRet08)
        Me.tabpoints.Controls.Add(Me.chkCh8)
        Me.tabpoints.Controls.Add(Me.chkCh7)
        Me.tabpoints.Controls.Add(Me.txtPointsF)
        Me.tabpoints.Controls.Add(Me.txtPointsS)
        Me.tabpoints.Controls.Add(Me.btnAutoVC_ChargePoints)
        Me.tabpoints.Controls.Add(Me.Label69)
        Me.tabpoints.Controls.Add(Me.lblMainPoints)
        Me.tabpoints.Controls.Add(Me.Label71)
        Me.tabpoints.Controls.Add(Me.txtPointsValue)
        Me.tabpoints.Controls.Add(Me.lblNum8)
        Me.tabpoints.Controls.Add(Me.lblNum7)
        Me.tabpoints.Location = New System.Drawing.Point(4, 22)
        Me.tabpoints.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.tabpoints.Name = "tabpoints"
        Me.tabpoints.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)

    End Sub
End Class
