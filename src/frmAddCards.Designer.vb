<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmAddCards
    Inherits System.Windows.Forms.Form

    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.dataViewGridCards = New System.Windows.Forms.DataGridView()
        Me.lblCardid = New System.Windows.Forms.Label()
        Me.txtCardid = New System.Windows.Forms.TextBox()
        Me.lblEvalue = New System.Windows.Forms.Label()
        Me.txtEvalue = New System.Windows.Forms.TextBox()
        Me.RBEts = New System.Windows.Forms.RadioButton()
        Me.RBVoda = New System.Windows.Forms.RadioButton()
        Me.btnAdd = New System.Windows.Forms.Button()
        Me.btnDelete = New System.Windows.Forms.Button()
        CType(Me.dataViewGridCards, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'dataViewGridCards
        '
        Me.dataViewGridCards.AllowUserToAddRows = False
        Me.dataViewGridCards.AllowUserToDeleteRows = False
        Me.dataViewGridCards.Location = New System.Drawing.Point(12, 12)
        Me.dataViewGridCards.MultiSelect = False
        Me.dataViewGridCards.Name = "dataViewGridCards"
        Me.dataViewGridCards.ReadOnly = True
        Me.dataViewGridCards.SelectionMode = System.Windows.Forms.DataGridViewSelectionMode.FullRowSelect
        Me.dataViewGridCards.Size = New System.Drawing.Size(476, 250)
        '
        'lblCardid
        '
        Me.lblCardid.Location = New System.Drawing.Point(12, 270)
        Me.lblCardid.Name = "lblCardid"
        Me.lblCardid.Size = New System.Drawing.Size(180, 18)
        Me.lblCardid.Text = "رقم الكارت"
        '
        'txtCardid
        '
        Me.txtCardid.Location = New System.Drawing.Point(12, 290)
        Me.txtCardid.Name = "txtCardid"
        Me.txtCardid.Size = New System.Drawing.Size(180, 21)
        '
        'lblEvalue
        '
        Me.lblEvalue.Location = New System.Drawing.Point(200, 270)
        Me.lblEvalue.Name = "lblEvalue"
        Me.lblEvalue.Size = New System.Drawing.Size(80, 18)
        Me.lblEvalue.Text = "الفئة"
        '
        'txtEvalue
        '
        Me.txtEvalue.Location = New System.Drawing.Point(200, 290)
        Me.txtEvalue.Name = "txtEvalue"
        Me.txtEvalue.Size = New System.Drawing.Size(80, 21)
        '
        'RBEts
        '
        Me.RBEts.Checked = True
        Me.RBEts.Location = New System.Drawing.Point(290, 290)
        Me.RBEts.Name = "RBEts"
        Me.RBEts.Size = New System.Drawing.Size(90, 21)
        Me.RBEts.Text = "اتصالات"
        '
        'RBVoda
        '
        Me.RBVoda.Location = New System.Drawing.Point(390, 290)
        Me.RBVoda.Name = "RBVoda"
        Me.RBVoda.Size = New System.Drawing.Size(90, 21)
        Me.RBVoda.Text = "فودافون"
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
        'frmAddCards
        '
        Me.ClientSize = New System.Drawing.Size(500, 367)
        Me.Controls.Add(Me.dataViewGridCards)
        Me.Controls.Add(Me.lblCardid)
        Me.Controls.Add(Me.txtCardid)
        Me.Controls.Add(Me.lblEvalue)
        Me.Controls.Add(Me.txtEvalue)
        Me.Controls.Add(Me.RBEts)
        Me.Controls.Add(Me.RBVoda)
        Me.Controls.Add(Me.btnAdd)
        Me.Controls.Add(Me.btnDelete)
        Me.Name = "frmAddCards"
        Me.Text = "اضافة كروت شحن"
        CType(Me.dataViewGridCards, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)
        Me.PerformLayout()
    End Sub

    Friend WithEvents dataViewGridCards As DataGridView
    Friend WithEvents lblCardid As Label
    Friend WithEvents txtCardid As TextBox
    Friend WithEvents lblEvalue As Label
    Friend WithEvents txtEvalue As TextBox
    Friend WithEvents RBEts As RadioButton
    Friend WithEvents RBVoda As RadioButton
    Friend WithEvents btnAdd As Button
    Friend WithEvents btnDelete As Button
End Class
