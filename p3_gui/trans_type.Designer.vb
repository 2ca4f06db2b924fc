<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class trans_type
    Inherits p3_gui.clsP3DetailForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txttrans_type_id As System.Windows.Forms.Label
    Friend WithEvents lbltrans_type_id As System.Windows.Forms.Label
    Friend WithEvents lblaccount_code As System.Windows.Forms.Label
    Friend WithEvents txttrans_code As System.Windows.Forms.TextBox
    Friend WithEvents lbltrans_code As System.Windows.Forms.Label
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents lbldescription As System.Windows.Forms.Label
    Friend WithEvents txtcharge_per_unit As System.Windows.Forms.TextBox
    Friend WithEvents lblcharge_per_unit As System.Windows.Forms.Label
    Friend WithEvents txtdue_days As System.Windows.Forms.TextBox
    Friend WithEvents lbldue_days As System.Windows.Forms.Label
    Friend WithEvents chkapply_late_fees As System.Windows.Forms.CheckBox
    Friend WithEvents lblapply_late_fees As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtaccount_code As System.Windows.Forms.ComboBox
    Friend WithEvents optCredit As System.Windows.Forms.RadioButton
    Friend WithEvents optDebit As System.Windows.Forms.RadioButton
    Friend WithEvents optDeposit As System.Windows.Forms.RadioButton
    Friend WithEvents grpEffect As System.Windows.Forms.GroupBox
    Friend WithEvents lblCodeMsg As System.Windows.Forms.Label
    'NOTE: the following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
