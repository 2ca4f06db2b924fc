Partial Class recurring_charge
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtrecurring_charge_id As System.Windows.Forms.Label
    Friend WithEvents lblrecurring_charge_id As System.Windows.Forms.Label
    Friend WithEvents txttrans_type_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltrans_type_id As System.Windows.Forms.Label
    Friend WithEvents txttrans_code As System.Windows.Forms.TextBox
    Friend WithEvents lbltrans_code As System.Windows.Forms.Label
    Friend WithEvents txtbilling_frequency As System.Windows.Forms.TextBox
    Friend WithEvents lblbilling_frequency As System.Windows.Forms.Label
    Friend WithEvents txtamount As System.Windows.Forms.TextBox
    Friend WithEvents lblamount As System.Windows.Forms.Label
    Friend WithEvents txtexpiration_date As System.Windows.Forms.TextBox
    Friend WithEvents lblexpiration_date As System.Windows.Forms.Label
    Friend WithEvents txtlast_trans_date As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_trans_date As System.Windows.Forms.Label
    Friend WithEvents txtvendor_id As System.Windows.Forms.TextBox
    Friend WithEvents lblvendor_id As System.Windows.Forms.Label
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents txtproperty_id As System.Windows.Forms.TextBox
    Friend WithEvents lblproperty_id As System.Windows.Forms.Label
    Friend WithEvents txtowner_id As System.Windows.Forms.TextBox
    Friend WithEvents lblowner_id As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwPayments As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lvwPayments = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.lblrecurring_charge_id = New System.Windows.Forms.Label
        Me.txtrecurring_charge_id = New System.Windows.Forms.Label
        Me.lbltrans_type_id = New System.Windows.Forms.Label
        Me.txttrans_type_id = New System.Windows.Forms.TextBox
        Me.lbltrans_code = New System.Windows.Forms.Label
        Me.txttrans_code = New System.Windows.Forms.TextBox
        Me.lblbilling_frequency = New System.Windows.Forms.Label
        Me.txtbilling_frequency = New System.Windows.Forms.TextBox
        Me.lblamount = New System.Windows.Forms.Label
        Me.txtamount = New System.Windows.Forms.TextBox
        Me.lblexpiration_date = New System.Windows.Forms.Label
        Me.txtexpiration_date = New System.Windows.Forms.TextBox
        Me.lbllast_trans_date = New System.Windows.Forms.Label
        Me.txtlast_trans_date = New System.Windows.Forms.TextBox
        Me.lblvendor_id = New System.Windows.Forms.Label
        Me.txtvendor_id = New System.Windows.Forms.TextBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lblproperty_id = New System.Windows.Forms.Label
        Me.txtproperty_id = New System.Windows.Forms.TextBox
        Me.lblowner_id = New System.Windows.Forms.Label
        Me.txtowner_id = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(584, 520)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(573, 485)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Recurring Trans. Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lblrecurring_charge_id)
        Me.GroupBox1.Controls.Add(Me.txtrecurring_charge_id)
        Me.GroupBox1.Controls.Add(Me.lbltrans_type_id)
        Me.GroupBox1.Controls.Add(Me.txttrans_type_id)
        Me.GroupBox1.Controls.Add(Me.lbltrans_code)
        Me.GroupBox1.Controls.Add(Me.txttrans_code)
        Me.GroupBox1.Controls.Add(Me.lblbilling_frequency)
        Me.GroupBox1.Controls.Add(Me.txtbilling_frequency)
        Me.GroupBox1.Controls.Add(Me.lblamount)
        Me.GroupBox1.Controls.Add(Me.txtamount)
        Me.GroupBox1.Controls.Add(Me.lblexpiration_date)
        Me.GroupBox1.Controls.Add(Me.txtexpiration_date)
        Me.GroupBox1.Controls.Add(Me.lbllast_trans_date)
        Me.GroupBox1.Controls.Add(Me.txtlast_trans_date)
        Me.GroupBox1.Controls.Add(Me.lblvendor_id)
        Me.GroupBox1.Controls.Add(Me.txtvendor_id)
        Me.GroupBox1.Controls.Add(Me.lbltenant_id)
        Me.GroupBox1.Controls.Add(Me.txttenant_id)
        Me.GroupBox1.Controls.Add(Me.lblproperty_id)
        Me.GroupBox1.Controls.Add(Me.txtproperty_id)
        Me.GroupBox1.Controls.Add(Me.lblowner_id)
        Me.GroupBox1.Controls.Add(Me.txtowner_id)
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
        Me.GroupBox1.Size = New System.Drawing.Size(552, 464)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvwPayments)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 224)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(536, 232)
        Me.GroupBox2.TabIndex = 22
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Transaction History"
        '
        'lvwPayments
        '
        Me.lvwPayments.CheckBoxes = True
        Me.lvwPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader3, Me.ColumnHeader5, Me.ColumnHeader7, Me.ColumnHeader6, Me.ColumnHeader8, Me.ColumnHeader4, Me.ColumnHeader11})
        Me.lvwPayments.GridLines = True
        Me.lvwPayments.Location = New System.Drawing.Point(8, 16)
        Me.lvwPayments.Name = "lvwPayments"
        Me.lvwPayments.Size = New System.Drawing.Size(520, 208)
        Me.lvwPayments.TabIndex = 26
        Me.lvwPayments.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        Me.ColumnHeader1.Width = 75
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Date"
        Me.ColumnHeader2.Width = 85
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Credit"
        Me.ColumnHeader9.Width = 95
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Debit"
        Me.ColumnHeader10.Width = 95
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Balance"
        Me.ColumnHeader3.Width = 95
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Trans Description"
        Me.ColumnHeader5.Width = 140
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Prop ID"
        Me.ColumnHeader7.Width = 65
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tenant"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Vendor"
        Me.ColumnHeader8.Width = 120
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Code"
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Bank Account"
        Me.ColumnHeader11.Width = 120
        '
        'lblrecurring_charge_id
        '
        Me.lblrecurring_charge_id.Location = New System.Drawing.Point(8, 32)
        Me.lblrecurring_charge_id.Name = "lblrecurring_charge_id"
        Me.lblrecurring_charge_id.Size = New System.Drawing.Size(128, 16)
        Me.lblrecurring_charge_id.TabIndex = 0
        Me.lblrecurring_charge_id.Text = "Recurring Charge Id:"
        Me.lblrecurring_charge_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtrecurring_charge_id
        '
        Me.txtrecurring_charge_id.AccessibleDescription = "String"
        Me.txtrecurring_charge_id.AccessibleName = "recurring_charge_id"
        Me.txtrecurring_charge_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtrecurring_charge_id.Location = New System.Drawing.Point(152, 32)
        Me.txtrecurring_charge_id.Name = "txtrecurring_charge_id"
        Me.txtrecurring_charge_id.Size = New System.Drawing.Size(136, 21)
        Me.txtrecurring_charge_id.TabIndex = 1
        '
        'lbltrans_type_id
        '
        Me.lbltrans_type_id.Location = New System.Drawing.Point(48, 56)
        Me.lbltrans_type_id.Name = "lbltrans_type_id"
        Me.lbltrans_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_type_id.TabIndex = 2
        Me.lbltrans_type_id.Text = "Trans Type Id:"
        Me.lbltrans_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_type_id
        '
        Me.txttrans_type_id.AccessibleDescription = "String"
        Me.txttrans_type_id.AccessibleName = "trans_type_id"
        Me.txttrans_type_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txttrans_type_id.Enabled = False
        Me.txttrans_type_id.Location = New System.Drawing.Point(152, 56)
        Me.txttrans_type_id.MaxLength = 15
        Me.txttrans_type_id.Name = "txttrans_type_id"
        Me.txttrans_type_id.ReadOnly = True
        Me.txttrans_type_id.Size = New System.Drawing.Size(136, 21)
        Me.txttrans_type_id.TabIndex = 1
        Me.txttrans_type_id.TabStop = False
        Me.txttrans_type_id.Text = ""
        '
        'lbltrans_code
        '
        Me.lbltrans_code.Location = New System.Drawing.Point(48, 80)
        Me.lbltrans_code.Name = "lbltrans_code"
        Me.lbltrans_code.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_code.TabIndex = 3
        Me.lbltrans_code.Text = "Trans Code:"
        Me.lbltrans_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_code
        '
        Me.txttrans_code.AccessibleDescription = "Int32"
        Me.txttrans_code.AccessibleName = "trans_code"
        Me.txttrans_code.Location = New System.Drawing.Point(152, 80)
        Me.txttrans_code.Name = "txttrans_code"
        Me.txttrans_code.Size = New System.Drawing.Size(136, 21)
        Me.txttrans_code.TabIndex = 2
        Me.txttrans_code.Text = ""
        '
        'lblbilling_frequency
        '
        Me.lblbilling_frequency.Location = New System.Drawing.Point(24, 104)
        Me.lblbilling_frequency.Name = "lblbilling_frequency"
        Me.lblbilling_frequency.Size = New System.Drawing.Size(112, 16)
        Me.lblbilling_frequency.TabIndex = 4
        Me.lblbilling_frequency.Text = "Billing Frequency:"
        Me.lblbilling_frequency.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbilling_frequency
        '
        Me.txtbilling_frequency.AccessibleDescription = "Int32"
        Me.txtbilling_frequency.AccessibleName = "billing_frequency"
        Me.txtbilling_frequency.Location = New System.Drawing.Point(152, 104)
        Me.txtbilling_frequency.Name = "txtbilling_frequency"
        Me.txtbilling_frequency.Size = New System.Drawing.Size(136, 21)
        Me.txtbilling_frequency.TabIndex = 3
        Me.txtbilling_frequency.Text = ""
        '
        'lblamount
        '
        Me.lblamount.Location = New System.Drawing.Point(48, 128)
        Me.lblamount.Name = "lblamount"
        Me.lblamount.Size = New System.Drawing.Size(92, 16)
        Me.lblamount.TabIndex = 5
        Me.lblamount.Text = "Amount:"
        Me.lblamount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtamount
        '
        Me.txtamount.AccessibleDescription = "Decimal"
        Me.txtamount.AccessibleName = "amount"
        Me.txtamount.Location = New System.Drawing.Point(152, 128)
        Me.txtamount.Name = "txtamount"
        Me.txtamount.Size = New System.Drawing.Size(136, 21)
        Me.txtamount.TabIndex = 4
        Me.txtamount.Text = ""
        '
        'lblexpiration_date
        '
        Me.lblexpiration_date.Location = New System.Drawing.Point(32, 152)
        Me.lblexpiration_date.Name = "lblexpiration_date"
        Me.lblexpiration_date.Size = New System.Drawing.Size(104, 16)
        Me.lblexpiration_date.TabIndex = 6
        Me.lblexpiration_date.Text = "Expiration Date:"
        Me.lblexpiration_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtexpiration_date
        '
        Me.txtexpiration_date.AccessibleDescription = "DateTime"
        Me.txtexpiration_date.AccessibleName = "expiration_date"
        Me.txtexpiration_date.Location = New System.Drawing.Point(152, 152)
        Me.txtexpiration_date.Name = "txtexpiration_date"
        Me.txtexpiration_date.Size = New System.Drawing.Size(136, 21)
        Me.txtexpiration_date.TabIndex = 5
        Me.txtexpiration_date.Text = ""
        '
        'lbllast_trans_date
        '
        Me.lbllast_trans_date.Location = New System.Drawing.Point(40, 176)
        Me.lbllast_trans_date.Name = "lbllast_trans_date"
        Me.lbllast_trans_date.Size = New System.Drawing.Size(96, 16)
        Me.lbllast_trans_date.TabIndex = 7
        Me.lbllast_trans_date.Text = "Last Trans Date:"
        Me.lbllast_trans_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_trans_date
        '
        Me.txtlast_trans_date.AccessibleDescription = "DateTime"
        Me.txtlast_trans_date.AccessibleName = "last_trans_date"
        Me.txtlast_trans_date.Enabled = False
        Me.txtlast_trans_date.Location = New System.Drawing.Point(152, 176)
        Me.txtlast_trans_date.Name = "txtlast_trans_date"
        Me.txtlast_trans_date.Size = New System.Drawing.Size(136, 21)
        Me.txtlast_trans_date.TabIndex = 6
        Me.txtlast_trans_date.Text = ""
        '
        'lblvendor_id
        '
        Me.lblvendor_id.Location = New System.Drawing.Point(328, 24)
        Me.lblvendor_id.Name = "lblvendor_id"
        Me.lblvendor_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_id.TabIndex = 9
        Me.lblvendor_id.Text = "Vendor Id:"
        Me.lblvendor_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtvendor_id
        '
        Me.txtvendor_id.AccessibleDescription = "String"
        Me.txtvendor_id.AccessibleName = "vendor_id"
        Me.txtvendor_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtvendor_id.Enabled = False
        Me.txtvendor_id.Location = New System.Drawing.Point(432, 24)
        Me.txtvendor_id.MaxLength = 15
        Me.txtvendor_id.Name = "txtvendor_id"
        Me.txtvendor_id.ReadOnly = True
        Me.txtvendor_id.Size = New System.Drawing.Size(104, 21)
        Me.txtvendor_id.TabIndex = 8
        Me.txtvendor_id.TabStop = False
        Me.txtvendor_id.Text = ""
        '
        'lbltenant_id
        '
        Me.lbltenant_id.Location = New System.Drawing.Point(328, 48)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltenant_id.TabIndex = 10
        Me.lbltenant_id.Text = "Tenant Id:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttenant_id
        '
        Me.txttenant_id.AccessibleDescription = "String"
        Me.txttenant_id.AccessibleName = "tenant_id"
        Me.txttenant_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txttenant_id.Enabled = False
        Me.txttenant_id.Location = New System.Drawing.Point(432, 48)
        Me.txttenant_id.MaxLength = 15
        Me.txttenant_id.Name = "txttenant_id"
        Me.txttenant_id.ReadOnly = True
        Me.txttenant_id.Size = New System.Drawing.Size(104, 21)
        Me.txttenant_id.TabIndex = 9
        Me.txttenant_id.TabStop = False
        Me.txttenant_id.Text = ""
        '
        'lblproperty_id
        '
        Me.lblproperty_id.Location = New System.Drawing.Point(328, 72)
        Me.lblproperty_id.Name = "lblproperty_id"
        Me.lblproperty_id.Size = New System.Drawing.Size(92, 16)
        Me.lblproperty_id.TabIndex = 11
        Me.lblproperty_id.Text = "Property Id:"
        Me.lblproperty_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtproperty_id
        '
        Me.txtproperty_id.AccessibleDescription = "String"
        Me.txtproperty_id.AccessibleName = "property_id"
        Me.txtproperty_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtproperty_id.Enabled = False
        Me.txtproperty_id.Location = New System.Drawing.Point(432, 72)
        Me.txtproperty_id.MaxLength = 15
        Me.txtproperty_id.Name = "txtproperty_id"
        Me.txtproperty_id.ReadOnly = True
        Me.txtproperty_id.Size = New System.Drawing.Size(104, 21)
        Me.txtproperty_id.TabIndex = 10
        Me.txtproperty_id.TabStop = False
        Me.txtproperty_id.Text = ""
        '
        'lblowner_id
        '
        Me.lblowner_id.Location = New System.Drawing.Point(328, 96)
        Me.lblowner_id.Name = "lblowner_id"
        Me.lblowner_id.Size = New System.Drawing.Size(92, 16)
        Me.lblowner_id.TabIndex = 12
        Me.lblowner_id.Text = "Owner Id:"
        Me.lblowner_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtowner_id
        '
        Me.txtowner_id.AccessibleDescription = "String"
        Me.txtowner_id.AccessibleName = "owner_id"
        Me.txtowner_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtowner_id.Enabled = False
        Me.txtowner_id.Location = New System.Drawing.Point(432, 96)
        Me.txtowner_id.MaxLength = 15
        Me.txtowner_id.Name = "txtowner_id"
        Me.txtowner_id.ReadOnly = True
        Me.txtowner_id.Size = New System.Drawing.Size(104, 21)
        Me.txtowner_id.TabIndex = 11
        Me.txtowner_id.TabStop = False
        Me.txtowner_id.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(288, 128)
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
        Me.txtcreationdate.Location = New System.Drawing.Point(400, 128)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(144, 21)
        Me.txtcreationdate.TabIndex = 15
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(288, 152)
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
        Me.txtenteredby.Location = New System.Drawing.Point(400, 152)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(144, 21)
        Me.txtenteredby.TabIndex = 17
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(288, 176)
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
        Me.txtlastupdated.Location = New System.Drawing.Point(400, 176)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(144, 21)
        Me.txtlastupdated.TabIndex = 19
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
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(400, 200)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(144, 21)
        Me.txtlastuser_id.TabIndex = 21
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbllastuser_id.Location = New System.Drawing.Point(288, 200)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 20
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'recurring_charge
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(600, 549)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "recurring_charge"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Recurring Trans Detail"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
