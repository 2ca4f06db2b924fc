Partial Class frmSystemPref
    Inherits p3_gui.clsP3DetailForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSystemPref))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.tbpCo = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCoID = New System.Windows.Forms.Label
        Me.txtUnitsUsed = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.cmdDeleteSite = New System.Windows.Forms.Button
        Me.cmdNewSite = New System.Windows.Forms.Button
        Me.cmdSiteDetail = New System.Windows.Forms.Button
        Me.lvwSites = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.lbldescription = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
        Me.lbladdress = New System.Windows.Forms.Label
        Me.txtaddress = New System.Windows.Forms.TextBox
        Me.lblcity = New System.Windows.Forms.Label
        Me.txtcity = New System.Windows.Forms.TextBox
        Me.lblstate = New System.Windows.Forms.Label
        Me.txtstate = New System.Windows.Forms.TextBox
        Me.lblzip = New System.Windows.Forms.Label
        Me.txtzip = New System.Windows.Forms.TextBox
        Me.lblphone = New System.Windows.Forms.Label
        Me.txtphone = New System.Windows.Forms.TextBox
        Me.lblfax = New System.Windows.Forms.Label
        Me.txtfax = New System.Windows.Forms.TextBox
        Me.lblcontact = New System.Windows.Forms.Label
        Me.txtcontact = New System.Windows.Forms.TextBox
        Me.lblcontact_phone = New System.Windows.Forms.Label
        Me.txtcontact_phone = New System.Windows.Forms.TextBox
        Me.lblcontact_title = New System.Windows.Forms.Label
        Me.txtcontact_title = New System.Windows.Forms.TextBox
        Me.tbpPref = New Crownwood.Magic.Controls.TabPage
        Me.grppref = New System.Windows.Forms.GroupBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.cboAR = New System.Windows.Forms.ComboBox
        Me.cboPropertyType = New System.Windows.Forms.ComboBox
        Me.cboTenantType = New System.Windows.Forms.ComboBox
        Me.cboWorkOrderDue = New System.Windows.Forms.ComboBox
        Me.cboBillingCycle = New System.Windows.Forms.ComboBox
        Me.cboGracePeriod = New System.Windows.Forms.ComboBox
        Me.cboBillingDay = New System.Windows.Forms.ComboBox
        Me.cboBank = New System.Windows.Forms.ComboBox
        Me.lblbilling_day = New System.Windows.Forms.Label
        Me.lblgrace_period = New System.Windows.Forms.Label
        Me.lblbilling_cycle = New System.Windows.Forms.Label
        Me.lblar_method = New System.Windows.Forms.Label
        Me.lblworkorder_due_days = New System.Windows.Forms.Label
        Me.lbldef_tenant_type_code = New System.Windows.Forms.Label
        Me.lbldef_property_type_code = New System.Windows.Forms.Label
        Me.lbldef_bank_account_id = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboFiscalMonth = New System.Windows.Forms.ComboBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtfederaltaxid = New System.Windows.Forms.TextBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtEMail = New System.Windows.Forms.TextBox
        Me.tbpUser = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdDeleteUser = New System.Windows.Forms.Button
        Me.cmdDetails = New System.Windows.Forms.Button
        Me.cmdAddNew = New System.Windows.Forms.Button
        Me.lvwUser = New System.Windows.Forms.ListView
        Me.tbpAdvanced = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.chkEnableReporting = New System.Windows.Forms.CheckBox
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtOLPWD = New System.Windows.Forms.TextBox
        Me.txtOLID = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.cmdProviderReload = New System.Windows.Forms.Button
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboTSProviders = New System.Windows.Forms.ComboBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtTSPWD = New System.Windows.Forms.TextBox
        Me.txtTSID = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabControl1.SuspendLayout()
        Me.tbpCo.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tbpPref.SuspendLayout()
        Me.grppref.SuspendLayout()
        Me.tbpUser.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbpAdvanced.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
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
        Me.TabControl1.SelectedIndex = 3
        Me.TabControl1.SelectedTab = Me.tbpAdvanced
        Me.TabControl1.Size = New System.Drawing.Size(584, 504)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpCo, Me.tbpPref, Me.tbpUser, Me.tbpAdvanced})
        '
        'tbpCo
        '
        Me.tbpCo.Controls.Add(Me.GroupBox1)
        Me.tbpCo.Location = New System.Drawing.Point(6, 30)
        Me.tbpCo.Name = "tbpCo"
        Me.tbpCo.Selected = False
        Me.tbpCo.Size = New System.Drawing.Size(573, 469)
        Me.tbpCo.TabIndex = 3
        Me.tbpCo.Title = "General"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCoID)
        Me.GroupBox1.Controls.Add(Me.txtUnitsUsed)
        Me.GroupBox1.Controls.Add(Me.GroupBox3)
        Me.GroupBox1.Controls.Add(Me.lbldescription)
        Me.GroupBox1.Controls.Add(Me.txtdescription)
        Me.GroupBox1.Controls.Add(Me.lbladdress)
        Me.GroupBox1.Controls.Add(Me.txtaddress)
        Me.GroupBox1.Controls.Add(Me.lblcity)
        Me.GroupBox1.Controls.Add(Me.txtcity)
        Me.GroupBox1.Controls.Add(Me.lblstate)
        Me.GroupBox1.Controls.Add(Me.txtstate)
        Me.GroupBox1.Controls.Add(Me.lblzip)
        Me.GroupBox1.Controls.Add(Me.txtzip)
        Me.GroupBox1.Controls.Add(Me.lblphone)
        Me.GroupBox1.Controls.Add(Me.txtphone)
        Me.GroupBox1.Controls.Add(Me.lblfax)
        Me.GroupBox1.Controls.Add(Me.txtfax)
        Me.GroupBox1.Controls.Add(Me.lblcontact)
        Me.GroupBox1.Controls.Add(Me.txtcontact)
        Me.GroupBox1.Controls.Add(Me.lblcontact_phone)
        Me.GroupBox1.Controls.Add(Me.txtcontact_phone)
        Me.GroupBox1.Controls.Add(Me.lblcontact_title)
        Me.GroupBox1.Controls.Add(Me.txtcontact_title)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(552, 448)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'txtCoID
        '
        Me.txtCoID.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtCoID.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtCoID.Location = New System.Drawing.Point(152, 16)
        Me.txtCoID.Name = "txtCoID"
        Me.txtCoID.Size = New System.Drawing.Size(208, 16)
        Me.txtCoID.TabIndex = 12
        Me.txtCoID.Text = "--"
        Me.txtCoID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnitsUsed
        '
        Me.txtUnitsUsed.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtUnitsUsed.ForeColor = System.Drawing.Color.Maroon
        Me.txtUnitsUsed.Location = New System.Drawing.Point(280, 224)
        Me.txtUnitsUsed.Name = "txtUnitsUsed"
        Me.txtUnitsUsed.Size = New System.Drawing.Size(232, 16)
        Me.txtUnitsUsed.TabIndex = 11
        Me.txtUnitsUsed.Text = "--"
        Me.txtUnitsUsed.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.cmdDeleteSite)
        Me.GroupBox3.Controls.Add(Me.cmdNewSite)
        Me.GroupBox3.Controls.Add(Me.cmdSiteDetail)
        Me.GroupBox3.Controls.Add(Me.lvwSites)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 256)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(536, 184)
        Me.GroupBox3.TabIndex = 10
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Locations/Sites"
        '
        'cmdDeleteSite
        '
        Me.cmdDeleteSite.Location = New System.Drawing.Point(448, 96)
        Me.cmdDeleteSite.Name = "cmdDeleteSite"
        Me.cmdDeleteSite.TabIndex = 3
        Me.cmdDeleteSite.Text = "De&lete"
        '
        'cmdNewSite
        '
        Me.cmdNewSite.Location = New System.Drawing.Point(448, 64)
        Me.cmdNewSite.Name = "cmdNewSite"
        Me.cmdNewSite.TabIndex = 2
        Me.cmdNewSite.Text = "&Add New"
        '
        'cmdSiteDetail
        '
        Me.cmdSiteDetail.Location = New System.Drawing.Point(448, 32)
        Me.cmdSiteDetail.Name = "cmdSiteDetail"
        Me.cmdSiteDetail.TabIndex = 1
        Me.cmdSiteDetail.Text = "&Details"
        '
        'lvwSites
        '
        Me.lvwSites.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwSites.GridLines = True
        Me.lvwSites.Location = New System.Drawing.Point(8, 24)
        Me.lvwSites.Name = "lvwSites"
        Me.lvwSites.Size = New System.Drawing.Size(432, 152)
        Me.lvwSites.TabIndex = 0
        Me.lvwSites.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Site ID"
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Units Used"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Address"
        Me.ColumnHeader3.Width = 200
        '
        'lbldescription
        '
        Me.lbldescription.Location = New System.Drawing.Point(32, 32)
        Me.lbldescription.Name = "lbldescription"
        Me.lbldescription.Size = New System.Drawing.Size(104, 16)
        Me.lbldescription.TabIndex = 0
        Me.lbldescription.Text = "Company Name:"
        Me.lbldescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdescription
        '
        Me.txtdescription.AccessibleDescription = "String"
        Me.txtdescription.AccessibleName = "description"
        Me.txtdescription.Location = New System.Drawing.Point(152, 32)
        Me.txtdescription.MaxLength = 50
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(304, 21)
        Me.txtdescription.TabIndex = 0
        Me.txtdescription.Text = ""
        '
        'lbladdress
        '
        Me.lbladdress.Location = New System.Drawing.Point(48, 56)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress.TabIndex = 1
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.AccessibleDescription = "String"
        Me.txtaddress.AccessibleName = "address"
        Me.txtaddress.Location = New System.Drawing.Point(152, 56)
        Me.txtaddress.MaxLength = 50
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(304, 21)
        Me.txtaddress.TabIndex = 1
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Location = New System.Drawing.Point(48, 80)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(92, 16)
        Me.lblcity.TabIndex = 2
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(152, 80)
        Me.txtcity.MaxLength = 50
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(304, 21)
        Me.txtcity.TabIndex = 2
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Location = New System.Drawing.Point(48, 104)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(92, 16)
        Me.lblstate.TabIndex = 3
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(152, 104)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(40, 21)
        Me.txtstate.TabIndex = 3
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Location = New System.Drawing.Point(224, 104)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(92, 16)
        Me.lblzip.TabIndex = 4
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(328, 104)
        Me.txtzip.MaxLength = 50
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(128, 21)
        Me.txtzip.TabIndex = 4
        Me.txtzip.Text = ""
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
        Me.txtphone.MaxLength = 50
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(304, 21)
        Me.txtphone.TabIndex = 5
        Me.txtphone.Text = ""
        '
        'lblfax
        '
        Me.lblfax.Location = New System.Drawing.Point(48, 152)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(92, 16)
        Me.lblfax.TabIndex = 6
        Me.lblfax.Text = "Fax:"
        Me.lblfax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax
        '
        Me.txtfax.AccessibleDescription = "String"
        Me.txtfax.AccessibleName = "fax"
        Me.txtfax.Location = New System.Drawing.Point(152, 152)
        Me.txtfax.MaxLength = 50
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(304, 21)
        Me.txtfax.TabIndex = 6
        Me.txtfax.Text = ""
        '
        'lblcontact
        '
        Me.lblcontact.Location = New System.Drawing.Point(48, 176)
        Me.lblcontact.Name = "lblcontact"
        Me.lblcontact.Size = New System.Drawing.Size(92, 16)
        Me.lblcontact.TabIndex = 7
        Me.lblcontact.Text = "Contact:"
        Me.lblcontact.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcontact
        '
        Me.txtcontact.AccessibleDescription = "String"
        Me.txtcontact.AccessibleName = "contact"
        Me.txtcontact.Location = New System.Drawing.Point(152, 176)
        Me.txtcontact.MaxLength = 50
        Me.txtcontact.Name = "txtcontact"
        Me.txtcontact.Size = New System.Drawing.Size(304, 21)
        Me.txtcontact.TabIndex = 7
        Me.txtcontact.Text = ""
        '
        'lblcontact_phone
        '
        Me.lblcontact_phone.Location = New System.Drawing.Point(48, 200)
        Me.lblcontact_phone.Name = "lblcontact_phone"
        Me.lblcontact_phone.Size = New System.Drawing.Size(92, 16)
        Me.lblcontact_phone.TabIndex = 8
        Me.lblcontact_phone.Text = "Contact Phone:"
        Me.lblcontact_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcontact_phone
        '
        Me.txtcontact_phone.AccessibleDescription = "String"
        Me.txtcontact_phone.AccessibleName = "contact_phone"
        Me.txtcontact_phone.Location = New System.Drawing.Point(152, 200)
        Me.txtcontact_phone.MaxLength = 50
        Me.txtcontact_phone.Name = "txtcontact_phone"
        Me.txtcontact_phone.Size = New System.Drawing.Size(120, 21)
        Me.txtcontact_phone.TabIndex = 8
        Me.txtcontact_phone.Text = ""
        '
        'lblcontact_title
        '
        Me.lblcontact_title.Location = New System.Drawing.Point(48, 224)
        Me.lblcontact_title.Name = "lblcontact_title"
        Me.lblcontact_title.Size = New System.Drawing.Size(92, 16)
        Me.lblcontact_title.TabIndex = 9
        Me.lblcontact_title.Text = "Contact Title:"
        Me.lblcontact_title.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcontact_title
        '
        Me.txtcontact_title.AccessibleDescription = "String"
        Me.txtcontact_title.AccessibleName = "contact_title"
        Me.txtcontact_title.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtcontact_title.Location = New System.Drawing.Point(152, 224)
        Me.txtcontact_title.MaxLength = 50
        Me.txtcontact_title.Name = "txtcontact_title"
        Me.txtcontact_title.Size = New System.Drawing.Size(120, 21)
        Me.txtcontact_title.TabIndex = 9
        Me.txtcontact_title.Text = ""
        '
        'tbpPref
        '
        Me.tbpPref.Controls.Add(Me.grppref)
        Me.tbpPref.Location = New System.Drawing.Point(6, 30)
        Me.tbpPref.Name = "tbpPref"
        Me.tbpPref.Selected = False
        Me.tbpPref.Size = New System.Drawing.Size(573, 469)
        Me.tbpPref.TabIndex = 4
        Me.tbpPref.Title = " Preferences"
        '
        'grppref
        '
        Me.grppref.Controls.Add(Me.lblcreationdate)
        Me.grppref.Controls.Add(Me.txtcreationdate)
        Me.grppref.Controls.Add(Me.lblenteredby)
        Me.grppref.Controls.Add(Me.txtenteredby)
        Me.grppref.Controls.Add(Me.lbllastupdated)
        Me.grppref.Controls.Add(Me.txtlastupdated)
        Me.grppref.Controls.Add(Me.lbllastuser_id)
        Me.grppref.Controls.Add(Me.txtlastuser_id)
        Me.grppref.Controls.Add(Me.cboAR)
        Me.grppref.Controls.Add(Me.cboPropertyType)
        Me.grppref.Controls.Add(Me.cboTenantType)
        Me.grppref.Controls.Add(Me.cboWorkOrderDue)
        Me.grppref.Controls.Add(Me.cboBillingCycle)
        Me.grppref.Controls.Add(Me.cboGracePeriod)
        Me.grppref.Controls.Add(Me.cboBillingDay)
        Me.grppref.Controls.Add(Me.cboBank)
        Me.grppref.Controls.Add(Me.lblbilling_day)
        Me.grppref.Controls.Add(Me.lblgrace_period)
        Me.grppref.Controls.Add(Me.lblbilling_cycle)
        Me.grppref.Controls.Add(Me.lblar_method)
        Me.grppref.Controls.Add(Me.lblworkorder_due_days)
        Me.grppref.Controls.Add(Me.lbldef_tenant_type_code)
        Me.grppref.Controls.Add(Me.lbldef_property_type_code)
        Me.grppref.Controls.Add(Me.lbldef_bank_account_id)
        Me.grppref.Controls.Add(Me.Label1)
        Me.grppref.Controls.Add(Me.cboFiscalMonth)
        Me.grppref.Controls.Add(Me.Label4)
        Me.grppref.Controls.Add(Me.txtfederaltaxid)
        Me.grppref.Controls.Add(Me.Label7)
        Me.grppref.Controls.Add(Me.txtEMail)
        Me.grppref.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.grppref.Location = New System.Drawing.Point(8, 8)
        Me.grppref.Name = "grppref"
        Me.grppref.Size = New System.Drawing.Size(552, 448)
        Me.grppref.TabIndex = 16
        Me.grppref.TabStop = False
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(152, 312)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 36
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(256, 312)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 37
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(152, 336)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 38
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(256, 336)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 39
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(152, 360)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 40
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(256, 360)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 41
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(152, 384)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 42
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(256, 384)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 43
        '
        'cboAR
        '
        Me.cboAR.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAR.Items.AddRange(New Object() {"Balance Forward", "Rent First"})
        Me.cboAR.Location = New System.Drawing.Point(256, 96)
        Me.cboAR.Name = "cboAR"
        Me.cboAR.Size = New System.Drawing.Size(152, 21)
        Me.cboAR.TabIndex = 29
        '
        'cboPropertyType
        '
        Me.cboPropertyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPropertyType.Location = New System.Drawing.Point(256, 176)
        Me.cboPropertyType.Name = "cboPropertyType"
        Me.cboPropertyType.Size = New System.Drawing.Size(184, 21)
        Me.cboPropertyType.TabIndex = 28
        '
        'cboTenantType
        '
        Me.cboTenantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenantType.Location = New System.Drawing.Point(256, 152)
        Me.cboTenantType.Name = "cboTenantType"
        Me.cboTenantType.Size = New System.Drawing.Size(184, 21)
        Me.cboTenantType.TabIndex = 27
        '
        'cboWorkOrderDue
        '
        Me.cboWorkOrderDue.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboWorkOrderDue.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboWorkOrderDue.Location = New System.Drawing.Point(256, 128)
        Me.cboWorkOrderDue.Name = "cboWorkOrderDue"
        Me.cboWorkOrderDue.Size = New System.Drawing.Size(80, 21)
        Me.cboWorkOrderDue.TabIndex = 26
        '
        'cboBillingCycle
        '
        Me.cboBillingCycle.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillingCycle.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31", "32", "33", "34", "35", "36", "37", "38", "39", "40", "41", "42", "43", "44", "45", "46", "47", "48", "49", "50", "51", "52", "53", "54", "55", "56", "57", "58", "59", "60"})
        Me.cboBillingCycle.Location = New System.Drawing.Point(256, 72)
        Me.cboBillingCycle.Name = "cboBillingCycle"
        Me.cboBillingCycle.Size = New System.Drawing.Size(80, 21)
        Me.cboBillingCycle.TabIndex = 25
        '
        'cboGracePeriod
        '
        Me.cboGracePeriod.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGracePeriod.Items.AddRange(New Object() {"0", "1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboGracePeriod.Location = New System.Drawing.Point(256, 48)
        Me.cboGracePeriod.Name = "cboGracePeriod"
        Me.cboGracePeriod.Size = New System.Drawing.Size(80, 21)
        Me.cboGracePeriod.TabIndex = 24
        '
        'cboBillingDay
        '
        Me.cboBillingDay.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBillingDay.Items.AddRange(New Object() {"1", "2", "3", "4", "5", "6", "7", "8", "9", "10", "11", "12", "13", "14", "15", "16", "17", "18", "19", "20", "21", "22", "23", "24", "25", "26", "27", "28", "29", "30", "31"})
        Me.cboBillingDay.Location = New System.Drawing.Point(256, 24)
        Me.cboBillingDay.Name = "cboBillingDay"
        Me.cboBillingDay.Size = New System.Drawing.Size(80, 21)
        Me.cboBillingDay.TabIndex = 23
        '
        'cboBank
        '
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.Location = New System.Drawing.Point(256, 200)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(184, 21)
        Me.cboBank.TabIndex = 22
        '
        'lblbilling_day
        '
        Me.lblbilling_day.Location = New System.Drawing.Point(96, 24)
        Me.lblbilling_day.Name = "lblbilling_day"
        Me.lblbilling_day.Size = New System.Drawing.Size(152, 16)
        Me.lblbilling_day.TabIndex = 12
        Me.lblbilling_day.Text = "Billing Day:"
        Me.lblbilling_day.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblgrace_period
        '
        Me.lblgrace_period.Location = New System.Drawing.Point(96, 48)
        Me.lblgrace_period.Name = "lblgrace_period"
        Me.lblgrace_period.Size = New System.Drawing.Size(152, 16)
        Me.lblgrace_period.TabIndex = 13
        Me.lblgrace_period.Text = "Grace Period:"
        Me.lblgrace_period.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblbilling_cycle
        '
        Me.lblbilling_cycle.Location = New System.Drawing.Point(96, 72)
        Me.lblbilling_cycle.Name = "lblbilling_cycle"
        Me.lblbilling_cycle.Size = New System.Drawing.Size(152, 16)
        Me.lblbilling_cycle.TabIndex = 14
        Me.lblbilling_cycle.Text = "Days in Billing Cycle:"
        Me.lblbilling_cycle.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblar_method
        '
        Me.lblar_method.Location = New System.Drawing.Point(72, 96)
        Me.lblar_method.Name = "lblar_method"
        Me.lblar_method.Size = New System.Drawing.Size(176, 16)
        Me.lblar_method.TabIndex = 15
        Me.lblar_method.Text = "Accounts Receivable Method:"
        Me.lblar_method.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblworkorder_due_days
        '
        Me.lblworkorder_due_days.Location = New System.Drawing.Point(72, 128)
        Me.lblworkorder_due_days.Name = "lblworkorder_due_days"
        Me.lblworkorder_due_days.Size = New System.Drawing.Size(176, 16)
        Me.lblworkorder_due_days.TabIndex = 18
        Me.lblworkorder_due_days.Text = "Default Workorder Due Days:"
        Me.lblworkorder_due_days.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbldef_tenant_type_code
        '
        Me.lbldef_tenant_type_code.Location = New System.Drawing.Point(80, 152)
        Me.lbldef_tenant_type_code.Name = "lbldef_tenant_type_code"
        Me.lbldef_tenant_type_code.Size = New System.Drawing.Size(168, 16)
        Me.lbldef_tenant_type_code.TabIndex = 19
        Me.lbldef_tenant_type_code.Text = "Default Tenant Type:"
        Me.lbldef_tenant_type_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbldef_property_type_code
        '
        Me.lbldef_property_type_code.Location = New System.Drawing.Point(72, 176)
        Me.lbldef_property_type_code.Name = "lbldef_property_type_code"
        Me.lbldef_property_type_code.Size = New System.Drawing.Size(176, 16)
        Me.lbldef_property_type_code.TabIndex = 20
        Me.lbldef_property_type_code.Text = "Default  Property Type:"
        Me.lbldef_property_type_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbldef_bank_account_id
        '
        Me.lbldef_bank_account_id.Location = New System.Drawing.Point(72, 200)
        Me.lbldef_bank_account_id.Name = "lbldef_bank_account_id"
        Me.lbldef_bank_account_id.Size = New System.Drawing.Size(176, 16)
        Me.lbldef_bank_account_id.TabIndex = 21
        Me.lbldef_bank_account_id.Text = "Default Bank Account:"
        Me.lbldef_bank_account_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(104, 224)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 23)
        Me.Label1.TabIndex = 31
        Me.Label1.Text = "Fiscal Year Start Month:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboFiscalMonth
        '
        Me.cboFiscalMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboFiscalMonth.Location = New System.Drawing.Point(256, 224)
        Me.cboFiscalMonth.Name = "cboFiscalMonth"
        Me.cboFiscalMonth.Size = New System.Drawing.Size(152, 21)
        Me.cboFiscalMonth.TabIndex = 30
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(96, 248)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(144, 16)
        Me.Label4.TabIndex = 34
        Me.Label4.Text = "Federal Tax ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtfederaltaxid
        '
        Me.txtfederaltaxid.Location = New System.Drawing.Point(256, 248)
        Me.txtfederaltaxid.Name = "txtfederaltaxid"
        Me.txtfederaltaxid.Size = New System.Drawing.Size(160, 21)
        Me.txtfederaltaxid.TabIndex = 33
        Me.txtfederaltaxid.Text = ""
        '
        'Label7
        '
        Me.Label7.Location = New System.Drawing.Point(104, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(144, 16)
        Me.Label7.TabIndex = 37
        Me.Label7.Text = "eMail Address:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEMail
        '
        Me.txtEMail.Location = New System.Drawing.Point(256, 272)
        Me.txtEMail.Name = "txtEMail"
        Me.txtEMail.Size = New System.Drawing.Size(216, 21)
        Me.txtEMail.TabIndex = 36
        Me.txtEMail.Text = ""
        '
        'tbpUser
        '
        Me.tbpUser.Controls.Add(Me.GroupBox2)
        Me.tbpUser.Location = New System.Drawing.Point(6, 30)
        Me.tbpUser.Name = "tbpUser"
        Me.tbpUser.Selected = False
        Me.tbpUser.Size = New System.Drawing.Size(573, 469)
        Me.tbpUser.TabIndex = 5
        Me.tbpUser.Title = "User Security"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdDeleteUser)
        Me.GroupBox2.Controls.Add(Me.cmdDetails)
        Me.GroupBox2.Controls.Add(Me.cmdAddNew)
        Me.GroupBox2.Controls.Add(Me.lvwUser)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(560, 448)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'cmdDeleteUser
        '
        Me.cmdDeleteUser.Location = New System.Drawing.Point(328, 416)
        Me.cmdDeleteUser.Name = "cmdDeleteUser"
        Me.cmdDeleteUser.TabIndex = 3
        Me.cmdDeleteUser.Text = "Remove"
        '
        'cmdDetails
        '
        Me.cmdDetails.Location = New System.Drawing.Point(168, 416)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.TabIndex = 2
        Me.cmdDetails.Text = "Details"
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Location = New System.Drawing.Point(248, 416)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.TabIndex = 1
        Me.cmdAddNew.Text = "Add New"
        '
        'lvwUser
        '
        Me.lvwUser.Location = New System.Drawing.Point(8, 16)
        Me.lvwUser.Name = "lvwUser"
        Me.lvwUser.Size = New System.Drawing.Size(544, 392)
        Me.lvwUser.TabIndex = 0
        '
        'tbpAdvanced
        '
        Me.tbpAdvanced.Controls.Add(Me.GroupBox4)
        Me.tbpAdvanced.Location = New System.Drawing.Point(6, 30)
        Me.tbpAdvanced.Name = "tbpAdvanced"
        Me.tbpAdvanced.Size = New System.Drawing.Size(573, 469)
        Me.tbpAdvanced.TabIndex = 6
        Me.tbpAdvanced.Title = "IXTS Screening"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.GroupBox7)
        Me.GroupBox4.Controls.Add(Me.GroupBox6)
        Me.GroupBox4.Controls.Add(Me.GroupBox5)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(560, 448)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.Label9)
        Me.GroupBox7.Controls.Add(Me.chkEnableReporting)
        Me.GroupBox7.Location = New System.Drawing.Point(24, 176)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(504, 120)
        Me.GroupBox7.TabIndex = 36
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Rental Performance Reporting"
        '
        'Label9
        '
        Me.Label9.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label9.Location = New System.Drawing.Point(48, 64)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(432, 40)
        Me.Label9.TabIndex = 1
        Me.Label9.Text = "Tenant performance data positive and negative is reported monthly. NSFs (Returned " & _
            "Checks), Timely as well as late payments are recorded every month to give a true " & _
            "picture of a tenant's payment history."
        '
        'chkEnableReporting
        '
        Me.chkEnableReporting.Location = New System.Drawing.Point(80, 24)
        Me.chkEnableReporting.Name = "chkEnableReporting"
        Me.chkEnableReporting.Size = New System.Drawing.Size(376, 32)
        Me.chkEnableReporting.TabIndex = 0
        Me.chkEnableReporting.Text = "Enable rental performance Reporting to LandlordPortal.com and Credit Agencies?"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label6)
        Me.GroupBox6.Controls.Add(Me.txtOLPWD)
        Me.GroupBox6.Controls.Add(Me.txtOLID)
        Me.GroupBox6.Location = New System.Drawing.Point(24, 304)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(504, 96)
        Me.GroupBox6.TabIndex = 35
        Me.GroupBox6.TabStop = False
        Me.GroupBox6.Text = "Online Rental Listing Settings"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 56)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(144, 23)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Password:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 24)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(144, 23)
        Me.Label6.TabIndex = 32
        Me.Label6.Text = "User ID:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOLPWD
        '
        Me.txtOLPWD.Location = New System.Drawing.Point(168, 56)
        Me.txtOLPWD.Name = "txtOLPWD"
        Me.txtOLPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtOLPWD.Size = New System.Drawing.Size(112, 21)
        Me.txtOLPWD.TabIndex = 1
        Me.txtOLPWD.Text = ""
        '
        'txtOLID
        '
        Me.txtOLID.Location = New System.Drawing.Point(168, 24)
        Me.txtOLID.Name = "txtOLID"
        Me.txtOLID.Size = New System.Drawing.Size(160, 21)
        Me.txtOLID.TabIndex = 0
        Me.txtOLID.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.PictureBox1)
        Me.GroupBox5.Controls.Add(Me.cmdProviderReload)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.cboTSProviders)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label2)
        Me.GroupBox5.Controls.Add(Me.txtTSPWD)
        Me.GroupBox5.Controls.Add(Me.txtTSID)
        Me.GroupBox5.Location = New System.Drawing.Point(24, 24)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(504, 136)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "IXTS Tenant Screening Settings"
        '
        'cmdProviderReload
        '
        Me.cmdProviderReload.Location = New System.Drawing.Point(400, 24)
        Me.cmdProviderReload.Name = "cmdProviderReload"
        Me.cmdProviderReload.Size = New System.Drawing.Size(24, 23)
        Me.cmdProviderReload.TabIndex = 37
        Me.cmdProviderReload.Text = ".."
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(40, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(120, 23)
        Me.Label8.TabIndex = 36
        Me.Label8.Text = "Screening Provider:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTSProviders
        '
        Me.cboTSProviders.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTSProviders.Location = New System.Drawing.Point(168, 24)
        Me.cboTSProviders.Name = "cboTSProviders"
        Me.cboTSProviders.Size = New System.Drawing.Size(232, 21)
        Me.cboTSProviders.TabIndex = 35
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(32, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 23)
        Me.Label3.TabIndex = 33
        Me.Label3.Text = "Screening Password:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(40, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(120, 23)
        Me.Label2.TabIndex = 32
        Me.Label2.Text = "Screening User ID:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTSPWD
        '
        Me.txtTSPWD.Location = New System.Drawing.Point(168, 96)
        Me.txtTSPWD.Name = "txtTSPWD"
        Me.txtTSPWD.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtTSPWD.Size = New System.Drawing.Size(112, 21)
        Me.txtTSPWD.TabIndex = 1
        Me.txtTSPWD.Text = ""
        '
        'txtTSID
        '
        Me.txtTSID.Location = New System.Drawing.Point(168, 64)
        Me.txtTSID.Name = "txtTSID"
        Me.txtTSID.Size = New System.Drawing.Size(160, 21)
        Me.txtTSID.TabIndex = 0
        Me.txtTSID.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(528, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(456, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(384, 80)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(104, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 38
        Me.PictureBox1.TabStop = False
        '
        'frmSystemPref
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 527)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "frmSystemPref"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "System Preferences"
        Me.TabControl1.ResumeLayout(False)
        Me.tbpCo.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tbpPref.ResumeLayout(False)
        Me.grppref.ResumeLayout(False)
        Me.tbpUser.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tbpAdvanced.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
