Partial Class p_manager
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblp_manager_id = New System.Windows.Forms.Label
        Me.txtp_manager_id = New System.Windows.Forms.Label
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
        Me.lblcompany = New System.Windows.Forms.Label
        Me.txtcompany = New System.Windows.Forms.TextBox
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
        Me.lblcell_phone = New System.Windows.Forms.Label
        Me.txtcell_phone = New System.Windows.Forms.TextBox
        Me.lblemail = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.lblfee_basis = New System.Windows.Forms.Label
        Me.txtfee_basis = New System.Windows.Forms.TextBox
        Me.lblfee_percentage = New System.Windows.Forms.Label
        Me.txtfee_percentage = New System.Windows.Forms.TextBox
        Me.lblflat_fee = New System.Windows.Forms.Label
        Me.txtflat_fee = New System.Windows.Forms.TextBox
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
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(584, 568)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 533)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Property Manager Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblp_manager_id)
        Me.GroupBox1.Controls.Add(Me.txtp_manager_id)
        Me.GroupBox1.Controls.Add(Me.lblfirst_name)
        Me.GroupBox1.Controls.Add(Me.txtfirst_name)
        Me.GroupBox1.Controls.Add(Me.lbllast_name)
        Me.GroupBox1.Controls.Add(Me.txtlast_name)
        Me.GroupBox1.Controls.Add(Me.lblcompany)
        Me.GroupBox1.Controls.Add(Me.txtcompany)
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
        Me.GroupBox1.Controls.Add(Me.lblcell_phone)
        Me.GroupBox1.Controls.Add(Me.txtcell_phone)
        Me.GroupBox1.Controls.Add(Me.lblemail)
        Me.GroupBox1.Controls.Add(Me.txtemail)
        Me.GroupBox1.Controls.Add(Me.lblfee_basis)
        Me.GroupBox1.Controls.Add(Me.txtfee_basis)
        Me.GroupBox1.Controls.Add(Me.lblfee_percentage)
        Me.GroupBox1.Controls.Add(Me.txtfee_percentage)
        Me.GroupBox1.Controls.Add(Me.lblflat_fee)
        Me.GroupBox1.Controls.Add(Me.txtflat_fee)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 512)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lblp_manager_id
        '
        Me.lblp_manager_id.Location = New System.Drawing.Point(96, 32)
        Me.lblp_manager_id.Name = "lblp_manager_id"
        Me.lblp_manager_id.Size = New System.Drawing.Size(92, 16)
        Me.lblp_manager_id.TabIndex = 0
        Me.lblp_manager_id.Text = "Manager ID:"
        Me.lblp_manager_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtp_manager_id
        '
        Me.txtp_manager_id.AccessibleDescription = "String"
        Me.txtp_manager_id.AccessibleName = "p_manager_id"
        Me.txtp_manager_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtp_manager_id.Location = New System.Drawing.Point(200, 32)
        Me.txtp_manager_id.Name = "txtp_manager_id"
        Me.txtp_manager_id.Size = New System.Drawing.Size(184, 21)
        Me.txtp_manager_id.TabIndex = 1
        '
        'lblfirst_name
        '
        Me.lblfirst_name.Location = New System.Drawing.Point(96, 56)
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
        Me.txtfirst_name.Location = New System.Drawing.Point(200, 56)
        Me.txtfirst_name.MaxLength = 35
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(184, 21)
        Me.txtfirst_name.TabIndex = 1
        Me.txtfirst_name.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.Location = New System.Drawing.Point(96, 80)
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
        Me.txtlast_name.Location = New System.Drawing.Point(200, 80)
        Me.txtlast_name.MaxLength = 35
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(184, 21)
        Me.txtlast_name.TabIndex = 2
        Me.txtlast_name.Text = ""
        '
        'lblcompany
        '
        Me.lblcompany.Location = New System.Drawing.Point(96, 104)
        Me.lblcompany.Name = "lblcompany"
        Me.lblcompany.Size = New System.Drawing.Size(92, 16)
        Me.lblcompany.TabIndex = 4
        Me.lblcompany.Text = "Company:"
        Me.lblcompany.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcompany
        '
        Me.txtcompany.AccessibleDescription = "String"
        Me.txtcompany.AccessibleName = "company"
        Me.txtcompany.Location = New System.Drawing.Point(200, 104)
        Me.txtcompany.MaxLength = 50
        Me.txtcompany.Name = "txtcompany"
        Me.txtcompany.Size = New System.Drawing.Size(184, 21)
        Me.txtcompany.TabIndex = 3
        Me.txtcompany.Text = ""
        '
        'lbladdress
        '
        Me.lbladdress.Location = New System.Drawing.Point(96, 128)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress.TabIndex = 5
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.AccessibleDescription = "String"
        Me.txtaddress.AccessibleName = "address"
        Me.txtaddress.Location = New System.Drawing.Point(200, 128)
        Me.txtaddress.MaxLength = 35
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress.TabIndex = 4
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Location = New System.Drawing.Point(96, 152)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(92, 16)
        Me.lblcity.TabIndex = 6
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(200, 152)
        Me.txtcity.MaxLength = 25
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(184, 21)
        Me.txtcity.TabIndex = 5
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Location = New System.Drawing.Point(96, 176)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(92, 16)
        Me.lblstate.TabIndex = 7
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(200, 176)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(184, 21)
        Me.txtstate.TabIndex = 6
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Location = New System.Drawing.Point(96, 200)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(92, 16)
        Me.lblzip.TabIndex = 8
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(200, 200)
        Me.txtzip.MaxLength = 11
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(184, 21)
        Me.txtzip.TabIndex = 7
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(96, 224)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(92, 16)
        Me.lblphone.TabIndex = 9
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(200, 224)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(184, 21)
        Me.txtphone.TabIndex = 8
        Me.txtphone.Text = ""
        '
        'lblfax
        '
        Me.lblfax.Location = New System.Drawing.Point(96, 248)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(92, 16)
        Me.lblfax.TabIndex = 10
        Me.lblfax.Text = "Fax:"
        Me.lblfax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax
        '
        Me.txtfax.AccessibleDescription = "String"
        Me.txtfax.AccessibleName = "fax"
        Me.txtfax.Location = New System.Drawing.Point(200, 248)
        Me.txtfax.MaxLength = 25
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(184, 21)
        Me.txtfax.TabIndex = 9
        Me.txtfax.Text = ""
        '
        'lblcell_phone
        '
        Me.lblcell_phone.Location = New System.Drawing.Point(96, 272)
        Me.lblcell_phone.Name = "lblcell_phone"
        Me.lblcell_phone.Size = New System.Drawing.Size(92, 16)
        Me.lblcell_phone.TabIndex = 11
        Me.lblcell_phone.Text = "Cell Phone:"
        Me.lblcell_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcell_phone
        '
        Me.txtcell_phone.AccessibleDescription = "String"
        Me.txtcell_phone.AccessibleName = "cell_phone"
        Me.txtcell_phone.Location = New System.Drawing.Point(200, 272)
        Me.txtcell_phone.MaxLength = 25
        Me.txtcell_phone.Name = "txtcell_phone"
        Me.txtcell_phone.Size = New System.Drawing.Size(184, 21)
        Me.txtcell_phone.TabIndex = 10
        Me.txtcell_phone.Text = ""
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(96, 296)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(92, 16)
        Me.lblemail.TabIndex = 12
        Me.lblemail.Text = "Email:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.AccessibleDescription = "String"
        Me.txtemail.AccessibleName = "email"
        Me.txtemail.Location = New System.Drawing.Point(200, 296)
        Me.txtemail.MaxLength = 150
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(184, 21)
        Me.txtemail.TabIndex = 11
        Me.txtemail.Text = ""
        '
        'lblfee_basis
        '
        Me.lblfee_basis.Location = New System.Drawing.Point(96, 320)
        Me.lblfee_basis.Name = "lblfee_basis"
        Me.lblfee_basis.Size = New System.Drawing.Size(92, 16)
        Me.lblfee_basis.TabIndex = 13
        Me.lblfee_basis.Text = "Fee Basis:"
        Me.lblfee_basis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfee_basis
        '
        Me.txtfee_basis.AccessibleDescription = "Int32"
        Me.txtfee_basis.AccessibleName = "fee_basis"
        Me.txtfee_basis.Location = New System.Drawing.Point(200, 320)
        Me.txtfee_basis.Name = "txtfee_basis"
        Me.txtfee_basis.Size = New System.Drawing.Size(72, 21)
        Me.txtfee_basis.TabIndex = 12
        Me.txtfee_basis.Text = ""
        '
        'lblfee_percentage
        '
        Me.lblfee_percentage.Location = New System.Drawing.Point(96, 344)
        Me.lblfee_percentage.Name = "lblfee_percentage"
        Me.lblfee_percentage.Size = New System.Drawing.Size(92, 16)
        Me.lblfee_percentage.TabIndex = 14
        Me.lblfee_percentage.Text = "Fee Percentage:"
        Me.lblfee_percentage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfee_percentage
        '
        Me.txtfee_percentage.AccessibleDescription = "Decimal"
        Me.txtfee_percentage.AccessibleName = "fee_percentage"
        Me.txtfee_percentage.Location = New System.Drawing.Point(200, 344)
        Me.txtfee_percentage.Name = "txtfee_percentage"
        Me.txtfee_percentage.Size = New System.Drawing.Size(72, 21)
        Me.txtfee_percentage.TabIndex = 13
        Me.txtfee_percentage.Text = ""
        '
        'lblflat_fee
        '
        Me.lblflat_fee.Location = New System.Drawing.Point(96, 368)
        Me.lblflat_fee.Name = "lblflat_fee"
        Me.lblflat_fee.Size = New System.Drawing.Size(92, 16)
        Me.lblflat_fee.TabIndex = 15
        Me.lblflat_fee.Text = "Flat Fee:"
        Me.lblflat_fee.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtflat_fee
        '
        Me.txtflat_fee.AccessibleDescription = "Decimal"
        Me.txtflat_fee.AccessibleName = "flat_fee"
        Me.txtflat_fee.Location = New System.Drawing.Point(200, 368)
        Me.txtflat_fee.Name = "txtflat_fee"
        Me.txtflat_fee.Size = New System.Drawing.Size(72, 21)
        Me.txtflat_fee.TabIndex = 14
        Me.txtflat_fee.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(96, 392)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 16
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(200, 392)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 17
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(96, 416)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 18
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(200, 416)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 19
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(96, 440)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 20
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(200, 440)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 21
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(96, 464)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 22
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(200, 464)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 23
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
        'p_manager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 597)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "p_manager"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Property Manager"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtp_manager_id As System.Windows.Forms.Label
    Friend WithEvents lblp_manager_id As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents lblcompany As System.Windows.Forms.Label
    Friend WithEvents txtcompany As System.Windows.Forms.TextBox
    Friend WithEvents txtfee_basis As System.Windows.Forms.TextBox
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents lblfee_basis As System.Windows.Forms.Label
    Friend WithEvents txtfee_percentage As System.Windows.Forms.TextBox
    Friend WithEvents lblfee_percentage As System.Windows.Forms.Label
    Friend WithEvents txtflat_fee As System.Windows.Forms.TextBox
    Friend WithEvents lblflat_fee As System.Windows.Forms.Label
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress As System.Windows.Forms.Label
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents lblfax As System.Windows.Forms.Label
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents txtcell_phone As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents lblcell_phone As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
End Class
