Imports System.Windows.Forms
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Common

Partial Class bank_account
    Inherits clsP3DetailForm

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

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtbank_account_id As System.Windows.Forms.Label
    Friend WithEvents lblbank_account_id As System.Windows.Forms.Label
    Friend WithEvents lblaccount_type As System.Windows.Forms.Label
    Friend WithEvents txtaccount_name As System.Windows.Forms.TextBox
    Friend WithEvents lblaccount_name As System.Windows.Forms.Label
    Friend WithEvents txtbank_name As System.Windows.Forms.TextBox
    Friend WithEvents lblbank_name As System.Windows.Forms.Label
    Friend WithEvents txtrouting_number As System.Windows.Forms.TextBox
    Friend WithEvents lblrouting_number As System.Windows.Forms.Label
    Friend WithEvents txtaccount_number As System.Windows.Forms.TextBox
    Friend WithEvents lblaccount_number As System.Windows.Forms.Label
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents lbladdress As System.Windows.Forms.Label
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
    Friend WithEvents txtlast_check_num As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_check_num As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents cboAccType As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtGLCode As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents txtBegBalance As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtBalanceDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboCheckType As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBalanceDate = New System.Windows.Forms.DateTimePicker
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtBegBalance = New C1.Win.C1Input.C1TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.Label
        Me.txtGLCode = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboAccType = New System.Windows.Forms.ComboBox
        Me.lblbank_account_id = New System.Windows.Forms.Label
        Me.txtbank_account_id = New System.Windows.Forms.Label
        Me.lblaccount_type = New System.Windows.Forms.Label
        Me.lblaccount_name = New System.Windows.Forms.Label
        Me.txtaccount_name = New System.Windows.Forms.TextBox
        Me.lblbank_name = New System.Windows.Forms.Label
        Me.txtbank_name = New System.Windows.Forms.TextBox
        Me.lblrouting_number = New System.Windows.Forms.Label
        Me.txtrouting_number = New System.Windows.Forms.TextBox
        Me.lblaccount_number = New System.Windows.Forms.Label
        Me.txtaccount_number = New System.Windows.Forms.TextBox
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
        Me.lbllast_check_num = New System.Windows.Forms.Label
        Me.txtlast_check_num = New System.Windows.Forms.TextBox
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
        Me.cboCheckType = New System.Windows.Forms.ComboBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtBegBalance, System.ComponentModel.ISupportInitialize).BeginInit()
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 576)
        Me.TabControl1.Style = VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 541)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Bank Account"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.cboCheckType)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtBalanceDate)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtBegBalance)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtBalance)
        Me.GroupBox1.Controls.Add(Me.txtGLCode)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboAccType)
        Me.GroupBox1.Controls.Add(Me.lblbank_account_id)
        Me.GroupBox1.Controls.Add(Me.txtbank_account_id)
        Me.GroupBox1.Controls.Add(Me.lblaccount_type)
        Me.GroupBox1.Controls.Add(Me.lblaccount_name)
        Me.GroupBox1.Controls.Add(Me.txtaccount_name)
        Me.GroupBox1.Controls.Add(Me.lblbank_name)
        Me.GroupBox1.Controls.Add(Me.txtbank_name)
        Me.GroupBox1.Controls.Add(Me.lblrouting_number)
        Me.GroupBox1.Controls.Add(Me.txtrouting_number)
        Me.GroupBox1.Controls.Add(Me.lblaccount_number)
        Me.GroupBox1.Controls.Add(Me.txtaccount_number)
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
        Me.GroupBox1.Controls.Add(Me.lbllast_check_num)
        Me.GroupBox1.Controls.Add(Me.txtlast_check_num)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 528)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(80, 408)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(120, 16)
        Me.Label4.TabIndex = 29
        Me.Label4.Text = "Balance Date:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBalanceDate
        '
        Me.txtBalanceDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtBalanceDate.Location = New System.Drawing.Point(216, 408)
        Me.txtBalanceDate.Name = "txtBalanceDate"
        Me.txtBalanceDate.Size = New System.Drawing.Size(112, 21)
        Me.txtBalanceDate.TabIndex = 15
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(64, 384)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(136, 16)
        Me.Label3.TabIndex = 28
        Me.Label3.Text = "Beginning Balance:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBegBalance
        '
        Me.txtBegBalance.AutoSize = False
        Me.txtBegBalance.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtBegBalance.Location = New System.Drawing.Point(216, 384)
        Me.txtBegBalance.Name = "txtBegBalance"
        Me.txtBegBalance.Size = New System.Drawing.Size(152, 20)
        Me.txtBegBalance.TabIndex = 14
        Me.txtBegBalance.Tag = Nothing
        Me.txtBegBalance.Value = "0"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(280, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 16)
        Me.Label2.TabIndex = 25
        Me.Label2.Text = "Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBalance
        '
        Me.txtBalance.AccessibleDescription = "String"
        Me.txtBalance.AccessibleName = "bank_account_id"
        Me.txtBalance.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtBalance.Location = New System.Drawing.Point(360, 16)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(152, 16)
        Me.txtBalance.TabIndex = 26
        '
        'txtGLCode
        '
        Me.txtGLCode.AccessibleDescription = "String"
        Me.txtGLCode.AccessibleName = "bank_account_id"
        Me.txtGLCode.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtGLCode.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtGLCode.Location = New System.Drawing.Point(152, 40)
        Me.txtGLCode.Name = "txtGLCode"
        Me.txtGLCode.Size = New System.Drawing.Size(360, 16)
        Me.txtGLCode.TabIndex = 24
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 23
        Me.Label1.Text = "GL Account Code:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboAccType
        '
        Me.cboAccType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAccType.Items.AddRange(New Object() {"Checking", "Savings", "Money Market"})
        Me.cboAccType.Location = New System.Drawing.Point(216, 72)
        Me.cboAccType.Name = "cboAccType"
        Me.cboAccType.Size = New System.Drawing.Size(128, 21)
        Me.cboAccType.TabIndex = 1
        '
        'lblbank_account_id
        '
        Me.lblbank_account_id.Location = New System.Drawing.Point(24, 16)
        Me.lblbank_account_id.Name = "lblbank_account_id"
        Me.lblbank_account_id.Size = New System.Drawing.Size(112, 16)
        Me.lblbank_account_id.TabIndex = 0
        Me.lblbank_account_id.Text = "Bank Account ID:"
        Me.lblbank_account_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbank_account_id
        '
        Me.txtbank_account_id.AccessibleDescription = "String"
        Me.txtbank_account_id.AccessibleName = "bank_account_id"
        Me.txtbank_account_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtbank_account_id.Location = New System.Drawing.Point(144, 16)
        Me.txtbank_account_id.Name = "txtbank_account_id"
        Me.txtbank_account_id.Size = New System.Drawing.Size(136, 16)
        Me.txtbank_account_id.TabIndex = 1
        '
        'lblaccount_type
        '
        Me.lblaccount_type.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblaccount_type.Location = New System.Drawing.Point(88, 72)
        Me.lblaccount_type.Name = "lblaccount_type"
        Me.lblaccount_type.Size = New System.Drawing.Size(112, 16)
        Me.lblaccount_type.TabIndex = 2
        Me.lblaccount_type.Text = "Account Type:"
        Me.lblaccount_type.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblaccount_name
        '
        Me.lblaccount_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblaccount_name.Location = New System.Drawing.Point(88, 96)
        Me.lblaccount_name.Name = "lblaccount_name"
        Me.lblaccount_name.Size = New System.Drawing.Size(112, 16)
        Me.lblaccount_name.TabIndex = 3
        Me.lblaccount_name.Text = "Account Name:"
        Me.lblaccount_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaccount_name
        '
        Me.txtaccount_name.AccessibleDescription = "String"
        Me.txtaccount_name.AccessibleName = "account_name"
        Me.txtaccount_name.Location = New System.Drawing.Point(216, 96)
        Me.txtaccount_name.MaxLength = 35
        Me.txtaccount_name.Name = "txtaccount_name"
        Me.txtaccount_name.Size = New System.Drawing.Size(184, 21)
        Me.txtaccount_name.TabIndex = 2
        Me.txtaccount_name.Text = ""
        '
        'lblbank_name
        '
        Me.lblbank_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblbank_name.Location = New System.Drawing.Point(88, 120)
        Me.lblbank_name.Name = "lblbank_name"
        Me.lblbank_name.Size = New System.Drawing.Size(112, 16)
        Me.lblbank_name.TabIndex = 4
        Me.lblbank_name.Text = "Bank Name:"
        Me.lblbank_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbank_name
        '
        Me.txtbank_name.AccessibleDescription = "String"
        Me.txtbank_name.AccessibleName = "bank_name"
        Me.txtbank_name.Location = New System.Drawing.Point(216, 120)
        Me.txtbank_name.MaxLength = 35
        Me.txtbank_name.Name = "txtbank_name"
        Me.txtbank_name.Size = New System.Drawing.Size(184, 21)
        Me.txtbank_name.TabIndex = 3
        Me.txtbank_name.Text = ""
        '
        'lblrouting_number
        '
        Me.lblrouting_number.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblrouting_number.Location = New System.Drawing.Point(88, 144)
        Me.lblrouting_number.Name = "lblrouting_number"
        Me.lblrouting_number.Size = New System.Drawing.Size(112, 16)
        Me.lblrouting_number.TabIndex = 5
        Me.lblrouting_number.Text = "Routing Number:"
        Me.lblrouting_number.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtrouting_number
        '
        Me.txtrouting_number.AccessibleDescription = "String"
        Me.txtrouting_number.AccessibleName = "routing_number"
        Me.txtrouting_number.Location = New System.Drawing.Point(216, 144)
        Me.txtrouting_number.MaxLength = 50
        Me.txtrouting_number.Name = "txtrouting_number"
        Me.txtrouting_number.Size = New System.Drawing.Size(184, 21)
        Me.txtrouting_number.TabIndex = 4
        Me.txtrouting_number.Text = ""
        '
        'lblaccount_number
        '
        Me.lblaccount_number.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblaccount_number.Location = New System.Drawing.Point(88, 168)
        Me.lblaccount_number.Name = "lblaccount_number"
        Me.lblaccount_number.Size = New System.Drawing.Size(112, 16)
        Me.lblaccount_number.TabIndex = 6
        Me.lblaccount_number.Text = "Account Number:"
        Me.lblaccount_number.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaccount_number
        '
        Me.txtaccount_number.AccessibleDescription = "String"
        Me.txtaccount_number.AccessibleName = "account_number"
        Me.txtaccount_number.Location = New System.Drawing.Point(216, 168)
        Me.txtaccount_number.MaxLength = 50
        Me.txtaccount_number.Name = "txtaccount_number"
        Me.txtaccount_number.Size = New System.Drawing.Size(184, 21)
        Me.txtaccount_number.TabIndex = 5
        Me.txtaccount_number.Text = ""
        '
        'lbladdress
        '
        Me.lbladdress.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbladdress.Location = New System.Drawing.Point(88, 192)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(112, 16)
        Me.lbladdress.TabIndex = 7
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.AccessibleDescription = "String"
        Me.txtaddress.AccessibleName = "address"
        Me.txtaddress.Location = New System.Drawing.Point(216, 192)
        Me.txtaddress.MaxLength = 35
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress.TabIndex = 6
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblcity.Location = New System.Drawing.Point(88, 216)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(112, 16)
        Me.lblcity.TabIndex = 8
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(216, 216)
        Me.txtcity.MaxLength = 25
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(184, 21)
        Me.txtcity.TabIndex = 7
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblstate.Location = New System.Drawing.Point(112, 240)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(92, 16)
        Me.lblstate.TabIndex = 9
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(216, 240)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(184, 21)
        Me.txtstate.TabIndex = 8
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblzip.Location = New System.Drawing.Point(112, 264)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(92, 16)
        Me.lblzip.TabIndex = 10
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(216, 264)
        Me.txtzip.MaxLength = 11
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(184, 21)
        Me.txtzip.TabIndex = 9
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(112, 288)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(92, 16)
        Me.lblphone.TabIndex = 11
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(216, 288)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(184, 21)
        Me.txtphone.TabIndex = 10
        Me.txtphone.Text = ""
        '
        'lblfax
        '
        Me.lblfax.Location = New System.Drawing.Point(112, 312)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(92, 16)
        Me.lblfax.TabIndex = 12
        Me.lblfax.Text = "Fax:"
        Me.lblfax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax
        '
        Me.txtfax.AccessibleDescription = "String"
        Me.txtfax.AccessibleName = "fax"
        Me.txtfax.Location = New System.Drawing.Point(216, 312)
        Me.txtfax.MaxLength = 25
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(184, 21)
        Me.txtfax.TabIndex = 11
        Me.txtfax.Text = ""
        '
        'lbllast_check_num
        '
        Me.lbllast_check_num.Location = New System.Drawing.Point(80, 336)
        Me.lbllast_check_num.Name = "lbllast_check_num"
        Me.lbllast_check_num.Size = New System.Drawing.Size(120, 16)
        Me.lbllast_check_num.TabIndex = 13
        Me.lbllast_check_num.Text = "Starting Check #:"
        Me.lbllast_check_num.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_check_num
        '
        Me.txtlast_check_num.AccessibleDescription = "Int32"
        Me.txtlast_check_num.AccessibleName = "last_check_num"
        Me.txtlast_check_num.Location = New System.Drawing.Point(216, 336)
        Me.txtlast_check_num.Name = "txtlast_check_num"
        Me.txtlast_check_num.Size = New System.Drawing.Size(72, 21)
        Me.txtlast_check_num.TabIndex = 12
        Me.txtlast_check_num.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(112, 432)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 14
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(216, 432)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 15
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(112, 456)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 16
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(216, 456)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 17
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(112, 480)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 18
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(216, 480)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 19
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(112, 504)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 20
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(216, 504)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 21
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
        'cboCheckType
        '
        Me.cboCheckType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCheckType.Items.AddRange(New Object() {"Checking", "Savings", "Money Market"})
        Me.cboCheckType.Location = New System.Drawing.Point(216, 360)
        Me.cboCheckType.Name = "cboCheckType"
        Me.cboCheckType.Size = New System.Drawing.Size(184, 21)
        Me.cboCheckType.TabIndex = 13
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(104, 360)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(96, 16)
        Me.Label5.TabIndex = 31
        Me.Label5.Text = "Check Type:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'bank_account
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 599)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "bank_account"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Bank Account"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtBegBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
