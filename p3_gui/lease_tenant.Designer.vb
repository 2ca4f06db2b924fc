Partial Public Class lease_tenant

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
    Friend WithEvents txtlease_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllease_id As System.Windows.Forms.Label
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents txtroommate As System.Windows.Forms.TextBox
    Friend WithEvents lblroommate As System.Windows.Forms.Label
    Friend WithEvents txtoccupant As System.Windows.Forms.TextBox
    Friend WithEvents lbloccupant As System.Windows.Forms.Label
    Friend WithEvents txtoccupant_rel_id As System.Windows.Forms.TextBox
    Friend WithEvents lbloccupant_rel_id As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdate As System.Windows.Forms.TextBox
    Friend WithEvents lbllastupdate As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtrelationship_id As System.Windows.Forms.TextBox
    Friend WithEvents lblrelationship_id As System.Windows.Forms.Label
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbllease_id = New System.Windows.Forms.Label
        Me.txtlease_id = New System.Windows.Forms.TextBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lblroommate = New System.Windows.Forms.Label
        Me.txtroommate = New System.Windows.Forms.TextBox
        Me.lbloccupant = New System.Windows.Forms.Label
        Me.txtoccupant = New System.Windows.Forms.TextBox
        Me.lbloccupant_rel_id = New System.Windows.Forms.Label
        Me.txtoccupant_rel_id = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdate = New System.Windows.Forms.Label
        Me.txtlastupdate = New System.Windows.Forms.TextBox
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.lblrelationship_id = New System.Windows.Forms.Label
        Me.txtrelationship_id = New System.Windows.Forms.TextBox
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
        Me.TabPage1.Title = "lease_tenant Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lbllease_id, Me.txtlease_id, Me.lbltenant_id, Me.txttenant_id, Me.lblroommate, Me.txtroommate, Me.lbloccupant, Me.txtoccupant, Me.lbloccupant_rel_id, Me.txtoccupant_rel_id, Me.lblcreationdate, Me.txtcreationdate, Me.lblcreationdate, Me.txtcreationdate, Me.lblenteredby, Me.txtenteredby, Me.lblenteredby, Me.txtenteredby, Me.lbllastupdate, Me.txtlastupdate, Me.lbllastuser_id, Me.txtlastuser_id, Me.lbllastuser_id, Me.txtlastuser_id, Me.lblrelationship_id, Me.txtrelationship_id})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 528)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lbllease_id
        '
        Me.lbllease_id.Location = New System.Drawing.Point(48, 32)
        Me.lbllease_id.Name = "lbllease_id"
        Me.lbllease_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllease_id.TabStop = False
        Me.lbllease_id.Text = "Lease Id:"
        Me.lbllease_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlease_id
        '
        Me.txtlease_id.AccessibleDescription = "String"
        Me.txtlease_id.AccessibleName = "lease_id"
        Me.txtlease_id.Location = New System.Drawing.Point(152, 32)
        Me.txtlease_id.Name = "txtlease_id"
        Me.txtlease_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlease_id.TabIndex = 0
        Me.txtlease_id.MaxLength = 15
        Me.txtlease_id.Text = ""
        Me.txtlease_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtlease_id.Enabled = False
        Me.txtlease_id.ReadOnly = True
        Me.txtlease_id.TabStop = False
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
        'lblroommate
        '
        Me.lblroommate.Location = New System.Drawing.Point(48, 80)
        Me.lblroommate.Name = "lblroommate"
        Me.lblroommate.Size = New System.Drawing.Size(92, 16)
        Me.lblroommate.TabStop = False
        Me.lblroommate.Text = "Roommate:"
        Me.lblroommate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtroommate
        '
        Me.txtroommate.AccessibleDescription = "Boolean"
        Me.txtroommate.AccessibleName = "roommate"
        Me.txtroommate.Location = New System.Drawing.Point(152, 80)
        Me.txtroommate.Name = "txtroommate"
        Me.txtroommate.Size = New System.Drawing.Size(72, 21)
        Me.txtroommate.TabIndex = 2
        Me.txtroommate.Text = ""
        '
        'lbloccupant
        '
        Me.lbloccupant.Location = New System.Drawing.Point(48, 104)
        Me.lbloccupant.Name = "lbloccupant"
        Me.lbloccupant.Size = New System.Drawing.Size(92, 16)
        Me.lbloccupant.TabStop = False
        Me.lbloccupant.Text = "Occupant:"
        Me.lbloccupant.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtoccupant
        '
        Me.txtoccupant.AccessibleDescription = "Boolean"
        Me.txtoccupant.AccessibleName = "occupant"
        Me.txtoccupant.Location = New System.Drawing.Point(152, 104)
        Me.txtoccupant.Name = "txtoccupant"
        Me.txtoccupant.Size = New System.Drawing.Size(72, 21)
        Me.txtoccupant.TabIndex = 3
        Me.txtoccupant.Text = ""
        '
        'lbloccupant_rel_id
        '
        Me.lbloccupant_rel_id.Location = New System.Drawing.Point(48, 128)
        Me.lbloccupant_rel_id.Name = "lbloccupant_rel_id"
        Me.lbloccupant_rel_id.Size = New System.Drawing.Size(92, 16)
        Me.lbloccupant_rel_id.TabStop = False
        Me.lbloccupant_rel_id.Text = "Occupant Rel Id:"
        Me.lbloccupant_rel_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtoccupant_rel_id
        '
        Me.txtoccupant_rel_id.AccessibleDescription = "String"
        Me.txtoccupant_rel_id.AccessibleName = "occupant_rel_id"
        Me.txtoccupant_rel_id.Location = New System.Drawing.Point(152, 128)
        Me.txtoccupant_rel_id.Name = "txtoccupant_rel_id"
        Me.txtoccupant_rel_id.Size = New System.Drawing.Size(184, 21)
        Me.txtoccupant_rel_id.TabIndex = 4
        Me.txtoccupant_rel_id.MaxLength = 15
        Me.txtoccupant_rel_id.Text = ""
        Me.txtoccupant_rel_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtoccupant_rel_id.Enabled = False
        Me.txtoccupant_rel_id.ReadOnly = True
        Me.txtoccupant_rel_id.TabStop = False
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(48, 152)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabStop = False
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.Location = New System.Drawing.Point(152, 152)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.Text = ""
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(48, 176)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabStop = False
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.Location = New System.Drawing.Point(152, 176)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.Text = ""
        '
        'lbllastupdate
        '
        Me.lbllastupdate.Location = New System.Drawing.Point(48, 200)
        Me.lbllastupdate.Name = "lbllastupdate"
        Me.lbllastupdate.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdate.TabStop = False
        Me.lbllastupdate.Text = "Lastupdate:"
        Me.lbllastupdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdate
        '
        Me.txtlastupdate.AccessibleDescription = "DateTime"
        Me.txtlastupdate.AccessibleName = "lastupdate"
        Me.txtlastupdate.Location = New System.Drawing.Point(152, 200)
        Me.txtlastupdate.Name = "txtlastupdate"
        Me.txtlastupdate.Size = New System.Drawing.Size(72, 21)
        Me.txtlastupdate.TabIndex = 7
        Me.txtlastupdate.Text = ""
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(48, 224)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabStop = False
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.Location = New System.Drawing.Point(152, 224)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.Text = ""
        '
        'lblrelationship_id
        '
        Me.lblrelationship_id.Location = New System.Drawing.Point(48, 248)
        Me.lblrelationship_id.Name = "lblrelationship_id"
        Me.lblrelationship_id.Size = New System.Drawing.Size(92, 16)
        Me.lblrelationship_id.TabStop = False
        Me.lblrelationship_id.Text = "Relationship Id:"
        Me.lblrelationship_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtrelationship_id
        '
        Me.txtrelationship_id.AccessibleDescription = "String"
        Me.txtrelationship_id.AccessibleName = "relationship_id"
        Me.txtrelationship_id.Location = New System.Drawing.Point(152, 248)
        Me.txtrelationship_id.Name = "txtrelationship_id"
        Me.txtrelationship_id.Size = New System.Drawing.Size(184, 21)
        Me.txtrelationship_id.TabIndex = 9
        Me.txtrelationship_id.MaxLength = 15
        Me.txtrelationship_id.Text = ""
        Me.txtrelationship_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtrelationship_id.Enabled = False
        Me.txtrelationship_id.ReadOnly = True
        Me.txtrelationship_id.TabStop = False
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
        'lease_tenant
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
        Me.Name = "lease_tenant"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "lease_tenant"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
