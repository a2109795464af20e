Option Strict Off
Option Explicit On
Imports MySql.Data.MySqlClient
Imports System.IO.File
Imports System.IO.Directory
Imports System.IO.StreamReader
Imports System.IO.StreamWriter

Partial Public Class frmUssd
    Inherits System.Windows.Forms.Form
#Region "Code"
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponentPart5()
        Me.Label74.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label74.Size = New System.Drawing.Size(191, 17)
        Me.Label74.TabIndex = 1055
        Me.Label74.Text = "الخط مستقبل الرصيد العادى"
        Me.txtOCchargeNum1.BackColor = System.Drawing.Color.White
        Me.txtOCchargeNum1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCchargeNum1.ForeColor = System.Drawing.Color.Black
        Me.txtOCchargeNum1.Location = New System.Drawing.Point(14, 29)
        Me.txtOCchargeNum1.MaxLength = 11
        Me.txtOCchargeNum1.Name = "txtOCchargeNum1"
        Me.txtOCchargeNum1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCchargeNum1.Size = New System.Drawing.Size(187, 36)
        Me.txtOCchargeNum1.TabIndex = 1054
        Me.txtOCchargeNum1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.btnOCGetBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGetBal.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCGetBal.Location = New System.Drawing.Point(643, 237)
        Me.btnOCGetBal.Name = "btnOCGetBal"
        Me.btnOCGetBal.Size = New System.Drawing.Size(269, 50)
        Me.btnOCGetBal.TabIndex = 1068
        Me.btnOCGetBal.Text = "استعلام عن رصيدالكاش"
        Me.btnOCGetBal.UseVisualStyleBackColor = False
        Me.tabOCCon.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabOCCon.Controls.Add(Me.ckbtnOCSeriesGetBalAfter)
        Me.tabOCCon.Controls.Add(Me.ckbtnOCSeriesGetBalBEfore)
        Me.tabOCCon.Controls.Add(Me.lblOCMain)
        Me.tabOCCon.Controls.Add(Me.txtLoopSSDOCPaySr)
        Me.tabOCCon.Controls.Add(Me.txtLoopFSDOCPAYSr)
        Me.tabOCCon.Controls.Add(Me.ckbtnOCFromMasterToAll)
        Me.tabOCCon.Controls.Add(Me.btnOCFromMasterToAll)
        Me.tabOCCon.Controls.Add(Me.btnOCGetBalPAy)
        Me.tabOCCon.Controls.Add(Me.txtOCValueMT5)
        Me.tabOCCon.Controls.Add(Me.Label100)
        Me.tabOCCon.Controls.Add(Me.txtOCValueMT4)
        Me.tabOCCon.Controls.Add(Me.Label99)
        Me.tabOCCon.Controls.Add(Me.txtOCValueMT3)
        Me.tabOCCon.Controls.Add(Me.Label98)
        Me.tabOCCon.Controls.Add(Me.txtOCValueMT2)
        Me.tabOCCon.Controls.Add(Me.Label97)
        Me.tabOCCon.Controls.Add(Me.txtOCValueMT1)
        Me.tabOCCon.Controls.Add(Me.Label96)
        Me.tabOCCon.Controls.Add(Me.ckbtnOCSeriesMT)
        Me.tabOCCon.Controls.Add(Me.btnOCSeriesMT)
        Me.tabOCCon.Controls.Add(Me.ckbtnOCSeries)
        Me.tabOCCon.Controls.Add(Me.btnOCSeries)
        Me.tabOCCon.Controls.Add(Me.txtOCValue)
        Me.tabOCCon.Controls.Add(Me.Label76)
        Me.tabOCCon.Controls.Add(Me.Label94)
        Me.tabOCCon.Controls.Add(Me.txtOCNextMain)
        Me.tabOCCon.Controls.Add(Me.Label73)
        Me.tabOCCon.Controls.Add(Me.Label93)
        Me.tabOCCon.Controls.Add(Me.Label72)
        Me.tabOCCon.Controls.Add(Me.btnOCExchange)
        Me.tabOCCon.Controls.Add(Me.txtOCAdd)
        Me.tabOCCon.Controls.Add(Me.txtOCSub)
        Me.tabOCCon.Controls.Add(Me.ckOCSub)
        Me.tabOCCon.Controls.Add(Me.ckOCSubAuto)
        Me.tabOCCon.Controls.Add(Me.btnOCfromMtoN)
        Me.tabOCCon.Location = New System.Drawing.Point(4, 22)
        Me.tabOCCon.Name = "tabOCCon"
        Me.tabOCCon.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOCCon.Size = New System.Drawing.Size(934, 295)
        Me.tabOCCon.TabIndex = 27
        Me.tabOCCon.Text = "OC Series"
        '
        'ckbtnOCSeriesGetBalAfter
        '
        Me.ckbtnOCSeriesGetBalAfter.AutoSize = True
        Me.ckbtnOCSeriesGetBalAfter.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckbtnOCSeriesGetBalAfter.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCSeriesGetBalAfter.Location = New System.Drawing.Point(274, 51)
        Me.ckbtnOCSeriesGetBalAfter.Name = "ckbtnOCSeriesGetBalAfter"
        Me.ckbtnOCSeriesGetBalAfter.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCSeriesGetBalAfter.Size = New System.Drawing.Size(114, 17)
        Me.ckbtnOCSeriesGetBalAfter.TabIndex = 1120
        Me.ckbtnOCSeriesGetBalAfter.Text = "استعلام رصيد بعد"
        Me.ckbtnOCSeriesGetBalAfter.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCSeriesGetBalAfter.UseVisualStyleBackColor = False
        '
        'ckbtnOCSeriesGetBalBEfore
        '
        Me.ckbtnOCSeriesGetBalBEfore.AutoSize = True
        Me.ckbtnOCSeriesGetBalBEfore.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckbtnOCSeriesGetBalBEfore.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCSeriesGetBalBEfore.Location = New System.Drawing.Point(271, 24)
        Me.ckbtnOCSeriesGetBalBEfore.Name = "ckbtnOCSeriesGetBalBEfore"
        Me.ckbtnOCSeriesGetBalBEfore.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCSeriesGetBalBEfore.Size = New System.Drawing.Size(117, 17)
        Me.ckbtnOCSeriesGetBalBEfore.TabIndex = 1119
        Me.ckbtnOCSeriesGetBalBEfore.Text = "استعلام رصيد قبل"
        Me.ckbtnOCSeriesGetBalBEfore.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCSeriesGetBalBEfore.UseVisualStyleBackColor = False
        '
        'lblOCMain
        '
        Me.lblOCMain.BackColor = System.Drawing.Color.White
        Me.lblOCMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblOCMain.ForeColor = System.Drawing.Color.Black
        Me.lblOCMain.Location = New System.Drawing.Point(640, 168)
        Me.lblOCMain.MaxLength = 11
        Me.lblOCMain.Name = "lblOCMain"
        Me.lblOCMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOCMain.Size = New System.Drawing.Size(202, 36)
        Me.lblOCMain.TabIndex = 1118
        Me.lblOCMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopSSDOCPaySr
        '
        Me.txtLoopSSDOCPaySr.BackColor = System.Drawing.Color.Black
        Me.txtLoopSSDOCPaySr.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopSSDOCPaySr.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopSSDOCPaySr.Location = New System.Drawing.Point(498, 40)
        Me.txtLoopSSDOCPaySr.Name = "txtLoopSSDOCPaySr"
        Me.txtLoopSSDOCPaySr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopSSDOCPaySr.Size = New System.Drawing.Size(44, 24)
        Me.txtLoopSSDOCPaySr.TabIndex = 1117
        Me.txtLoopSSDOCPaySr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtLoopFSDOCPAYSr
        '
        Me.txtLoopFSDOCPAYSr.BackColor = System.Drawing.Color.Black
        Me.txtLoopFSDOCPAYSr.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtLoopFSDOCPAYSr.ForeColor = System.Drawing.Color.Lime
        Me.txtLoopFSDOCPAYSr.Location = New System.Drawing.Point(499, 12)
        Me.txtLoopFSDOCPAYSr.Name = "txtLoopFSDOCPAYSr"
        Me.txtLoopFSDOCPAYSr.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtLoopFSDOCPAYSr.Size = New System.Drawing.Size(43, 24)
        Me.txtLoopFSDOCPAYSr.TabIndex = 1116
        Me.txtLoopFSDOCPAYSr.Text = "1"
        Me.txtLoopFSDOCPAYSr.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbtnOCFromMasterToAll
        '
        Me.ckbtnOCFromMasterToAll.AutoSize = True
        Me.ckbtnOCFromMasterToAll.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCFromMasterToAll.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCFromMasterToAll.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCFromMasterToAll.Location = New System.Drawing.Point(354, 87)
        Me.ckbtnOCFromMasterToAll.Name = "ckbtnOCFromMasterToAll"
        Me.ckbtnOCFromMasterToAll.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCFromMasterToAll.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCFromMasterToAll.TabIndex = 1115
        Me.ckbtnOCFromMasterToAll.Text = "Auto"
        Me.ckbtnOCFromMasterToAll.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCFromMasterToAll.UseVisualStyleBackColor = False
        '
        'btnOCFromMasterToAll
        '
        Me.btnOCFromMasterToAll.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCFromMasterToAll.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCFromMasterToAll.Location = New System.Drawing.Point(234, 84)
        Me.btnOCFromMasterToAll.Name = "btnOCFromMasterToAll"
        Me.btnOCFromMasterToAll.Size = New System.Drawing.Size(173, 79)
        Me.btnOCFromMasterToAll.TabIndex = 1114
        Me.btnOCFromMasterToAll.Text = "من الاساسى للكل"
        Me.btnOCFromMasterToAll.UseVisualStyleBackColor = False
        '
        'btnOCGetBalPAy
        '
        Me.btnOCGetBalPAy.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGetBalPAy.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCGetBalPAy.Location = New System.Drawing.Point(234, 172)
        Me.btnOCGetBalPAy.Name = "btnOCGetBalPAy"
        Me.btnOCGetBalPAy.Size = New System.Drawing.Size(173, 72)
        Me.btnOCGetBalPAy.TabIndex = 1107
        Me.btnOCGetBalPAy.Text = "استعلام عن رصيدالكاش"
        Me.btnOCGetBalPAy.UseVisualStyleBackColor = False
        '
        'txtOCValueMT5
        '
        Me.txtOCValueMT5.BackColor = System.Drawing.Color.White
        Me.txtOCValueMT5.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValueMT5.ForeColor = System.Drawing.Color.Black
        Me.txtOCValueMT5.Location = New System.Drawing.Point(14, 219)
        Me.txtOCValueMT5.Name = "txtOCValueMT5"
        Me.txtOCValueMT5.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValueMT5.Size = New System.Drawing.Size(120, 36)
        Me.txtOCValueMT5.TabIndex = 1112
        Me.txtOCValueMT5.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label100
        '
        Me.Label100.AutoSize = True
        Me.Label100.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label100.ForeColor = System.Drawing.Color.Black
        Me.Label100.Location = New System.Drawing.Point(155, 227)
        Me.Label100.Name = "Label100"
        Me.Label100.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label100.Size = New System.Drawing.Size(61, 17)
        Me.Label100.TabIndex = 1113
        Me.Label100.Text = "تحويل 5"
        '
        'txtOCValueMT4
        '
        Me.txtOCValueMT4.BackColor = System.Drawing.Color.White
        Me.txtOCValueMT4.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValueMT4.ForeColor = System.Drawing.Color.Black
        Me.txtOCValueMT4.Location = New System.Drawing.Point(14, 179)
        Me.txtOCValueMT4.Name = "txtOCValueMT4"
        Me.txtOCValueMT4.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValueMT4.Size = New System.Drawing.Size(120, 36)
        Me.txtOCValueMT4.TabIndex = 1110
        Me.txtOCValueMT4.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label99
        '
        Me.Label99.AutoSize = True
        Me.Label99.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label99.ForeColor = System.Drawing.Color.Black
        Me.Label99.Location = New System.Drawing.Point(155, 187)
        Me.Label99.Name = "Label99"
        Me.Label99.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label99.Size = New System.Drawing.Size(61, 17)
        Me.Label99.TabIndex = 1111
        Me.Label99.Text = "تحويل 4"
        '
        'txtOCValueMT3
        '
        Me.txtOCValueMT3.BackColor = System.Drawing.Color.White
        Me.txtOCValueMT3.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValueMT3.ForeColor = System.Drawing.Color.Black
        Me.txtOCValueMT3.Location = New System.Drawing.Point(14, 140)
        Me.txtOCValueMT3.Name = "txtOCValueMT3"
        Me.txtOCValueMT3.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValueMT3.Size = New System.Drawing.Size(120, 36)
        Me.txtOCValueMT3.TabIndex = 1108
        Me.txtOCValueMT3.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label98
        '
        Me.Label98.AutoSize = True
        Me.Label98.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label98.ForeColor = System.Drawing.Color.Black
        Me.Label98.Location = New System.Drawing.Point(155, 148)
        Me.Label98.Name = "Label98"
        Me.Label98.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label98.Size = New System.Drawing.Size(61, 17)
        Me.Label98.TabIndex = 1109
        Me.Label98.Text = "تحويل 3"
        '
        'txtOCValueMT2
        '
        Me.txtOCValueMT2.BackColor = System.Drawing.Color.White
        Me.txtOCValueMT2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValueMT2.ForeColor = System.Drawing.Color.Black
        Me.txtOCValueMT2.Location = New System.Drawing.Point(14, 101)
        Me.txtOCValueMT2.Name = "txtOCValueMT2"
        Me.txtOCValueMT2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValueMT2.Size = New System.Drawing.Size(120, 36)
        Me.txtOCValueMT2.TabIndex = 1106
        Me.txtOCValueMT2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label97
        '
        Me.Label97.AutoSize = True
        Me.Label97.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label97.ForeColor = System.Drawing.Color.Black
        Me.Label97.Location = New System.Drawing.Point(155, 109)
        Me.Label97.Name = "Label97"
        Me.Label97.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label97.Size = New System.Drawing.Size(61, 17)
        Me.Label97.TabIndex = 1107
        Me.Label97.Text = "تحويل 2"
        '
        'txtOCValueMT1
        '
        Me.txtOCValueMT1.BackColor = System.Drawing.Color.White
        Me.txtOCValueMT1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValueMT1.ForeColor = System.Drawing.Color.Black
        Me.txtOCValueMT1.Location = New System.Drawing.Point(14, 62)
        Me.txtOCValueMT1.Name = "txtOCValueMT1"
        Me.txtOCValueMT1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValueMT1.Size = New System.Drawing.Size(120, 36)
        Me.txtOCValueMT1.TabIndex = 1104
        Me.txtOCValueMT1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label96
        '
        Me.Label96.AutoSize = True
        Me.Label96.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label96.ForeColor = System.Drawing.Color.Black
        Me.Label96.Location = New System.Drawing.Point(155, 70)
        Me.Label96.Name = "Label96"
        Me.Label96.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label96.Size = New System.Drawing.Size(61, 17)
        Me.Label96.TabIndex = 1105
        Me.Label96.Text = "تحويل 1"
        '
        'ckbtnOCSeriesMT
        '
        Me.ckbtnOCSeriesMT.AutoSize = True
        Me.ckbtnOCSeriesMT.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCSeriesMT.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCSeriesMT.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCSeriesMT.Location = New System.Drawing.Point(166, 14)
        Me.ckbtnOCSeriesMT.Name = "ckbtnOCSeriesMT"
        Me.ckbtnOCSeriesMT.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCSeriesMT.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCSeriesMT.TabIndex = 1103
        Me.ckbtnOCSeriesMT.Text = "Auto"
        Me.ckbtnOCSeriesMT.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCSeriesMT.UseVisualStyleBackColor = False
        '
        'btnOCSeriesMT
        '
        Me.btnOCSeriesMT.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCSeriesMT.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCSeriesMT.Location = New System.Drawing.Point(14, 8)
        Me.btnOCSeriesMT.Name = "btnOCSeriesMT"
        Me.btnOCSeriesMT.Size = New System.Drawing.Size(205, 48)
        Me.btnOCSeriesMT.TabIndex = 1102
        Me.btnOCSeriesMT.Text = "متتالى"
        Me.btnOCSeriesMT.UseVisualStyleBackColor = False
        '
        'ckbtnOCSeries
        '
        Me.ckbtnOCSeries.AutoSize = True
        Me.ckbtnOCSeries.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCSeries.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCSeries.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCSeries.Location = New System.Drawing.Point(795, 17)
        Me.ckbtnOCSeries.Name = "ckbtnOCSeries"
        Me.ckbtnOCSeries.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCSeries.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCSeries.TabIndex = 1076
        Me.ckbtnOCSeries.Text = "Auto"
        Me.ckbtnOCSeries.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCSeries.UseVisualStyleBackColor = False
        '
        'btnOCSeries
        '
        Me.btnOCSeries.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCSeries.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCSeries.Location = New System.Drawing.Point(548, 10)
        Me.btnOCSeries.Name = "btnOCSeries"
        Me.btnOCSeries.Size = New System.Drawing.Size(303, 73)
        Me.btnOCSeries.TabIndex = 1061
        Me.btnOCSeries.Text = "متتالى"
        Me.btnOCSeries.UseVisualStyleBackColor = False
        '
        'txtOCValue
        '
        Me.txtOCValue.BackColor = System.Drawing.Color.White
        Me.txtOCValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCValue.ForeColor = System.Drawing.Color.Black
        Me.txtOCValue.Location = New System.Drawing.Point(521, 113)
        Me.txtOCValue.Name = "txtOCValue"
        Me.txtOCValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCValue.Size = New System.Drawing.Size(99, 36)
        Me.txtOCValue.TabIndex = 1050
        Me.txtOCValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label76
        '
        Me.Label76.AutoSize = True
        Me.Label76.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label76.ForeColor = System.Drawing.Color.Black
        Me.Label76.Location = New System.Drawing.Point(770, 141)
        Me.Label76.Name = "Label76"
        Me.Label76.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label76.Size = New System.Drawing.Size(72, 17)
        Me.Label76.TabIndex = 1051
        Me.Label76.Text = "الاساسى"
        '
        'Label94
        '
        Me.Label94.AutoSize = True
        Me.Label94.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label94.ForeColor = System.Drawing.Color.Black
        Me.Label94.Location = New System.Drawing.Point(636, 136)
        Me.Label94.Name = "Label94"
        Me.Label94.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label94.Size = New System.Drawing.Size(29, 25)
        Me.Label94.TabIndex = 1101
        Me.Label94.Text = "+"
        '
        'txtOCNextMain
        '
        Me.txtOCNextMain.BackColor = System.Drawing.Color.White
        Me.txtOCNextMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCNextMain.ForeColor = System.Drawing.Color.Black
        Me.txtOCNextMain.Location = New System.Drawing.Point(641, 235)
        Me.txtOCNextMain.MaxLength = 11
        Me.txtOCNextMain.Name = "txtOCNextMain"
        Me.txtOCNextMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCNextMain.Size = New System.Drawing.Size(202, 36)
        Me.txtOCNextMain.TabIndex = 1053
        Me.txtOCNextMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label73
        '
        Me.Label73.AutoSize = True
        Me.Label73.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label73.ForeColor = System.Drawing.Color.Black
        Me.Label73.Location = New System.Drawing.Point(532, 86)
        Me.Label73.Name = "Label73"
        Me.Label73.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label73.Size = New System.Drawing.Size(88, 17)
        Me.Label73.TabIndex = 1056
        Me.Label73.Text = "مبلغ التحويل"
        '
        'Label93
        '
        Me.Label93.AutoSize = True
        Me.Label93.Font = New System.Drawing.Font("Tahoma", 15.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label93.ForeColor = System.Drawing.Color.Black
        Me.Label93.Location = New System.Drawing.Point(639, 105)
        Me.Label93.Name = "Label93"
        Me.Label93.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label93.Size = New System.Drawing.Size(21, 25)
        Me.Label93.TabIndex = 1100
        Me.Label93.Text = "-"
        '
        'Label72
        '
        Me.Label72.AutoSize = True
        Me.Label72.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.Label72.ForeColor = System.Drawing.Color.Black
        Me.Label72.Location = New System.Drawing.Point(748, 212)
        Me.Label72.Name = "Label72"
        Me.Label72.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label72.Size = New System.Drawing.Size(94, 13)
        Me.Label72.TabIndex = 1057
        Me.Label72.Text = "الاساسى التالى"
        '
        'btnOCExchange
        '
        Me.btnOCExchange.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCExchange.Font = New System.Drawing.Font("Tahoma", 7.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCExchange.Location = New System.Drawing.Point(640, 207)
        Me.btnOCExchange.Name = "btnOCExchange"
        Me.btnOCExchange.Size = New System.Drawing.Size(42, 23)
        Me.btnOCExchange.TabIndex = 1062
        Me.btnOCExchange.Text = "||"
        Me.btnOCExchange.UseVisualStyleBackColor = False
        '
        'txtOCAdd
        '
        Me.txtOCAdd.BackColor = System.Drawing.Color.White
        Me.txtOCAdd.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCAdd.ForeColor = System.Drawing.Color.Black
        Me.txtOCAdd.Location = New System.Drawing.Point(670, 138)
        Me.txtOCAdd.MaxLength = 100
        Me.txtOCAdd.Name = "txtOCAdd"
        Me.txtOCAdd.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCAdd.Size = New System.Drawing.Size(69, 24)
        Me.txtOCAdd.TabIndex = 1099
        Me.txtOCAdd.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCSub
        '
        Me.txtOCSub.BackColor = System.Drawing.Color.White
        Me.txtOCSub.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCSub.ForeColor = System.Drawing.Color.Black
        Me.txtOCSub.Location = New System.Drawing.Point(670, 107)
        Me.txtOCSub.MaxLength = 100
        Me.txtOCSub.Name = "txtOCSub"
        Me.txtOCSub.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCSub.Size = New System.Drawing.Size(69, 24)
        Me.txtOCSub.TabIndex = 1069
        Me.txtOCSub.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckOCSub
        '
        Me.ckOCSub.AutoSize = True
        Me.ckOCSub.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckOCSub.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckOCSub.Location = New System.Drawing.Point(758, 104)
        Me.ckOCSub.Name = "ckOCSub"
        Me.ckOCSub.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckOCSub.Size = New System.Drawing.Size(78, 17)
        Me.ckOCSub.TabIndex = 1070
        Me.ckOCSub.Text = "خصم مبلغ"
        Me.ckOCSub.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckOCSub.UseVisualStyleBackColor = False
        '
        'ckOCSubAuto
        '
        Me.ckOCSubAuto.AutoSize = True
        Me.ckOCSubAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.ckOCSubAuto.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckOCSubAuto.Location = New System.Drawing.Point(745, 121)
        Me.ckOCSubAuto.Name = "ckOCSubAuto"
        Me.ckOCSubAuto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckOCSubAuto.Size = New System.Drawing.Size(91, 17)
        Me.ckOCSubAuto.TabIndex = 1077
        Me.ckOCSubAuto.Text = "تخفيض ذكى"
        Me.ckOCSubAuto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckOCSubAuto.UseVisualStyleBackColor = False
        '
        'btnOCfromMtoN
        '
        Me.btnOCfromMtoN.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCfromMtoN.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCfromMtoN.Location = New System.Drawing.Point(499, 159)
        Me.btnOCfromMtoN.Name = "btnOCfromMtoN"
        Me.btnOCfromMtoN.Size = New System.Drawing.Size(135, 116)
        Me.btnOCfromMtoN.TabIndex = 1059
        Me.btnOCfromMtoN.Text = "من الاساسى للاساسى التالى"
        Me.btnOCfromMtoN.UseVisualStyleBackColor = False
        '
        'tabOCMaster
        '
        Me.tabOCMaster.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabOCMaster.Controls.Add(Me.ckVerifyNumber)
        Me.tabOCMaster.Controls.Add(Me.ckbtnOCMAuto)
        Me.tabOCMaster.Controls.Add(Me.btnOCMAuto)
        Me.tabOCMaster.Controls.Add(Me.txtOCtopupDelayM2)
        Me.tabOCMaster.Controls.Add(Me.lblOCMMain)
        Me.tabOCMaster.Controls.Add(Me.btnAddNumbersToOC)
        Me.tabOCMaster.Controls.Add(Me.txtOCtopupDelayM)
        Me.tabOCMaster.Controls.Add(Me.btnOCTopUpMulti)
        Me.tabOCMaster.Controls.Add(Me.txtTopUpOrangeValue)
        Me.tabOCMaster.Controls.Add(Me.txtOCInput)
        Me.tabOCMaster.Controls.Add(Me.btnOCMSerieAcceptInput)
        Me.tabOCMaster.Controls.Add(Me.btnOCMSeriesInput)
        Me.tabOCMaster.Controls.Add(Me.btnTayerCharge)
        Me.tabOCMaster.Controls.Add(Me.lblOCDone)
        Me.tabOCMaster.Controls.Add(Me.btnClearOC)
        Me.tabOCMaster.Controls.Add(Me.btnDelOnePre)
        Me.tabOCMaster.Controls.Add(Me.lblCountPre)
        Me.tabOCMaster.Controls.Add(Me.txtOCNumber)
        Me.tabOCMaster.Controls.Add(Me.lstOCNumbers)
        Me.tabOCMaster.Controls.Add(Me.ckbtnOCMSerieAccept)
        Me.tabOCMaster.Controls.Add(Me.btnOCMSerieAccept)
        Me.tabOCMaster.Controls.Add(Me.Label101)
        Me.tabOCMaster.Controls.Add(Me.txtOCMCount)
        Me.tabOCMaster.Controls.Add(Me.btnOCGetBal2)
        Me.tabOCMaster.Controls.Add(Me.ckbtnOCMSeries)
        Me.tabOCMaster.Controls.Add(Me.btnOCMSeries)
        Me.tabOCMaster.Controls.Add(Me.Label85)
        Me.tabOCMaster.Controls.Add(Me.Label87)
        Me.tabOCMaster.Controls.Add(Me.txtOCMValue)
        Me.tabOCMaster.Controls.Add(Me.btnOCMGetBal)
        Me.tabOCMaster.Location = New System.Drawing.Point(4, 22)
        Me.tabOCMaster.Name = "tabOCMaster"
        Me.tabOCMaster.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOCMaster.Size = New System.Drawing.Size(934, 295)
        Me.tabOCMaster.TabIndex = 21
        Me.tabOCMaster.Text = "OC Master Tayer"
        '
        'ckVerifyNumber
        '
        Me.ckVerifyNumber.AutoSize = True
        Me.ckVerifyNumber.Checked = True
        Me.ckVerifyNumber.CheckState = System.Windows.Forms.CheckState.Checked
        Me.ckVerifyNumber.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckVerifyNumber.Location = New System.Drawing.Point(121, 40)
        Me.ckVerifyNumber.Name = "ckVerifyNumber"
        Me.ckVerifyNumber.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckVerifyNumber.Size = New System.Drawing.Size(59, 17)
        Me.ckVerifyNumber.TabIndex = 1135
        Me.ckVerifyNumber.Text = "Verify"
        Me.ckVerifyNumber.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckVerifyNumber.UseVisualStyleBackColor = True
        '
        'ckbtnOCMAuto
        '
        Me.ckbtnOCMAuto.AutoSize = True
        Me.ckbtnOCMAuto.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCMAuto.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCMAuto.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCMAuto.Location = New System.Drawing.Point(565, 17)
        Me.ckbtnOCMAuto.Name = "ckbtnOCMAuto"
        Me.ckbtnOCMAuto.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCMAuto.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCMAuto.TabIndex = 1134
        Me.ckbtnOCMAuto.Text = "Auto"
        Me.ckbtnOCMAuto.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCMAuto.UseVisualStyleBackColor = False
        '
        'btnOCMAuto
        '
        Me.btnOCMAuto.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMAuto.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCMAuto.Location = New System.Drawing.Point(430, 12)
        Me.btnOCMAuto.Name = "btnOCMAuto"
        Me.btnOCMAuto.Size = New System.Drawing.Size(195, 71)
        Me.btnOCMAuto.TabIndex = 1133
        Me.btnOCMAuto.Text = "Auto Input"
        Me.btnOCMAuto.UseVisualStyleBackColor = False
        '
        'txtOCtopupDelayM2
        '
        Me.txtOCtopupDelayM2.BackColor = System.Drawing.Color.Blue
        Me.txtOCtopupDelayM2.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCtopupDelayM2.ForeColor = System.Drawing.Color.White
        Me.txtOCtopupDelayM2.Location = New System.Drawing.Point(872, 126)
        Me.txtOCtopupDelayM2.Name = "txtOCtopupDelayM2"
        Me.txtOCtopupDelayM2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCtopupDelayM2.Size = New System.Drawing.Size(50, 24)
        Me.txtOCtopupDelayM2.TabIndex = 1131
        Me.txtOCtopupDelayM2.Text = "1"
        Me.txtOCtopupDelayM2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lblOCMMain
        '
        Me.lblOCMMain.BackColor = System.Drawing.Color.White
        Me.lblOCMMain.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.lblOCMMain.ForeColor = System.Drawing.Color.Black
        Me.lblOCMMain.Location = New System.Drawing.Point(726, 180)
        Me.lblOCMMain.MaxLength = 11
        Me.lblOCMMain.Name = "lblOCMMain"
        Me.lblOCMMain.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOCMMain.Size = New System.Drawing.Size(196, 36)
        Me.lblOCMMain.TabIndex = 1130
        Me.lblOCMMain.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnAddNumbersToOC
        '
        Me.btnAddNumbersToOC.Location = New System.Drawing.Point(110, 10)
        Me.btnAddNumbersToOC.Name = "btnAddNumbersToOC"
        Me.btnAddNumbersToOC.Size = New System.Drawing.Size(72, 24)
        Me.btnAddNumbersToOC.TabIndex = 1129
        Me.btnAddNumbersToOC.Text = "Add"
        Me.btnAddNumbersToOC.UseVisualStyleBackColor = True
        '
        'txtOCtopupDelayM
        '
        Me.txtOCtopupDelayM.BackColor = System.Drawing.Color.Blue
        Me.txtOCtopupDelayM.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCtopupDelayM.ForeColor = System.Drawing.Color.White
        Me.txtOCtopupDelayM.Location = New System.Drawing.Point(421, 226)
        Me.txtOCtopupDelayM.Name = "txtOCtopupDelayM"
        Me.txtOCtopupDelayM.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCtopupDelayM.Size = New System.Drawing.Size(50, 24)
        Me.txtOCtopupDelayM.TabIndex = 1128
        Me.txtOCtopupDelayM.Text = "1"
        Me.txtOCtopupDelayM.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOCTopUpMulti
        '
        Me.btnOCTopUpMulti.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCTopUpMulti.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCTopUpMulti.Location = New System.Drawing.Point(421, 226)
        Me.btnOCTopUpMulti.Name = "btnOCTopUpMulti"
        Me.btnOCTopUpMulti.Size = New System.Drawing.Size(177, 64)
        Me.btnOCTopUpMulti.TabIndex = 1127
        Me.btnOCTopUpMulti.Text = "TopUp Cash"
        Me.btnOCTopUpMulti.UseVisualStyleBackColor = False
        '
        'txtTopUpOrangeValue
        '
        Me.txtTopUpOrangeValue.BackColor = System.Drawing.Color.White
        Me.txtTopUpOrangeValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtTopUpOrangeValue.ForeColor = System.Drawing.Color.Black
        Me.txtTopUpOrangeValue.Location = New System.Drawing.Point(425, 182)
        Me.txtTopUpOrangeValue.Name = "txtTopUpOrangeValue"
        Me.txtTopUpOrangeValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtTopUpOrangeValue.Size = New System.Drawing.Size(113, 36)
        Me.txtTopUpOrangeValue.TabIndex = 1126
        Me.txtTopUpOrangeValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'txtOCInput
        '
        Me.txtOCInput.BackColor = System.Drawing.Color.White
        Me.txtOCInput.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCInput.ForeColor = System.Drawing.Color.Black
        Me.txtOCInput.Location = New System.Drawing.Point(3, 74)
        Me.txtOCInput.Name = "txtOCInput"
        Me.txtOCInput.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCInput.Size = New System.Drawing.Size(102, 36)
        Me.txtOCInput.TabIndex = 1125
        Me.txtOCInput.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOCMSerieAcceptInput
        '
        Me.btnOCMSerieAcceptInput.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMSerieAcceptInput.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCMSerieAcceptInput.Location = New System.Drawing.Point(2, 170)
        Me.btnOCMSerieAcceptInput.Name = "btnOCMSerieAcceptInput"
        Me.btnOCMSerieAcceptInput.Size = New System.Drawing.Size(179, 49)
        Me.btnOCMSerieAcceptInput.TabIndex = 1124
        Me.btnOCMSerieAcceptInput.Text = "تأكيد السحب"
        Me.btnOCMSerieAcceptInput.UseVisualStyleBackColor = False
        '
        'btnOCMSeriesInput
        '
        Me.btnOCMSeriesInput.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMSeriesInput.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCMSeriesInput.Location = New System.Drawing.Point(2, 119)
        Me.btnOCMSeriesInput.Name = "btnOCMSeriesInput"
        Me.btnOCMSeriesInput.Size = New System.Drawing.Size(178, 47)
        Me.btnOCMSeriesInput.TabIndex = 1123
        Me.btnOCMSeriesInput.Text = "سحب من الماستر"
        Me.btnOCMSeriesInput.UseVisualStyleBackColor = False
        '
        'btnTayerCharge
        '
        Me.btnTayerCharge.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTayerCharge.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTayerCharge.Location = New System.Drawing.Point(425, 121)
        Me.btnTayerCharge.Name = "btnTayerCharge"
        Me.btnTayerCharge.Size = New System.Drawing.Size(113, 56)
        Me.btnTayerCharge.TabIndex = 1122
        Me.btnTayerCharge.Text = "TopUp Hawa"
        Me.btnTayerCharge.UseVisualStyleBackColor = False
        '
        'lblOCDone
        '
        Me.lblOCDone.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblOCDone.ForeColor = System.Drawing.Color.Black
        Me.lblOCDone.Location = New System.Drawing.Point(6, 9)
        Me.lblOCDone.Name = "lblOCDone"
        Me.lblOCDone.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblOCDone.Size = New System.Drawing.Size(77, 19)
        Me.lblOCDone.TabIndex = 1121
        Me.lblOCDone.Text = "#"
        Me.lblOCDone.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'btnClearOC
        '
        Me.btnClearOC.Location = New System.Drawing.Point(110, 63)
        Me.btnClearOC.Name = "btnClearOC"
        Me.btnClearOC.Size = New System.Drawing.Size(72, 24)
        Me.btnClearOC.TabIndex = 1120
        Me.btnClearOC.Text = "مسح الكل"
        Me.btnClearOC.UseVisualStyleBackColor = True
        '
        'btnDelOnePre
        '
        Me.btnDelOnePre.Location = New System.Drawing.Point(110, 89)
        Me.btnDelOnePre.Name = "btnDelOnePre"
        Me.btnDelOnePre.Size = New System.Drawing.Size(72, 24)
        Me.btnDelOnePre.TabIndex = 1119
        Me.btnDelOnePre.Text = "حذف محدد"
        Me.btnDelOnePre.UseVisualStyleBackColor = True
        '
        'lblCountPre
        '
        Me.lblCountPre.Font = New System.Drawing.Font("Tahoma", 12.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblCountPre.ForeColor = System.Drawing.Color.Black
        Me.lblCountPre.Location = New System.Drawing.Point(6, 40)
        Me.lblCountPre.Name = "lblCountPre"
        Me.lblCountPre.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblCountPre.Size = New System.Drawing.Size(77, 19)
        Me.lblCountPre.TabIndex = 1118
        Me.lblCountPre.Text = "#"
        Me.lblCountPre.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtOCNumber
        '
        Me.txtOCNumber.BackColor = System.Drawing.Color.White
        Me.txtOCNumber.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCNumber.ForeColor = System.Drawing.Color.Black
        Me.txtOCNumber.Location = New System.Drawing.Point(188, 17)
        Me.txtOCNumber.Name = "txtOCNumber"
        Me.txtOCNumber.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCNumber.Size = New System.Drawing.Size(231, 36)
        Me.txtOCNumber.TabIndex = 1117
        Me.txtOCNumber.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'lstOCNumbers
        '
        Me.lstOCNumbers.Font = New System.Drawing.Font("Tahoma", 14.0!, System.Drawing.FontStyle.Bold)
        Me.lstOCNumbers.FormattingEnabled = True
        Me.lstOCNumbers.ItemHeight = 23
        Me.lstOCNumbers.Location = New System.Drawing.Point(188, 56)
        Me.lstOCNumbers.Name = "lstOCNumbers"
        Me.lstOCNumbers.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lstOCNumbers.Size = New System.Drawing.Size(231, 188)
        Me.lstOCNumbers.TabIndex = 1116
        '
        'ckbtnOCMSerieAccept
        '
        Me.ckbtnOCMSerieAccept.AutoSize = True
        Me.ckbtnOCMSerieAccept.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCMSerieAccept.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCMSerieAccept.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCMSerieAccept.Location = New System.Drawing.Point(730, 12)
        Me.ckbtnOCMSerieAccept.Name = "ckbtnOCMSerieAccept"
        Me.ckbtnOCMSerieAccept.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCMSerieAccept.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCMSerieAccept.TabIndex = 1115
        Me.ckbtnOCMSerieAccept.Text = "Auto"
        Me.ckbtnOCMSerieAccept.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCMSerieAccept.UseVisualStyleBackColor = False
        '
        'btnOCMSerieAccept
        '
        Me.btnOCMSerieAccept.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMSerieAccept.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCMSerieAccept.Location = New System.Drawing.Point(637, 7)
        Me.btnOCMSerieAccept.Name = "btnOCMSerieAccept"
        Me.btnOCMSerieAccept.Size = New System.Drawing.Size(152, 71)
        Me.btnOCMSerieAccept.TabIndex = 1114
        Me.btnOCMSerieAccept.Text = "تأكيد الايداع"
        Me.btnOCMSerieAccept.UseVisualStyleBackColor = False
        '
        'Label101
        '
        Me.Label101.AutoSize = True
        Me.Label101.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label101.ForeColor = System.Drawing.Color.Black
        Me.Label101.Location = New System.Drawing.Point(793, 141)
        Me.Label101.Name = "Label101"
        Me.Label101.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label101.Size = New System.Drawing.Size(41, 17)
        Me.Label101.TabIndex = 1113
        Me.Label101.Text = "العدد"
        '
        'txtOCMCount
        '
        Me.txtOCMCount.BackColor = System.Drawing.Color.White
        Me.txtOCMCount.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCMCount.ForeColor = System.Drawing.Color.Black
        Me.txtOCMCount.Location = New System.Drawing.Point(726, 130)
        Me.txtOCMCount.Name = "txtOCMCount"
        Me.txtOCMCount.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCMCount.Size = New System.Drawing.Size(54, 36)
        Me.txtOCMCount.TabIndex = 1112
        Me.txtOCMCount.Text = "1"
        Me.txtOCMCount.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOCGetBal2
        '
        Me.btnOCGetBal2.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCGetBal2.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCGetBal2.Location = New System.Drawing.Point(608, 222)
        Me.btnOCGetBal2.Name = "btnOCGetBal2"
        Me.btnOCGetBal2.Size = New System.Drawing.Size(166, 66)
        Me.btnOCGetBal2.TabIndex = 1107
        Me.btnOCGetBal2.Text = "استعلام عن رصيدالكاش"
        Me.btnOCGetBal2.UseVisualStyleBackColor = False
        '
        'ckbtnOCMSeries
        '
        Me.ckbtnOCMSeries.AutoSize = True
        Me.ckbtnOCMSeries.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCMSeries.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCMSeries.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCMSeries.Location = New System.Drawing.Point(872, 11)
        Me.ckbtnOCMSeries.Name = "ckbtnOCMSeries"
        Me.ckbtnOCMSeries.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCMSeries.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCMSeries.TabIndex = 1102
        Me.ckbtnOCMSeries.Text = "Auto"
        Me.ckbtnOCMSeries.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCMSeries.UseVisualStyleBackColor = False
        '
        'btnOCMSeries
        '
        Me.btnOCMSeries.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMSeries.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCMSeries.Location = New System.Drawing.Point(795, 6)
        Me.btnOCMSeries.Name = "btnOCMSeries"
        Me.btnOCMSeries.Size = New System.Drawing.Size(133, 72)
        Me.btnOCMSeries.TabIndex = 1101
        Me.btnOCMSeries.Text = "ايداع"
        Me.btnOCMSeries.UseVisualStyleBackColor = False
        '
        'Label85
        '
        Me.Label85.AutoSize = True
        Me.Label85.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label85.ForeColor = System.Drawing.Color.Black
        Me.Label85.Location = New System.Drawing.Point(833, 97)
        Me.Label85.Name = "Label85"
        Me.Label85.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label85.Size = New System.Drawing.Size(88, 17)
        Me.Label85.TabIndex = 1100
        Me.Label85.Text = "مبلغ التحويل"
        '
        'Label87
        '
        Me.Label87.AutoSize = True
        Me.Label87.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label87.ForeColor = System.Drawing.Color.Black
        Me.Label87.Location = New System.Drawing.Point(866, 156)
        Me.Label87.Name = "Label87"
        Me.Label87.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label87.Size = New System.Drawing.Size(58, 17)
        Me.Label87.TabIndex = 1098
        Me.Label87.Text = "الماستر"
        '
        'txtOCMValue
        '
        Me.txtOCMValue.BackColor = System.Drawing.Color.White
        Me.txtOCMValue.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtOCMValue.ForeColor = System.Drawing.Color.Black
        Me.txtOCMValue.Location = New System.Drawing.Point(720, 89)
        Me.txtOCMValue.Name = "txtOCMValue"
        Me.txtOCMValue.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtOCMValue.Size = New System.Drawing.Size(102, 36)
        Me.txtOCMValue.TabIndex = 1097
        Me.txtOCMValue.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'btnOCMGetBal
        '
        Me.btnOCMGetBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCMGetBal.Font = New System.Drawing.Font("Tahoma", 8.75!, System.Drawing.FontStyle.Bold)
        Me.btnOCMGetBal.Location = New System.Drawing.Point(780, 222)
        Me.btnOCMGetBal.Name = "btnOCMGetBal"
        Me.btnOCMGetBal.Size = New System.Drawing.Size(148, 66)
        Me.btnOCMGetBal.TabIndex = 1095
        Me.btnOCMGetBal.Text = "استعلام عن رصيدالماستر"
        Me.btnOCMGetBal.UseVisualStyleBackColor = False
        '
        'tabOCGifts
        '
        Me.tabOCGifts.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabOCGifts.Controls.Add(Me.txtDoOfferWithdraw2)
        Me.tabOCGifts.Controls.Add(Me.Label108)
        Me.tabOCGifts.Controls.Add(Me.txtDoOfferWithdraw1)
        Me.tabOCGifts.Controls.Add(Me.Label107)
        Me.tabOCGifts.Controls.Add(Me.ckbtnDoOfferWithdraw)
        Me.tabOCGifts.Controls.Add(Me.btnDoOfferWithdraw)
        Me.tabOCGifts.Controls.Add(Me.txtDelayToGet58)
        Me.tabOCGifts.Controls.Add(Me.ckbtnOCFreeTransfer)
        Me.tabOCGifts.Controls.Add(Me.btnOCFreeTransfer)
        Me.tabOCGifts.Controls.Add(Me.ckbtnOCGetBalPAy2)
        Me.tabOCGifts.Controls.Add(Me.ckbtnGetNormalBal)
        Me.tabOCGifts.Controls.Add(Me.btnGetNormalBal)
        Me.tabOCGifts.Controls.Add(Me.ckbtnTranstop)
        Me.tabOCGifts.Controls.Add(Me.btnTranstop)
        Me.tabOCGifts.Controls.Add(Me.ckbtnTrans1000)
        Me.tabOCGifts.Controls.Add(Me.btnTrans1000)
        Me.tabOCGifts.Controls.Add(Me.ckbtnTrans100)
        Me.tabOCGifts.Controls.Add(Me.btnTrans100)
        Me.tabOCGifts.Controls.Add(Me.btnOCGetBalPAy2)
        Me.tabOCGifts.Controls.Add(Me.ckbtnOCApply58)
        Me.tabOCGifts.Controls.Add(Me.ckbtnOCGiftsCheckConf)
        Me.tabOCGifts.Controls.Add(Me.btnOCGiftsCheckConf)
        Me.tabOCGifts.Controls.Add(Me.txtLoopSSOCG)
        Me.tabOCGifts.Controls.Add(Me.txtLoopFSOCG)
        Me.tabOCGifts.Controls.Add(Me.btnOCApply58)
        Me.tabOCGifts.Controls.Add(Me.ckbtnOCGiftsCheck)
        Me.tabOCGifts.Controls.Add(Me.btnOCGiftsCheck)
        Me.tabOCGifts.Location = New System.Drawing.Point(4, 22)
        Me.tabOCGifts.Name = "tabOCGifts"
        Me.tabOCGifts.Padding = New System.Windows.Forms.Padding(3)
        Me.tabOCGifts.Size = New System.Drawing.Size(934, 295)
        Me.tabOCGifts.TabIndex = 26
        Me.tabOCGifts.Text = "OC Offers"
        '
        'txtDoOfferWithdraw2
        '
        Me.txtDoOfferWithdraw2.BackColor = System.Drawing.Color.White
        Me.txtDoOfferWithdraw2.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtDoOfferWithdraw2.ForeColor = System.Drawing.Color.Black
        Me.txtDoOfferWithdraw2.Location = New System.Drawing.Point(325, 189)
        Me.txtDoOfferWithdraw2.MaxLength = 11
        Me.txtDoOfferWithdraw2.Name = "txtDoOfferWithdraw2"
        Me.txtDoOfferWithdraw2.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoOfferWithdraw2.Size = New System.Drawing.Size(196, 36)
        Me.txtDoOfferWithdraw2.TabIndex = 1138
        Me.txtDoOfferWithdraw2.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label108
        '
        Me.Label108.AutoSize = True
        Me.Label108.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label108.ForeColor = System.Drawing.Color.Black
        Me.Label108.Location = New System.Drawing.Point(447, 167)
        Me.Label108.Name = "Label108"
        Me.Label108.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label108.Size = New System.Drawing.Size(74, 17)
        Me.Label108.TabIndex = 1137
        Me.Label108.Text = "اسنقبال 1"
        '
        'txtDoOfferWithdraw1
        '
        Me.txtDoOfferWithdraw1.BackColor = System.Drawing.Color.White
        Me.txtDoOfferWithdraw1.Font = New System.Drawing.Font("Tahoma", 18.0!, System.Drawing.FontStyle.Bold)
        Me.txtDoOfferWithdraw1.ForeColor = System.Drawing.Color.Black
        Me.txtDoOfferWithdraw1.Location = New System.Drawing.Point(325, 122)
        Me.txtDoOfferWithdraw1.MaxLength = 11
        Me.txtDoOfferWithdraw1.Name = "txtDoOfferWithdraw1"
        Me.txtDoOfferWithdraw1.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDoOfferWithdraw1.Size = New System.Drawing.Size(196, 36)
        Me.txtDoOfferWithdraw1.TabIndex = 1136
        Me.txtDoOfferWithdraw1.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label107
        '
        Me.Label107.AutoSize = True
        Me.Label107.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.Label107.ForeColor = System.Drawing.Color.Black
        Me.Label107.Location = New System.Drawing.Point(447, 100)
        Me.Label107.Name = "Label107"
        Me.Label107.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.Label107.Size = New System.Drawing.Size(74, 17)
        Me.Label107.TabIndex = 1135
        Me.Label107.Text = "اسنقبال 1"
        '
        'ckbtnDoOfferWithdraw
        '
        Me.ckbtnDoOfferWithdraw.AutoSize = True
        Me.ckbtnDoOfferWithdraw.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnDoOfferWithdraw.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnDoOfferWithdraw.ForeColor = System.Drawing.Color.Black
        Me.ckbtnDoOfferWithdraw.Location = New System.Drawing.Point(468, 231)
        Me.ckbtnDoOfferWithdraw.Name = "ckbtnDoOfferWithdraw"
        Me.ckbtnDoOfferWithdraw.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnDoOfferWithdraw.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnDoOfferWithdraw.TabIndex = 1134
        Me.ckbtnDoOfferWithdraw.Text = "Auto"
        Me.ckbtnDoOfferWithdraw.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnDoOfferWithdraw.UseVisualStyleBackColor = False
        '
        'btnDoOfferWithdraw
        '
        Me.btnDoOfferWithdraw.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnDoOfferWithdraw.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnDoOfferWithdraw.ForeColor = System.Drawing.Color.Black
        Me.btnDoOfferWithdraw.Location = New System.Drawing.Point(325, 230)
        Me.btnDoOfferWithdraw.Name = "btnDoOfferWithdraw"
        Me.btnDoOfferWithdraw.Size = New System.Drawing.Size(196, 58)
        Me.btnDoOfferWithdraw.TabIndex = 1133
        Me.btnDoOfferWithdraw.Text = "after withdraw"
        Me.btnDoOfferWithdraw.UseVisualStyleBackColor = False
        '
        'txtDelayToGet58
        '
        Me.txtDelayToGet58.BackColor = System.Drawing.Color.Blue
        Me.txtDelayToGet58.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.txtDelayToGet58.ForeColor = System.Drawing.Color.White
        Me.txtDelayToGet58.Location = New System.Drawing.Point(212, 189)
        Me.txtDelayToGet58.Name = "txtDelayToGet58"
        Me.txtDelayToGet58.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtDelayToGet58.Size = New System.Drawing.Size(64, 24)
        Me.txtDelayToGet58.TabIndex = 1132
        Me.txtDelayToGet58.Text = "60"
        Me.txtDelayToGet58.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'ckbtnOCFreeTransfer
        '
        Me.ckbtnOCFreeTransfer.AutoSize = True
        Me.ckbtnOCFreeTransfer.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCFreeTransfer.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCFreeTransfer.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCFreeTransfer.Location = New System.Drawing.Point(594, 28)
        Me.ckbtnOCFreeTransfer.Name = "ckbtnOCFreeTransfer"
        Me.ckbtnOCFreeTransfer.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCFreeTransfer.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCFreeTransfer.TabIndex = 1120
        Me.ckbtnOCFreeTransfer.Text = "Auto"
        Me.ckbtnOCFreeTransfer.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCFreeTransfer.UseVisualStyleBackColor = False
        '
        'btnOCFreeTransfer
        '
        Me.btnOCFreeTransfer.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnOCFreeTransfer.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnOCFreeTransfer.ForeColor = System.Drawing.Color.Black
        Me.btnOCFreeTransfer.Location = New System.Drawing.Point(325, 14)
        Me.btnOCFreeTransfer.Name = "btnOCFreeTransfer"
        Me.btnOCFreeTransfer.Size = New System.Drawing.Size(333, 67)
        Me.btnOCFreeTransfer.TabIndex = 1119
        Me.btnOCFreeTransfer.Text = "عرض الصيف للتحويل مجانى"
        Me.btnOCFreeTransfer.UseVisualStyleBackColor = False
        '
        'ckbtnOCGetBalPAy2
        '
        Me.ckbtnOCGetBalPAy2.AutoSize = True
        Me.ckbtnOCGetBalPAy2.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnOCGetBalPAy2.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnOCGetBalPAy2.ForeColor = System.Drawing.Color.Black
        Me.ckbtnOCGetBalPAy2.Location = New System.Drawing.Point(847, 222)
        Me.ckbtnOCGetBalPAy2.Name = "ckbtnOCGetBalPAy2"
        Me.ckbtnOCGetBalPAy2.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnOCGetBalPAy2.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnOCGetBalPAy2.TabIndex = 1118
        Me.ckbtnOCGetBalPAy2.Text = "Auto"
        Me.ckbtnOCGetBalPAy2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnOCGetBalPAy2.UseVisualStyleBackColor = False
        '
        'ckbtnGetNormalBal
        '
        Me.ckbtnGetNormalBal.AutoSize = True
        Me.ckbtnGetNormalBal.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnGetNormalBal.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnGetNormalBal.ForeColor = System.Drawing.Color.Black
        Me.ckbtnGetNormalBal.Location = New System.Drawing.Point(847, 148)
        Me.ckbtnGetNormalBal.Name = "ckbtnGetNormalBal"
        Me.ckbtnGetNormalBal.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnGetNormalBal.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnGetNormalBal.TabIndex = 1116
        Me.ckbtnGetNormalBal.Text = "Auto"
        Me.ckbtnGetNormalBal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnGetNormalBal.UseVisualStyleBackColor = False
        '
        'btnGetNormalBal
        '
        Me.btnGetNormalBal.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnGetNormalBal.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnGetNormalBal.ForeColor = System.Drawing.Color.Black
        Me.btnGetNormalBal.Location = New System.Drawing.Point(663, 145)
        Me.btnGetNormalBal.Name = "btnGetNormalBal"
        Me.btnGetNormalBal.Size = New System.Drawing.Size(245, 67)
        Me.btnGetNormalBal.TabIndex = 1115
        Me.btnGetNormalBal.Text = "رصيد عادى"
        Me.btnGetNormalBal.UseVisualStyleBackColor = False
        '
        'ckbtnTranstop
        '
        Me.ckbtnTranstop.AutoSize = True
        Me.ckbtnTranstop.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTranstop.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTranstop.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTranstop.Location = New System.Drawing.Point(148, 238)
        Me.ckbtnTranstop.Name = "ckbtnTranstop"
        Me.ckbtnTranstop.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTranstop.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTranstop.TabIndex = 1114
        Me.ckbtnTranstop.Text = "Auto"
        Me.ckbtnTranstop.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTranstop.UseVisualStyleBackColor = False
        '
        'btnTranstop
        '
        Me.btnTranstop.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTranstop.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTranstop.ForeColor = System.Drawing.Color.Black
        Me.btnTranstop.Location = New System.Drawing.Point(17, 230)
        Me.btnTranstop.Name = "btnTranstop"
        Me.btnTranstop.Size = New System.Drawing.Size(187, 53)
        Me.btnTranstop.TabIndex = 1113
        Me.btnTranstop.Text = "top up all"
        Me.btnTranstop.UseVisualStyleBackColor = False
        '
        'ckbtnTrans1000
        '
        Me.ckbtnTrans1000.AutoSize = True
        Me.ckbtnTrans1000.BackColor = System.Drawing.Color.FromArgb(CType(CType(255, Byte), Integer), CType(CType(255, Byte), Integer), CType(CType(128, Byte), Integer))
        Me.ckbtnTrans1000.Font = New System.Drawing.Font("Tahoma", 8.0!, System.Drawing.FontStyle.Bold)
        Me.ckbtnTrans1000.ForeColor = System.Drawing.Color.Black
        Me.ckbtnTrans1000.Location = New System.Drawing.Point(148, 177)
        Me.ckbtnTrans1000.Name = "ckbtnTrans1000"
        Me.ckbtnTrans1000.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.ckbtnTrans1000.Size = New System.Drawing.Size(53, 17)
        Me.ckbtnTrans1000.TabIndex = 1112
        Me.ckbtnTrans1000.Text = "Auto"
        Me.ckbtnTrans1000.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.ckbtnTrans1000.UseVisualStyleBackColor = False
        '
        'btnTrans1000
        '
        Me.btnTrans1000.BackColor = System.Drawing.SystemColors.ButtonFace
        Me.btnTrans1000.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.btnTrans1000.ForeColor = System.Drawing.Color.Black
        Me.btnTrans1000.Location = New System.Drawing.Point(17, 171)
        Me.btnTrans1000.Name = "btnTrans1000"
    End Sub
#End Region
End Class
