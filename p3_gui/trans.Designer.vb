Partial Public Class trans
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
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lbltrans_status_id As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents lbltrans_id As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txttrans_status_id As System.Windows.Forms.TextBox
    Friend WithEvents txtproperty_id As System.Windows.Forms.TextBox
    Friend WithEvents txttrans_id As System.Windows.Forms.Label
    Friend WithEvents txttrans_code As System.Windows.Forms.TextBox
    Friend WithEvents lbltrans_code As System.Windows.Forms.Label
    Friend WithEvents lbldue_date As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtdue_date As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbltrans_date As System.Windows.Forms.Label
    Friend WithEvents txttrans_date As System.Windows.Forms.TextBox
    Friend WithEvents lblledger_id As System.Windows.Forms.Label
    Friend WithEvents txtledger_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtstatus_code As System.Windows.Forms.TextBox
    Friend WithEvents txtvendor_id As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblvendor_id As System.Windows.Forms.Label
    Friend WithEvents txtowner_id As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblnotes As System.Windows.Forms.Label
    Friend WithEvents lbleffect As System.Windows.Forms.Label
    Friend WithEvents lvwTrans As System.Windows.Forms.ListView
    Friend WithEvents lblproperty_id As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtbalance As System.Windows.Forms.TextBox
    Friend WithEvents txttrans_type_id As System.Windows.Forms.TextBox
    Friend WithEvents txteffect As System.Windows.Forms.TextBox
    Friend WithEvents lbltrans_type_id As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblowner_id As System.Windows.Forms.Label
    Friend WithEvents lblbalance As System.Windows.Forms.Label
    Friend WithEvents lblreference As System.Windows.Forms.Label
    Friend WithEvents lblbank_account_id As System.Windows.Forms.Label
    Friend WithEvents lbllease_id As System.Windows.Forms.Label
    Friend WithEvents lblcredit As System.Windows.Forms.Label
    Friend WithEvents txtcredit As System.Windows.Forms.TextBox
    Friend WithEvents lbldebit As System.Windows.Forms.Label
    Friend WithEvents txtdebit As System.Windows.Forms.TextBox
    Friend WithEvents txtpayment_type_id As System.Windows.Forms.TextBox
    Friend WithEvents lblpayment_type_id As System.Windows.Forms.Label
    Friend WithEvents txtpayment_code As System.Windows.Forms.TextBox
    Friend WithEvents lblpayment_code As System.Windows.Forms.Label
    Friend WithEvents txtstatus_id As System.Windows.Forms.TextBox
    Friend WithEvents lblstatus_id As System.Windows.Forms.Label
    Friend WithEvents lblstatus_code As System.Windows.Forms.Label
    Friend WithEvents txtreference As System.Windows.Forms.TextBox
    Friend WithEvents txtlease_id As System.Windows.Forms.TextBox
    Friend WithEvents txtnotes As System.Windows.Forms.TextBox
    Friend WithEvents txtbank_account_id As System.Windows.Forms.TextBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(trans))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lvwTrans = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.lbltrans_id = New System.Windows.Forms.Label
        Me.txttrans_id = New System.Windows.Forms.Label
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lblproperty_id = New System.Windows.Forms.Label
        Me.txtproperty_id = New System.Windows.Forms.TextBox
        Me.lbllease_id = New System.Windows.Forms.Label
        Me.txtlease_id = New System.Windows.Forms.TextBox
        Me.lblvendor_id = New System.Windows.Forms.Label
        Me.txtvendor_id = New System.Windows.Forms.TextBox
        Me.lbltrans_status_id = New System.Windows.Forms.Label
        Me.txttrans_status_id = New System.Windows.Forms.TextBox
        Me.lblowner_id = New System.Windows.Forms.Label
        Me.txtowner_id = New System.Windows.Forms.TextBox
        Me.lblledger_id = New System.Windows.Forms.Label
        Me.txtledger_id = New System.Windows.Forms.TextBox
        Me.lblbank_account_id = New System.Windows.Forms.Label
        Me.txtbank_account_id = New System.Windows.Forms.TextBox
        Me.lbltrans_date = New System.Windows.Forms.Label
        Me.txttrans_date = New System.Windows.Forms.TextBox
        Me.lbldue_date = New System.Windows.Forms.Label
        Me.txtdue_date = New System.Windows.Forms.TextBox
        Me.lbltrans_type_id = New System.Windows.Forms.Label
        Me.txttrans_type_id = New System.Windows.Forms.TextBox
        Me.lbltrans_code = New System.Windows.Forms.Label
        Me.txttrans_code = New System.Windows.Forms.TextBox
        Me.lbleffect = New System.Windows.Forms.Label
        Me.txteffect = New System.Windows.Forms.TextBox
        Me.lbldebit = New System.Windows.Forms.Label
        Me.txtdebit = New System.Windows.Forms.TextBox
        Me.lblcredit = New System.Windows.Forms.Label
        Me.txtcredit = New System.Windows.Forms.TextBox
        Me.lblbalance = New System.Windows.Forms.Label
        Me.txtbalance = New System.Windows.Forms.TextBox
        Me.lblpayment_type_id = New System.Windows.Forms.Label
        Me.txtpayment_type_id = New System.Windows.Forms.TextBox
        Me.lblpayment_code = New System.Windows.Forms.Label
        Me.txtpayment_code = New System.Windows.Forms.TextBox
        Me.lblstatus_id = New System.Windows.Forms.Label
        Me.txtstatus_id = New System.Windows.Forms.TextBox
        Me.lblstatus_code = New System.Windows.Forms.Label
        Me.txtstatus_code = New System.Windows.Forms.TextBox
        Me.lblreference = New System.Windows.Forms.Label
        Me.txtreference = New System.Windows.Forms.TextBox
        Me.lblnotes = New System.Windows.Forms.Label
        Me.txtnotes = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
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
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(688, 568)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(677, 533)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Transaction Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.GroupBox2)
        Me.GroupBox1.Controls.Add(Me.lbltrans_id)
        Me.GroupBox1.Controls.Add(Me.txttrans_id)
        Me.GroupBox1.Controls.Add(Me.lbltenant_id)
        Me.GroupBox1.Controls.Add(Me.txttenant_id)
        Me.GroupBox1.Controls.Add(Me.lblproperty_id)
        Me.GroupBox1.Controls.Add(Me.txtproperty_id)
        Me.GroupBox1.Controls.Add(Me.lbllease_id)
        Me.GroupBox1.Controls.Add(Me.txtlease_id)
        Me.GroupBox1.Controls.Add(Me.lblvendor_id)
        Me.GroupBox1.Controls.Add(Me.txtvendor_id)
        Me.GroupBox1.Controls.Add(Me.lbltrans_status_id)
        Me.GroupBox1.Controls.Add(Me.txttrans_status_id)
        Me.GroupBox1.Controls.Add(Me.lblowner_id)
        Me.GroupBox1.Controls.Add(Me.txtowner_id)
        Me.GroupBox1.Controls.Add(Me.lblledger_id)
        Me.GroupBox1.Controls.Add(Me.txtledger_id)
        Me.GroupBox1.Controls.Add(Me.lblbank_account_id)
        Me.GroupBox1.Controls.Add(Me.txtbank_account_id)
        Me.GroupBox1.Controls.Add(Me.lbltrans_date)
        Me.GroupBox1.Controls.Add(Me.txttrans_date)
        Me.GroupBox1.Controls.Add(Me.lbldue_date)
        Me.GroupBox1.Controls.Add(Me.txtdue_date)
        Me.GroupBox1.Controls.Add(Me.lbltrans_type_id)
        Me.GroupBox1.Controls.Add(Me.txttrans_type_id)
        Me.GroupBox1.Controls.Add(Me.lbltrans_code)
        Me.GroupBox1.Controls.Add(Me.txttrans_code)
        Me.GroupBox1.Controls.Add(Me.lbleffect)
        Me.GroupBox1.Controls.Add(Me.txteffect)
        Me.GroupBox1.Controls.Add(Me.lbldebit)
        Me.GroupBox1.Controls.Add(Me.txtdebit)
        Me.GroupBox1.Controls.Add(Me.lblcredit)
        Me.GroupBox1.Controls.Add(Me.txtcredit)
        Me.GroupBox1.Controls.Add(Me.lblbalance)
        Me.GroupBox1.Controls.Add(Me.txtbalance)
        Me.GroupBox1.Controls.Add(Me.lblpayment_type_id)
        Me.GroupBox1.Controls.Add(Me.txtpayment_type_id)
        Me.GroupBox1.Controls.Add(Me.lblpayment_code)
        Me.GroupBox1.Controls.Add(Me.txtpayment_code)
        Me.GroupBox1.Controls.Add(Me.lblstatus_id)
        Me.GroupBox1.Controls.Add(Me.txtstatus_id)
        Me.GroupBox1.Controls.Add(Me.lblstatus_code)
        Me.GroupBox1.Controls.Add(Me.txtstatus_code)
        Me.GroupBox1.Controls.Add(Me.lblreference)
        Me.GroupBox1.Controls.Add(Me.txtreference)
        Me.GroupBox1.Controls.Add(Me.lblnotes)
        Me.GroupBox1.Controls.Add(Me.txtnotes)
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
        Me.GroupBox1.Size = New System.Drawing.Size(656, 520)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(584, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 34
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvwTrans)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 384)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(640, 128)
        Me.GroupBox2.TabIndex = 33
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Line Item Distribution"
        '
        'lvwTrans
        '
        Me.lvwTrans.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader5, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4})
        Me.lvwTrans.FullRowSelect = True
        Me.lvwTrans.GridLines = True
        Me.lvwTrans.Location = New System.Drawing.Point(8, 16)
        Me.lvwTrans.Name = "lvwTrans"
        Me.lvwTrans.Size = New System.Drawing.Size(624, 104)
        Me.lvwTrans.TabIndex = 0
        Me.lvwTrans.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Trx ID"
        Me.ColumnHeader1.Width = 95
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Date"
        Me.ColumnHeader5.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Code"
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Description"
        Me.ColumnHeader3.Width = 160
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Amount Applied"
        Me.ColumnHeader4.Width = 110
        '
        'lbltrans_id
        '
        Me.lbltrans_id.Location = New System.Drawing.Point(16, 16)
        Me.lbltrans_id.Name = "lbltrans_id"
        Me.lbltrans_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_id.TabIndex = 0
        Me.lbltrans_id.Text = "Trans ID:"
        Me.lbltrans_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_id
        '
        Me.txttrans_id.AccessibleDescription = "String"
        Me.txttrans_id.AccessibleName = "trans_id"
        Me.txttrans_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttrans_id.Location = New System.Drawing.Point(120, 16)
        Me.txttrans_id.Name = "txttrans_id"
        Me.txttrans_id.Size = New System.Drawing.Size(184, 21)
        Me.txttrans_id.TabIndex = 1
        '
        'lbltenant_id
        '
        Me.lbltenant_id.Location = New System.Drawing.Point(16, 40)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltenant_id.TabIndex = 2
        Me.lbltenant_id.Text = "Tenant Id:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttenant_id
        '
        Me.txttenant_id.AccessibleDescription = "String"
        Me.txttenant_id.AccessibleName = "tenant_id"
        Me.txttenant_id.BackColor = System.Drawing.SystemColors.Window
        Me.txttenant_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttenant_id.Location = New System.Drawing.Point(120, 40)
        Me.txttenant_id.MaxLength = 15
        Me.txttenant_id.Name = "txttenant_id"
        Me.txttenant_id.ReadOnly = True
        Me.txttenant_id.Size = New System.Drawing.Size(248, 21)
        Me.txttenant_id.TabIndex = 1
        Me.txttenant_id.TabStop = False
        Me.txttenant_id.Text = ""
        '
        'lblproperty_id
        '
        Me.lblproperty_id.Location = New System.Drawing.Point(16, 64)
        Me.lblproperty_id.Name = "lblproperty_id"
        Me.lblproperty_id.Size = New System.Drawing.Size(92, 16)
        Me.lblproperty_id.TabIndex = 3
        Me.lblproperty_id.Text = "Property Id:"
        Me.lblproperty_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtproperty_id
        '
        Me.txtproperty_id.AccessibleDescription = "String"
        Me.txtproperty_id.AccessibleName = "property_id"
        Me.txtproperty_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtproperty_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtproperty_id.Location = New System.Drawing.Point(120, 64)
        Me.txtproperty_id.MaxLength = 15
        Me.txtproperty_id.Name = "txtproperty_id"
        Me.txtproperty_id.ReadOnly = True
        Me.txtproperty_id.Size = New System.Drawing.Size(248, 21)
        Me.txtproperty_id.TabIndex = 2
        Me.txtproperty_id.TabStop = False
        Me.txtproperty_id.Text = ""
        '
        'lbllease_id
        '
        Me.lbllease_id.Location = New System.Drawing.Point(16, 88)
        Me.lbllease_id.Name = "lbllease_id"
        Me.lbllease_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllease_id.TabIndex = 4
        Me.lbllease_id.Text = "Lease Id:"
        Me.lbllease_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlease_id
        '
        Me.txtlease_id.AccessibleDescription = "String"
        Me.txtlease_id.AccessibleName = "lease_id"
        Me.txtlease_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtlease_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtlease_id.Location = New System.Drawing.Point(120, 88)
        Me.txtlease_id.MaxLength = 15
        Me.txtlease_id.Name = "txtlease_id"
        Me.txtlease_id.ReadOnly = True
        Me.txtlease_id.Size = New System.Drawing.Size(248, 21)
        Me.txtlease_id.TabIndex = 3
        Me.txtlease_id.TabStop = False
        Me.txtlease_id.Text = ""
        '
        'lblvendor_id
        '
        Me.lblvendor_id.Location = New System.Drawing.Point(16, 112)
        Me.lblvendor_id.Name = "lblvendor_id"
        Me.lblvendor_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_id.TabIndex = 5
        Me.lblvendor_id.Text = "Vendor Id:"
        Me.lblvendor_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtvendor_id
        '
        Me.txtvendor_id.AccessibleDescription = "String"
        Me.txtvendor_id.AccessibleName = "vendor_id"
        Me.txtvendor_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtvendor_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtvendor_id.Location = New System.Drawing.Point(120, 112)
        Me.txtvendor_id.MaxLength = 15
        Me.txtvendor_id.Name = "txtvendor_id"
        Me.txtvendor_id.ReadOnly = True
        Me.txtvendor_id.Size = New System.Drawing.Size(248, 21)
        Me.txtvendor_id.TabIndex = 4
        Me.txtvendor_id.TabStop = False
        Me.txtvendor_id.Text = ""
        '
        'lbltrans_status_id
        '
        Me.lbltrans_status_id.Location = New System.Drawing.Point(16, 136)
        Me.lbltrans_status_id.Name = "lbltrans_status_id"
        Me.lbltrans_status_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_status_id.TabIndex = 6
        Me.lbltrans_status_id.Text = "Trans Status Id:"
        Me.lbltrans_status_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_status_id
        '
        Me.txttrans_status_id.AccessibleDescription = "String"
        Me.txttrans_status_id.AccessibleName = "trans_status_id"
        Me.txttrans_status_id.BackColor = System.Drawing.SystemColors.Window
        Me.txttrans_status_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttrans_status_id.Location = New System.Drawing.Point(120, 136)
        Me.txttrans_status_id.MaxLength = 15
        Me.txttrans_status_id.Name = "txttrans_status_id"
        Me.txttrans_status_id.ReadOnly = True
        Me.txttrans_status_id.Size = New System.Drawing.Size(232, 21)
        Me.txttrans_status_id.TabIndex = 5
        Me.txttrans_status_id.TabStop = False
        Me.txttrans_status_id.Text = ""
        '
        'lblowner_id
        '
        Me.lblowner_id.Location = New System.Drawing.Point(16, 160)
        Me.lblowner_id.Name = "lblowner_id"
        Me.lblowner_id.Size = New System.Drawing.Size(92, 16)
        Me.lblowner_id.TabIndex = 7
        Me.lblowner_id.Text = "Owner Id:"
        Me.lblowner_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtowner_id
        '
        Me.txtowner_id.AccessibleDescription = "String"
        Me.txtowner_id.AccessibleName = "owner_id"
        Me.txtowner_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtowner_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtowner_id.Location = New System.Drawing.Point(120, 160)
        Me.txtowner_id.MaxLength = 15
        Me.txtowner_id.Name = "txtowner_id"
        Me.txtowner_id.ReadOnly = True
        Me.txtowner_id.Size = New System.Drawing.Size(232, 21)
        Me.txtowner_id.TabIndex = 6
        Me.txtowner_id.TabStop = False
        Me.txtowner_id.Text = ""
        '
        'lblledger_id
        '
        Me.lblledger_id.Location = New System.Drawing.Point(16, 184)
        Me.lblledger_id.Name = "lblledger_id"
        Me.lblledger_id.Size = New System.Drawing.Size(92, 16)
        Me.lblledger_id.TabIndex = 8
        Me.lblledger_id.Text = "Ledger Id:"
        Me.lblledger_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtledger_id
        '
        Me.txtledger_id.AccessibleDescription = "String"
        Me.txtledger_id.AccessibleName = "ledger_id"
        Me.txtledger_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtledger_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtledger_id.Location = New System.Drawing.Point(120, 184)
        Me.txtledger_id.MaxLength = 15
        Me.txtledger_id.Name = "txtledger_id"
        Me.txtledger_id.ReadOnly = True
        Me.txtledger_id.Size = New System.Drawing.Size(232, 21)
        Me.txtledger_id.TabIndex = 7
        Me.txtledger_id.TabStop = False
        Me.txtledger_id.Text = ""
        '
        'lblbank_account_id
        '
        Me.lblbank_account_id.Location = New System.Drawing.Point(16, 208)
        Me.lblbank_account_id.Name = "lblbank_account_id"
        Me.lblbank_account_id.Size = New System.Drawing.Size(88, 16)
        Me.lblbank_account_id.TabIndex = 9
        Me.lblbank_account_id.Text = "Bank Account:"
        Me.lblbank_account_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbank_account_id
        '
        Me.txtbank_account_id.AccessibleDescription = "String"
        Me.txtbank_account_id.AccessibleName = "bank_account_id"
        Me.txtbank_account_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtbank_account_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtbank_account_id.Location = New System.Drawing.Point(120, 208)
        Me.txtbank_account_id.MaxLength = 15
        Me.txtbank_account_id.Name = "txtbank_account_id"
        Me.txtbank_account_id.ReadOnly = True
        Me.txtbank_account_id.Size = New System.Drawing.Size(232, 21)
        Me.txtbank_account_id.TabIndex = 8
        Me.txtbank_account_id.TabStop = False
        Me.txtbank_account_id.Text = ""
        '
        'lbltrans_date
        '
        Me.lbltrans_date.Location = New System.Drawing.Point(16, 232)
        Me.lbltrans_date.Name = "lbltrans_date"
        Me.lbltrans_date.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_date.TabIndex = 10
        Me.lbltrans_date.Text = "Trans Date:"
        Me.lbltrans_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_date
        '
        Me.txttrans_date.AccessibleDescription = "DateTime"
        Me.txttrans_date.AccessibleName = "trans_date"
        Me.txttrans_date.BackColor = System.Drawing.SystemColors.Window
        Me.txttrans_date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttrans_date.Location = New System.Drawing.Point(120, 232)
        Me.txttrans_date.Name = "txttrans_date"
        Me.txttrans_date.Size = New System.Drawing.Size(184, 21)
        Me.txttrans_date.TabIndex = 9
        Me.txttrans_date.TabStop = False
        Me.txttrans_date.Text = ""
        '
        'lbldue_date
        '
        Me.lbldue_date.Location = New System.Drawing.Point(360, 144)
        Me.lbldue_date.Name = "lbldue_date"
        Me.lbldue_date.Size = New System.Drawing.Size(92, 16)
        Me.lbldue_date.TabIndex = 11
        Me.lbldue_date.Text = "Due Date:"
        Me.lbldue_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdue_date
        '
        Me.txtdue_date.AccessibleDescription = "DateTime"
        Me.txtdue_date.AccessibleName = "due_date"
        Me.txtdue_date.BackColor = System.Drawing.SystemColors.Window
        Me.txtdue_date.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtdue_date.Location = New System.Drawing.Point(464, 144)
        Me.txtdue_date.Name = "txtdue_date"
        Me.txtdue_date.Size = New System.Drawing.Size(168, 21)
        Me.txtdue_date.TabIndex = 10
        Me.txtdue_date.TabStop = False
        Me.txtdue_date.Text = ""
        '
        'lbltrans_type_id
        '
        Me.lbltrans_type_id.Location = New System.Drawing.Point(360, 168)
        Me.lbltrans_type_id.Name = "lbltrans_type_id"
        Me.lbltrans_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_type_id.TabIndex = 12
        Me.lbltrans_type_id.Text = "Trans Type Id:"
        Me.lbltrans_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_type_id
        '
        Me.txttrans_type_id.AccessibleDescription = "String"
        Me.txttrans_type_id.AccessibleName = "trans_type_id"
        Me.txttrans_type_id.BackColor = System.Drawing.SystemColors.Window
        Me.txttrans_type_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttrans_type_id.Location = New System.Drawing.Point(464, 168)
        Me.txttrans_type_id.MaxLength = 15
        Me.txttrans_type_id.Name = "txttrans_type_id"
        Me.txttrans_type_id.ReadOnly = True
        Me.txttrans_type_id.Size = New System.Drawing.Size(128, 21)
        Me.txttrans_type_id.TabIndex = 11
        Me.txttrans_type_id.TabStop = False
        Me.txttrans_type_id.Text = ""
        '
        'lbltrans_code
        '
        Me.lbltrans_code.Location = New System.Drawing.Point(360, 24)
        Me.lbltrans_code.Name = "lbltrans_code"
        Me.lbltrans_code.Size = New System.Drawing.Size(92, 16)
        Me.lbltrans_code.TabIndex = 13
        Me.lbltrans_code.Text = "Trans Code:"
        Me.lbltrans_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttrans_code
        '
        Me.txttrans_code.AccessibleDescription = "Int32"
        Me.txttrans_code.AccessibleName = "trans_code"
        Me.txttrans_code.BackColor = System.Drawing.SystemColors.Window
        Me.txttrans_code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txttrans_code.Location = New System.Drawing.Point(464, 24)
        Me.txttrans_code.Name = "txttrans_code"
        Me.txttrans_code.Size = New System.Drawing.Size(96, 21)
        Me.txttrans_code.TabIndex = 12
        Me.txttrans_code.TabStop = False
        Me.txttrans_code.Text = ""
        '
        'lbleffect
        '
        Me.lbleffect.Location = New System.Drawing.Point(360, 48)
        Me.lbleffect.Name = "lbleffect"
        Me.lbleffect.Size = New System.Drawing.Size(92, 16)
        Me.lbleffect.TabIndex = 14
        Me.lbleffect.Text = "Effect:"
        Me.lbleffect.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbleffect.Visible = False
        '
        'txteffect
        '
        Me.txteffect.AccessibleDescription = "String"
        Me.txteffect.AccessibleName = "effect"
        Me.txteffect.BackColor = System.Drawing.SystemColors.Window
        Me.txteffect.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txteffect.Location = New System.Drawing.Point(464, 48)
        Me.txteffect.MaxLength = 1
        Me.txteffect.Name = "txteffect"
        Me.txteffect.Size = New System.Drawing.Size(96, 21)
        Me.txteffect.TabIndex = 13
        Me.txteffect.TabStop = False
        Me.txteffect.Text = ""
        Me.txteffect.Visible = False
        '
        'lbldebit
        '
        Me.lbldebit.Location = New System.Drawing.Point(360, 72)
        Me.lbldebit.Name = "lbldebit"
        Me.lbldebit.Size = New System.Drawing.Size(92, 16)
        Me.lbldebit.TabIndex = 15
        Me.lbldebit.Text = "Debit:"
        Me.lbldebit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdebit
        '
        Me.txtdebit.AccessibleDescription = "Decimal"
        Me.txtdebit.AccessibleName = "debit"
        Me.txtdebit.BackColor = System.Drawing.SystemColors.Window
        Me.txtdebit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtdebit.Location = New System.Drawing.Point(464, 72)
        Me.txtdebit.Name = "txtdebit"
        Me.txtdebit.Size = New System.Drawing.Size(96, 21)
        Me.txtdebit.TabIndex = 14
        Me.txtdebit.TabStop = False
        Me.txtdebit.Text = ""
        '
        'lblcredit
        '
        Me.lblcredit.Location = New System.Drawing.Point(360, 96)
        Me.lblcredit.Name = "lblcredit"
        Me.lblcredit.Size = New System.Drawing.Size(92, 16)
        Me.lblcredit.TabIndex = 16
        Me.lblcredit.Text = "Credit:"
        Me.lblcredit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcredit
        '
        Me.txtcredit.AccessibleDescription = "Decimal"
        Me.txtcredit.AccessibleName = "credit"
        Me.txtcredit.BackColor = System.Drawing.SystemColors.Window
        Me.txtcredit.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtcredit.Location = New System.Drawing.Point(464, 96)
        Me.txtcredit.Name = "txtcredit"
        Me.txtcredit.Size = New System.Drawing.Size(96, 21)
        Me.txtcredit.TabIndex = 15
        Me.txtcredit.TabStop = False
        Me.txtcredit.Text = ""
        '
        'lblbalance
        '
        Me.lblbalance.Location = New System.Drawing.Point(360, 120)
        Me.lblbalance.Name = "lblbalance"
        Me.lblbalance.Size = New System.Drawing.Size(92, 16)
        Me.lblbalance.TabIndex = 17
        Me.lblbalance.Text = "Balance:"
        Me.lblbalance.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbalance
        '
        Me.txtbalance.AccessibleDescription = "Decimal"
        Me.txtbalance.AccessibleName = "balance"
        Me.txtbalance.BackColor = System.Drawing.SystemColors.Window
        Me.txtbalance.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtbalance.Location = New System.Drawing.Point(464, 120)
        Me.txtbalance.Name = "txtbalance"
        Me.txtbalance.Size = New System.Drawing.Size(96, 21)
        Me.txtbalance.TabIndex = 16
        Me.txtbalance.TabStop = False
        Me.txtbalance.Text = ""
        '
        'lblpayment_type_id
        '
        Me.lblpayment_type_id.Location = New System.Drawing.Point(16, 280)
        Me.lblpayment_type_id.Name = "lblpayment_type_id"
        Me.lblpayment_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lblpayment_type_id.TabIndex = 18
        Me.lblpayment_type_id.Text = "Payment Type Id:"
        Me.lblpayment_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpayment_type_id
        '
        Me.txtpayment_type_id.AccessibleDescription = "String"
        Me.txtpayment_type_id.AccessibleName = "payment_type_id"
        Me.txtpayment_type_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtpayment_type_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtpayment_type_id.Location = New System.Drawing.Point(120, 280)
        Me.txtpayment_type_id.MaxLength = 15
        Me.txtpayment_type_id.Name = "txtpayment_type_id"
        Me.txtpayment_type_id.ReadOnly = True
        Me.txtpayment_type_id.Size = New System.Drawing.Size(184, 21)
        Me.txtpayment_type_id.TabIndex = 17
        Me.txtpayment_type_id.TabStop = False
        Me.txtpayment_type_id.Text = ""
        '
        'lblpayment_code
        '
        Me.lblpayment_code.Location = New System.Drawing.Point(16, 304)
        Me.lblpayment_code.Name = "lblpayment_code"
        Me.lblpayment_code.Size = New System.Drawing.Size(92, 16)
        Me.lblpayment_code.TabIndex = 19
        Me.lblpayment_code.Text = "Payment Code:"
        Me.lblpayment_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpayment_code
        '
        Me.txtpayment_code.AccessibleDescription = "String"
        Me.txtpayment_code.AccessibleName = "payment_code"
        Me.txtpayment_code.BackColor = System.Drawing.SystemColors.Window
        Me.txtpayment_code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtpayment_code.Location = New System.Drawing.Point(120, 304)
        Me.txtpayment_code.MaxLength = 2
        Me.txtpayment_code.Name = "txtpayment_code"
        Me.txtpayment_code.Size = New System.Drawing.Size(184, 21)
        Me.txtpayment_code.TabIndex = 18
        Me.txtpayment_code.TabStop = False
        Me.txtpayment_code.Text = ""
        '
        'lblstatus_id
        '
        Me.lblstatus_id.Location = New System.Drawing.Point(360, 192)
        Me.lblstatus_id.Name = "lblstatus_id"
        Me.lblstatus_id.Size = New System.Drawing.Size(92, 16)
        Me.lblstatus_id.TabIndex = 20
        Me.lblstatus_id.Text = "Status Id:"
        Me.lblstatus_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstatus_id
        '
        Me.txtstatus_id.AccessibleDescription = "String"
        Me.txtstatus_id.AccessibleName = "status_id"
        Me.txtstatus_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtstatus_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtstatus_id.Location = New System.Drawing.Point(464, 192)
        Me.txtstatus_id.MaxLength = 15
        Me.txtstatus_id.Name = "txtstatus_id"
        Me.txtstatus_id.ReadOnly = True
        Me.txtstatus_id.Size = New System.Drawing.Size(168, 21)
        Me.txtstatus_id.TabIndex = 19
        Me.txtstatus_id.TabStop = False
        Me.txtstatus_id.Text = ""
        '
        'lblstatus_code
        '
        Me.lblstatus_code.Location = New System.Drawing.Point(360, 216)
        Me.lblstatus_code.Name = "lblstatus_code"
        Me.lblstatus_code.Size = New System.Drawing.Size(92, 16)
        Me.lblstatus_code.TabIndex = 21
        Me.lblstatus_code.Text = "Status Code:"
        Me.lblstatus_code.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstatus_code
        '
        Me.txtstatus_code.AccessibleDescription = "Int32"
        Me.txtstatus_code.AccessibleName = "status_code"
        Me.txtstatus_code.BackColor = System.Drawing.SystemColors.Window
        Me.txtstatus_code.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtstatus_code.Location = New System.Drawing.Point(464, 216)
        Me.txtstatus_code.Name = "txtstatus_code"
        Me.txtstatus_code.Size = New System.Drawing.Size(72, 21)
        Me.txtstatus_code.TabIndex = 20
        Me.txtstatus_code.TabStop = False
        Me.txtstatus_code.Text = ""
        '
        'lblreference
        '
        Me.lblreference.Location = New System.Drawing.Point(16, 256)
        Me.lblreference.Name = "lblreference"
        Me.lblreference.Size = New System.Drawing.Size(92, 16)
        Me.lblreference.TabIndex = 23
        Me.lblreference.Text = "Reference:"
        Me.lblreference.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtreference
        '
        Me.txtreference.AccessibleDescription = "String"
        Me.txtreference.AccessibleName = "reference"
        Me.txtreference.BackColor = System.Drawing.SystemColors.Window
        Me.txtreference.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtreference.Location = New System.Drawing.Point(120, 256)
        Me.txtreference.MaxLength = 20
        Me.txtreference.Name = "txtreference"
        Me.txtreference.Size = New System.Drawing.Size(184, 21)
        Me.txtreference.TabIndex = 22
        Me.txtreference.TabStop = False
        Me.txtreference.Text = ""
        '
        'lblnotes
        '
        Me.lblnotes.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblnotes.Location = New System.Drawing.Point(24, 336)
        Me.lblnotes.Name = "lblnotes"
        Me.lblnotes.Size = New System.Drawing.Size(92, 16)
        Me.lblnotes.TabIndex = 24
        Me.lblnotes.Text = "Notes:"
        Me.lblnotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtnotes
        '
        Me.txtnotes.AccessibleDescription = "String"
        Me.txtnotes.AccessibleName = "notes"
        Me.txtnotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtnotes.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtnotes.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtnotes.Location = New System.Drawing.Point(120, 336)
        Me.txtnotes.MaxLength = 200
        Me.txtnotes.Multiline = True
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtnotes.Size = New System.Drawing.Size(528, 40)
        Me.txtnotes.TabIndex = 23
        Me.txtnotes.TabStop = False
        Me.txtnotes.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(360, 240)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 25
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtcreationdate.Location = New System.Drawing.Point(464, 240)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 26
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(360, 264)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 27
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtenteredby.Location = New System.Drawing.Point(464, 264)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 28
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(360, 288)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 29
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtlastupdated.Location = New System.Drawing.Point(464, 288)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 30
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(360, 312)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 31
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtlastuser_id.Location = New System.Drawing.Point(464, 312)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 32
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(620, 4)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 0
        Me.cmdClose.Text = "&Close"
        '
        'trans
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(704, 589)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "trans"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Transaction Details"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
