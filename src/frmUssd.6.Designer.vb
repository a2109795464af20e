Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponentPart8()
        Me.btnRunAll.Location = New System.Drawing.Point(445, 159)
        Me.btnRunAll.Name = "btnRunAll"
        Me.btnRunAll.Size = New System.Drawing.Size(62, 55)
        Me.btnRunAll.TabIndex = 902
        Me.btnRunAll.Text = "تشغيل ذكى"
        Me.btnRunAll.UseVisualStyleBackColor = False
        '
        'btnGetBal
        '
        Me.btnGetBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetBal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetBal.Location = New System.Drawing.Point(450, 8)
        Me.btnGetBal.Name = "btnGetBal"
        Me.btnGetBal.Size = New System.Drawing.Size(180, 51)
        Me.btnGetBal.TabIndex = 901
        Me.btnGetBal.Text = "استعلام عن رصيد فودافون كاش"
        Me.btnGetBal.UseVisualStyleBackColor = False
        '
        'btnRun02
        '
        Me.btnRun02.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRun02.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRun02.Location = New System.Drawing.Point(508, 186)
        Me.btnRun02.Name = "btnRun02"
        Me.btnRun02.Size = New System.Drawing.Size(122, 27)
        Me.btnRun02.TabIndex = 900
        Me.btnRun02.Text = "استقبال الهدية"
        Me.btnRun02.UseVisualStyleBackColor = False
        '
        'bt
        '
        Me.bt.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.bt.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.bt.Location = New System.Drawing.Point(508, 159)
        Me.bt.Name = "bt"
        Me.bt.Size = New System.Drawing.Size(122, 27)
        Me.bt.TabIndex = 899
        Me.bt.Text = "تحويل عادى"
        Me.bt.UseVisualStyleBackColor = False
        '
        'btnNextItems
        '
        Me.btnNextItems.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNextItems.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextItems.Location = New System.Drawing.Point(6, 5)
        Me.btnNextItems.Name = "btnNextItems"
        Me.btnNextItems.Size = New System.Drawing.Size(102, 27)
        Me.btnNextItems.TabIndex = 898
        Me.btnNextItems.Text = "هات الخطوط"
        Me.btnNextItems.UseVisualStyleBackColor = False
        '
        'btnWorkID
        '
        Me.btnWorkID.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnWorkID.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnWorkID.Location = New System.Drawing.Point(383, 232)
        Me.btnWorkID.Name = "btnWorkID"
        Me.btnWorkID.Size = New System.Drawing.Size(69, 27)
        Me.btnWorkID.TabIndex = 897
        Me.btnWorkID.Text = "جديد"
        Me.btnWorkID.UseVisualStyleBackColor = False
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label8.ForeColor = System.Drawing.Color.Black
        Me.Label8.Location = New System.Drawing.Point(349, 117)
        Me.Label8.Name = "Label8"
        Me.Label8.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label8.Size = New System.Drawing.Size(45, 17)
        Me.Label8.TabIndex = 896
        Me.Label8.Text = "المبلغ"
        '
        'txtTransMoney
        '
        Me.txtTransMoney.BackColor = System.Drawing.Color.White
        Me.txtTransMoney.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransMoney.ForeColor = System.Drawing.Color.Black
        Me.txtTransMoney.Location = New System.Drawing.Point(263, 114)
        Me.txtTransMoney.Name = "txtTransMoney"
        Me.txtTransMoney.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransMoney.Size = New System.Drawing.Size(81, 27)
        Me.txtTransMoney.TabIndex = 895
        Me.txtTransMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label6.ForeColor = System.Drawing.Color.Black
        Me.Label6.Location = New System.Drawing.Point(182, 10)
        Me.Label6.Name = "Label6"
        Me.Label6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label6.Size = New System.Drawing.Size(64, 17)
        Me.Label6.TabIndex = 892
        Me.Label6.Text = "مسلسل"
        '
        'txtQtyDone
        '
        Me.txtQtyDone.BackColor = System.Drawing.Color.White
        Me.txtQtyDone.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyDone.ForeColor = System.Drawing.Color.Black
        Me.txtQtyDone.Location = New System.Drawing.Point(173, 30)
        Me.txtQtyDone.Name = "txtQtyDone"
        Me.txtQtyDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtyDone.Size = New System.Drawing.Size(81, 27)
        Me.txtQtyDone.TabIndex = 891
        Me.txtQtyDone.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label5.ForeColor = System.Drawing.Color.Black
        Me.Label5.Location = New System.Drawing.Point(297, 10)
        Me.Label5.Name = "Label5"
        Me.Label5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label5.Size = New System.Drawing.Size(45, 17)
        Me.Label5.TabIndex = 890
        Me.Label5.Text = "المبلغ"
        '
        'txtMoney
        '
        Me.txtMoney.BackColor = System.Drawing.Color.White
        Me.txtMoney.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoney.ForeColor = System.Drawing.Color.Black
        Me.txtMoney.Location = New System.Drawing.Point(276, 30)
        Me.txtMoney.Name = "txtMoney"
        Me.txtMoney.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoney.Size = New System.Drawing.Size(81, 27)
        Me.txtMoney.TabIndex = 889
        Me.txtMoney.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label3.ForeColor = System.Drawing.Color.Black
        Me.Label3.Location = New System.Drawing.Point(542, 240)
        Me.Label3.Name = "Label3"
        Me.Label3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label3.Size = New System.Drawing.Size(90, 17)
        Me.Label3.TabIndex = 886
        Me.Label3.Text = "رقم التشغيل"
        '
        'txtWorkID
        '
        Me.txtWorkID.BackColor = System.Drawing.Color.White
        Me.txtWorkID.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWorkID.ForeColor = System.Drawing.Color.Black
        Me.txtWorkID.Location = New System.Drawing.Point(458, 232)
        Me.txtWorkID.Name = "txtWorkID"
        Me.txtWorkID.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWorkID.Size = New System.Drawing.Size(81, 27)
        Me.txtWorkID.TabIndex = 885
        Me.txtWorkID.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'TabPage14
        '
        Me.TabPage14.BackColor = System.Drawing.Color.Red
        Me.TabPage14.Controls.Add(Me.txtTotalTransValP)
        Me.TabPage14.Controls.Add(Me.btnTransValP)
        Me.TabPage14.Controls.Add(Me.Label48)
        Me.TabPage14.Controls.Add(Me.txtTransMoneyP)
        Me.TabPage14.Controls.Add(Me.txtReplyPower)
        Me.TabPage14.Controls.Add(Me.Button2)
        Me.TabPage14.Controls.Add(Me.txtUssdP2)
        Me.TabPage14.Controls.Add(Me.btnRunPowe2)
        Me.TabPage14.Controls.Add(Me.txtTempxxp)
        Me.TabPage14.Controls.Add(Me.Label47)
        Me.TabPage14.Controls.Add(Me.txtTransNumP)
        Me.TabPage14.Controls.Add(Me.txtLoopSVCP)
        Me.TabPage14.Controls.Add(Me.txtLoopFVCP)
        Me.TabPage14.Controls.Add(Me.Label45)
        Me.TabPage14.Controls.Add(Me.txtQtyDoneP)
        Me.TabPage14.Controls.Add(Me.txtUssdP1)
        Me.TabPage14.Controls.Add(Me.btnRunPower)
        Me.TabPage14.Controls.Add(Me.btnAutoSendPower)
        Me.TabPage14.Controls.Add(Me.lstNumbersP)
        Me.TabPage14.Controls.Add(Me.txtEnumsVCP)
        Me.TabPage14.Controls.Add(Me.btnNextItemsP)
        Me.TabPage14.Location = New System.Drawing.Point(4, 22)
        Me.TabPage14.Name = "TabPage14"
        Me.TabPage14.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage14.Size = New System.Drawing.Size(934, 295)
        Me.TabPage14.TabIndex = 14
        Me.TabPage14.Text = "VFPower"
        '
        'txtTotalTransValP
        '
        Me.txtTotalTransValP.BackColor = System.Drawing.Color.Black
        Me.txtTotalTransValP.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtTotalTransValP.ForeColor = System.Drawing.Color.Lime
        Me.txtTotalTransValP.Location = New System.Drawing.Point(292, 172)
        Me.txtTotalTransValP.Name = "txtTotalTransValP"
        Me.txtTotalTransValP.ReadOnly = True
        Me.txtTotalTransValP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTotalTransValP.Size = New System.Drawing.Size(81, 24)
        Me.txtTotalTransValP.TabIndex = 1010
        Me.txtTotalTransValP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnTransValP
        '
        Me.btnTransValP.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTransValP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnTransValP.Location = New System.Drawing.Point(378, 170)
        Me.btnTransValP.Name = "btnTransValP"
        Me.btnTransValP.Size = New System.Drawing.Size(187, 27)
        Me.btnTransValP.TabIndex = 1009
        Me.btnTransValP.Text = "تحويل الهدية رصيد"
        Me.btnTransValP.UseVisualStyleBackColor = False
        '
        'Label48
        '
        Me.Label48.AutoSize = True
        Me.Label48.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label48.ForeColor = System.Drawing.Color.Black
        Me.Label48.Location = New System.Drawing.Point(309, 206)
        Me.Label48.Name = "Label48"
        Me.Label48.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label48.Size = New System.Drawing.Size(45, 17)
        Me.Label48.TabIndex = 1008
        Me.Label48.Text = "المبلغ"
        '
        'txtTransMoneyP
        '
        Me.txtTransMoneyP.BackColor = System.Drawing.Color.White
        Me.txtTransMoneyP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTransMoneyP.ForeColor = System.Drawing.Color.Black
        Me.txtTransMoneyP.Location = New System.Drawing.Point(291, 236)
        Me.txtTransMoneyP.Name = "txtTransMoneyP"
        Me.txtTransMoneyP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransMoneyP.Size = New System.Drawing.Size(81, 27)
        Me.txtTransMoneyP.TabIndex = 1007
        Me.txtTransMoneyP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtReplyPower
        '
        Me.txtReplyPower.BackColor = System.Drawing.Color.Black
        Me.txtReplyPower.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtReplyPower.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtReplyPower.ForeColor = System.Drawing.Color.White
        Me.txtReplyPower.Location = New System.Drawing.Point(353, 107)
        Me.txtReplyPower.MaxLength = 1
        Me.txtReplyPower.Name = "txtReplyPower"
        Me.txtReplyPower.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtReplyPower.Size = New System.Drawing.Size(37, 17)
        Me.txtReplyPower.TabIndex = 1006
        Me.txtReplyPower.TabStop = False
        Me.txtReplyPower.Text = "0"
        Me.txtReplyPower.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Button2
        '
        Me.Button2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.Button2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Button2.ForeColor = System.Drawing.Color.Black
        Me.Button2.Location = New System.Drawing.Point(337, 95)
        Me.Button2.Name = "Button2"
        Me.Button2.Size = New System.Drawing.Size(161, 39)
        Me.Button2.TabIndex = 1005
        Me.Button2.Text = "الReply By اختيار رقم "
        Me.Button2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.Button2.UseVisualStyleBackColor = False
        '
        'txtUssdP2
        '
        Me.txtUssdP2.BackColor = System.Drawing.Color.White
        Me.txtUssdP2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdP2.ForeColor = System.Drawing.Color.Black
        Me.txtUssdP2.Location = New System.Drawing.Point(172, 14)
        Me.txtUssdP2.Name = "txtUssdP2"
        Me.txtUssdP2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdP2.Size = New System.Drawing.Size(159, 27)
        Me.txtUssdP2.TabIndex = 1004
        Me.txtUssdP2.Text = "*1*15*0#"
        '
        'btnRunPowe2
        '
        Me.btnRunPowe2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunPowe2.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRunPowe2.Location = New System.Drawing.Point(171, 47)
        Me.btnRunPowe2.Name = "btnRunPowe2"
        Me.btnRunPowe2.Size = New System.Drawing.Size(162, 42)
        Me.btnRunPowe2.TabIndex = 1003
        Me.btnRunPowe2.Text = "تنفيذ"
        Me.btnRunPowe2.UseVisualStyleBackColor = False
        '
        'txtTempxxp
        '
        Me.txtTempxxp.BackColor = System.Drawing.Color.FromArgb(CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(224, Byte), Integer))
        Me.txtTempxxp.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTempxxp.ForeColor = System.Drawing.Color.Black
        Me.txtTempxxp.Location = New System.Drawing.Point(4, 239)
        Me.txtTempxxp.Name = "txtTempxxp"
        Me.txtTempxxp.ReadOnly = True
        Me.txtTempxxp.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTempxxp.Size = New System.Drawing.Size(243, 27)
        Me.txtTempxxp.TabIndex = 1002
        '
        'Label47
        '
        Me.Label47.AutoSize = True
        Me.Label47.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label47.ForeColor = System.Drawing.Color.Black
        Me.Label47.Location = New System.Drawing.Point(415, 206)
        Me.Label47.Name = "Label47"
        Me.Label47.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label47.Size = New System.Drawing.Size(117, 17)
        Me.Label47.TabIndex = 1001
        Me.Label47.Text = "المحول له الهدية"
        '
        'txtTransNumP
        '
        Me.txtTransNumP.BackColor = System.Drawing.Color.White
        Me.txtTransNumP.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransNumP.ForeColor = System.Drawing.Color.Black
        Me.txtTransNumP.Location = New System.Drawing.Point(378, 231)
        Me.txtTransNumP.MaxLength = 11
        Me.txtTransNumP.Name = "txtTransNumP"
        Me.txtTransNumP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNumP.Size = New System.Drawing.Size(187, 36)
        Me.txtTransNumP.TabIndex = 1000
        Me.txtTransNumP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopSVCP
        '
        Me.txtLoopSVCP.BackColor = System.Drawing.Color.Black
        Me.txtLoopSVCP.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSVCP.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSVCP.Location = New System.Drawing.Point(565, 44)
        Me.txtLoopSVCP.Name = "txtLoopSVCP"
        Me.txtLoopSVCP.ReadOnly = True
        Me.txtLoopSVCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSVCP.Size = New System.Drawing.Size(55, 24)
        Me.txtLoopSVCP.TabIndex = 990
        Me.txtLoopSVCP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFVCP
        '
        Me.txtLoopFVCP.BackColor = System.Drawing.Color.Black
        Me.txtLoopFVCP.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFVCP.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFVCP.Location = New System.Drawing.Point(566, 17)
        Me.txtLoopFVCP.Name = "txtLoopFVCP"
        Me.txtLoopFVCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFVCP.Size = New System.Drawing.Size(54, 24)
        Me.txtLoopFVCP.TabIndex = 989
        Me.txtLoopFVCP.Text = "1"
        Me.txtLoopFVCP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label45
        '
        Me.Label45.AutoSize = True
        Me.Label45.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label45.ForeColor = System.Drawing.Color.Black
        Me.Label45.Location = New System.Drawing.Point(100, 147)
        Me.Label45.Name = "Label45"
        Me.Label45.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label45.Size = New System.Drawing.Size(64, 17)
        Me.Label45.TabIndex = 988
        Me.Label45.Text = "مسلسل"
        '
        'txtQtyDoneP
        '
        Me.txtQtyDoneP.BackColor = System.Drawing.Color.White
        Me.txtQtyDoneP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtQtyDoneP.ForeColor = System.Drawing.Color.Black
        Me.txtQtyDoneP.Location = New System.Drawing.Point(6, 147)
        Me.txtQtyDoneP.Name = "txtQtyDoneP"
        Me.txtQtyDoneP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtQtyDoneP.Size = New System.Drawing.Size(81, 27)
        Me.txtQtyDoneP.TabIndex = 987
        Me.txtQtyDoneP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtUssdP1
        '
        Me.txtUssdP1.BackColor = System.Drawing.Color.White
        Me.txtUssdP1.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtUssdP1.ForeColor = System.Drawing.Color.Black
        Me.txtUssdP1.Location = New System.Drawing.Point(337, 14)
        Me.txtUssdP1.Name = "txtUssdP1"
        Me.txtUssdP1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtUssdP1.Size = New System.Drawing.Size(159, 27)
        Me.txtUssdP1.TabIndex = 986
        Me.txtUssdP1.Text = "*1*2#"
        '
        'btnRunPower
        '
        Me.btnRunPower.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnRunPower.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRunPower.Location = New System.Drawing.Point(336, 47)
        Me.btnRunPower.Name = "btnRunPower"
        Me.btnRunPower.Size = New System.Drawing.Size(162, 42)
        Me.btnRunPower.TabIndex = 985
        Me.btnRunPower.Text = "تنفيذ"
        Me.btnRunPower.UseVisualStyleBackColor = False
        '
        'btnAutoSendPower
        '
        Me.btnAutoSendPower.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoSendPower.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoSendPower.Location = New System.Drawing.Point(3, 177)
        Me.btnAutoSendPower.Name = "btnAutoSendPower"
        Me.btnAutoSendPower.Size = New System.Drawing.Size(244, 54)
        Me.btnAutoSendPower.TabIndex = 984
        Me.btnAutoSendPower.Text = "ارسال الى كل الخطوط المحددة"
        Me.btnAutoSendPower.UseVisualStyleBackColor = False
        '
        'lstNumbersP
        '
        Me.lstNumbersP.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lstNumbersP.FormattingEnabled = True
        Me.lstNumbersP.ItemHeight = 23
        Me.lstNumbersP.Location = New System.Drawing.Point(6, 44)
        Me.lstNumbersP.Name = "lstNumbersP"
        Me.lstNumbersP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstNumbersP.Size = New System.Drawing.Size(162, 27)
        Me.lstNumbersP.TabIndex = 972
        '
        'txtEnumsVCP
        '
        Me.txtEnumsVCP.BackColor = System.Drawing.Color.White
        Me.txtEnumsVCP.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtEnumsVCP.ForeColor = System.Drawing.Color.Black
        Me.txtEnumsVCP.Location = New System.Drawing.Point(106, 11)
        Me.txtEnumsVCP.Name = "txtEnumsVCP"
        Me.txtEnumsVCP.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtEnumsVCP.Size = New System.Drawing.Size(58, 27)
        Me.txtEnumsVCP.TabIndex = 971
        Me.txtEnumsVCP.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnNextItemsP
        '
        Me.btnNextItemsP.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnNextItemsP.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnNextItemsP.Location = New System.Drawing.Point(3, 11)
        Me.btnNextItemsP.Name = "btnNextItemsP"
        Me.btnNextItemsP.Size = New System.Drawing.Size(102, 27)
        Me.btnNextItemsP.TabIndex = 970
        Me.btnNextItemsP.Text = "هات الخطوط"
        Me.btnNextItemsP.UseVisualStyleBackColor = False
        '
        'TabPage12
        '
        Me.TabPage12.BackColor = System.Drawing.Color.Red
        Me.TabPage12.Controls.Add(Me.txtLoopSSD)
        Me.TabPage12.Controls.Add(Me.txtLoopFSD)
        Me.TabPage12.Controls.Add(Me.btnGetVodaBal)
        Me.TabPage12.Controls.Add(Me.btnChkOK)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmCancel)
        Me.TabPage12.Controls.Add(Me.btnViewSa3edList)
        Me.TabPage12.Controls.Add(Me.Label36)
        Me.TabPage12.Controls.Add(Me.Label35)
        Me.TabPage12.Controls.Add(Me.txtSa3edhmV)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmTrans)
        Me.TabPage12.Controls.Add(Me.txtSA3edhmReq)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmR5)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmR4)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmR3)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmR2)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmR1)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmRDell)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmRAdd)
        Me.TabPage12.Controls.Add(Me.txtSA3edhmNum)
        Me.TabPage12.Controls.Add(Me.btnSA3edhmReg)
        Me.TabPage12.Location = New System.Drawing.Point(4, 22)
        Me.TabPage12.Name = "TabPage12"
        Me.TabPage12.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage12.Size = New System.Drawing.Size(934, 295)
        Me.TabPage12.TabIndex = 11
        Me.TabPage12.Text = "Helping"
        '
        'txtLoopSSD
        '
        Me.txtLoopSSD.BackColor = System.Drawing.Color.Black
        Me.txtLoopSSD.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSD.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSSD.Location = New System.Drawing.Point(417, 92)
        Me.txtLoopSSD.Name = "txtLoopSSD"
        Me.txtLoopSSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSD.Size = New System.Drawing.Size(55, 24)
        Me.txtLoopSSD.TabIndex = 993
        Me.txtLoopSSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSD
        '
        Me.txtLoopFSD.BackColor = System.Drawing.Color.Black
        Me.txtLoopFSD.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSD.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFSD.Location = New System.Drawing.Point(418, 68)
        Me.txtLoopFSD.Name = "txtLoopFSD"
        Me.txtLoopFSD.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSD.Size = New System.Drawing.Size(54, 24)
        Me.txtLoopFSD.TabIndex = 992
        Me.txtLoopFSD.Text = "1"
        Me.txtLoopFSD.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnGetVodaBal
        '
        Me.btnGetVodaBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetVodaBal.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetVodaBal.Location = New System.Drawing.Point(698, 222)
        Me.btnGetVodaBal.Name = "btnGetVodaBal"
        Me.btnGetVodaBal.Size = New System.Drawing.Size(210, 66)
        Me.btnGetVodaBal.TabIndex = 982
        Me.btnGetVodaBal.Text = "استعلام عن الرصيد العادى للخط"
        Me.btnGetVodaBal.UseVisualStyleBackColor = False
        '
        'btnChkOK
        '
        Me.btnChkOK.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnChkOK.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnChkOK.ForeColor = System.Drawing.Color.Black
        Me.btnChkOK.Location = New System.Drawing.Point(804, 86)
        Me.btnChkOK.Name = "btnChkOK"
        Me.btnChkOK.Size = New System.Drawing.Size(104, 66)
        Me.btnChkOK.TabIndex = 981
        Me.btnChkOK.Text = "مراجعة التطابق"
        Me.btnChkOK.UseVisualStyleBackColor = False
        '
        'btnSA3edhmCancel
        '
        Me.btnSA3edhmCancel.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmCancel.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmCancel.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmCancel.Location = New System.Drawing.Point(14, 221)
        Me.btnSA3edhmCancel.Name = "btnSA3edhmCancel"
        Me.btnSA3edhmCancel.Size = New System.Drawing.Size(94, 38)
        Me.btnSA3edhmCancel.TabIndex = 980
        Me.btnSA3edhmCancel.Text = "الغاء"
        Me.btnSA3edhmCancel.UseVisualStyleBackColor = False
        '
        'btnViewSa3edList
        '
        Me.btnViewSa3edList.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnViewSa3edList.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnViewSa3edList.ForeColor = System.Drawing.Color.Black
        Me.btnViewSa3edList.Location = New System.Drawing.Point(698, 14)
        Me.btnViewSa3edList.Name = "btnViewSa3edList"
        Me.btnViewSa3edList.Size = New System.Drawing.Size(212, 66)
        Me.btnViewSa3edList.TabIndex = 979
        Me.btnViewSa3edList.Text = "عرض قائمة الارقام"
        Me.btnViewSa3edList.UseVisualStyleBackColor = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.Label36.ForeColor = System.Drawing.Color.Black
        Me.Label36.Location = New System.Drawing.Point(546, 137)
        Me.Label36.Name = "Label36"
        Me.Label36.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label36.Size = New System.Drawing.Size(117, 19)
        Me.Label36.TabIndex = 978
        Me.Label36.Text = "مسلسل الرقم"
        '
        'Label35
        '
        Me.Label35.AutoSize = True
        Me.Label35.Font = New System.Drawing.Font("Tahoma", 15.0!, System.Drawing.FontStyle.Bold)
        Me.Label35.ForeColor = System.Drawing.Color.Black
        Me.Label35.Location = New System.Drawing.Point(577, 24)
        Me.Label35.Name = "Label35"
        Me.Label35.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label35.Size = New System.Drawing.Size(66, 24)
        Me.Label35.TabIndex = 977
        Me.Label35.Text = "المبلغ"
        '
        'txtSa3edhmV
        '
        Me.txtSa3edhmV.BackColor = System.Drawing.Color.White
        Me.txtSa3edhmV.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtSa3edhmV.ForeColor = System.Drawing.Color.Black
        Me.txtSa3edhmV.Location = New System.Drawing.Point(478, 18)
        Me.txtSa3edhmV.Name = "txtSa3edhmV"
        Me.txtSa3edhmV.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSa3edhmV.Size = New System.Drawing.Size(90, 36)
        Me.txtSa3edhmV.TabIndex = 976
        Me.txtSa3edhmV.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnSA3edhmTrans
        '
        Me.btnSA3edhmTrans.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmTrans.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmTrans.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmTrans.Location = New System.Drawing.Point(478, 59)
        Me.btnSA3edhmTrans.Name = "btnSA3edhmTrans"
        Me.btnSA3edhmTrans.Size = New System.Drawing.Size(165, 57)
        Me.btnSA3edhmTrans.TabIndex = 911
        Me.btnSA3edhmTrans.Text = "تحويل"
        Me.btnSA3edhmTrans.UseVisualStyleBackColor = False
        '
        'txtSA3edhmReq
        '
        Me.txtSA3edhmReq.BackColor = System.Drawing.Color.White
        Me.txtSA3edhmReq.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.txtSA3edhmReq.ForeColor = System.Drawing.Color.Black
        Me.txtSA3edhmReq.Location = New System.Drawing.Point(478, 123)
        Me.txtSA3edhmReq.MaxLength = 11
        Me.txtSA3edhmReq.Name = "txtSA3edhmReq"
        Me.txtSA3edhmReq.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSA3edhmReq.Size = New System.Drawing.Size(62, 40)
        Me.txtSA3edhmReq.TabIndex = 910
        '
        'btnSA3edhmR5
        '
        Me.btnSA3edhmR5.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmR5.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmR5.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmR5.Location = New System.Drawing.Point(116, 222)
        Me.btnSA3edhmR5.Name = "btnSA3edhmR5"
        Me.btnSA3edhmR5.Size = New System.Drawing.Size(32, 38)
        Me.btnSA3edhmR5.TabIndex = 908
        Me.btnSA3edhmR5.Text = "5"
        Me.btnSA3edhmR5.UseVisualStyleBackColor = False
        '
        'btnSA3edhmR4
        '
        Me.btnSA3edhmR4.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmR4.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmR4.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmR4.Location = New System.Drawing.Point(152, 222)
        Me.btnSA3edhmR4.Name = "btnSA3edhmR4"
        Me.btnSA3edhmR4.Size = New System.Drawing.Size(32, 38)
        Me.btnSA3edhmR4.TabIndex = 907
        Me.btnSA3edhmR4.Text = "4"
        Me.btnSA3edhmR4.UseVisualStyleBackColor = False
        '
        'btnSA3edhmR3
        '
        Me.btnSA3edhmR3.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmR3.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmR3.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmR3.Location = New System.Drawing.Point(188, 222)
        Me.btnSA3edhmR3.Name = "btnSA3edhmR3"
        Me.btnSA3edhmR3.Size = New System.Drawing.Size(32, 38)
        Me.btnSA3edhmR3.TabIndex = 906
        Me.btnSA3edhmR3.Text = "3"
        Me.btnSA3edhmR3.UseVisualStyleBackColor = False
        '
        'btnSA3edhmR2
        '
        Me.btnSA3edhmR2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmR2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmR2.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmR2.Location = New System.Drawing.Point(224, 222)
        Me.btnSA3edhmR2.Name = "btnSA3edhmR2"
        Me.btnSA3edhmR2.Size = New System.Drawing.Size(32, 38)
        Me.btnSA3edhmR2.TabIndex = 905
        Me.btnSA3edhmR2.Text = "2"
        Me.btnSA3edhmR2.UseVisualStyleBackColor = False
        '
        'btnSA3edhmR1
        '
        Me.btnSA3edhmR1.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmR1.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmR1.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmR1.Location = New System.Drawing.Point(260, 222)
        Me.btnSA3edhmR1.Name = "btnSA3edhmR1"
        Me.btnSA3edhmR1.Size = New System.Drawing.Size(32, 38)
        Me.btnSA3edhmR1.TabIndex = 904
        Me.btnSA3edhmR1.Text = "1"
        Me.btnSA3edhmR1.UseVisualStyleBackColor = False
        '
        'btnSA3edhmRDell
        '
        Me.btnSA3edhmRDell.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmRDell.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmRDell.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmRDell.Location = New System.Drawing.Point(14, 179)
        Me.btnSA3edhmRDell.Name = "btnSA3edhmRDell"
        Me.btnSA3edhmRDell.Size = New System.Drawing.Size(278, 38)
        Me.btnSA3edhmRDell.TabIndex = 903
        Me.btnSA3edhmRDell.Text = "حذف من قائمة ساعدهم"
        Me.btnSA3edhmRDell.UseVisualStyleBackColor = False
        '
        'btnSA3edhmRAdd
        '
        Me.btnSA3edhmRAdd.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmRAdd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmRAdd.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmRAdd.Location = New System.Drawing.Point(6, 94)
        Me.btnSA3edhmRAdd.Name = "btnSA3edhmRAdd"
        Me.btnSA3edhmRAdd.Size = New System.Drawing.Size(151, 38)
        Me.btnSA3edhmRAdd.TabIndex = 902
        Me.btnSA3edhmRAdd.Text = "اضافة الرقم"
        Me.btnSA3edhmRAdd.UseVisualStyleBackColor = False
        '
        'txtSA3edhmNum
        '
        Me.txtSA3edhmNum.BackColor = System.Drawing.Color.White
        Me.txtSA3edhmNum.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtSA3edhmNum.ForeColor = System.Drawing.Color.Black
        Me.txtSA3edhmNum.Location = New System.Drawing.Point(6, 61)
        Me.txtSA3edhmNum.MaxLength = 11
        Me.txtSA3edhmNum.Name = "txtSA3edhmNum"
        Me.txtSA3edhmNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtSA3edhmNum.Size = New System.Drawing.Size(150, 27)
        Me.txtSA3edhmNum.TabIndex = 901
        '
        'btnSA3edhmReg
        '
        Me.btnSA3edhmReg.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnSA3edhmReg.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnSA3edhmReg.ForeColor = System.Drawing.Color.Black
        Me.btnSA3edhmReg.Location = New System.Drawing.Point(6, 14)
        Me.btnSA3edhmReg.Name = "btnSA3edhmReg"
        Me.btnSA3edhmReg.Size = New System.Drawing.Size(151, 38)
        Me.btnSA3edhmReg.TabIndex = 900
        Me.btnSA3edhmReg.Text = "اشتراك فى الخدمة"
        Me.btnSA3edhmReg.UseVisualStyleBackColor = False
        '
        'TabPage13
        '
        Me.TabPage13.BackColor = System.Drawing.Color.Red
        Me.TabPage13.Controls.Add(Me.txtArrayOut)
        Me.TabPage13.Controls.Add(Me.lblCorrectNumber)
        Me.TabPage13.Controls.Add(Me.Label41)
        Me.TabPage13.Controls.Add(Me.Label43)
        Me.TabPage13.Controls.Add(Me.btnAutoVCnormCon)
        Me.TabPage13.Controls.Add(Me.Label44)
        Me.TabPage13.Controls.Add(Me.txtTransNum2Con)
        Me.TabPage13.Controls.Add(Me.txtCashNextMasterCon)
        Me.TabPage13.Controls.Add(Me.lblMainCon)
        Me.TabPage13.Controls.Add(Me.Label46)
        Me.TabPage13.Controls.Add(Me.txtMonyMnCon)
        Me.TabPage13.Controls.Add(Me.btnGetBal2Con)
        Me.TabPage13.Location = New System.Drawing.Point(4, 22)
        Me.TabPage13.Name = "TabPage13"
        Me.TabPage13.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage13.Size = New System.Drawing.Size(934, 295)
        Me.TabPage13.TabIndex = 13
        Me.TabPage13.Text = "VFDec"
        '
        'txtArrayOut
        '
        Me.txtArrayOut.BackColor = System.Drawing.Color.Black
        Me.txtArrayOut.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtArrayOut.ForeColor = System.Drawing.Color.Lime
        Me.txtArrayOut.Location = New System.Drawing.Point(6, 89)
        Me.txtArrayOut.Multiline = True
        Me.txtArrayOut.Name = "txtArrayOut"
        Me.txtArrayOut.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtArrayOut.Size = New System.Drawing.Size(277, 178)
        Me.txtArrayOut.TabIndex = 1014
        '
        'lblCorrectNumber
        '
        Me.lblCorrectNumber.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblCorrectNumber.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblCorrectNumber.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.lblCorrectNumber.ForeColor = System.Drawing.Color.Black
        Me.lblCorrectNumber.Location = New System.Drawing.Point(291, 236)
        Me.lblCorrectNumber.Name = "lblCorrectNumber"
        Me.lblCorrectNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCorrectNumber.Size = New System.Drawing.Size(37, 31)
        Me.lblCorrectNumber.TabIndex = 1013
        Me.lblCorrectNumber.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label41
        '
        Me.Label41.AutoSize = True
        Me.Label41.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label41.ForeColor = System.Drawing.Color.Black
        Me.Label41.Location = New System.Drawing.Point(752, 149)
        Me.Label41.Name = "Label41"
        Me.Label41.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label41.Size = New System.Drawing.Size(115, 17)
        Me.Label41.TabIndex = 1011
        Me.Label41.Text = "الاساسى التالى"
        '
        'Label43
        '
        Me.Label43.AutoSize = True
        Me.Label43.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label43.ForeColor = System.Drawing.Color.Black
        Me.Label43.Location = New System.Drawing.Point(787, 23)
        Me.Label43.Name = "Label43"
        Me.Label43.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label43.Size = New System.Drawing.Size(45, 17)
        Me.Label43.TabIndex = 1010
        Me.Label43.Text = "المبلغ"
        '
        'btnAutoVCnormCon
        '
        Me.btnAutoVCnormCon.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnAutoVCnormCon.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnAutoVCnormCon.Location = New System.Drawing.Point(250, 15)
        Me.btnAutoVCnormCon.Name = "btnAutoVCnormCon"
        Me.btnAutoVCnormCon.Size = New System.Drawing.Size(161, 54)
        Me.btnAutoVCnormCon.TabIndex = 1009
        Me.btnAutoVCnormCon.Text = "تشغيل ذكى مشروط"
        Me.btnAutoVCnormCon.UseVisualStyleBackColor = False
        '
        'Label44
        '
        Me.Label44.AutoSize = True
        Me.Label44.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label44.ForeColor = System.Drawing.Color.Black
        Me.Label44.Location = New System.Drawing.Point(43, 10)
        Me.Label44.Name = "Label44"
        Me.Label44.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label44.Size = New System.Drawing.Size(117, 17)
        Me.Label44.TabIndex = 1008
        Me.Label44.Text = "المحول له الهدية"
        '
        'txtTransNum2Con
        '
        Me.txtTransNum2Con.BackColor = System.Drawing.Color.White
        Me.txtTransNum2Con.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTransNum2Con.ForeColor = System.Drawing.Color.Black
        Me.txtTransNum2Con.Location = New System.Drawing.Point(6, 32)
        Me.txtTransNum2Con.MaxLength = 11
        Me.txtTransNum2Con.Name = "txtTransNum2Con"
        Me.txtTransNum2Con.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTransNum2Con.Size = New System.Drawing.Size(187, 36)
        Me.txtTransNum2Con.TabIndex = 1007
        Me.txtTransNum2Con.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtCashNextMasterCon
        '
        Me.txtCashNextMasterCon.BackColor = System.Drawing.Color.White
        Me.txtCashNextMasterCon.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtCashNextMasterCon.ForeColor = System.Drawing.Color.Black
        Me.txtCashNextMasterCon.Location = New System.Drawing.Point(704, 170)
        Me.txtCashNextMasterCon.MaxLength = 11
        Me.txtCashNextMasterCon.Name = "txtCashNextMasterCon"
        Me.txtCashNextMasterCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtCashNextMasterCon.Size = New System.Drawing.Size(202, 36)
        Me.txtCashNextMasterCon.TabIndex = 1006
        Me.txtCashNextMasterCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblMainCon
        '
        Me.lblMainCon.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.lblMainCon.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblMainCon.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblMainCon.ForeColor = System.Drawing.Color.Black
        Me.lblMainCon.Location = New System.Drawing.Point(704, 100)
        Me.lblMainCon.Name = "lblMainCon"
        Me.lblMainCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblMainCon.Size = New System.Drawing.Size(202, 38)
        Me.lblMainCon.TabIndex = 1005
        Me.lblMainCon.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label46
        '
        Me.Label46.AutoSize = True
        Me.Label46.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label46.ForeColor = System.Drawing.Color.Black
        Me.Label46.Location = New System.Drawing.Point(772, 81)
        Me.Label46.Name = "Label46"
        Me.Label46.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label46.Size = New System.Drawing.Size(72, 17)
        Me.Label46.TabIndex = 1004
        Me.Label46.Text = "الاساسى"
        '
        'txtMonyMnCon
        '
        Me.txtMonyMnCon.BackColor = System.Drawing.Color.White
        Me.txtMonyMnCon.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtMonyMnCon.ForeColor = System.Drawing.Color.Black
        Me.txtMonyMnCon.Location = New System.Drawing.Point(758, 43)
        Me.txtMonyMnCon.Name = "txtMonyMnCon"
        Me.txtMonyMnCon.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMonyMnCon.Size = New System.Drawing.Size(99, 36)
        Me.txtMonyMnCon.TabIndex = 1003
        Me.txtMonyMnCon.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnGetBal2Con
        '
        Me.btnGetBal2Con.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetBal2Con.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetBal2Con.Location = New System.Drawing.Point(704, 215)
        Me.btnGetBal2Con.Name = "btnGetBal2Con"
        Me.btnGetBal2Con.Size = New System.Drawing.Size(202, 37)
        Me.btnGetBal2Con.TabIndex = 1002
        Me.btnGetBal2Con.Text = "استعلام عن رصيدالكاش"
        Me.btnGetBal2Con.UseVisualStyleBackColor = False
        '
        'TabPage6
        '
        Me.TabPage6.BackColor = System.Drawing.Color.Red
        Me.TabPage6.Controls.Add(Me.txtNextPortNum)
        Me.TabPage6.Controls.Add(Me.txtRemTimeVC)
        Me.TabPage6.Controls.Add(Me.btnVCChargeToSelf)
        Me.TabPage6.Controls.Add(Me.txtLoopSvc2)
        Me.TabPage6.Controls.Add(Me.txtLoopFvc2)
        Me.TabPage6.Controls.Add(Me.btnVC6)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS6Dly)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS5Dly)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS4Dly)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS3Dly)
        Me.TabPage6.Controls.Add(Me.Label31)
        Me.TabPage6.Controls.Add(Me.Label19)
        Me.TabPage6.Controls.Add(Me.Label18)
        Me.TabPage6.Controls.Add(Me.Label17)
        Me.TabPage6.Controls.Add(Me.Label16)
        Me.TabPage6.Controls.Add(Me.Label15)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS6)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS5)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS4)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS3)
        Me.TabPage6.Controls.Add(Me.txtMoneyMS2)
        Me.TabPage6.Controls.Add(Me.Label13)
        Me.TabPage6.Controls.Add(Me.txtMS02)
        Me.TabPage6.Controls.Add(Me.btnTransToA)
        Me.TabPage6.Controls.Add(Me.Label10)
        Me.TabPage6.Controls.Add(Me.btnArrangIT)
        Me.TabPage6.Controls.Add(Me.txtPassMs)
        Me.TabPage6.Controls.Add(Me.Label7)
        Me.TabPage6.Controls.Add(Me.txtMS01)
        Me.TabPage6.Controls.Add(Me.btnGetBalMS)
        Me.TabPage6.Controls.Add(Me.btnTransTo)
        Me.TabPage6.Controls.Add(Me.btnTransFromMS)
        Me.TabPage6.Controls.Add(Me.Label4)
        Me.TabPage6.Location = New System.Drawing.Point(4, 22)
        Me.TabPage6.Name = "TabPage6"
        Me.TabPage6.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage6.Size = New System.Drawing.Size(934, 295)
        Me.TabPage6.TabIndex = 5
        Me.TabPage6.Text = "VFMaster"
        '
        'txtNextPortNum
        '
        Me.txtNextPortNum.BackColor = System.Drawing.Color.Black
        Me.txtNextPortNum.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.txtNextPortNum.ForeColor = System.Drawing.Color.Lime
        Me.txtNextPortNum.Location = New System.Drawing.Point(195, 175)
        Me.txtNextPortNum.Name = "txtNextPortNum"
        Me.txtNextPortNum.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNextPortNum.Size = New System.Drawing.Size(41, 40)
        Me.txtNextPortNum.TabIndex = 985
        Me.txtNextPortNum.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtRemTimeVC
        '
        Me.txtRemTimeVC.BackColor = System.Drawing.Color.Black
        Me.txtRemTimeVC.Font = New System.Drawing.Font("Tahoma", 20.0!, System.Drawing.FontStyle.Bold)
        Me.txtRemTimeVC.ForeColor = System.Drawing.Color.Lime
        Me.txtRemTimeVC.Location = New System.Drawing.Point(237, 175)
        Me.txtRemTimeVC.Name = "txtRemTimeVC"
        Me.txtRemTimeVC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtRemTimeVC.Size = New System.Drawing.Size(142, 40)
        Me.txtRemTimeVC.TabIndex = 982
        Me.txtRemTimeVC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnVCChargeToSelf
        '
        Me.btnVCChargeToSelf.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVCChargeToSelf.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVCChargeToSelf.Location = New System.Drawing.Point(167, 228)
        Me.btnVCChargeToSelf.Name = "btnVCChargeToSelf"
        Me.btnVCChargeToSelf.Size = New System.Drawing.Size(314, 36)
        Me.btnVCChargeToSelf.TabIndex = 989
        Me.btnVCChargeToSelf.Text = "شحن كل خط بالمبلغ من نفسة من فودافون كاش"
        Me.btnVCChargeToSelf.UseVisualStyleBackColor = False
        '
        'txtLoopSvc2
        '
        Me.txtLoopSvc2.BackColor = System.Drawing.Color.Black
        Me.txtLoopSvc2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSvc2.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSvc2.Location = New System.Drawing.Point(106, 238)
        Me.txtLoopSvc2.Name = "txtLoopSvc2"
        Me.txtLoopSvc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSvc2.Size = New System.Drawing.Size(55, 24)
        Me.txtLoopSvc2.TabIndex = 991
        Me.txtLoopSvc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFvc2
        '
        Me.txtLoopFvc2.BackColor = System.Drawing.Color.Black
        Me.txtLoopFvc2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFvc2.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFvc2.Location = New System.Drawing.Point(107, 214)
        Me.txtLoopFvc2.Name = "txtLoopFvc2"
        Me.txtLoopFvc2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFvc2.Size = New System.Drawing.Size(54, 24)
        Me.txtLoopFvc2.TabIndex = 990
        Me.txtLoopFvc2.Text = "1"
        Me.txtLoopFvc2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnVC6
        '
        Me.btnVC6.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnVC6.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVC6.Location = New System.Drawing.Point(14, 218)
        Me.btnVC6.Name = "btnVC6"
        Me.btnVC6.Size = New System.Drawing.Size(86, 44)
        Me.btnVC6.TabIndex = 992
        Me.btnVC6.Text = "*6#"
        Me.btnVC6.UseVisualStyleBackColor = False
        '
        'txtMoneyMS6Dly
        '
        Me.txtMoneyMS6Dly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMoneyMS6Dly.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS6Dly.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS6Dly.Location = New System.Drawing.Point(385, 129)
        Me.txtMoneyMS6Dly.Name = "txtMoneyMS6Dly"
        Me.txtMoneyMS6Dly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS6Dly.Size = New System.Drawing.Size(53, 27)
        Me.txtMoneyMS6Dly.TabIndex = 972
        Me.txtMoneyMS6Dly.Text = "0"
        Me.txtMoneyMS6Dly.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS5Dly
        '
        Me.txtMoneyMS5Dly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMoneyMS5Dly.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS5Dly.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS5Dly.Location = New System.Drawing.Point(385, 100)
        Me.txtMoneyMS5Dly.Name = "txtMoneyMS5Dly"
        Me.txtMoneyMS5Dly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS5Dly.Size = New System.Drawing.Size(53, 27)
        Me.txtMoneyMS5Dly.TabIndex = 971
        Me.txtMoneyMS5Dly.Text = "0"
        Me.txtMoneyMS5Dly.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS4Dly
        '
        Me.txtMoneyMS4Dly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMoneyMS4Dly.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS4Dly.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS4Dly.Location = New System.Drawing.Point(385, 70)
        Me.txtMoneyMS4Dly.Name = "txtMoneyMS4Dly"
        Me.txtMoneyMS4Dly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS4Dly.Size = New System.Drawing.Size(53, 27)
        Me.txtMoneyMS4Dly.TabIndex = 970
        Me.txtMoneyMS4Dly.Text = "0"
        Me.txtMoneyMS4Dly.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS3Dly
        '
        Me.txtMoneyMS3Dly.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtMoneyMS3Dly.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS3Dly.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS3Dly.Location = New System.Drawing.Point(385, 40)
        Me.txtMoneyMS3Dly.Name = "txtMoneyMS3Dly"
        Me.txtMoneyMS3Dly.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS3Dly.Size = New System.Drawing.Size(53, 27)
        Me.txtMoneyMS3Dly.TabIndex = 969
        Me.txtMoneyMS3Dly.Text = "0"
        Me.txtMoneyMS3Dly.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label31
        '
        Me.Label31.AutoSize = True
        Me.Label31.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label31.ForeColor = System.Drawing.Color.White
        Me.Label31.Location = New System.Drawing.Point(392, 8)
        Me.Label31.Name = "Label31"
        Me.Label31.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label31.Size = New System.Drawing.Size(46, 17)
        Me.Label31.TabIndex = 967
        Me.Label31.Text = "دقيقة"
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label19.ForeColor = System.Drawing.Color.White
        Me.Label19.Location = New System.Drawing.Point(288, 147)
        Me.Label19.Name = "Label19"
        Me.Label19.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label19.Size = New System.Drawing.Size(17, 17)
        Me.Label19.TabIndex = 966
        Me.Label19.Text = "6"
        '
        'Label18
        '
        Me.Label18.AutoSize = True
        Me.Label18.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label18.ForeColor = System.Drawing.Color.White
        Me.Label18.Location = New System.Drawing.Point(288, 118)
        Me.Label18.Name = "Label18"
        Me.Label18.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label18.Size = New System.Drawing.Size(17, 17)
        Me.Label18.TabIndex = 965
        Me.Label18.Text = "5"
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label17.ForeColor = System.Drawing.Color.White
        Me.Label17.Location = New System.Drawing.Point(288, 91)
        Me.Label17.Name = "Label17"
        Me.Label17.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label17.Size = New System.Drawing.Size(17, 17)
        Me.Label17.TabIndex = 964
        Me.Label17.Text = "4"
        '
        'Label16
        '
        Me.Label16.AutoSize = True
        Me.Label16.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label16.ForeColor = System.Drawing.Color.White
        Me.Label16.Location = New System.Drawing.Point(288, 62)
        Me.Label16.Name = "Label16"
        Me.Label16.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label16.Size = New System.Drawing.Size(17, 17)
        Me.Label16.TabIndex = 963
        Me.Label16.Text = "3"
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label15.ForeColor = System.Drawing.Color.White
        Me.Label15.Location = New System.Drawing.Point(288, 34)
        Me.Label15.Name = "Label15"
        Me.Label15.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label15.Size = New System.Drawing.Size(17, 17)
        Me.Label15.TabIndex = 962
        Me.Label15.Text = "2"
        '
        'txtMoneyMS6
        '
        Me.txtMoneyMS6.BackColor = System.Drawing.Color.White
        Me.txtMoneyMS6.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS6.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS6.Location = New System.Drawing.Point(308, 142)
        Me.txtMoneyMS6.Name = "txtMoneyMS6"
        Me.txtMoneyMS6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS6.Size = New System.Drawing.Size(75, 27)
        Me.txtMoneyMS6.TabIndex = 960
        Me.txtMoneyMS6.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS5
        '
        Me.txtMoneyMS5.BackColor = System.Drawing.Color.White
        Me.txtMoneyMS5.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS5.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS5.Location = New System.Drawing.Point(308, 113)
        Me.txtMoneyMS5.Name = "txtMoneyMS5"
        Me.txtMoneyMS5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS5.Size = New System.Drawing.Size(75, 27)
        Me.txtMoneyMS5.TabIndex = 959
        Me.txtMoneyMS5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS4
        '
        Me.txtMoneyMS4.BackColor = System.Drawing.Color.White
        Me.txtMoneyMS4.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS4.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS4.Location = New System.Drawing.Point(308, 86)
        Me.txtMoneyMS4.Name = "txtMoneyMS4"
        Me.txtMoneyMS4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS4.Size = New System.Drawing.Size(75, 27)
        Me.txtMoneyMS4.TabIndex = 958
        Me.txtMoneyMS4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS3
        '
        Me.txtMoneyMS3.BackColor = System.Drawing.Color.White
        Me.txtMoneyMS3.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS3.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS3.Location = New System.Drawing.Point(308, 57)
        Me.txtMoneyMS3.Name = "txtMoneyMS3"
        Me.txtMoneyMS3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS3.Size = New System.Drawing.Size(75, 27)
        Me.txtMoneyMS3.TabIndex = 957
        Me.txtMoneyMS3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtMoneyMS2
        '
        Me.txtMoneyMS2.BackColor = System.Drawing.Color.White
        Me.txtMoneyMS2.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtMoneyMS2.ForeColor = System.Drawing.Color.Black
        Me.txtMoneyMS2.Location = New System.Drawing.Point(308, 29)
        Me.txtMoneyMS2.Name = "txtMoneyMS2"
        Me.txtMoneyMS2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtMoneyMS2.Size = New System.Drawing.Size(75, 27)
        Me.txtMoneyMS2.TabIndex = 956
        Me.txtMoneyMS2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
    End Sub

End Class