'''<summary>
'''Do not modify the contents of this with the code editor.
'''</summary>
<System.Diagnostics.DebuggerStepThrough()> _
Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.grpEffect = New System.Windows.Forms.GroupBox
        Me.optDeposit = New System.Windows.Forms.RadioButton
        Me.optCredit = New System.Windows.Forms.RadioButton
        Me.optDebit = New System.Windows.Forms.RadioButton
        Me.txtaccount_code = New System.Windows.Forms.ComboBox
        Me.lbltrans_type_id = New System.Windows.Forms.Label
        Me.txttrans_type_id = New System.Windows.Forms.Label
        Me.lblaccount_code = New System.Windows.Forms.Label
        Me.lbltrans_code = New System.Windows.Forms.Label
        Me.txttrans_code = New System.Windows.Forms.TextBox
        Me.lbldescription = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.lblcharge_per_unit = New System.Windows.Forms.Label
        Me.txtcharge_per_unit = New System.Windows.Forms.TextBox
        Me.lbldue_days = New System.Windows.Forms.Label
        Me.txtdue_days = New System.Windows.Forms.TextBox
        Me.lblapply_late_fees = New System.Windows.Forms.Label
        Me.chkapply_late_fees = New System.Windows.Forms.CheckBox
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.lblCodeMsg = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpEffect.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(584, 416)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 381)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Tenant Transaction Types "
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblCodeMsg)
        Me.GroupBox1.Controls.Add(Me.grpEffect)
        Me.GroupBox1.Controls.Add(Me.txtaccount_code)
        Me.GroupBox1.Controls.Add(Me.lbltrans_type_id)
        Me.GroupBox1.Controls.Add(Me.txttrans_type_id)
        Me.GroupBox1.Controls.Add(Me.lblaccount_code)
        Me.GroupBox1.Controls.Add(Me.lbltrans_code)
        Me.GroupBox1.Controls.Add(Me.txttrans_code)
        Me.GroupBox1.Controls.Add(Me.lbldescription)
        Me.GroupBox1.Controls.Add(Me.txtdescription)
        Me.GroupBox1.Controls.Add(Me.lblcharge_per_unit)
        Me.GroupBox1.Controls.Add(Me.txtcharge_per_unit)
        Me.GroupBox1.Controls.Add(Me.lbldue_days)
        Me.GroupBox1.Controls.Add(Me.txtdue_days)
        Me.GroupBox1.Controls.Add(Me.lblapply_late_fees)
        Me.GroupBox1.Controls.Add(Me.chkapply_late_fees)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 7)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 369)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'grpEffect
        '
        Me.grpEffect.Controls.Add(Me.optDeposit)
        Me.grpEffect.Controls.Add(Me.optCredit)
        Me.grpEffect.Controls.Add(Me.optDebit)
        Me.grpEffect.Location = New System.Drawing.Point(160, 200)
        Me.grpEffect.Name = "grpEffect"
        Me.grpEffect.Size = New System.Drawing.Size(232, 72)
        Me.grpEffect.TabIndex = 47
        Me.grpEffect.TabStop = False
        Me.grpEffect.Text = "Tenant Effect"
        '
        'optDeposit
        '
        Me.optDeposit.Location = New System.Drawing.Point(24, 48)
        Me.optDeposit.Name = "optDeposit"
        Me.optDeposit.Size = New System.Drawing.Size(136, 16)
        Me.optDeposit.TabIndex = 46
        Me.optDeposit.Text = "Security Deposit"
        '
        'optCredit
        '
        Me.optCredit.Location = New System.Drawing.Point(24, 16)
        Me.optCredit.Name = "optCredit"
        Me.optCredit.Size = New System.Drawing.Size(176, 16)
        Me.optCredit.TabIndex = 44
        Me.optCredit.Text = "Tenant Payment (Credit)"
        '
        'optDebit
        '
        Me.optDebit.Location = New System.Drawing.Point(24, 32)
        Me.optDebit.Name = "optDebit"
        Me.optDebit.Size = New System.Drawing.Size(160, 16)
        Me.optDebit.TabIndex = 45
        Me.optDebit.Text = "Tenant Charge (Debit)"
        '
        'txtaccount_code
        '
        Me.txtaccount_code.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.txtaccount_code.Location = New System.Drawing.Point(200, 48)
        Me.txtaccount_code.Name = "txtaccount_code"
        Me.txtaccount_code.Size = New System.Drawing.Size(280, 21)
        Me.txtaccount_code.TabIndex = 1
        '
        'lbltrans_type_id
        '
        Me.lbltrans_type_id.Location = New System.Drawing.Point(96, 24)
        Me.lbltrans_type_id.Name = "lbltrans_type_id"
        Me.lbltrans_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_type_id.TabIndex = 0
        Me.lbltrans_type_id.Text = "Trans Type ID:"
        Me.lbltrans_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_type_id
        '
        Me.txttrans_type_id.AccessibleDescription = "String"
        Me.txttrans_type_id.AccessibleName = "trans_type_id"
        Me.txttrans_type_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txttrans_type_id.Location = New System.Drawing.Point(200, 24)
        Me.txttrans_type_id.Name = "txttrans_type_id"
        Me.txttrans_type_id.Size = New System.Drawing.Size(184, 21)
        Me.txttrans_type_id.TabIndex = 1
        '
        'lblaccount_code
        '
        Me.lblaccount_code.Location = New System.Drawing.Point(96, 48)
        Me.lblaccount_code.Name = "lblaccount_code"
        Me.lblaccount_code.Size = New System.Drawing.Size(92, 16)
        Me.lblaccount_code.TabIndex = 2
        Me.lblaccount_code.Text = "Account Code:"
        Me.lblaccount_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbltrans_code
        '
        Me.lbltrans_code.Location = New System.Drawing.Point(96, 72)
        Me.lbltrans_code.Name = "lbltrans_code"
        Me.lbltrans_code.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_code.TabIndex = 3
        Me.lbltrans_code.Text = "Trans Code:"
        Me.lbltrans_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_code
        '
        Me.txttrans_code.AccessibleDescription = "Int32"
        Me.txttrans_code.AccessibleName = "trans_code"
        Me.txttrans_code.Location = New System.Drawing.Point(200, 72)
        Me.txttrans_code.Name = "txttrans_code"
        Me.txttrans_code.Size = New System.Drawing.Size(72, 21)
        Me.txttrans_code.TabIndex = 2
        Me.txttrans_code.Text = ""
        '
        'lbldescription
        '
        Me.lbldescription.Location = New System.Drawing.Point(96, 96)
        Me.lbldescription.Name = "lbldescription"
        Me.lbldescription.Size = New System.Drawing.Size(92, 16)
        Me.lbldescription.TabIndex = 4
        Me.lbldescription.Text = "Description:"
        Me.lbldescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdescription
        '
        Me.txtdescription.AccessibleDescription = "String"
        Me.txtdescription.AccessibleName = "description"
        Me.txtdescription.Location = New System.Drawing.Point(200, 96)
        Me.txtdescription.MaxLength = 35
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(184, 21)
        Me.txtdescription.TabIndex = 3
        Me.txtdescription.Text = ""
        '
        'lblcharge_per_unit
        '
        Me.lblcharge_per_unit.Location = New System.Drawing.Point(56, 120)
        Me.lblcharge_per_unit.Name = "lblcharge_per_unit"
        Me.lblcharge_per_unit.Size = New System.Drawing.Size(130, 16)
        Me.lblcharge_per_unit.TabIndex = 6
        Me.lblcharge_per_unit.Text = "Charge Per Unit:"
        Me.lblcharge_per_unit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcharge_per_unit
        '
        Me.txtcharge_per_unit.AccessibleDescription = "Decimal"
        Me.txtcharge_per_unit.AccessibleName = "charge_per_unit"
        Me.txtcharge_per_unit.Location = New System.Drawing.Point(200, 120)
        Me.txtcharge_per_unit.Name = "txtcharge_per_unit"
        Me.txtcharge_per_unit.Size = New System.Drawing.Size(72, 21)
        Me.txtcharge_per_unit.TabIndex = 5
        Me.txtcharge_per_unit.Text = ""
        '
        'lbldue_days
        '
        Me.lbldue_days.Location = New System.Drawing.Point(80, 144)
        Me.lbldue_days.Name = "lbldue_days"
        Me.lbldue_days.Size = New System.Drawing.Size(104, 16)
        Me.lbldue_days.TabIndex = 7
        Me.lbldue_days.Text = "Due in Days:"
        Me.lbldue_days.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdue_days
        '
        Me.txtdue_days.AccessibleDescription = "Int32"
        Me.txtdue_days.AccessibleName = "due_days"
        Me.txtdue_days.Location = New System.Drawing.Point(200, 144)
        Me.txtdue_days.Name = "txtdue_days"
        Me.txtdue_days.Size = New System.Drawing.Size(72, 21)
        Me.txtdue_days.TabIndex = 6
        Me.txtdue_days.Text = ""
        '
        'lblapply_late_fees
        '
        Me.lblapply_late_fees.Location = New System.Drawing.Point(96, 168)
        Me.lblapply_late_fees.Name = "lblapply_late_fees"
        Me.lblapply_late_fees.Size = New System.Drawing.Size(92, 16)
        Me.lblapply_late_fees.TabIndex = 8
        Me.lblapply_late_fees.Text = "Apply Late Fees:"
        Me.lblapply_late_fees.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'chkapply_late_fees
        '
        Me.chkapply_late_fees.AccessibleDescription = "Boolean"
        Me.chkapply_late_fees.AccessibleName = "apply_late_fees"
        Me.chkapply_late_fees.Location = New System.Drawing.Point(200, 168)
        Me.chkapply_late_fees.Name = "chkapply_late_fees"
        Me.chkapply_late_fees.TabIndex = 7
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(88, 280)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 37
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(200, 280)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 38
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(88, 304)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 39
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(200, 304)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 40
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(88, 328)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 41
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(200, 328)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 42
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdAll.Location = New System.Drawing.Point(304, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(64, 25)
        Me.cmdAll.TabIndex = 15
        Me.cmdAll.Text = "&All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(520, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDelete.Location = New System.Drawing.Point(448, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 25)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(376, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 25)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(232, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'lblCodeMsg
        '
        Me.lblCodeMsg.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblCodeMsg.Location = New System.Drawing.Point(272, 72)
        Me.lblCodeMsg.Name = "lblCodeMsg"
        Me.lblCodeMsg.Size = New System.Drawing.Size(208, 16)
        Me.lblCodeMsg.TabIndex = 48
        Me.lblCodeMsg.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'trans_type
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 439)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "trans_type"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tenant Transaction Types"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpEffect.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
