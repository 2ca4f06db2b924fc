Partial Class site

#Region " Windows Form Designer generated code "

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

    Friend WithEvents txtcontact_phone As System.Windows.Forms.TextBox
    Friend WithEvents txtcontact_title As System.Windows.Forms.TextBox
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents txtaddress1 As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress1 As System.Windows.Forms.Label
    Friend WithEvents txtaddress2 As System.Windows.Forms.TextBox
    Friend WithEvents cboSite As System.Windows.Forms.ComboBox
    Friend WithEvents lbladdress2 As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtcontact As System.Windows.Forms.TextBox
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents lblcontact As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents lblcontact_phone As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents lblcontact_title As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents lblp_manager_id As System.Windows.Forms.Label
    Friend WithEvents cboManager As System.Windows.Forms.ComboBox
    Friend WithEvents lblSite As System.Windows.Forms.Label
    Friend WithEvents lbldescription As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents txtstate As System.Windows.Forms.TextBox

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblSite = New System.Windows.Forms.Label
        Me.cboSite = New System.Windows.Forms.ComboBox
        Me.cboManager = New System.Windows.Forms.ComboBox
        Me.lbldescription = New System.Windows.Forms.Label
        Me.txtdescription = New System.Windows.Forms.TextBox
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
        Me.lblphone = New System.Windows.Forms.Label
        Me.txtphone = New System.Windows.Forms.TextBox
        Me.lblcontact = New System.Windows.Forms.Label
        Me.txtcontact = New System.Windows.Forms.TextBox
        Me.lblcontact_phone = New System.Windows.Forms.Label
        Me.txtcontact_phone = New System.Windows.Forms.TextBox
        Me.lblcontact_title = New System.Windows.Forms.Label
        Me.txtcontact_title = New System.Windows.Forms.TextBox
        Me.lblp_manager_id = New System.Windows.Forms.Label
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
        Me.Label1 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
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
        Me.TabControl1.Size = New System.Drawing.Size(488, 472)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(477, 437)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Site Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label7)
        Me.GroupBox1.Controls.Add(Me.Label6)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.lblSite)
        Me.GroupBox1.Controls.Add(Me.cboSite)
        Me.GroupBox1.Controls.Add(Me.cboManager)
        Me.GroupBox1.Controls.Add(Me.lbldescription)
        Me.GroupBox1.Controls.Add(Me.txtdescription)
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
        Me.GroupBox1.Controls.Add(Me.lblphone)
        Me.GroupBox1.Controls.Add(Me.txtphone)
        Me.GroupBox1.Controls.Add(Me.lblcontact)
        Me.GroupBox1.Controls.Add(Me.txtcontact)
        Me.GroupBox1.Controls.Add(Me.lblcontact_phone)
        Me.GroupBox1.Controls.Add(Me.txtcontact_phone)
        Me.GroupBox1.Controls.Add(Me.lblcontact_title)
        Me.GroupBox1.Controls.Add(Me.txtcontact_title)
        Me.GroupBox1.Controls.Add(Me.lblp_manager_id)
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
        Me.GroupBox1.Size = New System.Drawing.Size(456, 416)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'lblSite
        '
        Me.lblSite.Location = New System.Drawing.Point(8, 264)
        Me.lblSite.Name = "lblSite"
        Me.lblSite.Size = New System.Drawing.Size(144, 24)
        Me.lblSite.TabIndex = 21
        Me.lblSite.Text = "Copy Initial Location Settings From this Site:"
        Me.lblSite.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboSite
        '
        Me.cboSite.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSite.Location = New System.Drawing.Point(168, 272)
        Me.cboSite.Name = "cboSite"
        Me.cboSite.Size = New System.Drawing.Size(184, 21)
        Me.cboSite.TabIndex = 20
        '
        'cboManager
        '
        Me.cboManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboManager.Location = New System.Drawing.Point(168, 240)
        Me.cboManager.Name = "cboManager"
        Me.cboManager.Size = New System.Drawing.Size(184, 21)
        Me.cboManager.TabIndex = 19
        '
        'lbldescription
        '
        Me.lbldescription.Location = New System.Drawing.Point(64, 24)
        Me.lbldescription.Name = "lbldescription"
        Me.lbldescription.Size = New System.Drawing.Size(92, 16)
        Me.lbldescription.TabIndex = 0
        Me.lbldescription.Text = "Description:"
        Me.lbldescription.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdescription
        '
        Me.txtdescription.AccessibleDescription = "String"
        Me.txtdescription.AccessibleName = "description"
        Me.txtdescription.Location = New System.Drawing.Point(168, 24)
        Me.txtdescription.MaxLength = 50
        Me.txtdescription.Name = "txtdescription"
        Me.txtdescription.Size = New System.Drawing.Size(184, 21)
        Me.txtdescription.TabIndex = 0
        Me.txtdescription.Text = ""
        '
        'lbladdress1
        '
        Me.lbladdress1.Location = New System.Drawing.Point(64, 48)
        Me.lbladdress1.Name = "lbladdress1"
        Me.lbladdress1.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress1.TabIndex = 1
        Me.lbladdress1.Text = "Address:"
        Me.lbladdress1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress1
        '
        Me.txtaddress1.AccessibleDescription = "String"
        Me.txtaddress1.AccessibleName = "address1"
        Me.txtaddress1.Location = New System.Drawing.Point(168, 48)
        Me.txtaddress1.MaxLength = 35
        Me.txtaddress1.Name = "txtaddress1"
        Me.txtaddress1.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress1.TabIndex = 1
        Me.txtaddress1.Text = ""
        '
        'lbladdress2
        '
        Me.lbladdress2.Location = New System.Drawing.Point(64, 72)
        Me.lbladdress2.Name = "lbladdress2"
        Me.lbladdress2.Size = New System.Drawing.Size(92, 16)
        Me.lbladdress2.TabIndex = 2
        Me.lbladdress2.Text = "Address2:"
        Me.lbladdress2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress2
        '
        Me.txtaddress2.AccessibleDescription = "String"
        Me.txtaddress2.AccessibleName = "address2"
        Me.txtaddress2.Location = New System.Drawing.Point(168, 72)
        Me.txtaddress2.MaxLength = 35
        Me.txtaddress2.Name = "txtaddress2"
        Me.txtaddress2.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress2.TabIndex = 2
        Me.txtaddress2.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Location = New System.Drawing.Point(64, 96)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(92, 16)
        Me.lblcity.TabIndex = 3
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(168, 96)
        Me.txtcity.MaxLength = 30
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(184, 21)
        Me.txtcity.TabIndex = 3
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Location = New System.Drawing.Point(64, 120)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(92, 16)
        Me.lblstate.TabIndex = 4
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(168, 120)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(32, 21)
        Me.txtstate.TabIndex = 4
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Location = New System.Drawing.Point(216, 120)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(24, 16)
        Me.lblzip.TabIndex = 5
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(264, 120)
        Me.txtzip.MaxLength = 15
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(88, 21)
        Me.txtzip.TabIndex = 5
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(64, 144)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(92, 16)
        Me.lblphone.TabIndex = 6
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(168, 144)
        Me.txtphone.MaxLength = 15
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(136, 21)
        Me.txtphone.TabIndex = 6
        Me.txtphone.Text = ""
        '
        'lblcontact
        '
        Me.lblcontact.Location = New System.Drawing.Point(64, 168)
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
        Me.txtcontact.Location = New System.Drawing.Point(168, 168)
        Me.txtcontact.MaxLength = 15
        Me.txtcontact.Name = "txtcontact"
        Me.txtcontact.Size = New System.Drawing.Size(184, 21)
        Me.txtcontact.TabIndex = 7
        Me.txtcontact.Text = ""
        '
        'lblcontact_phone
        '
        Me.lblcontact_phone.Location = New System.Drawing.Point(64, 192)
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
        Me.txtcontact_phone.Location = New System.Drawing.Point(168, 192)
        Me.txtcontact_phone.MaxLength = 15
        Me.txtcontact_phone.Name = "txtcontact_phone"
        Me.txtcontact_phone.Size = New System.Drawing.Size(136, 21)
        Me.txtcontact_phone.TabIndex = 8
        Me.txtcontact_phone.Text = ""
        '
        'lblcontact_title
        '
        Me.lblcontact_title.Location = New System.Drawing.Point(64, 216)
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
        Me.txtcontact_title.Location = New System.Drawing.Point(168, 216)
        Me.txtcontact_title.MaxLength = 15
        Me.txtcontact_title.Name = "txtcontact_title"
        Me.txtcontact_title.Size = New System.Drawing.Size(136, 21)
        Me.txtcontact_title.TabIndex = 9
        Me.txtcontact_title.Text = ""
        '
        'lblp_manager_id
        '
        Me.lblp_manager_id.Location = New System.Drawing.Point(24, 240)
        Me.lblp_manager_id.Name = "lblp_manager_id"
        Me.lblp_manager_id.Size = New System.Drawing.Size(128, 16)
        Me.lblp_manager_id.TabIndex = 10
        Me.lblp_manager_id.Text = "Property  Manager:"
        Me.lblp_manager_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(64, 312)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 11
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(168, 312)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 12
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(64, 336)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 13
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(168, 336)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 14
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(64, 360)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 15
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(168, 360)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 16
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(64, 384)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 17
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(168, 384)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 18
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(424, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(352, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'Label1
        '
        Me.Label1.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label1.Location = New System.Drawing.Point(352, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(8, 8)
        Me.Label1.TabIndex = 22
        Me.Label1.Text = "*"
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label2.Location = New System.Drawing.Point(352, 48)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(8, 8)
        Me.Label2.TabIndex = 23
        Me.Label2.Text = "*"
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label3.Location = New System.Drawing.Point(352, 96)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(8, 8)
        Me.Label3.TabIndex = 24
        Me.Label3.Text = "*"
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label4.Location = New System.Drawing.Point(200, 120)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(8, 8)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "*"
        '
        'Label5
        '
        Me.Label5.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label5.Location = New System.Drawing.Point(352, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(8, 8)
        Me.Label5.TabIndex = 26
        Me.Label5.Text = "*"
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label6.Location = New System.Drawing.Point(304, 144)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(8, 8)
        Me.Label6.TabIndex = 27
        Me.Label6.Text = "*"
        '
        'Label7
        '
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(352, 272)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(8, 8)
        Me.Label7.TabIndex = 28
        Me.Label7.Text = "*"
        '
        'site
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(504, 493)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.MaximizeBox = False
        Me.Name = "site"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Location/Site"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
