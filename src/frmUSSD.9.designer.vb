Partial Class frmUssd
    Inherits System.Windows.Forms.Form


    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart11()
        Me.btnCancelTrans.TabIndex = 984
        Me.btnCancelTrans.Text = "STOP"
        Me.btnCancelTrans.UseVisualStyleBackColor = False
        '
        'btn3G
        '
        Me.btn3G.BackColor = System.Drawing.Color.Green
        Me.btn3G.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btn3G.Location = New System.Drawing.Point(173, 224)
        Me.btn3G.Name = "btn3G"
        Me.btn3G.Size = New System.Drawing.Size(59, 25)
        Me.btn3G.TabIndex = 952
        Me.btn3G.Text = "3G Only"
        Me.btn3G.UseVisualStyleBackColor = False
        '
        'chkStop
        '
        Me.chkStop.AutoSize = True
        Me.chkStop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.chkStop.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.chkStop.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.chkStop.Location = New System.Drawing.Point(982, 12)
        Me.chkStop.Name = "chkStop"
        Me.chkStop.Size = New System.Drawing.Size(60, 21)
        Me.chkStop.TabIndex = 975
        Me.chkStop.Text = "Stop"
        Me.chkStop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkStop.UseVisualStyleBackColor = False
        '
        'lblGifts01
        '
        Me.lblGifts01.BackColor = System.Drawing.Color.Black
        Me.lblGifts01.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts01.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts01.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts01.Location = New System.Drawing.Point(923, 71)
        Me.lblGifts01.Name = "lblGifts01"
        Me.lblGifts01.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts01.Size = New System.Drawing.Size(47, 27)
        Me.lblGifts01.TabIndex = 976
        Me.lblGifts01.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifts02
        '
        Me.lblGifts02.BackColor = System.Drawing.Color.Black
        Me.lblGifts02.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts02.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts02.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts02.Location = New System.Drawing.Point(481, 71)
        Me.lblGifts02.Name = "lblGifts02"
        Me.lblGifts02.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts02.Size = New System.Drawing.Size(37, 27)
        Me.lblGifts02.TabIndex = 977
        Me.lblGifts02.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifts03
        '
        Me.lblGifts03.BackColor = System.Drawing.Color.Black
        Me.lblGifts03.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts03.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts03.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts03.Location = New System.Drawing.Point(42, 71)
        Me.lblGifts03.Name = "lblGifts03"
        Me.lblGifts03.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts03.Size = New System.Drawing.Size(37, 27)
        Me.lblGifts03.TabIndex = 978
        Me.lblGifts03.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifts04
        '
        Me.lblGifts04.BackColor = System.Drawing.Color.Black
        Me.lblGifts04.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts04.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts04.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts04.Location = New System.Drawing.Point(923, 247)
        Me.lblGifts04.Name = "lblGifts04"
        Me.lblGifts04.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts04.Size = New System.Drawing.Size(47, 27)
        Me.lblGifts04.TabIndex = 979
        Me.lblGifts04.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifts05
        '
        Me.lblGifts05.BackColor = System.Drawing.Color.Black
        Me.lblGifts05.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts05.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts05.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts05.Location = New System.Drawing.Point(481, 247)
        Me.lblGifts05.Name = "lblGifts05"
        Me.lblGifts05.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts05.Size = New System.Drawing.Size(37, 27)
        Me.lblGifts05.TabIndex = 980
        Me.lblGifts05.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifts06
        '
        Me.lblGifts06.BackColor = System.Drawing.Color.Black
        Me.lblGifts06.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifts06.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifts06.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifts06.Location = New System.Drawing.Point(42, 247)
        Me.lblGifts06.Name = "lblGifts06"
        Me.lblGifts06.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifts06.Size = New System.Drawing.Size(37, 27)
        Me.lblGifts06.TabIndex = 981
        Me.lblGifts06.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'SFD
        '
        Me.SFD.DefaultExt = "jpg"
        '
        'chkAutoDell
        '
        Me.chkAutoDell.AutoSize = True
        Me.chkAutoDell.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAutoDell.ForeColor = System.Drawing.Color.Cyan
        Me.chkAutoDell.Location = New System.Drawing.Point(41, 77)
        Me.chkAutoDell.Name = "chkAutoDell"
        Me.chkAutoDell.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAutoDell.Size = New System.Drawing.Size(181, 17)
        Me.chkAutoDell.TabIndex = 985
        Me.chkAutoDell.Text = "حذف تلقائى للرسائل المقروئة"
        Me.chkAutoDell.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoDell.UseVisualStyleBackColor = True
        '
        'ODfile
        '
        Me.ODfile.FileName = "OFD"
        '
        'lblGiftV1
        '
        Me.lblGiftV1.BackColor = System.Drawing.Color.Black
        Me.lblGiftV1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV1.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV1.Location = New System.Drawing.Point(971, 71)
        Me.lblGiftV1.Name = "lblGiftV1"
        Me.lblGiftV1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV1.Size = New System.Drawing.Size(36, 27)
        Me.lblGiftV1.TabIndex = 986
        Me.lblGiftV1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGiftV2
        '
        Me.lblGiftV2.BackColor = System.Drawing.Color.Black
        Me.lblGiftV2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV2.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV2.Location = New System.Drawing.Point(519, 71)
        Me.lblGiftV2.Name = "lblGiftV2"
        Me.lblGiftV2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV2.Size = New System.Drawing.Size(35, 27)
        Me.lblGiftV2.TabIndex = 988
        Me.lblGiftV2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGiftV3
        '
        Me.lblGiftV3.BackColor = System.Drawing.Color.Black
        Me.lblGiftV3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV3.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV3.Location = New System.Drawing.Point(80, 71)
        Me.lblGiftV3.Name = "lblGiftV3"
        Me.lblGiftV3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV3.Size = New System.Drawing.Size(35, 27)
        Me.lblGiftV3.TabIndex = 990
        Me.lblGiftV3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGiftV4
        '
        Me.lblGiftV4.BackColor = System.Drawing.Color.Black
        Me.lblGiftV4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV4.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV4.Location = New System.Drawing.Point(971, 247)
        Me.lblGiftV4.Name = "lblGiftV4"
        Me.lblGiftV4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV4.Size = New System.Drawing.Size(36, 27)
        Me.lblGiftV4.TabIndex = 992
        Me.lblGiftV4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGiftV5
        '
        Me.lblGiftV5.BackColor = System.Drawing.Color.Black
        Me.lblGiftV5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV5.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV5.Location = New System.Drawing.Point(519, 247)
        Me.lblGiftV5.Name = "lblGiftV5"
        Me.lblGiftV5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV5.Size = New System.Drawing.Size(35, 27)
        Me.lblGiftV5.TabIndex = 994
        Me.lblGiftV5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGiftV6
        '
        Me.lblGiftV6.BackColor = System.Drawing.Color.Black
        Me.lblGiftV6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGiftV6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGiftV6.ForeColor = System.Drawing.Color.Yellow
        Me.lblGiftV6.Location = New System.Drawing.Point(80, 247)
        Me.lblGiftV6.Name = "lblGiftV6"
        Me.lblGiftV6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGiftV6.Size = New System.Drawing.Size(35, 27)
        Me.lblGiftV6.TabIndex = 996
        Me.lblGiftV6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal6
        '
        Me.lblGifttotal6.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal6.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal6.Location = New System.Drawing.Point(117, 247)
        Me.lblGifttotal6.Name = "lblGifttotal6"
        Me.lblGifttotal6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal6.Size = New System.Drawing.Size(103, 27)
        Me.lblGifttotal6.TabIndex = 1003
        Me.lblGifttotal6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal5
        '
        Me.lblGifttotal5.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal5.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal5.Location = New System.Drawing.Point(555, 247)
        Me.lblGifttotal5.Name = "lblGifttotal5"
        Me.lblGifttotal5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal5.Size = New System.Drawing.Size(103, 27)
        Me.lblGifttotal5.TabIndex = 1002
        Me.lblGifttotal5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal4
        '
        Me.lblGifttotal4.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal4.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal4.Location = New System.Drawing.Point(1008, 247)
        Me.lblGifttotal4.Name = "lblGifttotal4"
        Me.lblGifttotal4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal4.Size = New System.Drawing.Size(102, 27)
        Me.lblGifttotal4.TabIndex = 1001
        Me.lblGifttotal4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal3
        '
        Me.lblGifttotal3.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal3.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal3.Location = New System.Drawing.Point(117, 71)
        Me.lblGifttotal3.Name = "lblGifttotal3"
        Me.lblGifttotal3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal3.Size = New System.Drawing.Size(103, 27)
        Me.lblGifttotal3.TabIndex = 1000
        Me.lblGifttotal3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal2
        '
        Me.lblGifttotal2.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal2.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal2.Location = New System.Drawing.Point(555, 71)
        Me.lblGifttotal2.Name = "lblGifttotal2"
        Me.lblGifttotal2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal2.Size = New System.Drawing.Size(103, 27)
        Me.lblGifttotal2.TabIndex = 999
        Me.lblGifttotal2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblGifttotal1
        '
        Me.lblGifttotal1.BackColor = System.Drawing.Color.Black
        Me.lblGifttotal1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblGifttotal1.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblGifttotal1.ForeColor = System.Drawing.Color.Yellow
        Me.lblGifttotal1.Location = New System.Drawing.Point(1008, 71)
        Me.lblGifttotal1.Name = "lblGifttotal1"
        Me.lblGifttotal1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblGifttotal1.Size = New System.Drawing.Size(102, 27)
        Me.lblGifttotal1.TabIndex = 998
        Me.lblGifttotal1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnRefreshComs
        '
        Me.btnRefreshComs.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnRefreshComs.Font = New System.Drawing.Font("Arial", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnRefreshComs.Location = New System.Drawing.Point(6, 50)
        Me.btnRefreshComs.Name = "btnRefreshComs"
        Me.btnRefreshComs.Size = New System.Drawing.Size(75, 37)
        Me.btnRefreshComs.TabIndex = 1004
        Me.btnRefreshComs.Text = "Coms"
        Me.btnRefreshComs.UseVisualStyleBackColor = False
        '
        'btnGetSimsGifts
        '
        Me.btnGetSimsGifts.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(224, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnGetSimsGifts.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnGetSimsGifts.ForeColor = System.Drawing.Color.Black
        Me.btnGetSimsGifts.Location = New System.Drawing.Point(106, 126)
        Me.btnGetSimsGifts.Name = "btnGetSimsGifts"
        Me.btnGetSimsGifts.Size = New System.Drawing.Size(126, 36)
        Me.btnGetSimsGifts.TabIndex = 1005
        Me.btnGetSimsGifts.Text = "اعادة تشغيل الهدايا"
        Me.btnGetSimsGifts.UseVisualStyleBackColor = False
        '
        'btnGetInfo
        '
        Me.btnGetInfo.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetInfo.Font = New System.Drawing.Font("Arial Narrow", 7.25!, System.Drawing.FontStyle.Bold)
        Me.btnGetInfo.ForeColor = System.Drawing.Color.Black
        Me.btnGetInfo.Location = New System.Drawing.Point(6, 262)
        Me.btnGetInfo.Name = "btnGetInfo"
        Me.btnGetInfo.Size = New System.Drawing.Size(40, 24)
        Me.btnGetInfo.TabIndex = 1006
        Me.btnGetInfo.Text = "Inf"
        Me.btnGetInfo.UseVisualStyleBackColor = False
        '
        'chkAutoRes
        '
        Me.chkAutoRes.AutoSize = True
        Me.chkAutoRes.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkAutoRes.ForeColor = System.Drawing.Color.Cyan
        Me.chkAutoRes.Location = New System.Drawing.Point(40, 196)
        Me.chkAutoRes.Name = "chkAutoRes"
        Me.chkAutoRes.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkAutoRes.Size = New System.Drawing.Size(182, 17)
        Me.chkAutoRes.TabIndex = 944
        Me.chkAutoRes.Text = "اعادة التشغيل التلقائى للمودم"
        Me.chkAutoRes.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkAutoRes.UseVisualStyleBackColor = True
        '
        'chkDelSms
        '
        Me.chkDelSms.AutoSize = True
        Me.chkDelSms.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkDelSms.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkDelSms.ForeColor = System.Drawing.Color.Black
        Me.chkDelSms.Location = New System.Drawing.Point(159, 114)
        Me.chkDelSms.Name = "chkDelSms"
        Me.chkDelSms.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkDelSms.Size = New System.Drawing.Size(41, 17)
        Me.chkDelSms.TabIndex = 1010
        Me.chkDelSms.Text = "Au"
        Me.chkDelSms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkDelSms.UseVisualStyleBackColor = False
        '
        'chkReadsms
        '
        Me.chkReadsms.AutoSize = True
        Me.chkReadsms.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.chkReadsms.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkReadsms.ForeColor = System.Drawing.Color.Black
        Me.chkReadsms.Location = New System.Drawing.Point(156, 83)
        Me.chkReadsms.Name = "chkReadsms"
        Me.chkReadsms.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkReadsms.Size = New System.Drawing.Size(41, 17)
        Me.chkReadsms.TabIndex = 1011
        Me.chkReadsms.Text = "Au"
        Me.chkReadsms.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkReadsms.UseVisualStyleBackColor = False
        '
        'TabControl1
        '
        Me.TabControl1.Controls.Add(Me.TabPage11)
        Me.TabControl1.Controls.Add(Me.TabPage15)
        Me.TabControl1.Controls.Add(Me.TabPage16)
        Me.TabControl1.Controls.Add(Me.TabPage17)
        Me.TabControl1.Controls.Add(Me.tabServer)
        Me.TabControl1.Location = New System.Drawing.Point(1094, 393)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.Size = New System.Drawing.Size(246, 322)
        Me.TabControl1.TabIndex = 1012
        '
        'TabPage11
        '
        Me.TabPage11.BackColor = System.Drawing.Color.Black
        Me.TabPage11.Controls.Add(Me.btnSA)
        Me.TabPage11.Controls.Add(Me.btnDeSA)
        Me.TabPage11.Controls.Add(Me.txtInfo)
        Me.TabPage11.Controls.Add(Me.btnInvertSelection)
        Me.TabPage11.Controls.Add(Me.btnSADwn)
        Me.TabPage11.Controls.Add(Me.txtLoopF)
        Me.TabPage11.Controls.Add(Me.btnUp)
        Me.TabPage11.Controls.Add(Me.BtnOO)
        Me.TabPage11.Controls.Add(Me.txtLoopS)
        Me.TabPage11.Controls.Add(Me.btnVV)
        Me.TabPage11.Location = New System.Drawing.Point(4, 22)
        Me.TabPage11.Name = "TabPage11"
        Me.TabPage11.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage11.Size = New System.Drawing.Size(238, 296)
        Me.TabPage11.TabIndex = 3
        Me.TabPage11.Text = "Main"
        '
        'btnInvertSelection
        '
        Me.btnInvertSelection.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.btnInvertSelection.Enabled = False
        Me.btnInvertSelection.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnInvertSelection.Location = New System.Drawing.Point(141, 103)
        Me.btnInvertSelection.Name = "btnInvertSelection"
        Me.btnInvertSelection.Size = New System.Drawing.Size(81, 44)
        Me.btnInvertSelection.TabIndex = 1013
        Me.btnInvertSelection.Text = "INV"
        Me.btnInvertSelection.UseVisualStyleBackColor = False
        '
        'btnSADwn
        '
        Me.btnSADwn.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnSADwn.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnSADwn.Location = New System.Drawing.Point(117, 147)
        Me.btnSADwn.Name = "btnSADwn"
        Me.btnSADwn.Size = New System.Drawing.Size(105, 42)
        Me.btnSADwn.TabIndex = 1014
        Me.btnSADwn.Text = "Dwn"
        Me.btnSADwn.UseVisualStyleBackColor = False
        '
        'btnUp
        '
        Me.btnUp.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnUp.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnUp.Location = New System.Drawing.Point(6, 148)
        Me.btnUp.Name = "btnUp"
        Me.btnUp.Size = New System.Drawing.Size(105, 41)
        Me.btnUp.TabIndex = 1015
        Me.btnUp.Text = "UP"
        Me.btnUp.UseVisualStyleBackColor = False
        '
        'BtnOO
        '
        Me.BtnOO.BackColor = System.Drawing.Color.DarkOrange
        Me.BtnOO.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.BtnOO.Location = New System.Drawing.Point(130, 7)
        Me.BtnOO.Name = "BtnOO"
        Me.BtnOO.Size = New System.Drawing.Size(92, 51)
        Me.BtnOO.TabIndex = 1021
        Me.BtnOO.UseVisualStyleBackColor = False
        '
        'btnVV
        '
        Me.btnVV.BackColor = System.Drawing.Color.Red
        Me.btnVV.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnVV.Location = New System.Drawing.Point(49, 7)
        Me.btnVV.Name = "btnVV"
        Me.btnVV.Size = New System.Drawing.Size(77, 51)
        Me.btnVV.TabIndex = 1020
        Me.btnVV.UseVisualStyleBackColor = False
        '
        'TabPage15
        '
        Me.TabPage15.BackColor = System.Drawing.Color.Black
        Me.TabPage15.Controls.Add(Me.txtWebSign)
        Me.TabPage15.Controls.Add(Me.btnCC)
        Me.TabPage15.Controls.Add(Me.chkReadsms)
        Me.TabPage15.Controls.Add(Me.chkDelSms)
        Me.TabPage15.Controls.Add(Me.btnGetInfo)
        Me.TabPage15.Controls.Add(Me.btnClearSMS)
        Me.TabPage15.Controls.Add(Me.btnReadSms)
        Me.TabPage15.Controls.Add(Me.txt205)
        Me.TabPage15.Controls.Add(Me.btnUssdReset)
        Me.TabPage15.Controls.Add(Me.btnGetOut)
        Me.TabPage15.Location = New System.Drawing.Point(4, 22)
        Me.TabPage15.Name = "TabPage15"
        Me.TabPage15.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage15.Size = New System.Drawing.Size(238, 296)
        Me.TabPage15.TabIndex = 0
        Me.TabPage15.Text = "Gen"
        '
        'txtWebSign
        '
        Me.txtWebSign.BackColor = System.Drawing.Color.Lime
        Me.txtWebSign.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtWebSign.ForeColor = System.Drawing.Color.Black
        Me.txtWebSign.Location = New System.Drawing.Point(6, 218)
        Me.txtWebSign.MaxLength = 15
        Me.txtWebSign.Name = "txtWebSign"
        Me.txtWebSign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebSign.Size = New System.Drawing.Size(199, 36)
        Me.txtWebSign.TabIndex = 1098
        Me.txtWebSign.Text = "ADD"
        Me.txtWebSign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnCC
        '
        Me.btnCC.BackColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.btnCC.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnCC.Location = New System.Drawing.Point(52, 261)
        Me.btnCC.Name = "btnCC"
        Me.btnCC.Size = New System.Drawing.Size(87, 24)
        Me.btnCC.TabIndex = 1016
        Me.btnCC.Text = "Copy Nums"
        Me.btnCC.UseVisualStyleBackColor = False
        '
        'TabPage16
        '
        Me.TabPage16.BackColor = System.Drawing.Color.Black
        Me.TabPage16.Controls.Add(Me.btn2G)
        Me.TabPage16.Controls.Add(Me.btnNumbers)
        Me.TabPage16.Controls.Add(Me.btnNumbers2)
        Me.TabPage16.Controls.Add(Me.btnNumbers3)
        Me.TabPage16.Controls.Add(Me.btnFawrySms)
        Me.TabPage16.Controls.Add(Me.btnRR)
        Me.TabPage16.Controls.Add(Me.btnRefreshEmpty)
        Me.TabPage16.Controls.Add(Me.btnGetSimsGifts)
        Me.TabPage16.Controls.Add(Me.btn3G)
        Me.TabPage16.Controls.Add(Me.btnRefreshMissed)
        Me.TabPage16.Controls.Add(Me.btnRefreshComs)
        Me.TabPage16.Controls.Add(Me.btnResetMissed)
        Me.TabPage16.Controls.Add(Me.btnGetSims)
        Me.TabPage16.Location = New System.Drawing.Point(4, 22)
        Me.TabPage16.Name = "TabPage16"
        Me.TabPage16.Padding = New System.Windows.Forms.Padding(3)
        Me.TabPage16.Size = New System.Drawing.Size(238, 296)
        Me.TabPage16.TabIndex = 1
        Me.TabPage16.Text = "C1"
        '
        'btn2G
        '
        Me.btn2G.BackColor = System.Drawing.Color.Green
        Me.btn2G.Font = New System.Drawing.Font("Arial", 8.0!, System.Drawing.FontStyle.Bold)
        Me.btn2G.Location = New System.Drawing.Point(173, 255)
        Me.btn2G.Name = "btn2G"
        Me.btn2G.Size = New System.Drawing.Size(59, 25)
        Me.btn2G.TabIndex = 1006
        Me.btn2G.Text = "2G Only"
        Me.btn2G.UseVisualStyleBackColor = False
        '
        'TabPage17
        '
        Me.TabPage17.BackColor = System.Drawing.Color.FromArgb(CType(CType(64, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(64, Byte), Integer))
        Me.TabPage17.Controls.Add(Me.ckSetThisNumberToValedPeriod)
        Me.TabPage17.Controls.Add(Me.chkSafeMode)
        Me.TabPage17.Controls.Add(Me.chkIgnorSms)
        Me.TabPage17.Controls.Add(Me.chkAutoMain)
        Me.TabPage17.Controls.Add(Me.chkSlowRead)
        Me.TabPage17.Controls.Add(Me.ckUseNextMain)
        Me.TabPage17.Controls.Add(Me.chkAutoRes)
        Me.TabPage17.Controls.Add(Me.chkAutoDell)
        Me.TabPage17.Controls.Add(Me.ckBox)
        Me.TabPage17.Controls.Add(Me.ckME)
        Me.TabPage17.Controls.Add(Me.chkTransferAllNormalVoda)
        Me.TabPage17.Controls.Add(Me.chkSqn)
        Me.TabPage17.Controls.Add(Me.chkUse365inprcss)
        Me.TabPage17.Controls.Add(Me.chkChargeOnSame)
        Me.TabPage17.Controls.Add(Me.chkUse365inprcss10)
        Me.TabPage17.Controls.Add(Me.ckUse910)
        Me.TabPage17.Location = New System.Drawing.Point(4, 22)
        Me.TabPage17.Margin = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage17.Name = "TabPage17"
        Me.TabPage17.Padding = New System.Windows.Forms.Padding(3, 2, 3, 2)
        Me.TabPage17.Size = New System.Drawing.Size(238, 296)
        Me.TabPage17.TabIndex = 2
        Me.TabPage17.Text = "options"
        '
        'ckSetThisNumberToValedPeriod
        '
        Me.ckSetThisNumberToValedPeriod.AutoSize = True
        Me.ckSetThisNumberToValedPeriod.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckSetThisNumberToValedPeriod.ForeColor = System.Drawing.Color.White
        Me.ckSetThisNumberToValedPeriod.Location = New System.Drawing.Point(116, 179)
        Me.ckSetThisNumberToValedPeriod.Name = "ckSetThisNumberToValedPeriod"
        Me.ckSetThisNumberToValedPeriod.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckSetThisNumberToValedPeriod.Size = New System.Drawing.Size(106, 17)
        Me.ckSetThisNumberToValedPeriod.TabIndex = 1052
        Me.ckSetThisNumberToValedPeriod.Text = "صلاحية للخطوط"
        Me.ckSetThisNumberToValedPeriod.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckSetThisNumberToValedPeriod.UseVisualStyleBackColor = True
        '
        'chkSafeMode
        '
        Me.chkSafeMode.AutoSize = True
        Me.chkSafeMode.BackColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.chkSafeMode.Enabled = False
        Me.chkSafeMode.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.chkSafeMode.ForeColor = System.Drawing.Color.Black
        Me.chkSafeMode.Location = New System.Drawing.Point(108, 10)
        Me.chkSafeMode.Name = "chkSafeMode"
        Me.chkSafeMode.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.chkSafeMode.Size = New System.Drawing.Size(114, 17)
        Me.chkSafeMode.TabIndex = 1012
        Me.chkSafeMode.Text = "نظام العمل الامن"
        Me.chkSafeMode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.chkSafeMode.UseVisualStyleBackColor = False
        '
        'tabServer
        '
        Me.tabServer.Controls.Add(Me.Label103)
        Me.tabServer.Controls.Add(Me.txtNumberToAddinRobot)
        Me.tabServer.Controls.Add(Me.lbladdedtoQry)
        Me.tabServer.Controls.Add(Me.btnSaveASqry)
        Me.tabServer.Controls.Add(Me.btnExport2qry)
        Me.tabServer.Controls.Add(Me.btnwebQry)
        Me.tabServer.Controls.Add(Me.lblQryCount)
        Me.tabServer.Controls.Add(Me.Label91)
        Me.tabServer.Controls.Add(Me.txtWebQryMonth)
        Me.tabServer.Controls.Add(Me.Label34)
        Me.tabServer.Controls.Add(Me.txtWebQryDay)
        Me.tabServer.Controls.Add(Me.lstWebQry)
        Me.tabServer.Controls.Add(Me.Label33)
        Me.tabServer.Controls.Add(Me.Label32)
        Me.tabServer.Controls.Add(Me.txtWebQryOperator)
        Me.tabServer.Controls.Add(Me.txtWebQrySign)
        Me.tabServer.Location = New System.Drawing.Point(4, 22)
        Me.tabServer.Name = "tabServer"
        Me.tabServer.Size = New System.Drawing.Size(238, 296)
        Me.tabServer.TabIndex = 4
        Me.tabServer.Text = "Server"
        Me.tabServer.UseVisualStyleBackColor = True
        '
        'Label103
        '
        Me.Label103.AutoSize = True
        Me.Label103.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label103.ForeColor = System.Drawing.Color.Black
        Me.Label103.Location = New System.Drawing.Point(5, 51)
        Me.Label103.Name = "Label103"
        Me.Label103.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label103.Size = New System.Drawing.Size(51, 13)
        Me.Label103.TabIndex = 1128
        Me.Label103.Text = "Number"
        '
        'txtNumberToAddinRobot
        '
        Me.txtNumberToAddinRobot.BackColor = System.Drawing.Color.White
        Me.txtNumberToAddinRobot.Font = New System.Drawing.Font("Tahoma", 9.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNumberToAddinRobot.ForeColor = System.Drawing.Color.Black
        Me.txtNumberToAddinRobot.Location = New System.Drawing.Point(8, 71)
        Me.txtNumberToAddinRobot.MaxLength = 15
        Me.txtNumberToAddinRobot.Name = "txtNumberToAddinRobot"
        Me.txtNumberToAddinRobot.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtNumberToAddinRobot.Size = New System.Drawing.Size(142, 23)
        Me.txtNumberToAddinRobot.TabIndex = 1127
        Me.txtNumberToAddinRobot.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lbladdedtoQry
        '
        Me.lbladdedtoQry.AutoSize = True
        Me.lbladdedtoQry.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lbladdedtoQry.ForeColor = System.Drawing.Color.Black
        Me.lbladdedtoQry.Location = New System.Drawing.Point(13, 138)
        Me.lbladdedtoQry.Name = "lbladdedtoQry"
        Me.lbladdedtoQry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lbladdedtoQry.Size = New System.Drawing.Size(19, 17)
        Me.lbladdedtoQry.TabIndex = 1126
        Me.lbladdedtoQry.Text = "#"
        '
        'btnSaveASqry
        '
        Me.btnSaveASqry.Location = New System.Drawing.Point(156, 54)
        Me.btnSaveASqry.Name = "btnSaveASqry"
        Me.btnSaveASqry.Size = New System.Drawing.Size(74, 33)
        Me.btnSaveASqry.TabIndex = 1125
        Me.btnSaveASqry.Text = "مكان الحفظ"
        Me.btnSaveASqry.UseVisualStyleBackColor = True
        '
        'btnExport2qry
        '
        Me.btnExport2qry.Location = New System.Drawing.Point(156, 89)
        Me.btnExport2qry.Name = "btnExport2qry"
        Me.btnExport2qry.Size = New System.Drawing.Size(74, 38)
        Me.btnExport2qry.TabIndex = 1124
        Me.btnExport2qry.Text = "تصدير"
        Me.btnExport2qry.UseVisualStyleBackColor = True
        '
        'btnwebQry
        '
        Me.btnwebQry.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnwebQry.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.btnwebQry.Location = New System.Drawing.Point(8, 97)
        Me.btnwebQry.Name = "btnwebQry"
        Me.btnwebQry.Size = New System.Drawing.Size(142, 35)
        Me.btnwebQry.TabIndex = 1123
        Me.btnwebQry.Text = "Get All Numbers"
        Me.btnwebQry.UseVisualStyleBackColor = False
        '
        'lblQryCount
        '
        Me.lblQryCount.AutoSize = True
        Me.lblQryCount.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblQryCount.ForeColor = System.Drawing.Color.Black
        Me.lblQryCount.Location = New System.Drawing.Point(104, 138)
        Me.lblQryCount.Name = "lblQryCount"
        Me.lblQryCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblQryCount.Size = New System.Drawing.Size(19, 17)
        Me.lblQryCount.TabIndex = 1122
        Me.lblQryCount.Text = "#"
        '
        'Label91
        '
        Me.Label91.AutoSize = True
        Me.Label91.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label91.ForeColor = System.Drawing.Color.Black
        Me.Label91.Location = New System.Drawing.Point(130, 34)
        Me.Label91.Name = "Label91"
        Me.Label91.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label91.Size = New System.Drawing.Size(37, 13)
        Me.Label91.TabIndex = 1121
        Me.Label91.Text = "Month"
        '
        'txtWebQryMonth
        '
        Me.txtWebQryMonth.BackColor = System.Drawing.Color.White
        Me.txtWebQryMonth.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebQryMonth.ForeColor = System.Drawing.Color.Black
        Me.txtWebQryMonth.Location = New System.Drawing.Point(173, 31)
        Me.txtWebQryMonth.Name = "txtWebQryMonth"
        Me.txtWebQryMonth.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebQryMonth.Size = New System.Drawing.Size(57, 21)
        Me.txtWebQryMonth.TabIndex = 1120
        Me.txtWebQryMonth.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label34.ForeColor = System.Drawing.Color.Black
        Me.Label34.Location = New System.Drawing.Point(141, 12)
        Me.Label34.Name = "Label34"
        Me.Label34.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label34.Size = New System.Drawing.Size(26, 13)
        Me.Label34.TabIndex = 1119
        Me.Label34.Text = "Day"
        '
        'txtWebQryDay
        '
        Me.txtWebQryDay.BackColor = System.Drawing.Color.White
        Me.txtWebQryDay.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebQryDay.ForeColor = System.Drawing.Color.Black
        Me.txtWebQryDay.Location = New System.Drawing.Point(173, 8)
        Me.txtWebQryDay.Name = "txtWebQryDay"
        Me.txtWebQryDay.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebQryDay.Size = New System.Drawing.Size(57, 21)
        Me.txtWebQryDay.TabIndex = 1118
        Me.txtWebQryDay.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstWebQry
        '
        Me.lstWebQry.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lstWebQry.FormattingEnabled = True
        Me.lstWebQry.ItemHeight = 16
        Me.lstWebQry.Location = New System.Drawing.Point(6, 161)
        Me.lstWebQry.Name = "lstWebQry"
        Me.lstWebQry.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstWebQry.Size = New System.Drawing.Size(155, 100)
        Me.lstWebQry.TabIndex = 1117
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label33.ForeColor = System.Drawing.Color.Black
        Me.Label33.Location = New System.Drawing.Point(5, 15)
        Me.Label33.Name = "Label33"
        Me.Label33.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label33.Size = New System.Drawing.Size(27, 13)
        Me.Label33.TabIndex = 1102
        Me.Label33.Text = "Sign"
        '
        'Label32
        '
        Me.Label32.AutoSize = True
        Me.Label32.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label32.ForeColor = System.Drawing.Color.Black
        Me.Label32.Location = New System.Drawing.Point(3, 33)
        Me.Label32.Name = "Label32"
        Me.Label32.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label32.Size = New System.Drawing.Size(51, 13)
        Me.Label32.TabIndex = 1101
        Me.Label32.Text = "Operator"
        '
        'txtWebQryOperator
        '
        Me.txtWebQryOperator.BackColor = System.Drawing.Color.White
        Me.txtWebQryOperator.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebQryOperator.ForeColor = System.Drawing.Color.Black
        Me.txtWebQryOperator.Location = New System.Drawing.Point(56, 31)
        Me.txtWebQryOperator.Name = "txtWebQryOperator"
        Me.txtWebQryOperator.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebQryOperator.Size = New System.Drawing.Size(57, 21)
        Me.txtWebQryOperator.TabIndex = 1100
        Me.txtWebQryOperator.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtWebQrySign
        '
        Me.txtWebQrySign.BackColor = System.Drawing.Color.Lime
        Me.txtWebQrySign.Font = New System.Drawing.Font("Tahoma", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWebQrySign.ForeColor = System.Drawing.Color.Black
        Me.txtWebQrySign.Location = New System.Drawing.Point(38, 8)
        Me.txtWebQrySign.MaxLength = 15
        Me.txtWebQrySign.Name = "txtWebQrySign"
        Me.txtWebQrySign.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtWebQrySign.Size = New System.Drawing.Size(97, 21)
        Me.txtWebQrySign.TabIndex = 1099
        Me.txtWebQrySign.Text = "ADD"
        Me.txtWebQrySign.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtDelayInSC
        '
        Me.txtDelayInSC.BackColor = System.Drawing.Color.White
        Me.txtDelayInSC.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold)
        Me.txtDelayInSC.ForeColor = System.Drawing.Color.Black
        Me.txtDelayInSC.Location = New System.Drawing.Point(1041, 515)
        Me.txtDelayInSC.Name = "txtDelayInSC"
        Me.txtDelayInSC.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelayInSC.Size = New System.Drawing.Size(50, 27)
        Me.txtDelayInSC.TabIndex = 1012
        Me.txtDelayInSC.Text = "0"
        Me.txtDelayInSC.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'cktxtDelayInSC
        '
        Me.cktxtDelayInSC.Appearance = System.Windows.Forms.Appearance.Button
        Me.cktxtDelayInSC.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.cktxtDelayInSC.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.cktxtDelayInSC.ForeColor = System.Drawing.Color.Black
        Me.cktxtDelayInSC.Location = New System.Drawing.Point(953, 512)
        Me.cktxtDelayInSC.Name = "cktxtDelayInSC"
        Me.cktxtDelayInSC.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cktxtDelayInSC.Size = New System.Drawing.Size(138, 34)
        Me.cktxtDelayInSC.TabIndex = 1103
        Me.cktxtDelayInSC.Text = "0"
        Me.cktxtDelayInSC.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.cktxtDelayInSC.UseVisualStyleBackColor = False
        '
        'lblChargeDone1
        '
        Me.lblChargeDone1.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone1.Font = New System.Drawing.Font("Tahoma", 9.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone1.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone1.Location = New System.Drawing.Point(1041, 42)
        Me.lblChargeDone1.Name = "lblChargeDone1"
        Me.lblChargeDone1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone1.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone1.TabIndex = 1013
        Me.lblChargeDone1.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone1.Visible = False
        '
        'lblChargeDone2
        '
        Me.lblChargeDone2.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone2.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone2.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone2.Location = New System.Drawing.Point(589, 42)
        Me.lblChargeDone2.Name = "lblChargeDone2"
        Me.lblChargeDone2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone2.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone2.TabIndex = 1014
        Me.lblChargeDone2.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone2.Visible = False
        '
        'lblChargeDone3
        '
        Me.lblChargeDone3.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone3.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone3.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone3.Location = New System.Drawing.Point(151, 42)
        Me.lblChargeDone3.Name = "lblChargeDone3"
        Me.lblChargeDone3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone3.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone3.TabIndex = 1015
        Me.lblChargeDone3.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone3.Visible = False
        '
        'lblChargeDone4
        '
        Me.lblChargeDone4.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone4.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone4.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone4.Location = New System.Drawing.Point(1041, 216)
        Me.lblChargeDone4.Name = "lblChargeDone4"
        Me.lblChargeDone4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone4.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone4.TabIndex = 1016
        Me.lblChargeDone4.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone4.Visible = False
        '
        'lblChargeDone5
        '
        Me.lblChargeDone5.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone5.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone5.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone5.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone5.Location = New System.Drawing.Point(589, 216)
        Me.lblChargeDone5.Name = "lblChargeDone5"
        Me.lblChargeDone5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone5.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone5.TabIndex = 1017
        Me.lblChargeDone5.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone5.Visible = False
        '
        'lblChargeDone6
        '
        Me.lblChargeDone6.BackColor = System.Drawing.Color.Black
        Me.lblChargeDone6.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblChargeDone6.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold)
        Me.lblChargeDone6.ForeColor = System.Drawing.Color.Yellow
        Me.lblChargeDone6.Location = New System.Drawing.Point(151, 216)
        Me.lblChargeDone6.Name = "lblChargeDone6"
        Me.lblChargeDone6.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblChargeDone6.Size = New System.Drawing.Size(69, 27)
        Me.lblChargeDone6.TabIndex = 1018
    End Sub
End Class
