Partial Class frmUssd
    Inherits System.Windows.Forms.Form

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()>
    Private Sub InitializeComponentPart12()
        Dim resources As System.ComponentModel.ComponentResourceManager = New System.ComponentModel.ComponentResourceManager(GetType(frmUssd))
        Me.lblChargeDone6.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        Me.lblChargeDone6.Visible = False
        Me.gboxLock.Anchor = CType((((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Bottom) _
                    Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.gboxLock.Controls.Add(Me.btnLockNo)
        Me.gboxLock.Controls.Add(Me.btnLockOK)
        Me.gboxLock.Controls.Add(Me.Label67)
        Me.gboxLock.Controls.Add(Me.Label65)
        Me.gboxLock.Controls.Add(Me.txtEproc)
        Me.gboxLock.Controls.Add(Me.lblCard5)
        Me.gboxLock.Controls.Add(Me.lblCard6)
        Me.gboxLock.Controls.Add(Me.lblCard3)
        Me.gboxLock.Controls.Add(Me.lblCard2)
        Me.gboxLock.Controls.Add(Me.lblCard4)
        Me.gboxLock.Controls.Add(Me.lblCard1)
        Me.gboxLock.Location = New System.Drawing.Point(1346, 4)
        Me.gboxLock.Name = "gboxLock"
        Me.gboxLock.Size = New System.Drawing.Size(2612, 1243)
        Me.gboxLock.TabIndex = 1019
        Me.gboxLock.TabStop = False
        Me.gboxLock.Text = "GroupBox3"
        '
        'btnLockNo
        '
        Me.btnLockNo.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLockNo.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.btnLockNo.ForeColor = System.Drawing.Color.Red
        Me.btnLockNo.Location = New System.Drawing.Point(321, 503)
        Me.btnLockNo.Name = "btnLockNo"
        Me.btnLockNo.Size = New System.Drawing.Size(286, 99)
        Me.btnLockNo.TabIndex = 3
        Me.btnLockNo.Text = "غير موافق"
        Me.btnLockNo.UseVisualStyleBackColor = True
        '
        'btnLockOK
        '
        Me.btnLockOK.FlatStyle = System.Windows.Forms.FlatStyle.Flat
        Me.btnLockOK.Font = New System.Drawing.Font("Tahoma", 30.0!)
        Me.btnLockOK.ForeColor = System.Drawing.Color.Red
        Me.btnLockOK.Location = New System.Drawing.Point(908, 505)
        Me.btnLockOK.Name = "btnLockOK"
        Me.btnLockOK.Size = New System.Drawing.Size(246, 99)
        Me.btnLockOK.TabIndex = 2
        Me.btnLockOK.Text = "موافق"
        Me.btnLockOK.UseVisualStyleBackColor = True
        '
        'Label67
        '
        Me.Label67.AutoEllipsis = True
        Me.Label67.Font = New System.Drawing.Font("Arial", 27.75!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(178, Byte))
        Me.Label67.ForeColor = System.Drawing.Color.Red
        Me.Label67.Location = New System.Drawing.Point(39, 154)
        Me.Label67.Name = "Label67"
        Me.Label67.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.Label67.Size = New System.Drawing.Size(1251, 317)
        Me.Label67.TabIndex = 1
        Me.Label67.Text = resources.GetString("Label67.Text")
        Me.Label67.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label65
        '
        Me.Label65.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.Label65.AutoSize = True
        Me.Label65.Font = New System.Drawing.Font("Arial Rounded MT Bold", 72.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label65.ForeColor = System.Drawing.Color.Red
        Me.Label65.Location = New System.Drawing.Point(526, 16)
        Me.Label65.Name = "Label65"
        Me.Label65.Size = New System.Drawing.Size(267, 111)
        Me.Label65.TabIndex = 0
        Me.Label65.Text = "تحـذيـر"
        Me.Label65.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'lblLastCheck
        '
        Me.lblLastCheck.BackColor = System.Drawing.Color.Black
        Me.lblLastCheck.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lblLastCheck.Font = New System.Drawing.Font("Tahoma", 10.0!, System.Drawing.FontStyle.Bold)
        Me.lblLastCheck.ForeColor = System.Drawing.Color.Red
        Me.lblLastCheck.Location = New System.Drawing.Point(953, 549)
        Me.lblLastCheck.Name = "lblLastCheck"
        Me.lblLastCheck.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.lblLastCheck.Size = New System.Drawing.Size(138, 159)
        Me.lblLastCheck.TabIndex = 1022
        Me.lblLastCheck.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'txtInfoSize
        '
        Me.txtInfoSize.Location = New System.Drawing.Point(258, 58)
        Me.txtInfoSize.Name = "txtInfoSize"
        Me.txtInfoSize.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoSize.Size = New System.Drawing.Size(67, 20)
        Me.txtInfoSize.TabIndex = 11
        Me.txtInfoSize.Text = "35"
        Me.txtInfoSize.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label89
        '
        Me.Label89.AutoSize = True
        Me.Label89.ForeColor = System.Drawing.Color.White
        Me.Label89.Location = New System.Drawing.Point(215, 62)
        Me.Label89.Name = "Label89"
        Me.Label89.Size = New System.Drawing.Size(37, 13)
        Me.Label89.TabIndex = 10
        Me.Label89.Text = "# Size"
        '
        'txtInfoSizeH
        '
        Me.txtInfoSizeH.Location = New System.Drawing.Point(96, 62)
        Me.txtInfoSizeH.Name = "txtInfoSizeH"
        Me.txtInfoSizeH.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.txtInfoSizeH.Size = New System.Drawing.Size(67, 20)
        Me.txtInfoSizeH.TabIndex = 13
        Me.txtInfoSizeH.Text = "47"
        Me.txtInfoSizeH.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        '
        'Label110
        '
        Me.Label110.AutoSize = True
        Me.Label110.ForeColor = System.Drawing.Color.White
        Me.Label110.Location = New System.Drawing.Point(23, 66)
        Me.Label110.Name = "Label110"
        Me.Label110.Size = New System.Drawing.Size(67, 13)
        Me.Label110.TabIndex = 12
        Me.Label110.Text = "Number Size"
        '
        'frmUssd
        '
        Me.AutoScaleDimensions = New System.Drawing.SizeF(6.0!, 13.0!)
        Me.AutoScaleMode = System.Windows.Forms.AutoScaleMode.Font
        Me.BackColor = System.Drawing.Color.Black
        Me.ClientSize = New System.Drawing.Size(1352, 722)
        Me.Controls.Add(Me.gboxLock)
        Me.Controls.Add(Me.lblLastCheck)
        Me.Controls.Add(Me.btnClear)
        Me.Controls.Add(Me.lblChargeDone6)
        Me.Controls.Add(Me.lblChargeDone5)
        Me.Controls.Add(Me.lblChargeDone4)
        Me.Controls.Add(Me.txtDelayInSC)
        Me.Controls.Add(Me.chkStop)
        Me.Controls.Add(Me.btnSaveOut)
        Me.Controls.Add(Me.lblChargeDone3)
        Me.Controls.Add(Me.lblChargeDone2)
        Me.Controls.Add(Me.lblChargeDone1)
        Me.Controls.Add(Me.TabControl1)
        Me.Controls.Add(Me.lblGifttotal6)
        Me.Controls.Add(Me.lblGifttotal5)
        Me.Controls.Add(Me.lblGifttotal4)
        Me.Controls.Add(Me.btnCancelTrans)
        Me.Controls.Add(Me.lblGifttotal3)
        Me.Controls.Add(Me.lblGifttotal2)
        Me.Controls.Add(Me.lblGifttotal1)
        Me.Controls.Add(Me.lblGiftV6)
        Me.Controls.Add(Me.lblGiftV5)
        Me.Controls.Add(Me.lblGiftV4)
        Me.Controls.Add(Me.lblGiftV3)
        Me.Controls.Add(Me.btnRefresh)
        Me.Controls.Add(Me.lblGiftV2)
        Me.Controls.Add(Me.lblGiftV1)
        Me.Controls.Add(Me.lblGifts06)
        Me.Controls.Add(Me.lblGifts05)
        Me.Controls.Add(Me.lblGifts04)
        Me.Controls.Add(Me.lblGifts03)
        Me.Controls.Add(Me.lblGifts02)
        Me.Controls.Add(Me.lblGifts01)
        Me.Controls.Add(Me.MainTC)
        Me.Controls.Add(Me.chkCh6)
        Me.Controls.Add(Me.chkCh5)
        Me.Controls.Add(Me.chkCh4)
        Me.Controls.Add(Me.chkCh3)
        Me.Controls.Add(Me.chkCh2)
        Me.Controls.Add(Me.chkCh1)
        Me.Controls.Add(Me.lblBal6)
        Me.Controls.Add(Me.lblBal5)
        Me.Controls.Add(Me.lblBal4)
        Me.Controls.Add(Me.lblBal3)
        Me.Controls.Add(Me.lblBal2)
        Me.Controls.Add(Me.lblBal1)
        Me.Controls.Add(Me.lblNum6)
        Me.Controls.Add(Me.lblNum5)
        Me.Controls.Add(Me.lblNum4)
        Me.Controls.Add(Me.lblNum3)
        Me.Controls.Add(Me.lblNum2)
        Me.Controls.Add(Me.lblNum1)
        Me.Controls.Add(Me.txtRet06)
        Me.Controls.Add(Me.txtRet05)
        Me.Controls.Add(Me.txtRet04)
        Me.Controls.Add(Me.txtRet03)
        Me.Controls.Add(Me.txtRet02)
        Me.Controls.Add(Me.txtRet01)
        Me.Controls.Add(Me.lblPort6)
        Me.Controls.Add(Me.lblPort5)
        Me.Controls.Add(Me.lblProgress)
        Me.Controls.Add(Me.lblPort4)
        Me.Controls.Add(Me.lblPort3)
        Me.Controls.Add(Me.lblPort2)
        Me.Controls.Add(Me.lblPort1)
        Me.Controls.Add(Me.cktxtDelayInSC)
        Me.ForeColor = System.Drawing.Color.Black
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmUssd"
        Me.RightToLeft = System.Windows.Forms.RightToLeft.No
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterScreen
        Me.Text = "DRAVETO AI SYSTEM"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        Me.MainTC.ResumeLayout(False)
        Me.VodaCashPAnel.ResumeLayout(False)
        Me.VodaCashPAnel.PerformLayout()
        Me.tabvc2.ResumeLayout(False)
        Me.tabvc2.PerformLayout()
        Me.tab365_2.ResumeLayout(False)
        Me.tab365_2.PerformLayout()
        Me.TabPage4.ResumeLayout(False)
        Me.TabPage4.PerformLayout()
        Me.tabOcash.ResumeLayout(False)
        Me.tabOcash.PerformLayout()
        Me.tabOCCon.ResumeLayout(False)
        Me.tabOCCon.PerformLayout()
        Me.tabOCMaster.ResumeLayout(False)
        Me.tabOCMaster.PerformLayout()
        Me.tabOCGifts.ResumeLayout(False)
        Me.tabOCGifts.PerformLayout()
        Me.tabOCSetup.ResumeLayout(False)
        Me.tabOCSetup.PerformLayout()
        Me.tabOrngInv.ResumeLayout(False)
        Me.tabOrngInv.PerformLayout()
        CType(Me.dataViewGrid, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage1.ResumeLayout(False)
        Me.TabPage1.PerformLayout()
        Me.TabPage7.ResumeLayout(False)
        Me.TabPage7.PerformLayout()
        Me.tabPrint.ResumeLayout(False)
        Me.tabPrint.PerformLayout()
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox2.PerformLayout()
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox5.PerformLayout()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox1.PerformLayout()
        Me.TabPage3.ResumeLayout(False)
        Me.TabPage3.PerformLayout()
        Me.gboxSms.ResumeLayout(False)
        Me.gboxSms.PerformLayout()
        Me.TabPage5.ResumeLayout(False)
        Me.TabPage5.PerformLayout()
        Me.TabPage14.ResumeLayout(False)
        Me.TabPage14.PerformLayout()
        Me.TabPage12.ResumeLayout(False)
        Me.TabPage12.PerformLayout()
        Me.TabPage13.ResumeLayout(False)
        Me.TabPage13.PerformLayout()
        Me.TabPage6.ResumeLayout(False)
        Me.TabPage6.PerformLayout()
        Me.tabTayer.ResumeLayout(False)
        Me.tabTayer.PerformLayout()
        Me.tabEzoo.ResumeLayout(False)
        Me.tabEzoo.PerformLayout()
        Me.tab365.ResumeLayout(False)
        Me.tab365.PerformLayout()
        Me.tabpoints.ResumeLayout(False)
        Me.tabpoints.PerformLayout()
        Me.tabON.ResumeLayout(False)
        Me.tabON.PerformLayout()
        Me.TabPage2.ResumeLayout(False)
        Me.TabPage2.PerformLayout()
        Me.TabPage8.ResumeLayout(False)
        Me.TabPage8.PerformLayout()
        Me.TabPage9.ResumeLayout(False)
        Me.TabPage9.PerformLayout()
        CType(Me.dataViewGridQryChrg, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.dataViewGridQryBal, System.ComponentModel.ISupportInitialize).EndInit()
        Me.TabPage10.ResumeLayout(False)
        Me.TabPage10.PerformLayout()
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage11.ResumeLayout(False)
        Me.TabPage11.PerformLayout()
        Me.TabPage15.ResumeLayout(False)
        Me.TabPage15.PerformLayout()
        Me.TabPage16.ResumeLayout(False)
        Me.TabPage17.ResumeLayout(False)
        Me.TabPage17.PerformLayout()
        Me.tabServer.ResumeLayout(False)
        Me.tabServer.PerformLayout()
        Me.gboxLock.ResumeLayout(False)
        Me.gboxLock.PerformLayout()
        Me.ResumeLayout(False)
        Me.PerformLayout()

    End Sub

End Class
