Partial Class account
    Inherits clsP3DetailForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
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
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtaccount_id As System.Windows.Forms.Label
    Friend WithEvents lblaccount_id As System.Windows.Forms.Label
    Friend WithEvents txtaccount_code As System.Windows.Forms.TextBox
    Friend WithEvents lblaccount_code As System.Windows.Forms.Label
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents lbldescription As System.Windows.Forms.Label
    Friend WithEvents lblaccount_type As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents cmdRegister As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents cboAccountType As System.Windows.Forms.ComboBox
    Friend WithEvents txtCoderange As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cboAccountType = New System.Windows.Forms.ComboBox
        Me.txtBalance = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.lblaccount_id = New System.Windows.Forms.Label
        Me.txtaccount_id = New System.Windows.Forms.Label
        Me.lblaccount_code = New System.Windows.Forms.Label
        Me.txtaccount_code = New System.Windows.Forms.TextBox
        Me.lbldescription = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.lblaccount_type = New System.Windows.Forms.Label
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdRegister = New System.Windows.Forms.Button
        Me.txtCoderange = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 344)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 309)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Account Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCoderange)
        Me.GroupBox1.Controls.Add(Me.cboAccountType)
        Me.GroupBox1.Controls.Add(Me.txtBalance)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblaccount_id)
        Me.GroupBox1.Controls.Add(Me.txtaccount_id)
        Me.GroupBox1.Controls.Add(Me.lblaccount_code)
        Me.GroupBox1.Controls.Add(Me.txtaccount_code)
        Me.GroupBox1.Controls.Add(Me.lbldescription)
        Me.GroupBox1.Controls.Add(Me.txtdescription)
        Me.GroupBox1.Controls.Add(Me.lblaccount_type)
        Me.GroupBox1.Controls.Add(Me.lblcreationdate)
        Me.GroupBox1.Controls.Add(Me.txtcreationdate)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 288)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'cboAccountType
        '
        Me.cboAccountType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccountType.Location = New System.Drawing.Point(200, 72)
        Me.cboAccountType.Name = "cboAccountType"
        Me.cboAccountType.Size = New System.Drawing.Size(152, 21)
        Me.cboAccountType.TabIndex = 1
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.Location = New System.Drawing.Point(200, 24)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(112, 16)
        Me.txtBalance.TabIndex = 16
        Me.txtBalance.Text = "$ 0.00"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(80, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Account Balance:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblaccount_id
        '
        Me.lblaccount_id.Location = New System.Drawing.Point(96, 48)
        Me.lblaccount_id.Name = "lblaccount_id"
        Me.lblaccount_id.Size = New System.Drawing.Size(92, 16)
        Me.lblaccount_id.TabIndex = 0
        Me.lblaccount_id.Text = "Account ID:"
        Me.lblaccount_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaccount_id
        '
        Me.txtaccount_id.AccessibleDescription = "String"
        Me.txtaccount_id.AccessibleName = "account_id"
        Me.txtaccount_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtaccount_id.Location = New System.Drawing.Point(200, 48)
        Me.txtaccount_id.Name = "txtaccount_id"
        Me.txtaccount_id.Size = New System.Drawing.Size(184, 21)
        Me.txtaccount_id.TabIndex = 1
        '
        'lblaccount_code
        '
        Me.lblaccount_code.Location = New System.Drawing.Point(96, 104)
        Me.lblaccount_code.Name = "lblaccount_code"
        Me.lblaccount_code.Size = New System.Drawing.Size(92, 16)
        Me.lblaccount_code.TabIndex = 2
        Me.lblaccount_code.Text = "Account Code:"
        Me.lblaccount_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaccount_code
        '
        Me.txtaccount_code.AccessibleDescription = "Int32"
        Me.txtaccount_code.AccessibleName = "account_code"
        Me.txtaccount_code.Location = New System.Drawing.Point(200, 104)
        Me.txtaccount_code.Name = "txtaccount_code"
        Me.txtaccount_code.Size = New System.Drawing.Size(72, 21)
        Me.txtaccount_code.TabIndex = 2
        Me.txtaccount_code.Text = ""
        '
        'lbldescription
        '
        Me.lbldescription.Location = New System.Drawing.Point(96, 128)
        Me.lbldescription.Name = "lbldescription"
        Me.lbldescription.Size = New System.Drawing.Size(92, 16)
        Me.lbldescription.TabIndex = 3
        Me.lbldescription.Text = "Description:"
        Me.lbldescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdescription
        '
        Me.txtdescription.AccessibleDescription = "String"
        Me.txtdescription.AccessibleName = "description"
        Me.txtdescription.Location = New System.Drawing.Point(200, 128)
        Me.txtdescription.MaxLength = 35
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(272, 21)
        Me.txtdescription.TabIndex = 3
        Me.txtdescription.Text = ""
        '
        'lblaccount_type
        '
        Me.lblaccount_type.Location = New System.Drawing.Point(96, 72)
        Me.lblaccount_type.Name = "lblaccount_type"
        Me.lblaccount_type.Size = New System.Drawing.Size(92, 16)
        Me.lblaccount_type.TabIndex = 5
        Me.lblaccount_type.Text = "Account Type:"
        Me.lblaccount_type.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(96, 168)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 7
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(200, 168)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 8
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(96, 192)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 9
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(200, 192)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 10
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(96, 216)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 11
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(200, 216)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 12
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(96, 240)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 13
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(200, 240)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 14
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
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(336, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 25)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(262, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'cmdRegister
        '
        Me.cmdRegister.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdRegister.Location = New System.Drawing.Point(408, 8)
        Me.cmdRegister.Name = "cmdRegister"
        Me.cmdRegister.Size = New System.Drawing.Size(104, 25)
        Me.cmdRegister.TabIndex = 13
        Me.cmdRegister.Text = "&View Register"
        '
        'txtCoderange
        '
        Me.txtCoderange.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtCoderange.Location = New System.Drawing.Point(280, 104)
        Me.txtCoderange.Name = "txtCoderange"
        Me.txtCoderange.Size = New System.Drawing.Size(176, 16)
        Me.txtCoderange.TabIndex = 18
        Me.txtCoderange.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'account
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 367)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRegister)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "account"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Chart of Accounts"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
