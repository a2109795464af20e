<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmfawrysms
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dataViewGridFawry = New System.Windows.Forms.DataGridView()
        Me.lblEnum = New System.Windows.Forms.Label()
        Me.txtEnum = New System.Windows.Forms.TextBox()
        Me.lblEcode = New System.Windows.Forms.Label()
        Me.txtEcode = New System.Windows.Forms.TextBox()
        Me.lblF1 = New System.Windows.Forms.Label()
        Me.txtF1 = New System.Windows.Forms.TextBox()
        Me.lblEproc = New System.Windows.Forms.Label()
        Me.txtEproc = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.dataViewGridFawry, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataViewGridFawry
        '
        Me.dataViewGridFawry.AllowUserToAddRows = False
        Me.dataViewGridFawry.AllowUserToDeleteRows = False
        Me.dataViewGridFawry.Location = New System.Drawing.Point(12, 12)
        Me.dataViewGridFawry.MultiSelect = False
        Me.dataViewGridFawry.Name = "dataViewGridFawry"
        Me.dataViewGridFawry.ReadOnly = True
        Me.dataViewGridFawry.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataViewGridFawry.Size = New System.Drawing.Size(476, 250)
        '
        'lblEnum
        '
        Me.lblEnum.Location = New System.Drawing.Point(12, 270)
        Me.lblEnum.Name = "lblEnum"
        Me.lblEnum.Size = New System.Drawing.Size(130, 18)
        Me.lblEnum.Text = "الرقم"
        '
        'txtEnum
        '
        Me.txtEnum.Location = New System.Drawing.Point(12, 290)
        Me.txtEnum.Name = "txtEnum"
        Me.txtEnum.Size = New System.Drawing.Size(130, 21)
        '
        'lblEcode
        '
        Me.lblEcode.Location = New System.Drawing.Point(150, 270)
        Me.lblEcode.Name = "lblEcode"
        Me.lblEcode.Size = New System.Drawing.Size(130, 18)
        Me.lblEcode.Text = "الكود"
        '
        'txtEcode
        '
        Me.txtEcode.Location = New System.Drawing.Point(150, 290)
        Me.txtEcode.Name = "txtEcode"
        Me.txtEcode.Size = New System.Drawing.Size(130, 21)
        '
        'lblF1
        '
        Me.lblF1.Location = New System.Drawing.Point(288, 270)
        Me.lblF1.Name = "lblF1"
        Me.lblF1.Size = New System.Drawing.Size(80, 18)
        Me.lblF1.Text = "المبلغ"
        '
        'txtF1
        '
        Me.txtF1.Location = New System.Drawing.Point(288, 290)
        Me.txtF1.Name = "txtF1"
        Me.txtF1.Size = New System.Drawing.Size(80, 21)
        '
        'lblEproc
        '
        Me.lblEproc.Location = New System.Drawing.Point(376, 270)
        Me.lblEproc.Name = "lblEproc"
        Me.lblEproc.Size = New System.Drawing.Size(110, 18)
        Me.lblEproc.Text = "رقم العملية"
        '
        'txtEproc
        '
        Me.txtEproc.Location = New System.Drawing.Point(376, 290)
        Me.txtEproc.Name = "txtEproc"
        Me.txtEproc.Size = New System.Drawing.Size(110, 21)
        '
        'btnAdd
        '
        Me.btnAdd.Location = New System.Drawing.Point(12, 325)
        Me.btnAdd.Name = "btnAdd"
        Me.btnAdd.Size = New System.Drawing.Size(100, 30)
        Me.btnAdd.Text = "اضافة"
        '
        'btnDelete
        '
        Me.btnDelete.Location = New System.Drawing.Point(120, 325)
        Me.btnDelete.Name = "btnDelete"
        Me.btnDelete.Size = New System.Drawing.Size(100, 30)
        Me.btnDelete.Text = "حذف"
        '
        'frmfawrysms
        '
        Me.ClientSize = New System.Drawing.Size(500, 367)
        Me.Controls.Add(Me.dataViewGridFawry)
        Me.Controls.Add(Me.lblEnum)
        Me.Controls.Add(Me.txtEnum)
        Me.Controls.Add(Me.lblEcode)
        Me.Controls.Add(Me.txtEcode)
        Me.Controls.Add(Me.lblF1)
        Me.Controls.Add(Me.txtF1)
        Me.Controls.Add(Me.lblEproc)
        Me.Controls.Add(Me.txtEproc)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Name = "frmfawrysms"
        Me.Text = "رسائل فوري"
        CType(Me.dataViewGridFawry, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dataViewGridFawry As DataGridView
    Friend WithEvents lblEnum As Label
    Friend WithEvents txtEnum As TextBox
    Friend WithEvents lblEcode As Label
    Friend WithEvents txtEcode As TextBox
    Friend WithEvents lblF1 As Label
    Friend WithEvents txtF1 As TextBox
    Friend WithEvents lblEproc As Label
    Friend WithEvents txtEproc As TextBox
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
End Class
