<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddVCNums
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dataViewGridNums = New System.Windows.Forms.DataGridView()
        Me.lblMobnum = New System.Windows.Forms.Label()
        Me.txtMobnum = New System.Windows.Forms.TextBox()
        Me.lblEnums = New System.Windows.Forms.Label()
        Me.txtEnums = New System.Windows.Forms.TextBox()
        Me.lblEvalue = New System.Windows.Forms.Label()
        Me.txtEvalue = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.dataViewGridNums, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataViewGridNums
        '
        Me.dataViewGridNums.AllowUserToAddRows = False
        Me.dataViewGridNums.AllowUserToDeleteRows = False
        Me.dataViewGridNums.Location = New System.Drawing.Point(12, 12)
        Me.dataViewGridNums.MultiSelect = False
        Me.dataViewGridNums.Name = "dataViewGridNums"
        Me.dataViewGridNums.ReadOnly = True
        Me.dataViewGridNums.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataViewGridNums.Size = New System.Drawing.Size(476, 250)
        '
        'lblMobnum
        '
        Me.lblMobnum.Location = New System.Drawing.Point(12, 270)
        Me.lblMobnum.Name = "lblMobnum"
        Me.lblMobnum.Size = New System.Drawing.Size(150, 18)
        Me.lblMobnum.Text = "رقم الخط"
        '
        'txtMobnum
        '
        Me.txtMobnum.Location = New System.Drawing.Point(12, 290)
        Me.txtMobnum.Name = "txtMobnum"
        Me.txtMobnum.Size = New System.Drawing.Size(150, 21)
        '
        'lblEnums
        '
        Me.lblEnums.Location = New System.Drawing.Point(170, 270)
        Me.lblEnums.Name = "lblEnums"
        Me.lblEnums.Size = New System.Drawing.Size(100, 18)
        Me.lblEnums.Text = "رقم المجموعة"
        '
        'txtEnums
        '
        Me.txtEnums.Location = New System.Drawing.Point(170, 290)
        Me.txtEnums.Name = "txtEnums"
        Me.txtEnums.Size = New System.Drawing.Size(100, 21)
        '
        'lblEvalue
        '
        Me.lblEvalue.Location = New System.Drawing.Point(278, 270)
        Me.lblEvalue.Name = "lblEvalue"
        Me.lblEvalue.Size = New System.Drawing.Size(80, 18)
        Me.lblEvalue.Text = "القيمة"
        '
        'txtEvalue
        '
        Me.txtEvalue.Location = New System.Drawing.Point(278, 290)
        Me.txtEvalue.Name = "txtEvalue"
        Me.txtEvalue.Size = New System.Drawing.Size(80, 21)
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
        'frmAddVCNums
        '
        Me.ClientSize = New System.Drawing.Size(500, 367)
        Me.Controls.Add(Me.dataViewGridNums)
        Me.Controls.Add(Me.lblMobnum)
        Me.Controls.Add(Me.txtMobnum)
        Me.Controls.Add(Me.lblEnums)
        Me.Controls.Add(Me.txtEnums)
        Me.Controls.Add(Me.lblEvalue)
        Me.Controls.Add(Me.txtEvalue)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Name = "frmAddVCNums"
        Me.Text = "اضافة خطوط لاستقبال الرصيد"
        CType(Me.dataViewGridNums, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dataViewGridNums As DataGridView
    Friend WithEvents lblMobnum As Label
    Friend WithEvents txtMobnum As TextBox
    Friend WithEvents lblEnums As Label
    Friend WithEvents txtEnums As TextBox
    Friend WithEvents lblEvalue As Label
    Friend WithEvents txtEvalue As TextBox
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
End Class
