Partial Class tenant
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(tenant))
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.tbpTenant = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtdob = New System.Windows.Forms.DateTimePicker
        Me.Label25 = New System.Windows.Forms.Label
        Me.txtgrace_period = New System.Windows.Forms.TextBox
        Me.lblwork_phone = New System.Windows.Forms.Label
        Me.txtwork_phone = New System.Windows.Forms.TextBox
        Me.lbldob = New System.Windows.Forms.Label
        Me.lblssn = New System.Windows.Forms.Label
        Me.txtssn = New System.Windows.Forms.TextBox
        Me.lblTenantID = New System.Windows.Forms.Label
        Me.lblTenantStatus = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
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
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lblmi = New System.Windows.Forms.Label
        Me.txtmi = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
        Me.cmbTenantType = New System.Windows.Forms.ComboBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.lbltenant_type_id = New System.Windows.Forms.Label
        Me.lblTenantType = New System.Windows.Forms.Label
        Me.lblgrace_period = New System.Windows.Forms.Label
        Me.tabInner = New Crownwood.Magic.Controls.TabControl
        Me.tbpLedger = New Crownwood.Magic.Controls.TabPage
        Me.cmdReverse = New System.Windows.Forms.Button
        Me.cmdPostTrans = New System.Windows.Forms.Button
        Me.cmdLedgerDetails = New System.Windows.Forms.Button
        Me.cmdLedgerPrint = New System.Windows.Forms.Button
        Me.lvwTenantLedger = New System.Windows.Forms.ListView
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.tbpRecurringCharges = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.cmdRDetail = New System.Windows.Forms.Button
        Me.Label19 = New System.Windows.Forms.Label
        Me.txtRAmount = New System.Windows.Forms.TextBox
        Me.cboRUntil = New System.Windows.Forms.ComboBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.cboRFrequency = New System.Windows.Forms.ComboBox
        Me.cboRTranType = New System.Windows.Forms.ComboBox
        Me.cmdReccChargeRemove = New System.Windows.Forms.Button
        Me.cmdReccChargeAdd = New System.Windows.Forms.Button
        Me.lvwRecurringCharges = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.tbpServiceCalls = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.cmdServiceCallsDetail = New System.Windows.Forms.Button
        Me.cmdServiceCallsAdd = New System.Windows.Forms.Button
        Me.lvwServiceCalls = New System.Windows.Forms.ListView
        Me.tbpNotes = New Crownwood.Magic.Controls.TabPage
        Me.TabPage5 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.cmdNotesDetails = New System.Windows.Forms.Button
        Me.cmdNotesRemove = New System.Windows.Forms.Button
        Me.cmdNotesAdd = New System.Windows.Forms.Button
        Me.lvwNotes = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.tbpOccupants = New Crownwood.Magic.Controls.TabPage
        Me.TabPage7 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboORelationship = New System.Windows.Forms.ComboBox
        Me.cboNewOccupant = New System.Windows.Forms.ComboBox
        Me.cmdOccupantsDetails = New System.Windows.Forms.Button
        Me.cmdOccupantsRemove = New System.Windows.Forms.Button
        Me.cmdOccupantsAdd = New System.Windows.Forms.Button
        Me.lvwOccupants = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.tbpScreening = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.lnkDeleteReport = New System.Windows.Forms.LinkLabel
        Me.lnkViewReport = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lvwCredit = New System.Windows.Forms.ListView
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtTSPassword = New System.Windows.Forms.TextBox
        Me.cmdReloadReportTypes = New System.Windows.Forms.Button
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdRequestReport = New System.Windows.Forms.Button
        Me.cboReportType = New System.Windows.Forms.ComboBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmdNewLease2 = New System.Windows.Forms.Button
        Me.cmdProperty2 = New System.Windows.Forms.Button
        Me.cmdLeaseDetails2 = New System.Windows.Forms.Button
        Me.txtBalance1 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtOverdue = New System.Windows.Forms.Label
        Me.txtNSF = New System.Windows.Forms.Label
        Me.txtRent = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtPropID = New System.Windows.Forms.Label
        Me.txtMoveIn = New System.Windows.Forms.Label
        Me.txtUnitCode = New System.Windows.Forms.Label
        Me.Label27 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label28 = New System.Windows.Forms.Label
        Me.tbpOther = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.GroupBox10 = New System.Windows.Forms.GroupBox
        Me.lbldl_number = New System.Windows.Forms.Label
        Me.txtdl_number = New System.Windows.Forms.TextBox
        Me.lbldll_state = New System.Windows.Forms.Label
        Me.txtdll_state = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmbAuto2Color = New System.Windows.Forms.ComboBox
        Me.cmbAuto1Color = New System.Windows.Forms.ComboBox
        Me.cmbParkingGarage = New System.Windows.Forms.ComboBox
        Me.lbllicense_plate = New System.Windows.Forms.Label
        Me.txtlicense_plate = New System.Windows.Forms.TextBox
        Me.lblauto1_make = New System.Windows.Forms.Label
        Me.txtauto1_make = New System.Windows.Forms.TextBox
        Me.lblauto1_year = New System.Windows.Forms.Label
        Me.txtauto1_year = New System.Windows.Forms.TextBox
        Me.lblauto1_license = New System.Windows.Forms.Label
        Me.txtauto1_license = New System.Windows.Forms.TextBox
        Me.lblauto2_make = New System.Windows.Forms.Label
        Me.txtauto2_make = New System.Windows.Forms.TextBox
        Me.lblauto2_year = New System.Windows.Forms.Label
        Me.txtauto2_year = New System.Windows.Forms.TextBox
        Me.lblauto2_license = New System.Windows.Forms.Label
        Me.txtauto2_license = New System.Windows.Forms.TextBox
        Me.lblparking_garage_id = New System.Windows.Forms.Label
        Me.GroupBox13 = New System.Windows.Forms.GroupBox
        Me.lblcellphone = New System.Windows.Forms.Label
        Me.txtcellphone = New System.Windows.Forms.TextBox
        Me.lblfax_number = New System.Windows.Forms.Label
        Me.txtfax_number = New System.Windows.Forms.TextBox
        Me.cmbReferralType = New System.Windows.Forms.ComboBox
        Me.lblreferral_type_id = New System.Windows.Forms.Label
        Me.lblpets_owned = New System.Windows.Forms.Label
        Me.txtpets_owned = New System.Windows.Forms.TextBox
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboEmergRel = New System.Windows.Forms.ComboBox
        Me.cboEmerg = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.tbpEmployment = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox14 = New System.Windows.Forms.GroupBox
        Me.lblemail = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.lbloccupation = New System.Windows.Forms.Label
        Me.txtoccupation = New System.Windows.Forms.TextBox
        Me.lblemployer = New System.Windows.Forms.Label
        Me.txtemployer = New System.Windows.Forms.TextBox
        Me.lblannual_income = New System.Windows.Forms.Label
        Me.txtannual_income = New System.Windows.Forms.TextBox
        Me.lblwork_address1 = New System.Windows.Forms.Label
        Me.txtwork_address1 = New System.Windows.Forms.TextBox
        Me.lblwork_city = New System.Windows.Forms.Label
        Me.txtwork_city = New System.Windows.Forms.TextBox
        Me.lblwork_state = New System.Windows.Forms.Label
        Me.txtwork_state = New System.Windows.Forms.TextBox
        Me.lblwork_zip = New System.Windows.Forms.Label
        Me.txtwork_zip = New System.Windows.Forms.TextBox
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.tbpTenant.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tabInner.SuspendLayout()
        Me.tbpLedger.SuspendLayout()
        Me.tbpRecurringCharges.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tbpServiceCalls.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tbpNotes.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.tbpOccupants.SuspendLayout()
        Me.TabPage7.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tbpScreening.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tbpOther.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.GroupBox10.SuspendLayout()
        Me.GroupBox13.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.tbpEmployment.SuspendLayout()
        Me.GroupBox14.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'TabControl1
        '
        Me.TabControl1.BoldSelectedPage = True
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.tbpTenant
        Me.TabControl1.Size = New System.Drawing.Size(624, 504)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpTenant, Me.tbpOther, Me.tbpEmployment})
        '
        'tbpTenant
        '
        Me.tbpTenant.Controls.Add(Me.GroupBox2)
        Me.tbpTenant.Controls.Add(Me.tabInner)
        Me.tbpTenant.Controls.Add(Me.GroupBox7)
        Me.tbpTenant.Location = New System.Drawing.Point(6, 30)
        Me.tbpTenant.Name = "tbpTenant"
        Me.tbpTenant.Size = New System.Drawing.Size(613, 469)
        Me.tbpTenant.TabIndex = 3
        Me.tbpTenant.Title = "Tenant"
        '
        'GroupBox2
        '
        Me.GroupBox2.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox2.Controls.Add(Me.txtdob)
        Me.GroupBox2.Controls.Add(Me.Label25)
        Me.GroupBox2.Controls.Add(Me.txtgrace_period)
        Me.GroupBox2.Controls.Add(Me.lblwork_phone)
        Me.GroupBox2.Controls.Add(Me.txtwork_phone)
        Me.GroupBox2.Controls.Add(Me.lbldob)
        Me.GroupBox2.Controls.Add(Me.lblssn)
        Me.GroupBox2.Controls.Add(Me.txtssn)
        Me.GroupBox2.Controls.Add(Me.lblTenantID)
        Me.GroupBox2.Controls.Add(Me.lblTenantStatus)
        Me.GroupBox2.Controls.Add(Me.Label14)
        Me.GroupBox2.Controls.Add(Me.lbladdress)
        Me.GroupBox2.Controls.Add(Me.txtaddress)
        Me.GroupBox2.Controls.Add(Me.lblcity)
        Me.GroupBox2.Controls.Add(Me.txtcity)
        Me.GroupBox2.Controls.Add(Me.lblstate)
        Me.GroupBox2.Controls.Add(Me.txtstate)
        Me.GroupBox2.Controls.Add(Me.lblzip)
        Me.GroupBox2.Controls.Add(Me.txtzip)
        Me.GroupBox2.Controls.Add(Me.lblphone)
        Me.GroupBox2.Controls.Add(Me.txtphone)
        Me.GroupBox2.Controls.Add(Me.lblfirst_name)
        Me.GroupBox2.Controls.Add(Me.txtfirst_name)
        Me.GroupBox2.Controls.Add(Me.lblmi)
        Me.GroupBox2.Controls.Add(Me.txtmi)
        Me.GroupBox2.Controls.Add(Me.lbllast_name)
        Me.GroupBox2.Controls.Add(Me.txtlast_name)
        Me.GroupBox2.Controls.Add(Me.cmbTenantType)
        Me.GroupBox2.Controls.Add(Me.lbltenant_id)
        Me.GroupBox2.Controls.Add(Me.lbltenant_type_id)
        Me.GroupBox2.Controls.Add(Me.lblTenantType)
        Me.GroupBox2.Controls.Add(Me.lblgrace_period)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(592, 168)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        '
        'txtdob
        '
        Me.txtdob.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtdob.Location = New System.Drawing.Point(424, 112)
        Me.txtdob.Name = "txtdob"
        Me.txtdob.Size = New System.Drawing.Size(128, 21)
        Me.txtdob.TabIndex = 10
        '
        'Label25
        '
        Me.Label25.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label25.Location = New System.Drawing.Point(144, 136)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(32, 17)
        Me.Label25.TabIndex = 109
        Me.Label25.Text = "days"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtgrace_period
        '
        Me.txtgrace_period.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtgrace_period.Location = New System.Drawing.Point(104, 136)
        Me.txtgrace_period.MaxLength = 2
        Me.txtgrace_period.Name = "txtgrace_period"
        Me.txtgrace_period.Size = New System.Drawing.Size(32, 21)
        Me.txtgrace_period.TabIndex = 11
        Me.txtgrace_period.Text = ""
        '
        'lblwork_phone
        '
        Me.lblwork_phone.AutoSize = True
        Me.lblwork_phone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwork_phone.Location = New System.Drawing.Point(336, 136)
        Me.lblwork_phone.Name = "lblwork_phone"
        Me.lblwork_phone.Size = New System.Drawing.Size(78, 17)
        Me.lblwork_phone.TabIndex = 104
        Me.lblwork_phone.Text = "Work Phone:"
        Me.lblwork_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtwork_phone
        '
        Me.txtwork_phone.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtwork_phone.Location = New System.Drawing.Point(424, 136)
        Me.txtwork_phone.MaxLength = 30
        Me.txtwork_phone.Name = "txtwork_phone"
        Me.txtwork_phone.Size = New System.Drawing.Size(128, 21)
        Me.txtwork_phone.TabIndex = 12
        Me.txtwork_phone.Text = ""
        '
        'lbldob
        '
        Me.lbldob.AutoSize = True
        Me.lbldob.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbldob.Location = New System.Drawing.Point(376, 112)
        Me.lbldob.Name = "lbldob"
        Me.lbldob.Size = New System.Drawing.Size(35, 17)
        Me.lbldob.TabIndex = 102
        Me.lbldob.Text = "DOB:"
        Me.lbldob.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblssn
        '
        Me.lblssn.AutoSize = True
        Me.lblssn.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblssn.Location = New System.Drawing.Point(64, 112)
        Me.lblssn.Name = "lblssn"
        Me.lblssn.Size = New System.Drawing.Size(33, 17)
        Me.lblssn.TabIndex = 98
        Me.lblssn.Text = "SSN:"
        Me.lblssn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtssn
        '
        Me.txtssn.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtssn.Location = New System.Drawing.Point(104, 112)
        Me.txtssn.MaxLength = 11
        Me.txtssn.Name = "txtssn"
        Me.txtssn.Size = New System.Drawing.Size(128, 21)
        Me.txtssn.TabIndex = 9
        Me.txtssn.Text = ""
        '
        'lblTenantID
        '
        Me.lblTenantID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTenantID.Location = New System.Drawing.Point(104, 16)
        Me.lblTenantID.Name = "lblTenantID"
        Me.lblTenantID.Size = New System.Drawing.Size(80, 17)
        Me.lblTenantID.TabIndex = 30
        Me.lblTenantID.Text = "--"
        Me.lblTenantID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenantStatus
        '
        Me.lblTenantStatus.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblTenantStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTenantStatus.Location = New System.Drawing.Point(248, 16)
        Me.lblTenantStatus.Name = "lblTenantStatus"
        Me.lblTenantStatus.Size = New System.Drawing.Size(72, 17)
        Me.lblTenantStatus.TabIndex = 5
        Me.lblTenantStatus.Text = "--"
        Me.lblTenantStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label14.Location = New System.Drawing.Point(192, 16)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(48, 13)
        Me.Label14.TabIndex = 4
        Me.Label14.Text = "Status:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbladdress
        '
        Me.lbladdress.AutoSize = True
        Me.lbladdress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbladdress.Location = New System.Drawing.Point(40, 64)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(55, 17)
        Me.lbladdress.TabIndex = 14
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtaddress.Location = New System.Drawing.Point(104, 64)
        Me.txtaddress.MaxLength = 50
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(224, 21)
        Me.txtaddress.TabIndex = 4
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.AutoSize = True
        Me.lblcity.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcity.Location = New System.Drawing.Point(384, 64)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(32, 17)
        Me.lblcity.TabIndex = 16
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtcity.Location = New System.Drawing.Point(424, 64)
        Me.txtcity.MaxLength = 35
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(128, 21)
        Me.txtcity.TabIndex = 5
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.AutoSize = True
        Me.lblstate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblstate.Location = New System.Drawing.Point(56, 88)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(40, 17)
        Me.lblstate.TabIndex = 18
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtstate.Location = New System.Drawing.Point(104, 88)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(32, 21)
        Me.txtstate.TabIndex = 6
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.AutoSize = True
        Me.lblzip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblzip.Location = New System.Drawing.Point(216, 88)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(27, 17)
        Me.lblzip.TabIndex = 20
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtzip.Location = New System.Drawing.Point(256, 88)
        Me.txtzip.MaxLength = 11
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(72, 21)
        Me.txtzip.TabIndex = 7
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.AutoSize = True
        Me.lblphone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblphone.Location = New System.Drawing.Point(368, 88)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(44, 17)
        Me.lblphone.TabIndex = 22
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtphone.Location = New System.Drawing.Point(424, 88)
        Me.txtphone.MaxLength = 30
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(128, 21)
        Me.txtphone.TabIndex = 8
        Me.txtphone.Text = ""
        '
        'lblfirst_name
        '
        Me.lblfirst_name.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfirst_name.Location = New System.Drawing.Point(16, 40)
        Me.lblfirst_name.Name = "lblfirst_name"
        Me.lblfirst_name.Size = New System.Drawing.Size(80, 17)
        Me.lblfirst_name.TabIndex = 6
        Me.lblfirst_name.Text = "First Name:"
        Me.lblfirst_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfirst_name
        '
        Me.txtfirst_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtfirst_name.Location = New System.Drawing.Point(104, 40)
        Me.txtfirst_name.MaxLength = 50
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(160, 21)
        Me.txtfirst_name.TabIndex = 1
        Me.txtfirst_name.Text = ""
        '
        'lblmi
        '
        Me.lblmi.AutoSize = True
        Me.lblmi.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblmi.Location = New System.Drawing.Point(272, 40)
        Me.lblmi.Name = "lblmi"
        Me.lblmi.Size = New System.Drawing.Size(24, 17)
        Me.lblmi.TabIndex = 8
        Me.lblmi.Text = "MI:"
        Me.lblmi.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtmi
        '
        Me.txtmi.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtmi.Location = New System.Drawing.Point(304, 40)
        Me.txtmi.MaxLength = 1
        Me.txtmi.Name = "txtmi"
        Me.txtmi.Size = New System.Drawing.Size(24, 21)
        Me.txtmi.TabIndex = 2
        Me.txtmi.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbllast_name.Location = New System.Drawing.Point(336, 40)
        Me.lbllast_name.Name = "lbllast_name"
        Me.lbllast_name.Size = New System.Drawing.Size(80, 17)
        Me.lbllast_name.TabIndex = 10
        Me.lbllast_name.Text = "Last Name:"
        Me.lbllast_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_name
        '
        Me.txtlast_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtlast_name.Location = New System.Drawing.Point(424, 39)
        Me.txtlast_name.MaxLength = 25
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(128, 21)
        Me.txtlast_name.TabIndex = 3
        Me.txtlast_name.Text = ""
        '
        'cmbTenantType
        '
        Me.cmbTenantType.AccessibleDescription = "Tenant Type"
        Me.cmbTenantType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbTenantType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmbTenantType.Location = New System.Drawing.Point(424, 16)
        Me.cmbTenantType.Name = "cmbTenantType"
        Me.cmbTenantType.Size = New System.Drawing.Size(128, 21)
        Me.cmbTenantType.TabIndex = 0
        Me.cmbTenantType.Tag = "isSelected"
        '
        'lbltenant_id
        '
        Me.lbltenant_id.AutoSize = True
        Me.lbltenant_id.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltenant_id.Location = New System.Drawing.Point(32, 16)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(66, 17)
        Me.lbltenant_id.TabIndex = 2
        Me.lbltenant_id.Text = "Tenant ID:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbltenant_type_id
        '
        Me.lbltenant_type_id.AutoSize = True
        Me.lbltenant_type_id.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbltenant_type_id.Location = New System.Drawing.Point(328, 16)
        Me.lbltenant_type_id.Name = "lbltenant_type_id"
        Me.lbltenant_type_id.Size = New System.Drawing.Size(87, 17)
        Me.lbltenant_type_id.TabIndex = 12
        Me.lbltenant_type_id.Text = "Tenant Type:"
        Me.lbltenant_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblTenantType
        '
        Me.lblTenantType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.lblTenantType.Location = New System.Drawing.Point(424, 16)
        Me.lblTenantType.Name = "lblTenantType"
        Me.lblTenantType.Size = New System.Drawing.Size(136, 17)
        Me.lblTenantType.TabIndex = 106
        Me.lblTenantType.Text = "--"
        Me.lblTenantType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblgrace_period
        '
        Me.lblgrace_period.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblgrace_period.Location = New System.Drawing.Point(8, 136)
        Me.lblgrace_period.Name = "lblgrace_period"
        Me.lblgrace_period.Size = New System.Drawing.Size(88, 17)
        Me.lblgrace_period.TabIndex = 107
        Me.lblgrace_period.Text = "Grace Period:"
        Me.lblgrace_period.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tabInner
        '
        Me.tabInner.Appearance = Crownwood.Magic.Controls.TabControl.VisualAppearance.MultiDocument
        Me.tabInner.ButtonActiveColor = System.Drawing.Color.Tan
        Me.tabInner.ButtonInactiveColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabInner.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.tabInner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tabInner.IDEPixelArea = True
        Me.tabInner.IDEPixelBorder = False
        Me.tabInner.InsetBorderPagesOnly = True
        Me.tabInner.InsetPlain = False
        Me.tabInner.Location = New System.Drawing.Point(8, 176)
        Me.tabInner.Name = "tabInner"
        Me.tabInner.SelectedIndex = 0
        Me.tabInner.SelectedTab = Me.tbpLedger
        Me.tabInner.ShowArrows = False
        Me.tabInner.ShowClose = False
        Me.tabInner.Size = New System.Drawing.Size(600, 192)
        Me.tabInner.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.tabInner.TabIndex = 30
        Me.tabInner.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpLedger, Me.tbpRecurringCharges, Me.tbpServiceCalls, Me.tbpNotes, Me.tbpOccupants, Me.tbpScreening})
        Me.tabInner.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbpLedger
        '
        Me.tbpLedger.Controls.Add(Me.cmdReverse)
        Me.tbpLedger.Controls.Add(Me.cmdPostTrans)
        Me.tbpLedger.Controls.Add(Me.cmdLedgerDetails)
        Me.tbpLedger.Controls.Add(Me.cmdLedgerPrint)
        Me.tbpLedger.Controls.Add(Me.lvwTenantLedger)
        Me.tbpLedger.Location = New System.Drawing.Point(0, 30)
        Me.tbpLedger.Name = "tbpLedger"
        Me.tbpLedger.Size = New System.Drawing.Size(601, 163)
        Me.tbpLedger.TabIndex = 51
        Me.tbpLedger.Title = "Ledger"
        '
        'cmdReverse
        '
        Me.cmdReverse.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdReverse.Location = New System.Drawing.Point(304, 136)
        Me.cmdReverse.Name = "cmdReverse"
        Me.cmdReverse.Size = New System.Drawing.Size(80, 23)
        Me.cmdReverse.TabIndex = 70
        Me.cmdReverse.Text = "Reverse"
        '
        'cmdPostTrans
        '
        Me.cmdPostTrans.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdPostTrans.Location = New System.Drawing.Point(392, 136)
        Me.cmdPostTrans.Name = "cmdPostTrans"
        Me.cmdPostTrans.Size = New System.Drawing.Size(80, 23)
        Me.cmdPostTrans.TabIndex = 69
        Me.cmdPostTrans.Text = "Post Trx"
        '
        'cmdLedgerDetails
        '
        Me.cmdLedgerDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdLedgerDetails.Location = New System.Drawing.Point(216, 136)
        Me.cmdLedgerDetails.Name = "cmdLedgerDetails"
        Me.cmdLedgerDetails.Size = New System.Drawing.Size(80, 23)
        Me.cmdLedgerDetails.TabIndex = 63
        Me.cmdLedgerDetails.Text = "Detail"
        '
        'cmdLedgerPrint
        '
        Me.cmdLedgerPrint.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdLedgerPrint.ImageAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.cmdLedgerPrint.Location = New System.Drawing.Point(480, 136)
        Me.cmdLedgerPrint.Name = "cmdLedgerPrint"
        Me.cmdLedgerPrint.Size = New System.Drawing.Size(112, 24)
        Me.cmdLedgerPrint.TabIndex = 64
        Me.cmdLedgerPrint.Text = "Statement"
        Me.cmdLedgerPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lvwTenantLedger
        '
        Me.lvwTenantLedger.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lvwTenantLedger.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwTenantLedger.FullRowSelect = True
        Me.lvwTenantLedger.GridLines = True
        Me.lvwTenantLedger.HideSelection = False
        Me.lvwTenantLedger.Location = New System.Drawing.Point(8, 8)
        Me.lvwTenantLedger.MultiSelect = False
        Me.lvwTenantLedger.Name = "lvwTenantLedger"
        Me.lvwTenantLedger.Size = New System.Drawing.Size(584, 120)
        Me.lvwTenantLedger.TabIndex = 62
        Me.lvwTenantLedger.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "ID"
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Date"
        Me.ColumnHeader13.Width = 80
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Code"
        Me.ColumnHeader14.Width = 50
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Transaction"
        Me.ColumnHeader15.Width = 120
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Debit"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader16.Width = 80
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Credit"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 80
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Line Bal."
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 80
        '
        'tbpRecurringCharges
        '
        Me.tbpRecurringCharges.Controls.Add(Me.GroupBox9)
        Me.tbpRecurringCharges.Location = New System.Drawing.Point(0, 30)
        Me.tbpRecurringCharges.Name = "tbpRecurringCharges"
        Me.tbpRecurringCharges.Selected = False
        Me.tbpRecurringCharges.Size = New System.Drawing.Size(601, 163)
        Me.tbpRecurringCharges.TabIndex = 52
        Me.tbpRecurringCharges.Title = "Recurring Transactions"
        Me.tbpRecurringCharges.Visible = False
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.cmdRDetail)
        Me.GroupBox9.Controls.Add(Me.Label19)
        Me.GroupBox9.Controls.Add(Me.txtRAmount)
        Me.GroupBox9.Controls.Add(Me.cboRUntil)
        Me.GroupBox9.Controls.Add(Me.Label15)
        Me.GroupBox9.Controls.Add(Me.Label9)
        Me.GroupBox9.Controls.Add(Me.Label8)
        Me.GroupBox9.Controls.Add(Me.cboRFrequency)
        Me.GroupBox9.Controls.Add(Me.cboRTranType)
        Me.GroupBox9.Controls.Add(Me.cmdReccChargeRemove)
        Me.GroupBox9.Controls.Add(Me.cmdReccChargeAdd)
        Me.GroupBox9.Controls.Add(Me.lvwRecurringCharges)
        Me.GroupBox9.Location = New System.Drawing.Point(11, -2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(575, 170)
        Me.GroupBox9.TabIndex = 58
        Me.GroupBox9.TabStop = False
        '
        'cmdRDetail
        '
        Me.cmdRDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdRDetail.Location = New System.Drawing.Point(504, 24)
        Me.cmdRDetail.Name = "cmdRDetail"
        Me.cmdRDetail.Size = New System.Drawing.Size(64, 23)
        Me.cmdRDetail.TabIndex = 71
        Me.cmdRDetail.Text = "Detail"
        '
        'Label19
        '
        Me.Label19.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label19.Location = New System.Drawing.Point(360, 96)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "Amount:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRAmount
        '
        Me.txtRAmount.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtRAmount.Location = New System.Drawing.Point(432, 96)
        Me.txtRAmount.Name = "txtRAmount"
        Me.txtRAmount.Size = New System.Drawing.Size(64, 21)
        Me.txtRAmount.TabIndex = 69
        Me.txtRAmount.Text = "0"
        '
        'cboRUntil
        '
        Me.cboRUntil.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRUntil.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboRUntil.Items.AddRange(New Object() {"< none >", "Three Months", "Six Months", "One year", "Two Years", "Forever"})
        Me.cboRUntil.Location = New System.Drawing.Point(120, 144)
        Me.cboRUntil.Name = "cboRUntil"
        Me.cboRUntil.Size = New System.Drawing.Size(176, 21)
        Me.cboRUntil.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label15.Location = New System.Drawing.Point(24, 144)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Recur for:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label9.Location = New System.Drawing.Point(24, 120)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(80, 16)
        Me.Label9.TabIndex = 66
        Me.Label9.Text = "Frequency:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label8.Location = New System.Drawing.Point(24, 96)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 65
        Me.Label8.Text = "Trans Type:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRFrequency
        '
        Me.cboRFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFrequency.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboRFrequency.Items.AddRange(New Object() {"< none >", "Every Month", "Every Quarter", "Twice Per Year"})
        Me.cboRFrequency.Location = New System.Drawing.Point(120, 120)
        Me.cboRFrequency.Name = "cboRFrequency"
        Me.cboRFrequency.Size = New System.Drawing.Size(176, 21)
        Me.cboRFrequency.TabIndex = 63
        '
        'cboRTranType
        '
        Me.cboRTranType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRTranType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboRTranType.Location = New System.Drawing.Point(120, 96)
        Me.cboRTranType.Name = "cboRTranType"
        Me.cboRTranType.Size = New System.Drawing.Size(176, 21)
        Me.cboRTranType.TabIndex = 62
        '
        'cmdReccChargeRemove
        '
        Me.cmdReccChargeRemove.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdReccChargeRemove.Location = New System.Drawing.Point(504, 56)
        Me.cmdReccChargeRemove.Name = "cmdReccChargeRemove"
        Me.cmdReccChargeRemove.Size = New System.Drawing.Size(64, 23)
        Me.cmdReccChargeRemove.TabIndex = 61
        Me.cmdReccChargeRemove.Text = "Remove"
        '
        'cmdReccChargeAdd
        '
        Me.cmdReccChargeAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdReccChargeAdd.Location = New System.Drawing.Point(368, 136)
        Me.cmdReccChargeAdd.Name = "cmdReccChargeAdd"
        Me.cmdReccChargeAdd.Size = New System.Drawing.Size(128, 24)
        Me.cmdReccChargeAdd.TabIndex = 60
        Me.cmdReccChargeAdd.Text = "Add Recurring Trans"
        '
        'lvwRecurringCharges
        '
        Me.lvwRecurringCharges.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader10, Me.ColumnHeader8, Me.ColumnHeader9})
        Me.lvwRecurringCharges.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwRecurringCharges.FullRowSelect = True
        Me.lvwRecurringCharges.GridLines = True
        Me.lvwRecurringCharges.HideSelection = False
        Me.lvwRecurringCharges.Location = New System.Drawing.Point(8, 16)
        Me.lvwRecurringCharges.Name = "lvwRecurringCharges"
        Me.lvwRecurringCharges.Size = New System.Drawing.Size(488, 72)
        Me.lvwRecurringCharges.TabIndex = 59
        Me.lvwRecurringCharges.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "ID"
        Me.ColumnHeader6.Width = 85
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Trans Type"
        Me.ColumnHeader7.Width = 110
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Amount"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 65
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Frequency"
        Me.ColumnHeader8.Width = 120
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Expires"
        Me.ColumnHeader9.Width = 85
        '
        'tbpServiceCalls
        '
        Me.tbpServiceCalls.Controls.Add(Me.GroupBox4)
        Me.tbpServiceCalls.Location = New System.Drawing.Point(0, 30)
        Me.tbpServiceCalls.Name = "tbpServiceCalls"
        Me.tbpServiceCalls.Selected = False
        Me.tbpServiceCalls.Size = New System.Drawing.Size(601, 163)
        Me.tbpServiceCalls.TabIndex = 3
        Me.tbpServiceCalls.Title = "Service Calls"
        Me.tbpServiceCalls.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.cmdServiceCallsDetail)
        Me.GroupBox4.Controls.Add(Me.cmdServiceCallsAdd)
        Me.GroupBox4.Controls.Add(Me.lvwServiceCalls)
        Me.GroupBox4.Location = New System.Drawing.Point(10, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(576, 144)
        Me.GroupBox4.TabIndex = 62
        Me.GroupBox4.TabStop = False
        '
        'cmdServiceCallsDetail
        '
        Me.cmdServiceCallsDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdServiceCallsDetail.Location = New System.Drawing.Point(488, 48)
        Me.cmdServiceCallsDetail.Name = "cmdServiceCallsDetail"
        Me.cmdServiceCallsDetail.Size = New System.Drawing.Size(76, 23)
        Me.cmdServiceCallsDetail.TabIndex = 66
        Me.cmdServiceCallsDetail.Text = "Details"
        '
        'cmdServiceCallsAdd
        '
        Me.cmdServiceCallsAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdServiceCallsAdd.Location = New System.Drawing.Point(488, 16)
        Me.cmdServiceCallsAdd.Name = "cmdServiceCallsAdd"
        Me.cmdServiceCallsAdd.Size = New System.Drawing.Size(76, 23)
        Me.cmdServiceCallsAdd.TabIndex = 64
        Me.cmdServiceCallsAdd.Text = "Add"
        '
        'lvwServiceCalls
        '
        Me.lvwServiceCalls.FullRowSelect = True
        Me.lvwServiceCalls.GridLines = True
        Me.lvwServiceCalls.HideSelection = False
        Me.lvwServiceCalls.Location = New System.Drawing.Point(9, 16)
        Me.lvwServiceCalls.Name = "lvwServiceCalls"
        Me.lvwServiceCalls.Size = New System.Drawing.Size(471, 120)
        Me.lvwServiceCalls.TabIndex = 63
        Me.lvwServiceCalls.View = System.Windows.Forms.View.Details
        '
        'tbpNotes
        '
        Me.tbpNotes.Controls.Add(Me.TabPage5)
        Me.tbpNotes.Location = New System.Drawing.Point(0, 30)
        Me.tbpNotes.Name = "tbpNotes"
        Me.tbpNotes.Selected = False
        Me.tbpNotes.Size = New System.Drawing.Size(601, 163)
        Me.tbpNotes.TabIndex = 4
        Me.tbpNotes.Title = "Notes"
        Me.tbpNotes.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox5)
        Me.TabPage5.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Selected = False
        Me.TabPage5.Size = New System.Drawing.Size(600, 248)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Title = "Tenant Details"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtNotes)
        Me.GroupBox5.Controls.Add(Me.cmdNotesDetails)
        Me.GroupBox5.Controls.Add(Me.cmdNotesRemove)
        Me.GroupBox5.Controls.Add(Me.cmdNotesAdd)
        Me.GroupBox5.Controls.Add(Me.lvwNotes)
        Me.GroupBox5.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(576, 160)
        Me.GroupBox5.TabIndex = 66
        Me.GroupBox5.TabStop = False
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label7.Location = New System.Drawing.Point(8, 88)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 72
        Me.Label7.Text = "New Note:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(8, 104)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(408, 40)
        Me.txtNotes.TabIndex = 71
        Me.txtNotes.Text = ""
        '
        'cmdNotesDetails
        '
        Me.cmdNotesDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesDetails.Location = New System.Drawing.Point(504, 16)
        Me.cmdNotesDetails.Name = "cmdNotesDetails"
        Me.cmdNotesDetails.Size = New System.Drawing.Size(64, 23)
        Me.cmdNotesDetails.TabIndex = 68
        Me.cmdNotesDetails.Text = "Detail"
        '
        'cmdNotesRemove
        '
        Me.cmdNotesRemove.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesRemove.Location = New System.Drawing.Point(504, 48)
        Me.cmdNotesRemove.Name = "cmdNotesRemove"
        Me.cmdNotesRemove.Size = New System.Drawing.Size(64, 23)
        Me.cmdNotesRemove.TabIndex = 70
        Me.cmdNotesRemove.Text = "Remove"
        '
        'cmdNotesAdd
        '
        Me.cmdNotesAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesAdd.Location = New System.Drawing.Point(424, 104)
        Me.cmdNotesAdd.Name = "cmdNotesAdd"
        Me.cmdNotesAdd.Size = New System.Drawing.Size(76, 40)
        Me.cmdNotesAdd.TabIndex = 69
        Me.cmdNotesAdd.Text = "Add Note"
        '
        'lvwNotes
        '
        Me.lvwNotes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwNotes.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwNotes.FullRowSelect = True
        Me.lvwNotes.GridLines = True
        Me.lvwNotes.HideSelection = False
        Me.lvwNotes.Location = New System.Drawing.Point(9, 14)
        Me.lvwNotes.Name = "lvwNotes"
        Me.lvwNotes.Size = New System.Drawing.Size(487, 74)
        Me.lvwNotes.TabIndex = 67
        Me.lvwNotes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "ID"
        Me.ColumnHeader2.Width = 85
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Note"
        Me.ColumnHeader3.Width = 220
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Date"
        Me.ColumnHeader4.Width = 80
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Posted By"
        Me.ColumnHeader5.Width = 80
        '
        'tbpOccupants
        '
        Me.tbpOccupants.Controls.Add(Me.TabPage7)
        Me.tbpOccupants.Location = New System.Drawing.Point(0, 30)
        Me.tbpOccupants.Name = "tbpOccupants"
        Me.tbpOccupants.Selected = False
        Me.tbpOccupants.Size = New System.Drawing.Size(601, 163)
        Me.tbpOccupants.TabIndex = 5
        Me.tbpOccupants.Title = "Occupants"
        Me.tbpOccupants.Visible = False
        '
        'TabPage7
        '
        Me.TabPage7.Controls.Add(Me.GroupBox6)
        Me.TabPage7.Location = New System.Drawing.Point(0, 0)
        Me.TabPage7.Name = "TabPage7"
        Me.TabPage7.Selected = False
        Me.TabPage7.Size = New System.Drawing.Size(600, 551)
        Me.TabPage7.TabIndex = 5
        Me.TabPage7.Title = "Tenant Details"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label5)
        Me.GroupBox6.Controls.Add(Me.Label3)
        Me.GroupBox6.Controls.Add(Me.cboORelationship)
        Me.GroupBox6.Controls.Add(Me.cboNewOccupant)
        Me.GroupBox6.Controls.Add(Me.cmdOccupantsDetails)
        Me.GroupBox6.Controls.Add(Me.cmdOccupantsRemove)
        Me.GroupBox6.Controls.Add(Me.cmdOccupantsAdd)
        Me.GroupBox6.Controls.Add(Me.lvwOccupants)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(576, 160)
        Me.GroupBox6.TabIndex = 71
        Me.GroupBox6.TabStop = False
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label5.Location = New System.Drawing.Point(232, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(80, 16)
        Me.Label5.TabIndex = 79
        Me.Label5.Text = "Relationship:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label3.Location = New System.Drawing.Point(8, 128)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 16)
        Me.Label3.TabIndex = 78
        Me.Label3.Text = "Person:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboORelationship
        '
        Me.cboORelationship.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboORelationship.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboORelationship.Location = New System.Drawing.Point(312, 128)
        Me.cboORelationship.Name = "cboORelationship"
        Me.cboORelationship.Size = New System.Drawing.Size(128, 21)
        Me.cboORelationship.TabIndex = 77
        '
        'cboNewOccupant
        '
        Me.cboNewOccupant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNewOccupant.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboNewOccupant.Location = New System.Drawing.Point(64, 128)
        Me.cboNewOccupant.Name = "cboNewOccupant"
        Me.cboNewOccupant.Size = New System.Drawing.Size(160, 21)
        Me.cboNewOccupant.TabIndex = 76
        '
        'cmdOccupantsDetails
        '
        Me.cmdOccupantsDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdOccupantsDetails.Location = New System.Drawing.Point(496, 16)
        Me.cmdOccupantsDetails.Name = "cmdOccupantsDetails"
        Me.cmdOccupantsDetails.Size = New System.Drawing.Size(64, 23)
        Me.cmdOccupantsDetails.TabIndex = 73
        Me.cmdOccupantsDetails.Text = "Detail"
        '
        'cmdOccupantsRemove
        '
        Me.cmdOccupantsRemove.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdOccupantsRemove.Location = New System.Drawing.Point(496, 48)
        Me.cmdOccupantsRemove.Name = "cmdOccupantsRemove"
        Me.cmdOccupantsRemove.Size = New System.Drawing.Size(64, 23)
        Me.cmdOccupantsRemove.TabIndex = 75
        Me.cmdOccupantsRemove.Text = "Remove"
        '
        'cmdOccupantsAdd
        '
        Me.cmdOccupantsAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdOccupantsAdd.Location = New System.Drawing.Point(448, 128)
        Me.cmdOccupantsAdd.Name = "cmdOccupantsAdd"
        Me.cmdOccupantsAdd.Size = New System.Drawing.Size(40, 23)
        Me.cmdOccupantsAdd.TabIndex = 74
        Me.cmdOccupantsAdd.Text = "Add"
        '
        'lvwOccupants
        '
        Me.lvwOccupants.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader12, Me.ColumnHeader17, Me.ColumnHeader18})
        Me.lvwOccupants.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwOccupants.FullRowSelect = True
        Me.lvwOccupants.GridLines = True
        Me.lvwOccupants.HideSelection = False
        Me.lvwOccupants.Location = New System.Drawing.Point(9, 14)
        Me.lvwOccupants.Name = "lvwOccupants"
        Me.lvwOccupants.Size = New System.Drawing.Size(479, 106)
        Me.lvwOccupants.TabIndex = 72
        Me.lvwOccupants.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        Me.ColumnHeader1.Width = 85
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Occupant Name"
        Me.ColumnHeader12.Width = 180
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "DOB"
        Me.ColumnHeader17.Width = 80
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "Relationship"
        Me.ColumnHeader18.Width = 120
        '
        'tbpScreening
        '
        Me.tbpScreening.Controls.Add(Me.GroupBox8)
        Me.tbpScreening.Controls.Add(Me.GroupBox1)
        Me.tbpScreening.Location = New System.Drawing.Point(0, 30)
        Me.tbpScreening.Name = "tbpScreening"
        Me.tbpScreening.Selected = False
        Me.tbpScreening.Size = New System.Drawing.Size(601, 163)
        Me.tbpScreening.TabIndex = 53
        Me.tbpScreening.Title = "IXTS Tenant Screening"
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.lnkDeleteReport)
        Me.GroupBox8.Controls.Add(Me.lnkViewReport)
        Me.GroupBox8.Controls.Add(Me.PictureBox1)
        Me.GroupBox8.Controls.Add(Me.lvwCredit)
        Me.GroupBox8.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(584, 104)
        Me.GroupBox8.TabIndex = 2
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "IXTS Previously Requested Credit Reports"
        '
        'lnkDeleteReport
        '
        Me.lnkDeleteReport.Location = New System.Drawing.Point(480, 32)
        Me.lnkDeleteReport.Name = "lnkDeleteReport"
        Me.lnkDeleteReport.Size = New System.Drawing.Size(88, 16)
        Me.lnkDeleteReport.TabIndex = 5
        Me.lnkDeleteReport.TabStop = True
        Me.lnkDeleteReport.Text = "Delete Report"
        '
        'lnkViewReport
        '
        Me.lnkViewReport.Location = New System.Drawing.Point(480, 16)
        Me.lnkViewReport.Name = "lnkViewReport"
        Me.lnkViewReport.Size = New System.Drawing.Size(88, 16)
        Me.lnkViewReport.TabIndex = 4
        Me.lnkViewReport.TabStop = True
        Me.lnkViewReport.Text = "View Report"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(480, 64)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(88, 32)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 3
        Me.PictureBox1.TabStop = False
        '
        'lvwCredit
        '
        Me.lvwCredit.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader24, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23})
        Me.lvwCredit.Location = New System.Drawing.Point(8, 16)
        Me.lvwCredit.Name = "lvwCredit"
        Me.lvwCredit.Size = New System.Drawing.Size(456, 80)
        Me.lvwCredit.TabIndex = 0
        Me.lvwCredit.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Report ID"
        Me.ColumnHeader24.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Report Date"
        Me.ColumnHeader21.Width = 100
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "Report Type"
        Me.ColumnHeader22.Width = 120
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "Filename"
        Me.ColumnHeader23.Width = 150
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.txtTSPassword)
        Me.GroupBox1.Controls.Add(Me.cmdReloadReportTypes)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.cmdRequestReport)
        Me.GroupBox1.Controls.Add(Me.cboReportType)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 112)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 48)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Request New Credit Report"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(296, 16)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(88, 16)
        Me.Label10.TabIndex = 5
        Me.Label10.Text = "TS Password:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtTSPassword
        '
        Me.txtTSPassword.Location = New System.Drawing.Point(384, 16)
        Me.txtTSPassword.Name = "txtTSPassword"
        Me.txtTSPassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtTSPassword.Size = New System.Drawing.Size(72, 21)
        Me.txtTSPassword.TabIndex = 301
        Me.txtTSPassword.Text = ""
        '
        'cmdReloadReportTypes
        '
        Me.cmdReloadReportTypes.Location = New System.Drawing.Point(272, 16)
        Me.cmdReloadReportTypes.Name = "cmdReloadReportTypes"
        Me.cmdReloadReportTypes.Size = New System.Drawing.Size(24, 23)
        Me.cmdReloadReportTypes.TabIndex = 3
        Me.cmdReloadReportTypes.Text = ".."
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(16, 16)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(40, 16)
        Me.Label6.TabIndex = 2
        Me.Label6.Text = "Type:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmdRequestReport
        '
        Me.cmdRequestReport.Location = New System.Drawing.Point(464, 16)
        Me.cmdRequestReport.Name = "cmdRequestReport"
        Me.cmdRequestReport.Size = New System.Drawing.Size(112, 24)
        Me.cmdRequestReport.TabIndex = 302
        Me.cmdRequestReport.Text = "Request Report.."
        '
        'cboReportType
        '
        Me.cboReportType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReportType.Location = New System.Drawing.Point(64, 16)
        Me.cboReportType.Name = "cboReportType"
        Me.cboReportType.Size = New System.Drawing.Size(208, 21)
        Me.cboReportType.TabIndex = 300
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdNewLease2)
        Me.GroupBox7.Controls.Add(Me.cmdProperty2)
        Me.GroupBox7.Controls.Add(Me.cmdLeaseDetails2)
        Me.GroupBox7.Controls.Add(Me.txtBalance1)
        Me.GroupBox7.Controls.Add(Me.Label17)
        Me.GroupBox7.Controls.Add(Me.txtDeposit)
        Me.GroupBox7.Controls.Add(Me.Label18)
        Me.GroupBox7.Controls.Add(Me.txtOverdue)
        Me.GroupBox7.Controls.Add(Me.txtNSF)
        Me.GroupBox7.Controls.Add(Me.txtRent)
        Me.GroupBox7.Controls.Add(Me.Label20)
        Me.GroupBox7.Controls.Add(Me.Label22)
        Me.GroupBox7.Controls.Add(Me.Label23)
        Me.GroupBox7.Controls.Add(Me.txtPropID)
        Me.GroupBox7.Controls.Add(Me.txtMoveIn)
        Me.GroupBox7.Controls.Add(Me.txtUnitCode)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.Label24)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 368)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(592, 92)
        Me.GroupBox7.TabIndex = 146
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "TenantGlance (tm)"
        '
        'cmdNewLease2
        '
        Me.cmdNewLease2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdNewLease2.Location = New System.Drawing.Point(468, 68)
        Me.cmdNewLease2.Name = "cmdNewLease2"
        Me.cmdNewLease2.Size = New System.Drawing.Size(112, 23)
        Me.cmdNewLease2.TabIndex = 50
        Me.cmdNewLease2.TabStop = False
        Me.cmdNewLease2.Text = "New Lease"
        '
        'cmdProperty2
        '
        Me.cmdProperty2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdProperty2.Location = New System.Drawing.Point(468, 44)
        Me.cmdProperty2.Name = "cmdProperty2"
        Me.cmdProperty2.Size = New System.Drawing.Size(112, 23)
        Me.cmdProperty2.TabIndex = 49
        Me.cmdProperty2.TabStop = False
        Me.cmdProperty2.Text = "View Property"
        '
        'cmdLeaseDetails2
        '
        Me.cmdLeaseDetails2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.cmdLeaseDetails2.Location = New System.Drawing.Point(468, 20)
        Me.cmdLeaseDetails2.Name = "cmdLeaseDetails2"
        Me.cmdLeaseDetails2.Size = New System.Drawing.Size(112, 23)
        Me.cmdLeaseDetails2.TabIndex = 48
        Me.cmdLeaseDetails2.TabStop = False
        Me.cmdLeaseDetails2.Text = "Lease Details"
        '
        'txtBalance1
        '
        Me.txtBalance1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance1.ForeColor = System.Drawing.Color.Navy
        Me.txtBalance1.Location = New System.Drawing.Point(332, 72)
        Me.txtBalance1.Name = "txtBalance1"
        Me.txtBalance1.Size = New System.Drawing.Size(112, 14)
        Me.txtBalance1.TabIndex = 47
        Me.txtBalance1.Text = "-"
        Me.txtBalance1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label17.ForeColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(244, 72)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 14)
        Me.Label17.TabIndex = 46
        Me.Label17.Text = "Balance:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeposit
        '
        Me.txtDeposit.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDeposit.ForeColor = System.Drawing.Color.Navy
        Me.txtDeposit.Location = New System.Drawing.Point(92, 72)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(124, 14)
        Me.txtDeposit.TabIndex = 45
        Me.txtDeposit.Text = "-"
        Me.txtDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(12, 72)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 14)
        Me.Label18.TabIndex = 44
        Me.Label18.Text = "Deposit:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOverdue
        '
        Me.txtOverdue.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtOverdue.ForeColor = System.Drawing.Color.Maroon
        Me.txtOverdue.Location = New System.Drawing.Point(332, 56)
        Me.txtOverdue.Name = "txtOverdue"
        Me.txtOverdue.Size = New System.Drawing.Size(112, 14)
        Me.txtOverdue.TabIndex = 43
        Me.txtOverdue.Text = "-"
        Me.txtOverdue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNSF
        '
        Me.txtNSF.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtNSF.ForeColor = System.Drawing.Color.Navy
        Me.txtNSF.Location = New System.Drawing.Point(332, 40)
        Me.txtNSF.Name = "txtNSF"
        Me.txtNSF.Size = New System.Drawing.Size(112, 14)
        Me.txtNSF.TabIndex = 42
        Me.txtNSF.Text = "-"
        Me.txtNSF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRent
        '
        Me.txtRent.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtRent.ForeColor = System.Drawing.Color.Navy
        Me.txtRent.Location = New System.Drawing.Point(332, 24)
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(112, 14)
        Me.txtRent.TabIndex = 41
        Me.txtRent.Text = "-"
        Me.txtRent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(244, 56)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 14)
        Me.Label20.TabIndex = 40
        Me.Label20.Text = "Overdue:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(272, 40)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(44, 14)
        Me.Label22.TabIndex = 39
        Me.Label22.Text = "NSFs:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(244, 24)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 14)
        Me.Label23.TabIndex = 38
        Me.Label23.Text = "Rent:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPropID
        '
        Me.txtPropID.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtPropID.ForeColor = System.Drawing.Color.Navy
        Me.txtPropID.Location = New System.Drawing.Point(92, 56)
        Me.txtPropID.Name = "txtPropID"
        Me.txtPropID.Size = New System.Drawing.Size(124, 14)
        Me.txtPropID.TabIndex = 37
        Me.txtPropID.Text = "-"
        Me.txtPropID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMoveIn
        '
        Me.txtMoveIn.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtMoveIn.ForeColor = System.Drawing.Color.Navy
        Me.txtMoveIn.Location = New System.Drawing.Point(92, 40)
        Me.txtMoveIn.Name = "txtMoveIn"
        Me.txtMoveIn.Size = New System.Drawing.Size(164, 14)
        Me.txtMoveIn.TabIndex = 36
        Me.txtMoveIn.Text = "-"
        Me.txtMoveIn.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUnitCode
        '
        Me.txtUnitCode.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtUnitCode.ForeColor = System.Drawing.Color.Navy
        Me.txtUnitCode.Location = New System.Drawing.Point(92, 24)
        Me.txtUnitCode.Name = "txtUnitCode"
        Me.txtUnitCode.Size = New System.Drawing.Size(124, 14)
        Me.txtUnitCode.TabIndex = 35
        Me.txtUnitCode.Text = "-"
        Me.txtUnitCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label27
        '
        Me.Label27.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label27.ForeColor = System.Drawing.Color.Gray
        Me.Label27.Location = New System.Drawing.Point(12, 40)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(72, 14)
        Me.Label27.TabIndex = 33
        Me.Label27.Text = "Move-In:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Location = New System.Drawing.Point(12, 56)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 14)
        Me.Label24.TabIndex = 34
        Me.Label24.Text = "Prop. ID:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label28
        '
        Me.Label28.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label28.ForeColor = System.Drawing.Color.Gray
        Me.Label28.Location = New System.Drawing.Point(12, 24)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(72, 14)
        Me.Label28.TabIndex = 32
        Me.Label28.Text = "Unit Code:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'tbpOther
        '
        Me.tbpOther.Controls.Add(Me.GroupBox3)
        Me.tbpOther.Controls.Add(Me.GroupBox10)
        Me.tbpOther.Controls.Add(Me.GroupBox13)
        Me.tbpOther.Controls.Add(Me.GroupBox11)
        Me.tbpOther.Location = New System.Drawing.Point(6, 30)
        Me.tbpOther.Name = "tbpOther"
        Me.tbpOther.Selected = False
        Me.tbpOther.Size = New System.Drawing.Size(613, 469)
        Me.tbpOther.TabIndex = 4
        Me.tbpOther.Title = "Other Info."
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.lblcreationdate)
        Me.GroupBox3.Controls.Add(Me.txtcreationdate)
        Me.GroupBox3.Controls.Add(Me.lblenteredby)
        Me.GroupBox3.Controls.Add(Me.txtenteredby)
        Me.GroupBox3.Controls.Add(Me.lbllastupdated)
        Me.GroupBox3.Controls.Add(Me.txtlastupdated)
        Me.GroupBox3.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox3.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox3.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.GroupBox3.Location = New System.Drawing.Point(16, 296)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(584, 160)
        Me.GroupBox3.TabIndex = 137
        Me.GroupBox3.TabStop = False
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(24, 16)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 101
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(128, 16)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 102
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(24, 40)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 103
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(128, 40)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 104
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(24, 64)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 105
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(128, 64)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 106
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(24, 88)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 107
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(128, 88)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 108
        '
        'GroupBox10
        '
        Me.GroupBox10.Controls.Add(Me.lbldl_number)
        Me.GroupBox10.Controls.Add(Me.txtdl_number)
        Me.GroupBox10.Controls.Add(Me.lbldll_state)
        Me.GroupBox10.Controls.Add(Me.txtdll_state)
        Me.GroupBox10.Controls.Add(Me.Label2)
        Me.GroupBox10.Controls.Add(Me.Label1)
        Me.GroupBox10.Controls.Add(Me.cmbAuto2Color)
        Me.GroupBox10.Controls.Add(Me.cmbAuto1Color)
        Me.GroupBox10.Controls.Add(Me.cmbParkingGarage)
        Me.GroupBox10.Controls.Add(Me.lbllicense_plate)
        Me.GroupBox10.Controls.Add(Me.txtlicense_plate)
        Me.GroupBox10.Controls.Add(Me.lblauto1_make)
        Me.GroupBox10.Controls.Add(Me.txtauto1_make)
        Me.GroupBox10.Controls.Add(Me.lblauto1_year)
        Me.GroupBox10.Controls.Add(Me.txtauto1_year)
        Me.GroupBox10.Controls.Add(Me.lblauto1_license)
        Me.GroupBox10.Controls.Add(Me.txtauto1_license)
        Me.GroupBox10.Controls.Add(Me.lblauto2_make)
        Me.GroupBox10.Controls.Add(Me.txtauto2_make)
        Me.GroupBox10.Controls.Add(Me.lblauto2_year)
        Me.GroupBox10.Controls.Add(Me.txtauto2_year)
        Me.GroupBox10.Controls.Add(Me.lblauto2_license)
        Me.GroupBox10.Controls.Add(Me.txtauto2_license)
        Me.GroupBox10.Controls.Add(Me.lblparking_garage_id)
        Me.GroupBox10.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox10.Location = New System.Drawing.Point(16, 120)
        Me.GroupBox10.Name = "GroupBox10"
        Me.GroupBox10.Size = New System.Drawing.Size(584, 168)
        Me.GroupBox10.TabIndex = 111
        Me.GroupBox10.TabStop = False
        Me.GroupBox10.Text = "Automobile(s)"
        '
        'lbldl_number
        '
        Me.lbldl_number.AutoSize = True
        Me.lbldl_number.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbldl_number.Location = New System.Drawing.Point(41, 140)
        Me.lbldl_number.Name = "lbldl_number"
        Me.lbldl_number.Size = New System.Drawing.Size(70, 17)
        Me.lbldl_number.TabIndex = 132
        Me.lbldl_number.Text = "Dl Number:"
        Me.lbldl_number.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdl_number
        '
        Me.txtdl_number.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtdl_number.Location = New System.Drawing.Point(124, 136)
        Me.txtdl_number.Name = "txtdl_number"
        Me.txtdl_number.Size = New System.Drawing.Size(128, 21)
        Me.txtdl_number.TabIndex = 102
        Me.txtdl_number.Text = ""
        '
        'lbldll_state
        '
        Me.lbldll_state.AutoSize = True
        Me.lbldll_state.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbldll_state.Location = New System.Drawing.Point(331, 140)
        Me.lbldll_state.Name = "lbldll_state"
        Me.lbldll_state.Size = New System.Drawing.Size(58, 17)
        Me.lbldll_state.TabIndex = 134
        Me.lbldll_state.Text = "Dll State:"
        Me.lbldll_state.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdll_state
        '
        Me.txtdll_state.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtdll_state.Location = New System.Drawing.Point(400, 136)
        Me.txtdll_state.Name = "txtdll_state"
        Me.txtdll_state.Size = New System.Drawing.Size(128, 21)
        Me.txtdll_state.TabIndex = 103
        Me.txtdll_state.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(303, 116)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(84, 17)
        Me.Label2.TabIndex = 130
        Me.Label2.Text = "Auto 2 Color :"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(27, 116)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(84, 17)
        Me.Label1.TabIndex = 128
        Me.Label1.Text = "Auto 1 Color :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbAuto2Color
        '
        Me.cmbAuto2Color.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuto2Color.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbAuto2Color.Location = New System.Drawing.Point(400, 112)
        Me.cmbAuto2Color.Name = "cmbAuto2Color"
        Me.cmbAuto2Color.Size = New System.Drawing.Size(128, 21)
        Me.cmbAuto2Color.TabIndex = 101
        '
        'cmbAuto1Color
        '
        Me.cmbAuto1Color.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbAuto1Color.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbAuto1Color.Location = New System.Drawing.Point(124, 112)
        Me.cmbAuto1Color.Name = "cmbAuto1Color"
        Me.cmbAuto1Color.Size = New System.Drawing.Size(128, 21)
        Me.cmbAuto1Color.TabIndex = 100
        '
        'cmbParkingGarage
        '
        Me.cmbParkingGarage.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbParkingGarage.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbParkingGarage.Location = New System.Drawing.Point(400, 16)
        Me.cmbParkingGarage.Name = "cmbParkingGarage"
        Me.cmbParkingGarage.Size = New System.Drawing.Size(128, 21)
        Me.cmbParkingGarage.TabIndex = 93
        '
        'lbllicense_plate
        '
        Me.lbllicense_plate.AutoSize = True
        Me.lbllicense_plate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbllicense_plate.Location = New System.Drawing.Point(25, 24)
        Me.lbllicense_plate.Name = "lbllicense_plate"
        Me.lbllicense_plate.Size = New System.Drawing.Size(83, 17)
        Me.lbllicense_plate.TabIndex = 112
        Me.lbllicense_plate.Text = "License Plate:"
        Me.lbllicense_plate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlicense_plate
        '
        Me.txtlicense_plate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlicense_plate.Location = New System.Drawing.Point(124, 16)
        Me.txtlicense_plate.Name = "txtlicense_plate"
        Me.txtlicense_plate.Size = New System.Drawing.Size(128, 21)
        Me.txtlicense_plate.TabIndex = 92
        Me.txtlicense_plate.Text = ""
        '
        'lblauto1_make
        '
        Me.lblauto1_make.AutoSize = True
        Me.lblauto1_make.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto1_make.Location = New System.Drawing.Point(30, 48)
        Me.lblauto1_make.Name = "lblauto1_make"
        Me.lblauto1_make.Size = New System.Drawing.Size(81, 17)
        Me.lblauto1_make.TabIndex = 116
        Me.lblauto1_make.Text = "Auto 1 Make:"
        Me.lblauto1_make.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto1_make
        '
        Me.txtauto1_make.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto1_make.Location = New System.Drawing.Point(124, 40)
        Me.txtauto1_make.Name = "txtauto1_make"
        Me.txtauto1_make.Size = New System.Drawing.Size(128, 21)
        Me.txtauto1_make.TabIndex = 94
        Me.txtauto1_make.Text = ""
        '
        'lblauto1_year
        '
        Me.lblauto1_year.AutoSize = True
        Me.lblauto1_year.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto1_year.Location = New System.Drawing.Point(35, 72)
        Me.lblauto1_year.Name = "lblauto1_year"
        Me.lblauto1_year.Size = New System.Drawing.Size(76, 17)
        Me.lblauto1_year.TabIndex = 120
        Me.lblauto1_year.Text = "Auto 1 Year:"
        Me.lblauto1_year.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto1_year
        '
        Me.txtauto1_year.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto1_year.Location = New System.Drawing.Point(124, 64)
        Me.txtauto1_year.Name = "txtauto1_year"
        Me.txtauto1_year.Size = New System.Drawing.Size(128, 21)
        Me.txtauto1_year.TabIndex = 96
        Me.txtauto1_year.Text = ""
        '
        'lblauto1_license
        '
        Me.lblauto1_license.AutoSize = True
        Me.lblauto1_license.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto1_license.Location = New System.Drawing.Point(20, 96)
        Me.lblauto1_license.Name = "lblauto1_license"
        Me.lblauto1_license.Size = New System.Drawing.Size(89, 17)
        Me.lblauto1_license.TabIndex = 124
        Me.lblauto1_license.Text = "Auto1 License:"
        Me.lblauto1_license.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto1_license
        '
        Me.txtauto1_license.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto1_license.Location = New System.Drawing.Point(124, 88)
        Me.txtauto1_license.Name = "txtauto1_license"
        Me.txtauto1_license.Size = New System.Drawing.Size(128, 21)
        Me.txtauto1_license.TabIndex = 98
        Me.txtauto1_license.Text = ""
        '
        'lblauto2_make
        '
        Me.lblauto2_make.AutoSize = True
        Me.lblauto2_make.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto2_make.Location = New System.Drawing.Point(306, 48)
        Me.lblauto2_make.Name = "lblauto2_make"
        Me.lblauto2_make.Size = New System.Drawing.Size(81, 17)
        Me.lblauto2_make.TabIndex = 118
        Me.lblauto2_make.Text = "Auto 2 Make:"
        Me.lblauto2_make.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto2_make
        '
        Me.txtauto2_make.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto2_make.Location = New System.Drawing.Point(400, 40)
        Me.txtauto2_make.Name = "txtauto2_make"
        Me.txtauto2_make.Size = New System.Drawing.Size(128, 21)
        Me.txtauto2_make.TabIndex = 95
        Me.txtauto2_make.Text = ""
        '
        'lblauto2_year
        '
        Me.lblauto2_year.AutoSize = True
        Me.lblauto2_year.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto2_year.Location = New System.Drawing.Point(311, 72)
        Me.lblauto2_year.Name = "lblauto2_year"
        Me.lblauto2_year.Size = New System.Drawing.Size(76, 17)
        Me.lblauto2_year.TabIndex = 122
        Me.lblauto2_year.Text = "Auto 2 Year:"
        Me.lblauto2_year.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto2_year
        '
        Me.txtauto2_year.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto2_year.Location = New System.Drawing.Point(400, 64)
        Me.txtauto2_year.Name = "txtauto2_year"
        Me.txtauto2_year.Size = New System.Drawing.Size(128, 21)
        Me.txtauto2_year.TabIndex = 97
        Me.txtauto2_year.Text = ""
        '
        'lblauto2_license
        '
        Me.lblauto2_license.AutoSize = True
        Me.lblauto2_license.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblauto2_license.Location = New System.Drawing.Point(292, 96)
        Me.lblauto2_license.Name = "lblauto2_license"
        Me.lblauto2_license.Size = New System.Drawing.Size(93, 17)
        Me.lblauto2_license.TabIndex = 126
        Me.lblauto2_license.Text = "Auto 2 License:"
        Me.lblauto2_license.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtauto2_license
        '
        Me.txtauto2_license.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtauto2_license.Location = New System.Drawing.Point(400, 88)
        Me.txtauto2_license.Name = "txtauto2_license"
        Me.txtauto2_license.Size = New System.Drawing.Size(128, 21)
        Me.txtauto2_license.TabIndex = 99
        Me.txtauto2_license.Text = ""
        '
        'lblparking_garage_id
        '
        Me.lblparking_garage_id.AutoSize = True
        Me.lblparking_garage_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblparking_garage_id.Location = New System.Drawing.Point(287, 24)
        Me.lblparking_garage_id.Name = "lblparking_garage_id"
        Me.lblparking_garage_id.Size = New System.Drawing.Size(97, 17)
        Me.lblparking_garage_id.TabIndex = 114
        Me.lblparking_garage_id.Text = "Parking Garage:"
        Me.lblparking_garage_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox13
        '
        Me.GroupBox13.Controls.Add(Me.lblcellphone)
        Me.GroupBox13.Controls.Add(Me.txtcellphone)
        Me.GroupBox13.Controls.Add(Me.lblfax_number)
        Me.GroupBox13.Controls.Add(Me.txtfax_number)
        Me.GroupBox13.Controls.Add(Me.cmbReferralType)
        Me.GroupBox13.Controls.Add(Me.lblreferral_type_id)
        Me.GroupBox13.Controls.Add(Me.lblpets_owned)
        Me.GroupBox13.Controls.Add(Me.txtpets_owned)
        Me.GroupBox13.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox13.Location = New System.Drawing.Point(16, 0)
        Me.GroupBox13.Name = "GroupBox13"
        Me.GroupBox13.Size = New System.Drawing.Size(584, 68)
        Me.GroupBox13.TabIndex = 93
        Me.GroupBox13.TabStop = False
        '
        'lblcellphone
        '
        Me.lblcellphone.AutoSize = True
        Me.lblcellphone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblcellphone.Location = New System.Drawing.Point(320, 40)
        Me.lblcellphone.Name = "lblcellphone"
        Me.lblcellphone.Size = New System.Drawing.Size(65, 17)
        Me.lblcellphone.TabIndex = 104
        Me.lblcellphone.Text = "Cellphone:"
        Me.lblcellphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcellphone
        '
        Me.txtcellphone.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtcellphone.Location = New System.Drawing.Point(400, 40)
        Me.txtcellphone.Name = "txtcellphone"
        Me.txtcellphone.Size = New System.Drawing.Size(128, 21)
        Me.txtcellphone.TabIndex = 89
        Me.txtcellphone.Text = ""
        '
        'lblfax_number
        '
        Me.lblfax_number.AutoSize = True
        Me.lblfax_number.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblfax_number.Location = New System.Drawing.Point(304, 16)
        Me.lblfax_number.Name = "lblfax_number"
        Me.lblfax_number.Size = New System.Drawing.Size(79, 17)
        Me.lblfax_number.TabIndex = 102
        Me.lblfax_number.Text = "Fax Number:"
        Me.lblfax_number.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax_number
        '
        Me.txtfax_number.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtfax_number.Location = New System.Drawing.Point(400, 16)
        Me.txtfax_number.Name = "txtfax_number"
        Me.txtfax_number.Size = New System.Drawing.Size(128, 21)
        Me.txtfax_number.TabIndex = 87
        Me.txtfax_number.Text = ""
        '
        'cmbReferralType
        '
        Me.cmbReferralType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbReferralType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbReferralType.Location = New System.Drawing.Point(124, 38)
        Me.cmbReferralType.Name = "cmbReferralType"
        Me.cmbReferralType.Size = New System.Drawing.Size(188, 21)
        Me.cmbReferralType.TabIndex = 88
        '
        'lblreferral_type_id
        '
        Me.lblreferral_type_id.AutoSize = True
        Me.lblreferral_type_id.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblreferral_type_id.Location = New System.Drawing.Point(23, 40)
        Me.lblreferral_type_id.Name = "lblreferral_type_id"
        Me.lblreferral_type_id.Size = New System.Drawing.Size(86, 17)
        Me.lblreferral_type_id.TabIndex = 98
        Me.lblreferral_type_id.Text = "Referral Type:"
        Me.lblreferral_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblpets_owned
        '
        Me.lblpets_owned.AutoSize = True
        Me.lblpets_owned.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblpets_owned.Location = New System.Drawing.Point(33, 16)
        Me.lblpets_owned.Name = "lblpets_owned"
        Me.lblpets_owned.Size = New System.Drawing.Size(76, 17)
        Me.lblpets_owned.TabIndex = 94
        Me.lblpets_owned.Text = "Pets Owned:"
        Me.lblpets_owned.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpets_owned
        '
        Me.txtpets_owned.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtpets_owned.Location = New System.Drawing.Point(124, 14)
        Me.txtpets_owned.Name = "txtpets_owned"
        Me.txtpets_owned.Size = New System.Drawing.Size(128, 21)
        Me.txtpets_owned.TabIndex = 86
        Me.txtpets_owned.Text = ""
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.Label4)
        Me.GroupBox11.Controls.Add(Me.cboEmergRel)
        Me.GroupBox11.Controls.Add(Me.cboEmerg)
        Me.GroupBox11.Controls.Add(Me.Label12)
        Me.GroupBox11.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox11.Location = New System.Drawing.Point(16, 72)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(584, 45)
        Me.GroupBox11.TabIndex = 136
        Me.GroupBox11.TabStop = False
        Me.GroupBox11.Text = "Emergency Information"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label4.Location = New System.Drawing.Point(312, 16)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(80, 17)
        Me.Label4.TabIndex = 140
        Me.Label4.Text = "Relationship:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboEmergRel
        '
        Me.cboEmergRel.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmergRel.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cboEmergRel.Location = New System.Drawing.Point(400, 16)
        Me.cboEmergRel.Name = "cboEmergRel"
        Me.cboEmergRel.Size = New System.Drawing.Size(168, 21)
        Me.cboEmergRel.TabIndex = 91
        '
        'cboEmerg
        '
        Me.cboEmerg.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboEmerg.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cboEmerg.Location = New System.Drawing.Point(136, 16)
        Me.cboEmerg.Name = "cboEmerg"
        Me.cboEmerg.Size = New System.Drawing.Size(168, 21)
        Me.cboEmerg.TabIndex = 90
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label12.Location = New System.Drawing.Point(8, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(124, 17)
        Me.Label12.TabIndex = 137
        Me.Label12.Text = "Emergency Contact:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'tbpEmployment
        '
        Me.tbpEmployment.Controls.Add(Me.GroupBox14)
        Me.tbpEmployment.Location = New System.Drawing.Point(6, 30)
        Me.tbpEmployment.Name = "tbpEmployment"
        Me.tbpEmployment.Selected = False
        Me.tbpEmployment.Size = New System.Drawing.Size(613, 469)
        Me.tbpEmployment.TabIndex = 5
        Me.tbpEmployment.Title = "Employment"
        '
        'GroupBox14
        '
        Me.GroupBox14.Controls.Add(Me.lblemail)
        Me.GroupBox14.Controls.Add(Me.txtemail)
        Me.GroupBox14.Controls.Add(Me.lbloccupation)
        Me.GroupBox14.Controls.Add(Me.txtoccupation)
        Me.GroupBox14.Controls.Add(Me.lblemployer)
        Me.GroupBox14.Controls.Add(Me.txtemployer)
        Me.GroupBox14.Controls.Add(Me.lblannual_income)
        Me.GroupBox14.Controls.Add(Me.txtannual_income)
        Me.GroupBox14.Controls.Add(Me.lblwork_address1)
        Me.GroupBox14.Controls.Add(Me.txtwork_address1)
        Me.GroupBox14.Controls.Add(Me.lblwork_city)
        Me.GroupBox14.Controls.Add(Me.txtwork_city)
        Me.GroupBox14.Controls.Add(Me.lblwork_state)
        Me.GroupBox14.Controls.Add(Me.txtwork_state)
        Me.GroupBox14.Controls.Add(Me.lblwork_zip)
        Me.GroupBox14.Controls.Add(Me.txtwork_zip)
        Me.GroupBox14.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox14.Location = New System.Drawing.Point(8, 16)
        Me.GroupBox14.Name = "GroupBox14"
        Me.GroupBox14.Size = New System.Drawing.Size(576, 112)
        Me.GroupBox14.TabIndex = 77
        Me.GroupBox14.TabStop = False
        '
        'lblemail
        '
        Me.lblemail.AutoSize = True
        Me.lblemail.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemail.Location = New System.Drawing.Point(328, 88)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(44, 17)
        Me.lblemail.TabIndex = 91
        Me.lblemail.Text = "E-Mail:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtemail.Location = New System.Drawing.Point(400, 86)
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(152, 21)
        Me.txtemail.TabIndex = 85
        Me.txtemail.Text = ""
        '
        'lbloccupation
        '
        Me.lbloccupation.AutoSize = True
        Me.lbloccupation.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lbloccupation.Location = New System.Drawing.Point(38, 16)
        Me.lbloccupation.Name = "lbloccupation"
        Me.lbloccupation.Size = New System.Drawing.Size(73, 17)
        Me.lbloccupation.TabIndex = 77
        Me.lbloccupation.Text = "Occupation:"
        Me.lbloccupation.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtoccupation
        '
        Me.txtoccupation.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtoccupation.Location = New System.Drawing.Point(124, 14)
        Me.txtoccupation.Name = "txtoccupation"
        Me.txtoccupation.Size = New System.Drawing.Size(128, 21)
        Me.txtoccupation.TabIndex = 78
        Me.txtoccupation.Text = ""
        '
        'lblemployer
        '
        Me.lblemployer.AutoSize = True
        Me.lblemployer.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblemployer.Location = New System.Drawing.Point(325, 16)
        Me.lblemployer.Name = "lblemployer"
        Me.lblemployer.Size = New System.Drawing.Size(63, 17)
        Me.lblemployer.TabIndex = 79
        Me.lblemployer.Text = "Employer:"
        Me.lblemployer.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemployer
        '
        Me.txtemployer.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtemployer.Location = New System.Drawing.Point(400, 14)
        Me.txtemployer.Name = "txtemployer"
        Me.txtemployer.Size = New System.Drawing.Size(128, 21)
        Me.txtemployer.TabIndex = 79
        Me.txtemployer.Text = ""
        '
        'lblannual_income
        '
        Me.lblannual_income.AutoSize = True
        Me.lblannual_income.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblannual_income.Location = New System.Drawing.Point(289, 40)
        Me.lblannual_income.Name = "lblannual_income"
        Me.lblannual_income.Size = New System.Drawing.Size(95, 17)
        Me.lblannual_income.TabIndex = 83
        Me.lblannual_income.Text = "Annual Income:"
        Me.lblannual_income.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtannual_income
        '
        Me.txtannual_income.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtannual_income.Location = New System.Drawing.Point(400, 38)
        Me.txtannual_income.Name = "txtannual_income"
        Me.txtannual_income.Size = New System.Drawing.Size(128, 21)
        Me.txtannual_income.TabIndex = 81
        Me.txtannual_income.Text = ""
        '
        'lblwork_address1
        '
        Me.lblwork_address1.AutoSize = True
        Me.lblwork_address1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwork_address1.Location = New System.Drawing.Point(8, 40)
        Me.lblwork_address1.Name = "lblwork_address1"
        Me.lblwork_address1.Size = New System.Drawing.Size(99, 17)
        Me.lblwork_address1.TabIndex = 81
        Me.lblwork_address1.Text = "Work Address 1:"
        Me.lblwork_address1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtwork_address1
        '
        Me.txtwork_address1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtwork_address1.Location = New System.Drawing.Point(124, 38)
        Me.txtwork_address1.Name = "txtwork_address1"
        Me.txtwork_address1.Size = New System.Drawing.Size(128, 21)
        Me.txtwork_address1.TabIndex = 80
        Me.txtwork_address1.Text = ""
        '
        'lblwork_city
        '
        Me.lblwork_city.AutoSize = True
        Me.lblwork_city.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwork_city.Location = New System.Drawing.Point(47, 64)
        Me.lblwork_city.Name = "lblwork_city"
        Me.lblwork_city.Size = New System.Drawing.Size(65, 17)
        Me.lblwork_city.TabIndex = 85
        Me.lblwork_city.Text = "Work City:"
        Me.lblwork_city.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtwork_city
        '
        Me.txtwork_city.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtwork_city.Location = New System.Drawing.Point(124, 62)
        Me.txtwork_city.Name = "txtwork_city"
        Me.txtwork_city.Size = New System.Drawing.Size(128, 21)
        Me.txtwork_city.TabIndex = 82
        Me.txtwork_city.Text = ""
        '
        'lblwork_state
        '
        Me.lblwork_state.AutoSize = True
        Me.lblwork_state.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwork_state.Location = New System.Drawing.Point(314, 64)
        Me.lblwork_state.Name = "lblwork_state"
        Me.lblwork_state.Size = New System.Drawing.Size(73, 17)
        Me.lblwork_state.TabIndex = 87
        Me.lblwork_state.Text = "Work State:"
        Me.lblwork_state.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtwork_state
        '
        Me.txtwork_state.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtwork_state.Location = New System.Drawing.Point(400, 62)
        Me.txtwork_state.Name = "txtwork_state"
        Me.txtwork_state.Size = New System.Drawing.Size(128, 21)
        Me.txtwork_state.TabIndex = 83
        Me.txtwork_state.Text = ""
        '
        'lblwork_zip
        '
        Me.lblwork_zip.AutoSize = True
        Me.lblwork_zip.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblwork_zip.Location = New System.Drawing.Point(52, 88)
        Me.lblwork_zip.Name = "lblwork_zip"
        Me.lblwork_zip.Size = New System.Drawing.Size(61, 17)
        Me.lblwork_zip.TabIndex = 89
        Me.lblwork_zip.Text = "Work Zip:"
        Me.lblwork_zip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtwork_zip
        '
        Me.txtwork_zip.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtwork_zip.Location = New System.Drawing.Point(124, 86)
        Me.txtwork_zip.Name = "txtwork_zip"
        Me.txtwork_zip.Size = New System.Drawing.Size(128, 21)
        Me.txtwork_zip.TabIndex = 84
        Me.txtwork_zip.Text = ""
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdAll.Location = New System.Drawing.Point(352, 4)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(68, 24)
        Me.cmdAll.TabIndex = 142
        Me.cmdAll.Text = "&View All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(560, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 145
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDelete.Location = New System.Drawing.Point(492, 4)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 24)
        Me.cmdDelete.TabIndex = 144
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(424, 4)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 24)
        Me.cmdNew.TabIndex = 143
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(284, 4)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 24)
        Me.cmdSave.TabIndex = 13
        Me.cmdSave.Text = "&Save"
        '
        'tenant
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(640, 529)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "tenant"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Tenant"
        Me.TabControl1.ResumeLayout(False)
        Me.tbpTenant.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tabInner.ResumeLayout(False)
        Me.tbpLedger.ResumeLayout(False)
        Me.tbpRecurringCharges.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.tbpServiceCalls.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tbpNotes.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.tbpOccupants.ResumeLayout(False)
        Me.TabPage7.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.tbpScreening.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.tbpOther.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox10.ResumeLayout(False)
        Me.GroupBox13.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.tbpEmployment.ResumeLayout(False)
        Me.GroupBox14.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
