<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class job_activity
#Region "Windows Form Designer generated code "
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lbljob_activity_id = New System.Windows.Forms.Label
        Me.txtjob_activity_id = New System.Windows.Forms.Label
        Me.lbljob_id = New System.Windows.Forms.Label
        Me.txtjob_id = New System.Windows.Forms.TextBox
        Me.lbltechnician_id = New System.Windows.Forms.Label
        Me.txttechnician_id = New System.Windows.Forms.TextBox
        Me.lblvendor_id = New System.Windows.Forms.Label
        Me.txtvendor_id = New System.Windows.Forms.TextBox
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
        Me.cmdSave = New System.Windows.Forms.Button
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 440)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 405)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Task Activity"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lbljob_activity_id)
        Me.GroupBox1.Controls.Add(Me.txtjob_activity_id)
        Me.GroupBox1.Controls.Add(Me.lbljob_id)
        Me.GroupBox1.Controls.Add(Me.txtjob_id)
        Me.GroupBox1.Controls.Add(Me.lbltechnician_id)
        Me.GroupBox1.Controls.Add(Me.txttechnician_id)
        Me.GroupBox1.Controls.Add(Me.lblvendor_id)
        Me.GroupBox1.Controls.Add(Me.txtvendor_id)
        Me.GroupBox1.Controls.Add(Me.lblcomment)
        Me.GroupBox1.Controls.Add(Me.txtcomment)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 384)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lbljob_activity_id
        '
        Me.lbljob_activity_id.Location = New System.Drawing.Point(48, 32)
        Me.lbljob_activity_id.Name = "lbljob_activity_id"
        Me.lbljob_activity_id.Size = New System.Drawing.Size(92, 16)
        Me.lbljob_activity_id.TabIndex = 0
        Me.lbljob_activity_id.Text = "Job Activity Id:"
        Me.lbljob_activity_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtjob_activity_id
        '
        Me.txtjob_activity_id.AccessibleDescription = "String"
        Me.txtjob_activity_id.AccessibleName = "job_activity_id"
        Me.txtjob_activity_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtjob_activity_id.Location = New System.Drawing.Point(152, 32)
        Me.txtjob_activity_id.Name = "txtjob_activity_id"
        Me.txtjob_activity_id.Size = New System.Drawing.Size(184, 21)
        Me.txtjob_activity_id.TabIndex = 1
        '
        'lbljob_id
        '
        Me.lbljob_id.Location = New System.Drawing.Point(48, 56)
        Me.lbljob_id.Name = "lbljob_id"
        Me.lbljob_id.Size = New System.Drawing.Size(92, 16)
        Me.lbljob_id.TabIndex = 2
        Me.lbljob_id.Text = "Job Id:"
        Me.lbljob_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtjob_id
        '
        Me.txtjob_id.AccessibleDescription = "String"
        Me.txtjob_id.AccessibleName = "job_id"
        Me.txtjob_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtjob_id.Enabled = False
        Me.txtjob_id.Location = New System.Drawing.Point(152, 56)
        Me.txtjob_id.MaxLength = 15
        Me.txtjob_id.Name = "txtjob_id"
        Me.txtjob_id.ReadOnly = True
        Me.txtjob_id.Size = New System.Drawing.Size(184, 21)
        Me.txtjob_id.TabIndex = 1
        Me.txtjob_id.TabStop = False
        Me.txtjob_id.Text = ""
        '
        'lbltechnician_id
        '
        Me.lbltechnician_id.Location = New System.Drawing.Point(48, 80)
        Me.lbltechnician_id.Name = "lbltechnician_id"
        Me.lbltechnician_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltechnician_id.TabIndex = 3
        Me.lbltechnician_id.Text = "Technician Id:"
        Me.lbltechnician_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttechnician_id
        '
        Me.txttechnician_id.AccessibleDescription = "String"
        Me.txttechnician_id.AccessibleName = "technician_id"
        Me.txttechnician_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txttechnician_id.Enabled = False
        Me.txttechnician_id.Location = New System.Drawing.Point(152, 80)
        Me.txttechnician_id.MaxLength = 15
        Me.txttechnician_id.Name = "txttechnician_id"
        Me.txttechnician_id.ReadOnly = True
        Me.txttechnician_id.Size = New System.Drawing.Size(184, 21)
        Me.txttechnician_id.TabIndex = 2
        Me.txttechnician_id.TabStop = False
        Me.txttechnician_id.Text = ""
        '
        'lblvendor_id
        '
        Me.lblvendor_id.Location = New System.Drawing.Point(48, 104)
        Me.lblvendor_id.Name = "lblvendor_id"
        Me.lblvendor_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_id.TabIndex = 4
        Me.lblvendor_id.Text = "Vendor Id:"
        Me.lblvendor_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtvendor_id
        '
        Me.txtvendor_id.AccessibleDescription = "String"
        Me.txtvendor_id.AccessibleName = "vendor_id"
        Me.txtvendor_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtvendor_id.Enabled = False
        Me.txtvendor_id.Location = New System.Drawing.Point(152, 104)
        Me.txtvendor_id.MaxLength = 15
        Me.txtvendor_id.Name = "txtvendor_id"
        Me.txtvendor_id.ReadOnly = True
        Me.txtvendor_id.Size = New System.Drawing.Size(184, 21)
        Me.txtvendor_id.TabIndex = 3
        Me.txtvendor_id.TabStop = False
        Me.txtvendor_id.Text = ""
        '
        'lblcomment
        '
        Me.lblcomment.Location = New System.Drawing.Point(48, 128)
        Me.lblcomment.Name = "lblcomment"
        Me.lblcomment.Size = New System.Drawing.Size(92, 16)
        Me.lblcomment.TabIndex = 5
        Me.lblcomment.Text = "Comment:"
        Me.lblcomment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcomment
        '
        Me.txtcomment.AccessibleDescription = "String"
        Me.txtcomment.AccessibleName = "comment"
        Me.txtcomment.AutoSize = False
        Me.txtcomment.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtcomment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtcomment.Location = New System.Drawing.Point(152, 128)
        Me.txtcomment.MaxLength = 2147483647
        Me.txtcomment.Multiline = True
        Me.txtcomment.Name = "txtcomment"
        Me.txtcomment.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtcomment.Size = New System.Drawing.Size(352, 136)
        Me.txtcomment.TabIndex = 4
        Me.txtcomment.TabStop = False
        Me.txtcomment.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(48, 272)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 6
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(152, 272)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 7
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(48, 296)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 8
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(152, 296)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 9
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(48, 320)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 10
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(152, 320)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 11
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(48, 344)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 12
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(152, 344)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 13
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(448, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "&Save"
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
        'job_activity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 461)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.MaximizeBox = False
        Me.Name = "job_activity"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Task Activity"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtjob_activity_id As System.Windows.Forms.Label
    Friend WithEvents lbljob_activity_id As System.Windows.Forms.Label
    Friend WithEvents txtjob_id As System.Windows.Forms.TextBox
    Friend WithEvents lbljob_id As System.Windows.Forms.Label
    Friend WithEvents txttechnician_id As System.Windows.Forms.TextBox
    Friend WithEvents txtvendor_id As System.Windows.Forms.TextBox
    Friend WithEvents lblvendor_id As System.Windows.Forms.Label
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
    Friend WithEvents lbltechnician_id As System.Windows.Forms.Label
End Class
