Option Strict Off
Option Explicit On
Partial Class relationship
#Region "Windows Form Designer generated code "
	Public Sub New()
		MyBase.New()
		'This call is required by the Windows Form Designer.
		InitializeComponent()
	End Sub
	'Form overrides dispose to clean up the component list.
	Protected Overloads Overrides Sub Dispose(ByVal Disposing As Boolean)
		If Disposing Then
			If Not components Is Nothing Then
				components.Dispose()
			End If
		End If
		MyBase.Dispose(Disposing)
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
	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.
	'Do not modify it using the code editor.
	Friend WithEvents txtrelationship_id As System.Windows.Forms.Label
	Friend WithEvents lblrelationship_id As System.Windows.Forms.Label
	Friend WithEvents txtdescription As System.Windows.Forms.TextBox
	Friend WithEvents lbldescription As System.Windows.Forms.Label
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
		Me.lblrelationship_id = New System.Windows.Forms.Label
		Me.txtrelationship_id = New System.Windows.Forms.Label
		Me.lbldescription = New System.Windows.Forms.Label
		Me.txtdescription = New System.Windows.Forms.TextBox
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
		Me.TabControl1.Size = New System.Drawing.Size(584, 256)
		Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
		Me.TabControl1.TabIndex = 0
		Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.GroupBox1)
		Me.TabPage1.Location = New System.Drawing.Point(6, 30)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(573, 221)
		Me.TabPage1.TabIndex = 3
		Me.TabPage1.Title = "Relationship Details"
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.lblrelationship_id)
		Me.GroupBox1.Controls.Add(Me.txtrelationship_id)
		Me.GroupBox1.Controls.Add(Me.lbldescription)
		Me.GroupBox1.Controls.Add(Me.txtdescription)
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
		Me.GroupBox1.Size = New System.Drawing.Size(552, 200)
		Me.GroupBox1.TabIndex = 199
		Me.GroupBox1.TabStop = False
		'
		'lblrelationship_id
		'
		Me.lblrelationship_id.Location = New System.Drawing.Point(48, 32)
		Me.lblrelationship_id.Name = "lblrelationship_id"
		Me.lblrelationship_id.Size = New System.Drawing.Size(92, 16)
		Me.lblrelationship_id.TabIndex = 0
		Me.lblrelationship_id.Text = "Relationship Id:"
		Me.lblrelationship_id.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtrelationship_id
		'
		Me.txtrelationship_id.AccessibleDescription = "String"
		Me.txtrelationship_id.AccessibleName = "relationship_id"
		Me.txtrelationship_id.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtrelationship_id.Location = New System.Drawing.Point(152, 32)
		Me.txtrelationship_id.Name = "txtrelationship_id"
		Me.txtrelationship_id.Size = New System.Drawing.Size(184, 21)
		Me.txtrelationship_id.TabIndex = 1
		'
		'lbldescription
		'
		Me.lbldescription.Location = New System.Drawing.Point(48, 56)
		Me.lbldescription.Name = "lbldescription"
		Me.lbldescription.Size = New System.Drawing.Size(92, 16)
		Me.lbldescription.TabIndex = 2
		Me.lbldescription.Text = "Description:"
		Me.lbldescription.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtdescription
		'
		Me.txtdescription.AccessibleDescription = "String"
		Me.txtdescription.AccessibleName = "description"
		Me.txtdescription.Location = New System.Drawing.Point(152, 56)
		Me.txtdescription.MaxLength = 30
		Me.txtdescription.Name = "txtdescription"
		Me.txtdescription.Size = New System.Drawing.Size(272, 21)
		Me.txtdescription.TabIndex = 1
		Me.txtdescription.Text = ""
		'
		'lblcreationdate
		'
		Me.lblcreationdate.Location = New System.Drawing.Point(48, 80)
		Me.lblcreationdate.Name = "lblcreationdate"
		Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
		Me.lblcreationdate.TabIndex = 3
		Me.lblcreationdate.Text = "Creationdate:"
		Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtcreationdate
		'
		Me.txtcreationdate.AccessibleDescription = "DateTime"
		Me.txtcreationdate.AccessibleName = "creationdate"
		Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtcreationdate.Location = New System.Drawing.Point(152, 80)
		Me.txtcreationdate.Name = "txtcreationdate"
		Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
		Me.txtcreationdate.TabIndex = 4
		'
		'lblenteredby
		'
		Me.lblenteredby.Location = New System.Drawing.Point(48, 104)
		Me.lblenteredby.Name = "lblenteredby"
		Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
		Me.lblenteredby.TabIndex = 5
		Me.lblenteredby.Text = "Enteredby:"
		Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtenteredby
		'
		Me.txtenteredby.AccessibleDescription = "String"
		Me.txtenteredby.AccessibleName = "enteredby"
		Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtenteredby.Location = New System.Drawing.Point(152, 104)
		Me.txtenteredby.Name = "txtenteredby"
		Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
		Me.txtenteredby.TabIndex = 6
		'
		'lbllastupdated
		'
		Me.lbllastupdated.Location = New System.Drawing.Point(48, 128)
		Me.lbllastupdated.Name = "lbllastupdated"
		Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
		Me.lbllastupdated.TabIndex = 7
		Me.lbllastupdated.Text = "Lastupdated:"
		Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtlastupdated
		'
		Me.txtlastupdated.AccessibleDescription = "DateTime"
		Me.txtlastupdated.AccessibleName = "lastupdated"
		Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtlastupdated.Location = New System.Drawing.Point(152, 128)
		Me.txtlastupdated.Name = "txtlastupdated"
		Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
		Me.txtlastupdated.TabIndex = 8
		'
		'lbllastuser_id
		'
		Me.lbllastuser_id.Location = New System.Drawing.Point(48, 152)
		Me.lbllastuser_id.Name = "lbllastuser_id"
		Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
		Me.lbllastuser_id.TabIndex = 9
		Me.lbllastuser_id.Text = "Lastuser Id:"
		Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
		'
		'txtlastuser_id
		'
		Me.txtlastuser_id.AccessibleDescription = "String"
		Me.txtlastuser_id.AccessibleName = "lastuser_id"
		Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
		Me.txtlastuser_id.Location = New System.Drawing.Point(152, 152)
		Me.txtlastuser_id.Name = "txtlastuser_id"
		Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
		Me.txtlastuser_id.TabIndex = 10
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
		'relationship
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
		Me.ClientSize = New System.Drawing.Size(600, 285)
		Me.Controls.Add(Me.cmdAll)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdDelete)
		Me.Controls.Add(Me.cmdNew)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.TabControl1)
		Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
		Me.MaximizeBox = False
		Me.Name = "relationship"
		Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
		Me.Text = "Relationship"
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.GroupBox1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub
#End Region
End Class
