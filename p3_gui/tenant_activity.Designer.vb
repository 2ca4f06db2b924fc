Partial Class tenant_activity
  Inherits clsP3DetailForm

  Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
    If disposing AndAlso Not (components Is Nothing) Then
      components.Dispose()
    End If
    MyBase.Dispose(disposing)
  End Sub

  Private components As System.ComponentModel.IContainer

  Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
  Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
  Friend WithEvents cmdSave As System.Windows.Forms.Button
  Friend WithEvents cmdNew As System.Windows.Forms.Button
  Friend WithEvents cmdDelete As System.Windows.Forms.Button
  Friend WithEvents cmdClose As System.Windows.Forms.Button
  Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
  Friend WithEvents cmdAll As System.Windows.Forms.Button
  Friend WithEvents txttenant_activity_id As System.Windows.Forms.Label
  Friend WithEvents lbltenant_activity_id As System.Windows.Forms.Label
  Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
  Friend WithEvents lbltenant_id As System.Windows.Forms.Label
  Friend WithEvents txtactivity_type_id As System.Windows.Forms.TextBox
  Friend WithEvents lblactivity_type_id As System.Windows.Forms.Label
  Friend WithEvents txtcomment As System.Windows.Forms.TextBox
  Friend WithEvents lblcomment As System.Windows.Forms.Label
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
    Me.cmdAll = New System.Windows.Forms.Button
    Me.GroupBox1 = New System.Windows.Forms.GroupBox
    Me.lbltenant_activity_id = New System.Windows.Forms.Label
    Me.txttenant_activity_id = New System.Windows.Forms.Label
    Me.lbltenant_id = New System.Windows.Forms.Label
    Me.txttenant_id = New System.Windows.Forms.TextBox
    Me.lblactivity_type_id = New System.Windows.Forms.Label
    Me.txtactivity_type_id = New System.Windows.Forms.TextBox
    Me.lblcomment = New System.Windows.Forms.Label
    Me.txtcomment = New System.Windows.Forms.TextBox
    Me.lblcreationdate = New System.Windows.Forms.Label
    Me.txtcreationdate = New System.Windows.Forms.Label
    Me.lblenteredby = New System.Windows.Forms.Label
    Me.txtenteredby = New System.Windows.Forms.Label
    Me.lbllastupdated = New System.Windows.Forms.Label
    Me.txtlastupdated = New System.Windows.Forms.Label
    Me.lbllastuser_id = New System.Windows.Forms.Label
    Me.txtlastuser_id = New System.Windows.Forms.Label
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
    Me.TabControl1.Size = New System.Drawing.Size(584, 584)
    Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
    Me.TabControl1.TabIndex = 0
    Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
    '
    'TabPage1
    '
    Me.TabPage1.Controls.Add(Me.GroupBox1)
    Me.TabPage1.Location = New System.Drawing.Point(6, 30)
    Me.TabPage1.Name = "TabPage1"
    Me.TabPage1.Size = New System.Drawing.Size(573, 549)
    Me.TabPage1.TabIndex = 3
    Me.TabPage1.Title = "tenant_activity Details"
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
    'GroupBox1
    '
    Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbltenant_activity_id, Me.txttenant_activity_id, Me.lbltenant_activity_id, Me.txttenant_activity_id, Me.lbltenant_id, Me.txttenant_id, Me.lblactivity_type_id, Me.txtactivity_type_id, Me.lblcomment, Me.txtcomment, Me.lblcreationdate, Me.txtcreationdate, Me.lblcreationdate, Me.txtcreationdate, Me.lblenteredby, Me.txtenteredby, Me.lblenteredby, Me.txtenteredby, Me.lbllastupdated, Me.txtlastupdated, Me.lbllastupdated, Me.txtlastupdated, Me.lbllastuser_id, Me.txtlastuser_id, Me.lbllastuser_id, Me.txtlastuser_id})
    Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
    Me.GroupBox1.Name = "GroupBox1"
    Me.GroupBox1.Size = New System.Drawing.Size(552, 528)
    Me.GroupBox1.TabIndex = 199
    Me.GroupBox1.TabStop = False
    '
    'lbltenant_activity_id
    '
    Me.lbltenant_activity_id.Location = New System.Drawing.Point(48, 32)
    Me.lbltenant_activity_id.Name = "lbltenant_activity_id"
    Me.lbltenant_activity_id.Size = New System.Drawing.Size(92, 16)
    Me.lbltenant_activity_id.TabStop = False
    Me.lbltenant_activity_id.Text = "Tenant Activity Id:"
    Me.lbltenant_activity_id.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txttenant_activity_id
    '
    Me.txttenant_activity_id.Location = New System.Drawing.Point(152, 32)
    Me.txttenant_activity_id.Name = "txttenant_activity_id"
    Me.txttenant_activity_id.ForeColor = System.Drawing.Color.MediumBlue
    Me.txttenant_activity_id.AccessibleDescription = "String"
    Me.txttenant_activity_id.AccessibleName = "tenant_activity_id"
    Me.txttenant_activity_id.Size = New System.Drawing.Size(184, 21)
    Me.txttenant_activity_id.Text = ""
    '
    'lbltenant_id
    '
    Me.lbltenant_id.Location = New System.Drawing.Point(48, 56)
    Me.lbltenant_id.Name = "lbltenant_id"
    Me.lbltenant_id.Size = New System.Drawing.Size(92, 16)
    Me.lbltenant_id.TabStop = False
    Me.lbltenant_id.Text = "Tenant Id:"
    Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txttenant_id
    '
    Me.txttenant_id.AccessibleDescription = "String"
    Me.txttenant_id.AccessibleName = "tenant_id"
    Me.txttenant_id.Location = New System.Drawing.Point(152, 56)
    Me.txttenant_id.Name = "txttenant_id"
    Me.txttenant_id.Size = New System.Drawing.Size(184, 21)
    Me.txttenant_id.TabIndex = 1
    Me.txttenant_id.MaxLength = 15
    Me.txttenant_id.Text = ""
    Me.txttenant_id.BackColor = System.Drawing.SystemColors.InactiveBorder
    Me.txttenant_id.Enabled = False
    Me.txttenant_id.ReadOnly = True
    Me.txttenant_id.TabStop = False
    '
    'lblactivity_type_id
    '
    Me.lblactivity_type_id.Location = New System.Drawing.Point(48, 80)
    Me.lblactivity_type_id.Name = "lblactivity_type_id"
    Me.lblactivity_type_id.Size = New System.Drawing.Size(92, 16)
    Me.lblactivity_type_id.TabStop = False
    Me.lblactivity_type_id.Text = "Activity Type Id:"
    Me.lblactivity_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtactivity_type_id
    '
    Me.txtactivity_type_id.AccessibleDescription = "String"
    Me.txtactivity_type_id.AccessibleName = "activity_type_id"
    Me.txtactivity_type_id.Location = New System.Drawing.Point(152, 80)
    Me.txtactivity_type_id.Name = "txtactivity_type_id"
    Me.txtactivity_type_id.Size = New System.Drawing.Size(184, 21)
    Me.txtactivity_type_id.TabIndex = 2
    Me.txtactivity_type_id.MaxLength = 15
    Me.txtactivity_type_id.Text = ""
    Me.txtactivity_type_id.BackColor = System.Drawing.SystemColors.InactiveBorder
    Me.txtactivity_type_id.Enabled = False
    Me.txtactivity_type_id.ReadOnly = True
    Me.txtactivity_type_id.TabStop = False
    '
    'lblcomment
    '
    Me.lblcomment.Location = New System.Drawing.Point(48, 104)
    Me.lblcomment.Name = "lblcomment"
    Me.lblcomment.Size = New System.Drawing.Size(92, 16)
    Me.lblcomment.TabStop = False
    Me.lblcomment.Text = "Comment:"
    Me.lblcomment.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtcomment
    '
    Me.txtcomment.AccessibleDescription = "String"
    Me.txtcomment.AccessibleName = "comment"
    Me.txtcomment.Location = New System.Drawing.Point(152, 104)
    Me.txtcomment.Name = "txtcomment"
    Me.txtcomment.Size = New System.Drawing.Size(184, 21)
    Me.txtcomment.TabIndex = 3
    Me.txtcomment.MaxLength = 2147483647
    Me.txtcomment.Text = ""
    '
    'lblcreationdate
    '
    Me.lblcreationdate.Location = New System.Drawing.Point(48, 128)
    Me.lblcreationdate.Name = "lblcreationdate"
    Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
    Me.lblcreationdate.TabStop = False
    Me.lblcreationdate.Text = "Creationdate:"
    Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtcreationdate
    '
    Me.txtcreationdate.Location = New System.Drawing.Point(152, 128)
    Me.txtcreationdate.Name = "txtcreationdate"
    Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
    Me.txtcreationdate.AccessibleDescription = "DateTime"
    Me.txtcreationdate.AccessibleName = "creationdate"
    Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
    Me.txtcreationdate.Text = ""
    '
    'lblenteredby
    '
    Me.lblenteredby.Location = New System.Drawing.Point(48, 152)
    Me.lblenteredby.Name = "lblenteredby"
    Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
    Me.lblenteredby.TabStop = False
    Me.lblenteredby.Text = "Enteredby:"
    Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtenteredby
    '
    Me.txtenteredby.Location = New System.Drawing.Point(152, 152)
    Me.txtenteredby.Name = "txtenteredby"
    Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
    Me.txtenteredby.AccessibleDescription = "String"
    Me.txtenteredby.AccessibleName = "enteredby"
    Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
    Me.txtenteredby.Text = ""
    '
    'lbllastupdated
    '
    Me.lbllastupdated.Location = New System.Drawing.Point(48, 176)
    Me.lbllastupdated.Name = "lbllastupdated"
    Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
    Me.lbllastupdated.TabStop = False
    Me.lbllastupdated.Text = "Lastupdated:"
    Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtlastupdated
    '
    Me.txtlastupdated.Location = New System.Drawing.Point(152, 176)
    Me.txtlastupdated.Name = "txtlastupdated"
    Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
    Me.txtlastupdated.AccessibleDescription = "DateTime"
    Me.txtlastupdated.AccessibleName = "lastupdated"
    Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
    Me.txtlastupdated.Text = ""
    '
    'lbllastuser_id
    '
    Me.lbllastuser_id.Location = New System.Drawing.Point(48, 200)
    Me.lbllastuser_id.Name = "lbllastuser_id"
    Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
    Me.lbllastuser_id.TabStop = False
    Me.lbllastuser_id.Text = "Lastuser Id:"
    Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
    '
    'txtlastuser_id
    '
    Me.txtlastuser_id.Location = New System.Drawing.Point(152, 200)
    Me.txtlastuser_id.Name = "txtlastuser_id"
    Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
    Me.txtlastuser_id.AccessibleDescription = "String"
    Me.txtlastuser_id.AccessibleName = "lastuser_id"
    Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
    Me.txtlastuser_id.Text = ""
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
    'tenant_activity
    '
    Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
    Me.ClientSize = New System.Drawing.Size(600, 605)
    Me.Controls.Add(Me.cmdAll)
    Me.Controls.Add(Me.cmdClose)
    Me.Controls.Add(Me.cmdDelete)
    Me.Controls.Add(Me.cmdNew)
    Me.Controls.Add(Me.cmdSave)
    Me.Controls.Add(Me.TabControl1)
    Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
    Me.MaximizeBox = False
    Me.Name = "tenant_activity"
    Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
    Me.Text = "tenant_activity"
    Me.TabControl1.ResumeLayout(False)
    Me.TabPage1.ResumeLayout(False)
    Me.GroupBox1.ResumeLayout(False)
    Me.ResumeLayout(False)

  End Sub

End Class
