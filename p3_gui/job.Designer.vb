Partial Class job
    Inherits p3_gui.clsP3DetailForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cboTaskType As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboproperty As System.Windows.Forms.ComboBox
    Friend WithEvents cboAppliance As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboTenant As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboTechnician As System.Windows.Forms.ComboBox
    Friend WithEvents cboPriority As System.Windows.Forms.ComboBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cboVendor As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents grpTaskInfo As System.Windows.Forms.GroupBox
    Friend WithEvents grpInitial As System.Windows.Forms.GroupBox
    Friend WithEvents grpComment As System.Windows.Forms.GroupBox
    Friend WithEvents cmdDetals As System.Windows.Forms.Button
    Friend WithEvents lvwNotes As System.Windows.Forms.ListView
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtDate_Resolved As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    Friend WithEvents txtTotalCost As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAddActivity As System.Windows.Forms.Button
    Friend WithEvents txttarget_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboStatus As System.Windows.Forms.ComboBox
    Friend WithEvents Label9 As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(job))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdAddActivity = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwNotes = New System.Windows.Forms.ListView
        Me.grpTaskInfo = New System.Windows.Forms.GroupBox
        Me.cboTaskType = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboproperty = New System.Windows.Forms.ComboBox
        Me.cboAppliance = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboTenant = New System.Windows.Forms.ComboBox
        Me.grpInitial = New System.Windows.Forms.GroupBox
        Me.txttarget_date = New System.Windows.Forms.DateTimePicker
        Me.txtTotalCost = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboTechnician = New System.Windows.Forms.ComboBox
        Me.cboPriority = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cboVendor = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.grpComment = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtDate_Resolved = New System.Windows.Forms.Label
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.cboStatus = New System.Windows.Forms.ComboBox
        Me.cmdDetals = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpTaskInfo.SuspendLayout()
        Me.grpInitial.SuspendLayout()
        Me.grpComment.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(744, 520)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(733, 485)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Task Detail"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdAddActivity)
        Me.GroupBox2.Controls.Add(Me.GroupBox1)
        Me.GroupBox2.Controls.Add(Me.grpTaskInfo)
        Me.GroupBox2.Controls.Add(Me.grpInitial)
        Me.GroupBox2.Controls.Add(Me.grpComment)
        Me.GroupBox2.Controls.Add(Me.cmdDetals)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(720, 480)
        Me.GroupBox2.TabIndex = 200
        Me.GroupBox2.TabStop = False
        '
        'cmdAddActivity
        '
        Me.cmdAddActivity.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAddActivity.Location = New System.Drawing.Point(632, 360)
        Me.cmdAddActivity.Name = "cmdAddActivity"
        Me.cmdAddActivity.Size = New System.Drawing.Size(80, 48)
        Me.cmdAddActivity.TabIndex = 26
        Me.cmdAddActivity.Text = "Add Activity"
        Me.cmdAddActivity.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvwNotes)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 312)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 160)
        Me.GroupBox1.TabIndex = 25
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Task Activity"
        '
        'lvwNotes
        '
        Me.lvwNotes.FullRowSelect = True
        Me.lvwNotes.GridLines = True
        Me.lvwNotes.Location = New System.Drawing.Point(8, 16)
        Me.lvwNotes.Name = "lvwNotes"
        Me.lvwNotes.Size = New System.Drawing.Size(600, 136)
        Me.lvwNotes.TabIndex = 13
        '
        'grpTaskInfo
        '
        Me.grpTaskInfo.Controls.Add(Me.cboTaskType)
        Me.grpTaskInfo.Controls.Add(Me.Label4)
        Me.grpTaskInfo.Controls.Add(Me.cboproperty)
        Me.grpTaskInfo.Controls.Add(Me.cboAppliance)
        Me.grpTaskInfo.Controls.Add(Me.Label3)
        Me.grpTaskInfo.Controls.Add(Me.Label1)
        Me.grpTaskInfo.Controls.Add(Me.Label2)
        Me.grpTaskInfo.Controls.Add(Me.cboTenant)
        Me.grpTaskInfo.Location = New System.Drawing.Point(16, 16)
        Me.grpTaskInfo.Name = "grpTaskInfo"
        Me.grpTaskInfo.Size = New System.Drawing.Size(336, 120)
        Me.grpTaskInfo.TabIndex = 19
        Me.grpTaskInfo.TabStop = False
        Me.grpTaskInfo.Text = "Task Info"
        '
        'cboTaskType
        '
        Me.cboTaskType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTaskType.Location = New System.Drawing.Point(104, 16)
        Me.cboTaskType.Name = "cboTaskType"
        Me.cboTaskType.Size = New System.Drawing.Size(224, 21)
        Me.cboTaskType.TabIndex = 1
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 88)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(72, 16)
        Me.Label4.TabIndex = 7
        Me.Label4.Text = "Appliance:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboproperty
        '
        Me.cboproperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboproperty.Location = New System.Drawing.Point(104, 64)
        Me.cboproperty.Name = "cboproperty"
        Me.cboproperty.Size = New System.Drawing.Size(224, 21)
        Me.cboproperty.TabIndex = 3
        '
        'cboAppliance
        '
        Me.cboAppliance.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAppliance.Location = New System.Drawing.Point(104, 88)
        Me.cboAppliance.Name = "cboAppliance"
        Me.cboAppliance.Size = New System.Drawing.Size(224, 21)
        Me.cboAppliance.TabIndex = 4
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 64)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(72, 16)
        Me.Label3.TabIndex = 5
        Me.Label3.Text = "Property:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(72, 16)
        Me.Label1.TabIndex = 2
        Me.Label1.Text = "Task Type:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(72, 16)
        Me.Label2.TabIndex = 3
        Me.Label2.Text = "Tenant:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTenant
        '
        Me.cboTenant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenant.Location = New System.Drawing.Point(104, 40)
        Me.cboTenant.Name = "cboTenant"
        Me.cboTenant.Size = New System.Drawing.Size(224, 21)
        Me.cboTenant.TabIndex = 2
        '
        'grpInitial
        '
        Me.grpInitial.Controls.Add(Me.txttarget_date)
        Me.grpInitial.Controls.Add(Me.txtTotalCost)
        Me.grpInitial.Controls.Add(Me.Label8)
        Me.grpInitial.Controls.Add(Me.cboTechnician)
        Me.grpInitial.Controls.Add(Me.cboPriority)
        Me.grpInitial.Controls.Add(Me.Label6)
        Me.grpInitial.Controls.Add(Me.cboVendor)
        Me.grpInitial.Controls.Add(Me.Label5)
        Me.grpInitial.Controls.Add(Me.Label7)
        Me.grpInitial.Location = New System.Drawing.Point(360, 16)
        Me.grpInitial.Name = "grpInitial"
        Me.grpInitial.Size = New System.Drawing.Size(352, 120)
        Me.grpInitial.TabIndex = 18
        Me.grpInitial.TabStop = False
        Me.grpInitial.Text = "Initial Assignment"
        '
        'txttarget_date
        '
        Me.txttarget_date.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txttarget_date.Location = New System.Drawing.Point(96, 88)
        Me.txttarget_date.Name = "txttarget_date"
        Me.txttarget_date.Size = New System.Drawing.Size(104, 21)
        Me.txttarget_date.TabIndex = 8
        '
        'txtTotalCost
        '
        Me.txtTotalCost.ForeColor = System.Drawing.Color.Maroon
        Me.txtTotalCost.Location = New System.Drawing.Point(192, 88)
        Me.txtTotalCost.Name = "txtTotalCost"
        Me.txtTotalCost.Size = New System.Drawing.Size(144, 23)
        Me.txtTotalCost.TabIndex = 19
        Me.txtTotalCost.Text = "--"
        Me.txtTotalCost.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(8, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 18
        Me.Label8.Text = "Target Date:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboTechnician
        '
        Me.cboTechnician.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTechnician.Location = New System.Drawing.Point(96, 40)
        Me.cboTechnician.Name = "cboTechnician"
        Me.cboTechnician.Size = New System.Drawing.Size(224, 21)
        Me.cboTechnician.TabIndex = 6
        '
        'cboPriority
        '
        Me.cboPriority.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPriority.Location = New System.Drawing.Point(96, 16)
        Me.cboPriority.Name = "cboPriority"
        Me.cboPriority.Size = New System.Drawing.Size(128, 21)
        Me.cboPriority.TabIndex = 5
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(24, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Technician:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboVendor
        '
        Me.cboVendor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVendor.Location = New System.Drawing.Point(96, 64)
        Me.cboVendor.Name = "cboVendor"
        Me.cboVendor.Size = New System.Drawing.Size(224, 21)
        Me.cboVendor.TabIndex = 7
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(72, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Priority:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(16, 64)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(72, 16)
        Me.Label7.TabIndex = 13
        Me.Label7.Text = "Vendor:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpComment
        '
        Me.grpComment.Controls.Add(Me.Label9)
        Me.grpComment.Controls.Add(Me.PictureBox1)
        Me.grpComment.Controls.Add(Me.txtdescription)
        Me.grpComment.Controls.Add(Me.txtlastuser_id)
        Me.grpComment.Controls.Add(Me.Label14)
        Me.grpComment.Controls.Add(Me.txtDate_Resolved)
        Me.grpComment.Controls.Add(Me.lblcreationdate)
        Me.grpComment.Controls.Add(Me.txtcreationdate)
        Me.grpComment.Controls.Add(Me.lblenteredby)
        Me.grpComment.Controls.Add(Me.txtenteredby)
        Me.grpComment.Controls.Add(Me.lbllastupdated)
        Me.grpComment.Controls.Add(Me.txtlastupdated)
        Me.grpComment.Controls.Add(Me.lbllastuser_id)
        Me.grpComment.Controls.Add(Me.cboStatus)
        Me.grpComment.Location = New System.Drawing.Point(8, 144)
        Me.grpComment.Name = "grpComment"
        Me.grpComment.Size = New System.Drawing.Size(704, 168)
        Me.grpComment.TabIndex = 21
        Me.grpComment.TabStop = False
        Me.grpComment.Text = "Task Comment"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(224, 136)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(88, 16)
        Me.Label9.TabIndex = 33
        Me.Label9.Text = "Task Status:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(640, 96)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 32
        Me.PictureBox1.TabStop = False
        '
        'txtdescription
        '
        Me.txtdescription.AccessibleDescription = "String"
        Me.txtdescription.AccessibleName = "description"
        Me.txtdescription.AutoSize = False
        Me.txtdescription.Location = New System.Drawing.Point(8, 16)
        Me.txtdescription.MaxLength = 255
        Me.txtdescription.Multiline = True
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtdescription.Size = New System.Drawing.Size(440, 112)
        Me.txtdescription.TabIndex = 11
        Me.txtdescription.Text = ""
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(560, 88)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(128, 16)
        Me.txtlastuser_id.TabIndex = 29
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(464, 24)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(92, 16)
        Me.Label14.TabIndex = 30
        Me.Label14.Text = "Date Resolved:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDate_Resolved
        '
        Me.txtDate_Resolved.AccessibleDescription = "String"
        Me.txtDate_Resolved.AccessibleName = "lastuser_id"
        Me.txtDate_Resolved.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtDate_Resolved.Location = New System.Drawing.Point(560, 24)
        Me.txtDate_Resolved.Name = "txtDate_Resolved"
        Me.txtDate_Resolved.Size = New System.Drawing.Size(128, 16)
        Me.txtDate_Resolved.TabIndex = 31
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(464, 40)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 22
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(560, 40)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(128, 16)
        Me.txtcreationdate.TabIndex = 23
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(456, 56)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 24
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(560, 56)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(128, 16)
        Me.txtenteredby.TabIndex = 25
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(464, 72)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 26
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(560, 72)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(128, 16)
        Me.txtlastupdated.TabIndex = 27
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(464, 88)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 28
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboStatus
        '
        Me.cboStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboStatus.Location = New System.Drawing.Point(320, 136)
        Me.cboStatus.Name = "cboStatus"
        Me.cboStatus.Size = New System.Drawing.Size(128, 21)
        Me.cboStatus.TabIndex = 12
        '
        'cmdDetals
        '
        Me.cmdDetals.Location = New System.Drawing.Point(632, 328)
        Me.cmdDetals.Name = "cmdDetals"
        Me.cmdDetals.Size = New System.Drawing.Size(80, 23)
        Me.cmdDetals.TabIndex = 14
        Me.cmdDetals.Text = "Details"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(688, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(616, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 25)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(472, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 12
        Me.cmdSave.Text = "&Save"
        '
        'cmdPrint
        '
        Me.cmdPrint.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdPrint.Location = New System.Drawing.Point(544, 8)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(64, 25)
        Me.cmdPrint.TabIndex = 16
        Me.cmdPrint.Text = "&Print"
        '
        'job
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(760, 541)
        Me.Controls.Add(Me.cmdPrint)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "job"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Task Detail"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpTaskInfo.ResumeLayout(False)
        Me.grpInitial.ResumeLayout(False)
        Me.grpComment.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
