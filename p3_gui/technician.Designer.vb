<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class technician
    Inherits p3_gui.clsP3DetailForm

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
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txttechnician_id As System.Windows.Forms.Label
    Friend WithEvents lbltechnician_id As System.Windows.Forms.Label
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents txtspecialty As System.Windows.Forms.TextBox
    Friend WithEvents lblspecialty As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbltechnician_id = New System.Windows.Forms.Label
        Me.txttechnician_id = New System.Windows.Forms.Label
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
        Me.lblemail = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.lblphone = New System.Windows.Forms.Label
        Me.txtphone = New System.Windows.Forms.TextBox
        Me.lblspecialty = New System.Windows.Forms.Label
        Me.txtspecialty = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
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
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.BoldSelectedPage = True
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(584, 352)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 317)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Technician Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbltechnician_id)
        Me.GroupBox1.Controls.Add(Me.txttechnician_id)
        Me.GroupBox1.Controls.Add(Me.lblfirst_name)
        Me.GroupBox1.Controls.Add(Me.txtfirst_name)
        Me.GroupBox1.Controls.Add(Me.lbllast_name)
        Me.GroupBox1.Controls.Add(Me.txtlast_name)
        Me.GroupBox1.Controls.Add(Me.lblemail)
        Me.GroupBox1.Controls.Add(Me.txtemail)
        Me.GroupBox1.Controls.Add(Me.lblphone)
        Me.GroupBox1.Controls.Add(Me.txtphone)
        Me.GroupBox1.Controls.Add(Me.lblspecialty)
        Me.GroupBox1.Controls.Add(Me.txtspecialty)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 296)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lbltechnician_id
        '
        Me.lbltechnician_id.Location = New System.Drawing.Point(48, 32)
        Me.lbltechnician_id.Name = "lbltechnician_id"
        Me.lbltechnician_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltechnician_id.TabIndex = 0
        Me.lbltechnician_id.Text = "Technician Id:"
        Me.lbltechnician_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttechnician_id
        '
        Me.txttechnician_id.AccessibleDescription = "String"
        Me.txttechnician_id.AccessibleName = "technician_id"
        Me.txttechnician_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txttechnician_id.Location = New System.Drawing.Point(152, 32)
        Me.txttechnician_id.Name = "txttechnician_id"
        Me.txttechnician_id.Size = New System.Drawing.Size(184, 21)
        Me.txttechnician_id.TabIndex = 1
        '
        'lblfirst_name
        '
        Me.lblfirst_name.Location = New System.Drawing.Point(48, 56)
        Me.lblfirst_name.Name = "lblfirst_name"
        Me.lblfirst_name.Size = New System.Drawing.Size(92, 16)
        Me.lblfirst_name.TabIndex = 2
        Me.lblfirst_name.Text = "First Name:"
        Me.lblfirst_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfirst_name
        '
        Me.txtfirst_name.AccessibleDescription = "String"
        Me.txtfirst_name.AccessibleName = "first_name"
        Me.txtfirst_name.Location = New System.Drawing.Point(152, 56)
        Me.txtfirst_name.MaxLength = 25
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(184, 21)
        Me.txtfirst_name.TabIndex = 1
        Me.txtfirst_name.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.Location = New System.Drawing.Point(48, 80)
        Me.lbllast_name.Name = "lbllast_name"
        Me.lbllast_name.Size = New System.Drawing.Size(92, 16)
        Me.lbllast_name.TabIndex = 3
        Me.lbllast_name.Text = "Last Name:"
        Me.lbllast_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_name
        '
        Me.txtlast_name.AccessibleDescription = "String"
        Me.txtlast_name.AccessibleName = "last_name"
        Me.txtlast_name.Location = New System.Drawing.Point(152, 80)
        Me.txtlast_name.MaxLength = 25
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(184, 21)
        Me.txtlast_name.TabIndex = 2
        Me.txtlast_name.Text = ""
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(48, 104)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(92, 16)
        Me.lblemail.TabIndex = 4
        Me.lblemail.Text = "Email:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.AccessibleDescription = "String"
        Me.txtemail.AccessibleName = "email"
        Me.txtemail.Location = New System.Drawing.Point(152, 104)
        Me.txtemail.MaxLength = 150
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(184, 21)
        Me.txtemail.TabIndex = 3
        Me.txtemail.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(48, 128)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(92, 16)
        Me.lblphone.TabIndex = 5
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(152, 128)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(184, 21)
        Me.txtphone.TabIndex = 4
        Me.txtphone.Text = ""
        '
        'lblspecialty
        '
        Me.lblspecialty.Location = New System.Drawing.Point(48, 152)
        Me.lblspecialty.Name = "lblspecialty"
        Me.lblspecialty.Size = New System.Drawing.Size(92, 16)
        Me.lblspecialty.TabIndex = 6
        Me.lblspecialty.Text = "Specialty:"
        Me.lblspecialty.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtspecialty
        '
        Me.txtspecialty.AccessibleDescription = "String"
        Me.txtspecialty.AccessibleName = "specialty"
        Me.txtspecialty.Location = New System.Drawing.Point(152, 152)
        Me.txtspecialty.MaxLength = 50
        Me.txtspecialty.Name = "txtspecialty"
        Me.txtspecialty.Size = New System.Drawing.Size(184, 21)
        Me.txtspecialty.TabIndex = 5
        Me.txtspecialty.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(48, 176)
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
        Me.txtcreationdate.Location = New System.Drawing.Point(152, 176)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 8
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(48, 200)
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
        Me.txtenteredby.Location = New System.Drawing.Point(152, 200)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 10
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(48, 224)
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
        Me.txtlastupdated.Location = New System.Drawing.Point(152, 224)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 12
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(48, 248)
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
        Me.txtlastuser_id.Location = New System.Drawing.Point(152, 248)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 14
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
        'technician
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 381)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.MaximizeBox = False
        Me.Name = "technician"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Technician"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
