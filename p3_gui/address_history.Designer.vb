<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class address_history
    Inherits clsP3DetailForm

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbladdress_id = New System.Windows.Forms.Label
        Me.txtaddress_id = New System.Windows.Forms.TextBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lbladdress_type_id = New System.Windows.Forms.Label
        Me.txtaddress_type_id = New System.Windows.Forms.TextBox
        Me.lbladdress1 = New System.Windows.Forms.Label
        Me.txtaddress1 = New System.Windows.Forms.TextBox
        Me.lbladdress2 = New System.Windows.Forms.Label
        Me.txtaddress2 = New System.Windows.Forms.TextBox
        Me.lblcity = New System.Windows.Forms.Label
        Me.txtcity = New System.Windows.Forms.TextBox
        Me.lblstate = New System.Windows.Forms.Label
        Me.txtstate = New System.Windows.Forms.TextBox
        Me.lblzip = New System.Windows.Forms.Label
        Me.txtzip = New System.Windows.Forms.TextBox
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 392)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 357)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "address_history Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbladdress_id)
        Me.GroupBox1.Controls.Add(Me.txtaddress_id)
        Me.GroupBox1.Controls.Add(Me.lbltenant_id)
        Me.GroupBox1.Controls.Add(Me.txttenant_id)
        Me.GroupBox1.Controls.Add(Me.lbladdress_type_id)
        Me.GroupBox1.Controls.Add(Me.txtaddress_type_id)
        Me.GroupBox1.Controls.Add(Me.lbladdress1)
        Me.GroupBox1.Controls.Add(Me.txtaddress1)
        Me.GroupBox1.Controls.Add(Me.lbladdress2)
        Me.GroupBox1.Controls.Add(Me.txtaddress2)
        Me.GroupBox1.Controls.Add(Me.lblcity)
        Me.GroupBox1.Controls.Add(Me.txtcity)
        Me.GroupBox1.Controls.Add(Me.lblstate)
        Me.GroupBox1.Controls.Add(Me.txtstate)
        Me.GroupBox1.Controls.Add(Me.lblzip)
        Me.GroupBox1.Controls.Add(Me.txtzip)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 336)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lbladdress_id
        '
        Me.lbladdress_id.Location = New System.Drawing.Point(48, 32)
        Me.lbladdress_id.Name = "lbladdress_id"
        Me.lbladdress_id.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress_id.TabIndex = 0
        Me.lbladdress_id.Text = "Address Id:"
        Me.lbladdress_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress_id
        '
        Me.txtaddress_id.AccessibleDescription = "String"
        Me.txtaddress_id.AccessibleName = "address_id"
        Me.txtaddress_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtaddress_id.Enabled = False
        Me.txtaddress_id.Location = New System.Drawing.Point(152, 32)
        Me.txtaddress_id.MaxLength = 15
        Me.txtaddress_id.Name = "txtaddress_id"
        Me.txtaddress_id.ReadOnly = True
        Me.txtaddress_id.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress_id.TabIndex = 0
        Me.txtaddress_id.TabStop = False
        Me.txtaddress_id.Text = ""
        '
        'lbltenant_id
        '
        Me.lbltenant_id.Location = New System.Drawing.Point(48, 56)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltenant_id.TabIndex = 1
        Me.lbltenant_id.Text = "Tenant Id:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttenant_id
        '
        Me.txttenant_id.AccessibleDescription = "String"
        Me.txttenant_id.AccessibleName = "tenant_id"
        Me.txttenant_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txttenant_id.Enabled = False
        Me.txttenant_id.Location = New System.Drawing.Point(152, 56)
        Me.txttenant_id.MaxLength = 15
        Me.txttenant_id.Name = "txttenant_id"
        Me.txttenant_id.ReadOnly = True
        Me.txttenant_id.Size = New System.Drawing.Size(184, 21)
        Me.txttenant_id.TabIndex = 1
        Me.txttenant_id.TabStop = False
        Me.txttenant_id.Text = ""
        '
        'lbladdress_type_id
        '
        Me.lbladdress_type_id.Location = New System.Drawing.Point(48, 80)
        Me.lbladdress_type_id.Name = "lbladdress_type_id"
        Me.lbladdress_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress_type_id.TabIndex = 2
        Me.lbladdress_type_id.Text = "Address Type Id:"
        Me.lbladdress_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress_type_id
        '
        Me.txtaddress_type_id.AccessibleDescription = "String"
        Me.txtaddress_type_id.AccessibleName = "address_type_id"
        Me.txtaddress_type_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtaddress_type_id.Enabled = False
        Me.txtaddress_type_id.Location = New System.Drawing.Point(152, 80)
        Me.txtaddress_type_id.MaxLength = 15
        Me.txtaddress_type_id.Name = "txtaddress_type_id"
        Me.txtaddress_type_id.ReadOnly = True
        Me.txtaddress_type_id.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress_type_id.TabIndex = 2
        Me.txtaddress_type_id.TabStop = False
        Me.txtaddress_type_id.Text = ""
        '
        'lbladdress1
        '
        Me.lbladdress1.Location = New System.Drawing.Point(48, 104)
        Me.lbladdress1.Name = "lbladdress1"
        Me.lbladdress1.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress1.TabIndex = 3
        Me.lbladdress1.Text = "Address1:"
        Me.lbladdress1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress1
        '
        Me.txtaddress1.AccessibleDescription = "String"
        Me.txtaddress1.AccessibleName = "address1"
        Me.txtaddress1.Location = New System.Drawing.Point(152, 104)
        Me.txtaddress1.MaxLength = 40
        Me.txtaddress1.Name = "txtaddress1"
        Me.txtaddress1.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress1.TabIndex = 3
        Me.txtaddress1.Text = ""
        '
        'lbladdress2
        '
        Me.lbladdress2.Location = New System.Drawing.Point(48, 128)
        Me.lbladdress2.Name = "lbladdress2"
        Me.lbladdress2.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress2.TabIndex = 4
        Me.lbladdress2.Text = "Address2:"
        Me.lbladdress2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress2
        '
        Me.txtaddress2.AccessibleDescription = "String"
        Me.txtaddress2.AccessibleName = "address2"
        Me.txtaddress2.Location = New System.Drawing.Point(152, 128)
        Me.txtaddress2.MaxLength = 10
        Me.txtaddress2.Name = "txtaddress2"
        Me.txtaddress2.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress2.TabIndex = 4
        Me.txtaddress2.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Location = New System.Drawing.Point(48, 152)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(92, 16)
        Me.lblcity.TabIndex = 5
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(152, 152)
        Me.txtcity.MaxLength = 10
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(184, 21)
        Me.txtcity.TabIndex = 5
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Location = New System.Drawing.Point(48, 176)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(92, 16)
        Me.lblstate.TabIndex = 6
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(152, 176)
        Me.txtstate.MaxLength = 10
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(184, 21)
        Me.txtstate.TabIndex = 6
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Location = New System.Drawing.Point(48, 200)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(92, 16)
        Me.lblzip.TabIndex = 7
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(152, 200)
        Me.txtzip.MaxLength = 10
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(184, 21)
        Me.txtzip.TabIndex = 7
        Me.txtzip.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(48, 224)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 8
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(152, 224)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 9
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(48, 248)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 10
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(152, 248)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 11
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(48, 272)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 12
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(152, 272)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 13
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(48, 296)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 14
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(152, 296)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 15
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
        'address_history
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 421)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.MaximizeBox = False
        Me.Name = "address_history"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "address_history"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtaddress_id As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress_id As System.Windows.Forms.Label
    Friend WithEvents lbladdress2 As System.Windows.Forms.Label
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents txtaddress_type_id As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress_type_id As System.Windows.Forms.Label
    Friend WithEvents txtaddress1 As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress1 As System.Windows.Forms.Label
    Friend WithEvents txtaddress2 As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
End Class
