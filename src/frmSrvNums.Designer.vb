<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmSrvNums
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dataViewGridSrv = New System.Windows.Forms.DataGridView()
        Me.lblMobnum = New System.Windows.Forms.Label()
        Me.txtMobnum = New System.Windows.Forms.TextBox()
        Me.lblSvrName = New System.Windows.Forms.Label()
        Me.txtSvrName = New System.Windows.Forms.TextBox()
        Me.lblEnote = New System.Windows.Forms.Label()
        Me.txtEnote = New System.Windows.Forms.TextBox()
        Me.lblSrvMsg = New System.Windows.Forms.Label()
        Me.txtSrvMsg = New System.Windows.Forms.TextBox()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.dataViewGridSrv, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataViewGridSrv
        '
        Me.dataViewGridSrv.AllowUserToAddRows = False
        Me.dataViewGridSrv.AllowUserToDeleteRows = False
        Me.dataViewGridSrv.Location = New System.Drawing.Point(12, 12)
        Me.dataViewGridSrv.MultiSelect = False
        Me.dataViewGridSrv.Name = "dataViewGridSrv"
        Me.dataViewGridSrv.ReadOnly = True
        Me.dataViewGridSrv.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataViewGridSrv.Size = New System.Drawing.Size(476, 250)
        '
        'lblMobnum
        '
        Me.lblMobnum.Location = New System.Drawing.Point(12, 270)
        Me.lblMobnum.Name = "lblMobnum"
        Me.lblMobnum.Size = New System.Drawing.Size(110, 18)
        Me.lblMobnum.Text = "رقم الخدمة"
        '
        'txtMobnum
        '
        Me.txtMobnum.Location = New System.Drawing.Point(12, 290)
        Me.txtMobnum.Name = "txtMobnum"
        Me.txtMobnum.Size = New System.Drawing.Size(110, 21)
        '
        'lblSvrName
        '
        Me.lblSvrName.Location = New System.Drawing.Point(130, 270)
        Me.lblSvrName.Name = "lblSvrName"
        Me.lblSvrName.Size = New System.Drawing.Size(110, 18)
        Me.lblSvrName.Text = "اسم الخدمة"
        '
        'txtSvrName
        '
        Me.txtSvrName.Location = New System.Drawing.Point(130, 290)
        Me.txtSvrName.Name = "txtSvrName"
        Me.txtSvrName.Size = New System.Drawing.Size(110, 21)
        '
        'lblEnote
        '
        Me.lblEnote.Location = New System.Drawing.Point(248, 270)
        Me.lblEnote.Name = "lblEnote"
        Me.lblEnote.Size = New System.Drawing.Size(110, 18)
        Me.lblEnote.Text = "ملاحظة"
        '
        'txtEnote
        '
        Me.txtEnote.Location = New System.Drawing.Point(248, 290)
        Me.txtEnote.Name = "txtEnote"
        Me.txtEnote.Size = New System.Drawing.Size(110, 21)
        '
        'lblSrvMsg
        '
        Me.lblSrvMsg.Location = New System.Drawing.Point(366, 270)
        Me.lblSrvMsg.Name = "lblSrvMsg"
        Me.lblSrvMsg.Size = New System.Drawing.Size(110, 18)
        Me.lblSrvMsg.Text = "الرسالة"
        '
        'txtSrvMsg
        '
        Me.txtSrvMsg.Location = New System.Drawing.Point(366, 290)
        Me.txtSrvMsg.Name = "txtSrvMsg"
        Me.txtSrvMsg.Size = New System.Drawing.Size(110, 21)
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
        'frmSrvNums
        '
        Me.ClientSize = New System.Drawing.Size(500, 367)
        Me.Controls.Add(Me.dataViewGridSrv)
        Me.Controls.Add(Me.lblMobnum)
        Me.Controls.Add(Me.txtMobnum)
        Me.Controls.Add(Me.lblSvrName)
        Me.Controls.Add(Me.txtSvrName)
        Me.Controls.Add(Me.lblEnote)
        Me.Controls.Add(Me.txtEnote)
        Me.Controls.Add(Me.lblSrvMsg)
        Me.Controls.Add(Me.txtSrvMsg)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Name = "frmSrvNums"
        Me.Text = "اضافة ارقام الخدمات"
        CType(Me.dataViewGridSrv, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dataViewGridSrv As DataGridView
    Friend WithEvents lblMobnum As Label
    Friend WithEvents txtMobnum As TextBox
    Friend WithEvents lblSvrName As Label
    Friend WithEvents txtSvrName As TextBox
    Friend WithEvents lblEnote As Label
    Friend WithEvents txtEnote As TextBox
    Friend WithEvents lblSrvMsg As Label
    Friend WithEvents txtSrvMsg As TextBox
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
End Class
