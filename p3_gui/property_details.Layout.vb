Partial Public Class property_details
#Region " Windows Form Designer generated code "
    Inherits clsP3DetailForm

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.TabControl2 = New Crownwood.Magic.Controls.TabControl
        Me.tbpLedger = New Crownwood.Magic.Controls.TabPage
        Me.Label39 = New System.Windows.Forms.Label
        Me.txtDeposits = New System.Windows.Forms.Label
        Me.txtNSFs = New System.Windows.Forms.Label
        Me.Label37 = New System.Windows.Forms.Label
        Me.txtOverDue = New System.Windows.Forms.Label
        Me.txtBalance = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.lvwLedger = New System.Windows.Forms.ListView
        Me.ColumnHeader13 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader14 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader15 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader16 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader17 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader19 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader20 = New System.Windows.Forms.ColumnHeader
        Me.tbpLeases = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.cmdPostTrans = New System.Windows.Forms.Button
        Me.cmdTenant = New System.Windows.Forms.Button
        Me.cmdTransfer = New System.Windows.Forms.Button
        Me.cmdTerminate = New System.Windows.Forms.Button
        Me.cmdAddNewlease = New System.Windows.Forms.Button
        Me.cmdLeaseDetail = New System.Windows.Forms.Button
        Me.lvwLease = New System.Windows.Forms.ListView
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.tbpUnits = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.GroupBox7 = New System.Windows.Forms.GroupBox
        Me.cmdUnitAdd = New System.Windows.Forms.Button
        Me.txtUDep = New System.Windows.Forms.TextBox
        Me.txtURent = New System.Windows.Forms.TextBox
        Me.Label33 = New System.Windows.Forms.Label
        Me.Label34 = New System.Windows.Forms.Label
        Me.Label32 = New System.Windows.Forms.Label
        Me.txtUSF = New System.Windows.Forms.TextBox
        Me.Label31 = New System.Windows.Forms.Label
        Me.Label30 = New System.Windows.Forms.Label
        Me.txtUBA = New System.Windows.Forms.TextBox
        Me.Label27 = New System.Windows.Forms.Label
        Me.txtUBD = New System.Windows.Forms.TextBox
        Me.Label28 = New System.Windows.Forms.Label
        Me.txtUAddress = New System.Windows.Forms.TextBox
        Me.txtUCode = New System.Windows.Forms.TextBox
        Me.cmdDeleteUnit = New System.Windows.Forms.Button
        Me.cmdUnitDetails = New System.Windows.Forms.Button
        Me.lvwUnits = New System.Windows.Forms.ListView
        Me.ColumnHeader18 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader21 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader22 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader23 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader24 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader26 = New System.Windows.Forms.ColumnHeader
        Me.tdpOwners = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label47 = New System.Windows.Forms.Label
        Me.Label46 = New System.Windows.Forms.Label
        Me.Label45 = New System.Windows.Forms.Label
        Me.txtOwnerPerc = New System.Windows.Forms.TextBox
        Me.cboOwner = New System.Windows.Forms.ComboBox
        Me.cmdOwnerRemove = New System.Windows.Forms.Button
        Me.cmdOwnerAdd = New System.Windows.Forms.Button
        Me.cmdOwnerDetail = New System.Windows.Forms.Button
        Me.lvwOwner = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.tbpAmenities = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.lvwPAmenity = New System.Windows.Forms.ListView
        Me.ColumnHeader29 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader30 = New System.Windows.Forms.ColumnHeader
        Me.lvwAmenity = New System.Windows.Forms.ListView
        Me.ColumnHeader27 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader28 = New System.Windows.Forms.ColumnHeader
        Me.cmdAmenAddAll = New System.Windows.Forms.Button
        Me.cmdAmenRemAll = New System.Windows.Forms.Button
        Me.cmdAmenRem = New System.Windows.Forms.Button
        Me.cmdAmenAdd = New System.Windows.Forms.Button
        Me.tbpNotes = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox12 = New System.Windows.Forms.GroupBox
        Me.Label35 = New System.Windows.Forms.Label
        Me.txtPNotes = New System.Windows.Forms.TextBox
        Me.cmdNotesDetails = New System.Windows.Forms.Button
        Me.cmdNotesRemove = New System.Windows.Forms.Button
        Me.cmdNotesAdd = New System.Windows.Forms.Button
        Me.lvwNotes = New System.Windows.Forms.ListView
        Me.ColumnHeader31 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader32 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader33 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader34 = New System.Windows.Forms.ColumnHeader
        Me.tbpappliances = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdRemoveApp = New System.Windows.Forms.Button
        Me.cmdAddNew = New System.Windows.Forms.Button
        Me.cmdApplianceDetails = New System.Windows.Forms.Button
        Me.lvwAppliances = New System.Windows.Forms.ListView
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader11 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader12 = New System.Windows.Forms.ColumnHeader
        Me.tbpServiceCalls = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox11 = New System.Windows.Forms.GroupBox
        Me.cmdServiceCallsDetail = New System.Windows.Forms.Button
        Me.cmdServiceCallsAdd = New System.Windows.Forms.Button
        Me.lvwServiceCalls = New System.Windows.Forms.ListView
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label36 = New System.Windows.Forms.Label
        Me.cboUnitType = New System.Windows.Forms.ComboBox
        Me.cboPropertyType = New System.Windows.Forms.ComboBox
        Me.txtUnitCode = New System.Windows.Forms.Label
        Me.txtStatus = New System.Windows.Forms.Label
        Me.txtPropertyID = New System.Windows.Forms.Label
        Me.txtSqFoot = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.txtdepAmt = New System.Windows.Forms.TextBox
        Me.txtRent = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.lblRent = New System.Windows.Forms.Label
        Me.txtZip = New System.Windows.Forms.TextBox
        Me.txtState = New System.Windows.Forms.TextBox
        Me.txtCity = New System.Windows.Forms.TextBox
        Me.txtAddress = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtBathroom = New System.Windows.Forms.TextBox
        Me.txtBedroom = New System.Windows.Forms.TextBox
        Me.Label13 = New System.Windows.Forms.Label
        Me.txtPropertyCode = New System.Windows.Forms.TextBox
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtGraceDays = New System.Windows.Forms.TextBox
        Me.Label22 = New System.Windows.Forms.Label
        Me.txtPropertyType = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.TabPage2 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox9 = New System.Windows.Forms.GroupBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.txtField2 = New System.Windows.Forms.TextBox
        Me.txtField1 = New System.Windows.Forms.TextBox
        Me.txtField4 = New System.Windows.Forms.TextBox
        Me.txtField3 = New System.Windows.Forms.TextBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label29 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.Label25 = New System.Windows.Forms.Label
        Me.Label26 = New System.Windows.Forms.Label
        Me.GroupBox8 = New System.Windows.Forms.GroupBox
        Me.txtLateFee = New System.Windows.Forms.TextBox
        Me.txtLateFeeBasis = New System.Windows.Forms.TextBox
        Me.Label19 = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.txtFiscalYearSt = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cmbManager = New System.Windows.Forms.ComboBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtYearBuilt = New System.Windows.Forms.TextBox
        Me.Label21 = New System.Windows.Forms.Label
        Me.TabPage3 = New Crownwood.Magic.Controls.TabPage
        Me.grpPhotos = New System.Windows.Forms.GroupBox
        Me.cmdPhoto4 = New System.Windows.Forms.Button
        Me.txtPhoto4 = New System.Windows.Forms.TextBox
        Me.cmdPhoto3 = New System.Windows.Forms.Button
        Me.txtPhoto3 = New System.Windows.Forms.TextBox
        Me.cmdPhoto2 = New System.Windows.Forms.Button
        Me.txtPhoto2 = New System.Windows.Forms.TextBox
        Me.cmdPhoto1 = New System.Windows.Forms.Button
        Me.txtPhoto1 = New System.Windows.Forms.TextBox
        Me.PictureBox4 = New System.Windows.Forms.PictureBox
        Me.PictureBox3 = New System.Windows.Forms.PictureBox
        Me.PictureBox2 = New System.Windows.Forms.PictureBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.OpenFileDialog1 = New System.Windows.Forms.OpenFileDialog
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.TabControl2.SuspendLayout()
        Me.tbpLedger.SuspendLayout()
        Me.tbpLeases.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.tbpUnits.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox7.SuspendLayout()
        Me.tdpOwners.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.tbpAmenities.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.tbpNotes.SuspendLayout()
        Me.GroupBox12.SuspendLayout()
        Me.tbpappliances.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.tbpServiceCalls.SuspendLayout()
        Me.GroupBox11.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.GroupBox8.SuspendLayout()
        Me.TabPage3.SuspendLayout()
        Me.grpPhotos.SuspendLayout()
        Me.SuspendLayout()
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdAll.Location = New System.Drawing.Point(368, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(60, 24)
        Me.cmdAll.TabIndex = 84
        Me.cmdAll.Text = "&View All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(560, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 24)
        Me.cmdClose.TabIndex = 87
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(496, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(60, 24)
        Me.cmdDelete.TabIndex = 86
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(432, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(60, 24)
        Me.cmdNew.TabIndex = 85
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(304, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(60, 24)
        Me.cmdSave.TabIndex = 14
        Me.cmdSave.Text = "&Save"
        '
        'TabControl1
        '
        Me.TabControl1.BoldSelectedPage = True
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 24)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(620, 516)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1, Me.TabPage2, Me.TabPage3})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.TabControl2)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(609, 481)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Property"
        '
        'TabControl2
        '
        Me.TabControl2.ButtonActiveColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabControl2.ButtonInactiveColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.TabControl2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl2.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.TabControl2.IDEPixelArea = True
        Me.TabControl2.InsetPlain = False
        Me.TabControl2.Location = New System.Drawing.Point(11, 184)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.PositionTop = True
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.SelectedTab = Me.tbpLeases
        Me.TabControl2.Size = New System.Drawing.Size(586, 288)
        Me.TabControl2.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl2.TabIndex = 33
        Me.TabControl2.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpLeases, Me.tbpLedger, Me.tbpUnits, Me.tdpOwners, Me.tbpAmenities, Me.tbpNotes, Me.tbpappliances, Me.tbpServiceCalls})
        Me.TabControl2.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbpLedger
        '
        Me.tbpLedger.Controls.Add(Me.Label39)
        Me.tbpLedger.Controls.Add(Me.txtDeposits)
        Me.tbpLedger.Controls.Add(Me.txtNSFs)
        Me.tbpLedger.Controls.Add(Me.Label37)
        Me.tbpLedger.Controls.Add(Me.txtOverDue)
        Me.tbpLedger.Controls.Add(Me.txtBalance)
        Me.tbpLedger.Controls.Add(Me.Label16)
        Me.tbpLedger.Controls.Add(Me.Label6)
        Me.tbpLedger.Controls.Add(Me.lvwLedger)
        Me.tbpLedger.Location = New System.Drawing.Point(6, 30)
        Me.tbpLedger.Name = "tbpLedger"
        Me.tbpLedger.Selected = False
        Me.tbpLedger.Size = New System.Drawing.Size(575, 253)
        Me.tbpLedger.TabIndex = 4
        Me.tbpLedger.Title = "Ledger"
        '
        'Label39
        '
        Me.Label39.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label39.Location = New System.Drawing.Point(8, 224)
        Me.Label39.Name = "Label39"
        Me.Label39.Size = New System.Drawing.Size(100, 16)
        Me.Label39.TabIndex = 79
        Me.Label39.Text = "Total Deposits:"
        Me.Label39.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeposits
        '
        Me.txtDeposits.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtDeposits.Location = New System.Drawing.Point(120, 224)
        Me.txtDeposits.Name = "txtDeposits"
        Me.txtDeposits.Size = New System.Drawing.Size(80, 16)
        Me.txtDeposits.TabIndex = 78
        Me.txtDeposits.Text = "0"
        Me.txtDeposits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNSFs
        '
        Me.txtNSFs.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtNSFs.Location = New System.Drawing.Point(120, 208)
        Me.txtNSFs.Name = "txtNSFs"
        Me.txtNSFs.Size = New System.Drawing.Size(80, 16)
        Me.txtNSFs.TabIndex = 77
        Me.txtNSFs.Text = "0"
        Me.txtNSFs.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label37
        '
        Me.Label37.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label37.Location = New System.Drawing.Point(8, 208)
        Me.Label37.Name = "Label37"
        Me.Label37.Size = New System.Drawing.Size(100, 16)
        Me.Label37.TabIndex = 76
        Me.Label37.Text = "Total NSFs:"
        Me.Label37.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOverDue
        '
        Me.txtOverDue.ForeColor = System.Drawing.Color.Maroon
        Me.txtOverDue.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtOverDue.Location = New System.Drawing.Point(464, 208)
        Me.txtOverDue.Name = "txtOverDue"
        Me.txtOverDue.Size = New System.Drawing.Size(100, 16)
        Me.txtOverDue.TabIndex = 75
        Me.txtOverDue.Text = "$ 0.00"
        Me.txtOverDue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtBalance.ImageAlign = System.Drawing.ContentAlignment.MiddleRight
        Me.txtBalance.Location = New System.Drawing.Point(464, 224)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(100, 16)
        Me.txtBalance.TabIndex = 74
        Me.txtBalance.Text = "$ 0.00"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label16.Location = New System.Drawing.Point(320, 224)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(100, 16)
        Me.Label16.TabIndex = 73
        Me.Label16.Text = "Total Balance:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label6.Location = New System.Drawing.Point(320, 208)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(100, 16)
        Me.Label6.TabIndex = 72
        Me.Label6.Text = "Total Overdue:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwLedger
        '
        Me.lvwLedger.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader17, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lvwLedger.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwLedger.FullRowSelect = True
        Me.lvwLedger.GridLines = True
        Me.lvwLedger.HideSelection = False
        Me.lvwLedger.Location = New System.Drawing.Point(8, 8)
        Me.lvwLedger.MultiSelect = False
        Me.lvwLedger.Name = "lvwLedger"
        Me.lvwLedger.Size = New System.Drawing.Size(560, 192)
        Me.lvwLedger.TabIndex = 63
        Me.lvwLedger.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "ID"
        Me.ColumnHeader13.Width = 65
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Date"
        Me.ColumnHeader14.Width = 85
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Code"
        Me.ColumnHeader15.Width = 45
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Transaction"
        Me.ColumnHeader16.Width = 120
        '
        'ColumnHeader17
        '
        Me.ColumnHeader17.Text = "Debit"
        Me.ColumnHeader17.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader17.Width = 80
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
        'tbpLeases
        '
        Me.tbpLeases.Controls.Add(Me.GroupBox6)
        Me.tbpLeases.Location = New System.Drawing.Point(6, 30)
        Me.tbpLeases.Name = "tbpLeases"
        Me.tbpLeases.Size = New System.Drawing.Size(575, 253)
        Me.tbpLeases.TabIndex = 5
        Me.tbpLeases.Title = "Lease(s)"
        Me.tbpLeases.Visible = False
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.cmdPostTrans)
        Me.GroupBox6.Controls.Add(Me.cmdTenant)
        Me.GroupBox6.Controls.Add(Me.cmdTransfer)
        Me.GroupBox6.Controls.Add(Me.cmdTerminate)
        Me.GroupBox6.Controls.Add(Me.cmdAddNewlease)
        Me.GroupBox6.Controls.Add(Me.cmdLeaseDetail)
        Me.GroupBox6.Controls.Add(Me.lvwLease)
        Me.GroupBox6.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(560, 232)
        Me.GroupBox6.TabIndex = 41
        Me.GroupBox6.TabStop = False
        '
        'cmdPostTrans
        '
        Me.cmdPostTrans.Location = New System.Drawing.Point(472, 104)
        Me.cmdPostTrans.Name = "cmdPostTrans"
        Me.cmdPostTrans.Size = New System.Drawing.Size(80, 24)
        Me.cmdPostTrans.TabIndex = 65
        Me.cmdPostTrans.Text = "Post TRX"
        '
        'cmdTenant
        '
        Me.cmdTenant.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdTenant.Location = New System.Drawing.Point(472, 136)
        Me.cmdTenant.Name = "cmdTenant"
        Me.cmdTenant.Size = New System.Drawing.Size(81, 23)
        Me.cmdTenant.TabIndex = 47
        Me.cmdTenant.Text = "Tenant"
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdTransfer.Location = New System.Drawing.Point(472, 168)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(81, 23)
        Me.cmdTransfer.TabIndex = 45
        Me.cmdTransfer.Text = "Transfer"
        '
        'cmdTerminate
        '
        Me.cmdTerminate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdTerminate.Location = New System.Drawing.Point(472, 200)
        Me.cmdTerminate.Name = "cmdTerminate"
        Me.cmdTerminate.Size = New System.Drawing.Size(81, 23)
        Me.cmdTerminate.TabIndex = 46
        Me.cmdTerminate.Text = "Terminate"
        '
        'cmdAddNewlease
        '
        Me.cmdAddNewlease.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdAddNewlease.Location = New System.Drawing.Point(472, 48)
        Me.cmdAddNewlease.Name = "cmdAddNewlease"
        Me.cmdAddNewlease.Size = New System.Drawing.Size(81, 23)
        Me.cmdAddNewlease.TabIndex = 44
        Me.cmdAddNewlease.Text = "Add New"
        '
        'cmdLeaseDetail
        '
        Me.cmdLeaseDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdLeaseDetail.Location = New System.Drawing.Point(472, 16)
        Me.cmdLeaseDetail.Name = "cmdLeaseDetail"
        Me.cmdLeaseDetail.Size = New System.Drawing.Size(81, 23)
        Me.cmdLeaseDetail.TabIndex = 43
        Me.cmdLeaseDetail.Text = "Detail"
        '
        'lvwLease
        '
        Me.lvwLease.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader8})
        Me.lvwLease.FullRowSelect = True
        Me.lvwLease.GridLines = True
        Me.lvwLease.HideSelection = False
        Me.lvwLease.Location = New System.Drawing.Point(8, 16)
        Me.lvwLease.MultiSelect = False
        Me.lvwLease.Name = "lvwLease"
        Me.lvwLease.Size = New System.Drawing.Size(456, 208)
        Me.lvwLease.TabIndex = 42
        Me.lvwLease.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "ID"
        Me.ColumnHeader4.Width = 70
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Tenant"
        Me.ColumnHeader5.Width = 130
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Move-in"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Move-out"
        Me.ColumnHeader7.Width = 85
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Rent"
        Me.ColumnHeader8.Width = 75
        '
        'tbpUnits
        '
        Me.tbpUnits.Controls.Add(Me.GroupBox5)
        Me.tbpUnits.Location = New System.Drawing.Point(6, 30)
        Me.tbpUnits.Name = "tbpUnits"
        Me.tbpUnits.Selected = False
        Me.tbpUnits.Size = New System.Drawing.Size(575, 253)
        Me.tbpUnits.TabIndex = 7
        Me.tbpUnits.Title = "Unit(s)"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.GroupBox7)
        Me.GroupBox5.Controls.Add(Me.cmdDeleteUnit)
        Me.GroupBox5.Controls.Add(Me.cmdUnitDetails)
        Me.GroupBox5.Controls.Add(Me.lvwUnits)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(560, 240)
        Me.GroupBox5.TabIndex = 32
        Me.GroupBox5.TabStop = False
        '
        'GroupBox7
        '
        Me.GroupBox7.Controls.Add(Me.cmdUnitAdd)
        Me.GroupBox7.Controls.Add(Me.txtUDep)
        Me.GroupBox7.Controls.Add(Me.txtURent)
        Me.GroupBox7.Controls.Add(Me.Label33)
        Me.GroupBox7.Controls.Add(Me.Label34)
        Me.GroupBox7.Controls.Add(Me.Label32)
        Me.GroupBox7.Controls.Add(Me.txtUSF)
        Me.GroupBox7.Controls.Add(Me.Label31)
        Me.GroupBox7.Controls.Add(Me.Label30)
        Me.GroupBox7.Controls.Add(Me.txtUBA)
        Me.GroupBox7.Controls.Add(Me.Label27)
        Me.GroupBox7.Controls.Add(Me.txtUBD)
        Me.GroupBox7.Controls.Add(Me.Label28)
        Me.GroupBox7.Controls.Add(Me.txtUAddress)
        Me.GroupBox7.Controls.Add(Me.txtUCode)
        Me.GroupBox7.Location = New System.Drawing.Point(8, 132)
        Me.GroupBox7.Name = "GroupBox7"
        Me.GroupBox7.Size = New System.Drawing.Size(472, 100)
        Me.GroupBox7.TabIndex = 92
        Me.GroupBox7.TabStop = False
        Me.GroupBox7.Text = "Add New Unit"
        '
        'cmdUnitAdd
        '
        Me.cmdUnitAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdUnitAdd.Location = New System.Drawing.Point(388, 68)
        Me.cmdUnitAdd.Name = "cmdUnitAdd"
        Me.cmdUnitAdd.TabIndex = 99
        Me.cmdUnitAdd.Text = "Add New"
        '
        'txtUDep
        '
        Me.txtUDep.Location = New System.Drawing.Point(268, 72)
        Me.txtUDep.MaxLength = 10
        Me.txtUDep.Name = "txtUDep"
        Me.txtUDep.Size = New System.Drawing.Size(76, 21)
        Me.txtUDep.TabIndex = 98
        Me.txtUDep.Text = "0"
        '
        'txtURent
        '
        Me.txtURent.Location = New System.Drawing.Point(64, 72)
        Me.txtURent.MaxLength = 10
        Me.txtURent.Name = "txtURent"
        Me.txtURent.Size = New System.Drawing.Size(72, 21)
        Me.txtURent.TabIndex = 97
        Me.txtURent.Text = "0"
        '
        'Label33
        '
        Me.Label33.AutoSize = True
        Me.Label33.Location = New System.Drawing.Point(172, 72)
        Me.Label33.Name = "Label33"
        Me.Label33.Size = New System.Drawing.Size(85, 17)
        Me.Label33.TabIndex = 102
        Me.Label33.Text = "Sec. Deposit :"
        Me.Label33.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label34
        '
        Me.Label34.AutoSize = True
        Me.Label34.Location = New System.Drawing.Point(16, 72)
        Me.Label34.Name = "Label34"
        Me.Label34.Size = New System.Drawing.Size(40, 17)
        Me.Label34.TabIndex = 104
        Me.Label34.Text = "Rent :"
        Me.Label34.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label32
        '
        Me.Label32.Location = New System.Drawing.Point(192, 48)
        Me.Label32.Name = "Label32"
        Me.Label32.Size = New System.Drawing.Size(64, 17)
        Me.Label32.TabIndex = 101
        Me.Label32.Text = "Sq. Feet:"
        Me.Label32.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUSF
        '
        Me.txtUSF.Location = New System.Drawing.Point(268, 48)
        Me.txtUSF.MaxLength = 50
        Me.txtUSF.Name = "txtUSF"
        Me.txtUSF.Size = New System.Drawing.Size(76, 21)
        Me.txtUSF.TabIndex = 96
        Me.txtUSF.Text = ""
        '
        'Label31
        '
        Me.Label31.Location = New System.Drawing.Point(192, 24)
        Me.Label31.Name = "Label31"
        Me.Label31.Size = New System.Drawing.Size(64, 17)
        Me.Label31.TabIndex = 99
        Me.Label31.Text = "Address:"
        Me.Label31.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label30
        '
        Me.Label30.Location = New System.Drawing.Point(8, 28)
        Me.Label30.Name = "Label30"
        Me.Label30.Size = New System.Drawing.Size(48, 17)
        Me.Label30.TabIndex = 98
        Me.Label30.Text = "Unit #:"
        Me.Label30.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUBA
        '
        Me.txtUBA.Location = New System.Drawing.Point(136, 48)
        Me.txtUBA.MaxLength = 3
        Me.txtUBA.Name = "txtUBA"
        Me.txtUBA.Size = New System.Drawing.Size(24, 21)
        Me.txtUBA.TabIndex = 95
        Me.txtUBA.Text = "1"
        '
        'Label27
        '
        Me.Label27.AutoSize = True
        Me.Label27.Location = New System.Drawing.Point(92, 48)
        Me.Label27.Name = "Label27"
        Me.Label27.Size = New System.Drawing.Size(36, 17)
        Me.Label27.TabIndex = 96
        Me.Label27.Text = "Bath:"
        Me.Label27.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUBD
        '
        Me.txtUBD.Location = New System.Drawing.Point(64, 48)
        Me.txtUBD.MaxLength = 3
        Me.txtUBD.Name = "txtUBD"
        Me.txtUBD.Size = New System.Drawing.Size(24, 21)
        Me.txtUBD.TabIndex = 94
        Me.txtUBD.Text = "1"
        '
        'Label28
        '
        Me.Label28.AutoSize = True
        Me.Label28.Location = New System.Drawing.Point(32, 48)
        Me.Label28.Name = "Label28"
        Me.Label28.Size = New System.Drawing.Size(24, 17)
        Me.Label28.TabIndex = 94
        Me.Label28.Text = "Bd:"
        Me.Label28.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtUAddress
        '
        Me.txtUAddress.Location = New System.Drawing.Point(268, 24)
        Me.txtUAddress.MaxLength = 50
        Me.txtUAddress.Name = "txtUAddress"
        Me.txtUAddress.Size = New System.Drawing.Size(196, 21)
        Me.txtUAddress.TabIndex = 93
        Me.txtUAddress.Text = ""
        '
        'txtUCode
        '
        Me.txtUCode.Location = New System.Drawing.Point(64, 24)
        Me.txtUCode.Name = "txtUCode"
        Me.txtUCode.Size = New System.Drawing.Size(96, 21)
        Me.txtUCode.TabIndex = 92
        Me.txtUCode.Text = ""
        '
        'cmdDeleteUnit
        '
        Me.cmdDeleteUnit.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDeleteUnit.Location = New System.Drawing.Point(492, 44)
        Me.cmdDeleteUnit.Name = "cmdDeleteUnit"
        Me.cmdDeleteUnit.Size = New System.Drawing.Size(60, 23)
        Me.cmdDeleteUnit.TabIndex = 36
        Me.cmdDeleteUnit.Text = "Delete"
        '
        'cmdUnitDetails
        '
        Me.cmdUnitDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdUnitDetails.Location = New System.Drawing.Point(492, 14)
        Me.cmdUnitDetails.Name = "cmdUnitDetails"
        Me.cmdUnitDetails.Size = New System.Drawing.Size(60, 23)
        Me.cmdUnitDetails.TabIndex = 34
        Me.cmdUnitDetails.Text = "Detail"
        '
        'lvwUnits
        '
        Me.lvwUnits.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader18, Me.ColumnHeader21, Me.ColumnHeader22, Me.ColumnHeader23, Me.ColumnHeader24, Me.ColumnHeader26})
        Me.lvwUnits.FullRowSelect = True
        Me.lvwUnits.GridLines = True
        Me.lvwUnits.HideSelection = False
        Me.lvwUnits.Location = New System.Drawing.Point(7, 12)
        Me.lvwUnits.MultiSelect = False
        Me.lvwUnits.Name = "lvwUnits"
        Me.lvwUnits.Size = New System.Drawing.Size(477, 116)
        Me.lvwUnits.TabIndex = 33
        Me.lvwUnits.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader18
        '
        Me.ColumnHeader18.Text = "ID"
        Me.ColumnHeader18.Width = 80
        '
        'ColumnHeader21
        '
        Me.ColumnHeader21.Text = "Unit Code"
        Me.ColumnHeader21.Width = 100
        '
        'ColumnHeader22
        '
        Me.ColumnHeader22.Text = "BD"
        Me.ColumnHeader22.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader22.Width = 30
        '
        'ColumnHeader23
        '
        Me.ColumnHeader23.Text = "BA"
        Me.ColumnHeader23.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader23.Width = 30
        '
        'ColumnHeader24
        '
        Me.ColumnHeader24.Text = "Rent"
        Me.ColumnHeader24.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader24.Width = 100
        '
        'ColumnHeader26
        '
        Me.ColumnHeader26.Text = "Deposit"
        Me.ColumnHeader26.Width = 100
        '
        'tdpOwners
        '
        Me.tdpOwners.Controls.Add(Me.GroupBox3)
        Me.tdpOwners.Location = New System.Drawing.Point(6, 30)
        Me.tdpOwners.Name = "tdpOwners"
        Me.tdpOwners.Selected = False
        Me.tdpOwners.Size = New System.Drawing.Size(575, 253)
        Me.tdpOwners.TabIndex = 8
        Me.tdpOwners.Title = "Owners"
        Me.tdpOwners.Visible = False
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label47)
        Me.GroupBox3.Controls.Add(Me.Label46)
        Me.GroupBox3.Controls.Add(Me.Label45)
        Me.GroupBox3.Controls.Add(Me.txtOwnerPerc)
        Me.GroupBox3.Controls.Add(Me.cboOwner)
        Me.GroupBox3.Controls.Add(Me.cmdOwnerRemove)
        Me.GroupBox3.Controls.Add(Me.cmdOwnerAdd)
        Me.GroupBox3.Controls.Add(Me.cmdOwnerDetail)
        Me.GroupBox3.Controls.Add(Me.lvwOwner)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(560, 232)
        Me.GroupBox3.TabIndex = 55
        Me.GroupBox3.TabStop = False
        '
        'Label47
        '
        Me.Label47.Location = New System.Drawing.Point(360, 200)
        Me.Label47.Name = "Label47"
        Me.Label47.Size = New System.Drawing.Size(16, 16)
        Me.Label47.TabIndex = 63
        Me.Label47.Text = "%"
        Me.Label47.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label46
        '
        Me.Label46.Location = New System.Drawing.Point(232, 200)
        Me.Label46.Name = "Label46"
        Me.Label46.Size = New System.Drawing.Size(80, 16)
        Me.Label46.TabIndex = 62
        Me.Label46.Text = " Percentage:"
        Me.Label46.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label45
        '
        Me.Label45.Location = New System.Drawing.Point(8, 200)
        Me.Label45.Name = "Label45"
        Me.Label45.Size = New System.Drawing.Size(48, 16)
        Me.Label45.TabIndex = 61
        Me.Label45.Text = "Owner:"
        Me.Label45.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOwnerPerc
        '
        Me.txtOwnerPerc.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtOwnerPerc.Location = New System.Drawing.Point(320, 200)
        Me.txtOwnerPerc.Name = "txtOwnerPerc"
        Me.txtOwnerPerc.Size = New System.Drawing.Size(32, 21)
        Me.txtOwnerPerc.TabIndex = 60
        Me.txtOwnerPerc.Text = "0"
        '
        'cboOwner
        '
        Me.cboOwner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOwner.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cboOwner.Location = New System.Drawing.Point(64, 200)
        Me.cboOwner.Name = "cboOwner"
        Me.cboOwner.Size = New System.Drawing.Size(160, 21)
        Me.cboOwner.TabIndex = 59
        '
        'cmdOwnerRemove
        '
        Me.cmdOwnerRemove.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdOwnerRemove.Location = New System.Drawing.Point(472, 48)
        Me.cmdOwnerRemove.Name = "cmdOwnerRemove"
        Me.cmdOwnerRemove.Size = New System.Drawing.Size(76, 23)
        Me.cmdOwnerRemove.TabIndex = 58
        Me.cmdOwnerRemove.Text = "Remove"
        '
        'cmdOwnerAdd
        '
        Me.cmdOwnerAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdOwnerAdd.Location = New System.Drawing.Point(384, 200)
        Me.cmdOwnerAdd.Name = "cmdOwnerAdd"
        Me.cmdOwnerAdd.Size = New System.Drawing.Size(76, 23)
        Me.cmdOwnerAdd.TabIndex = 57
        Me.cmdOwnerAdd.Text = "Add New"
        '
        'cmdOwnerDetail
        '
        Me.cmdOwnerDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdOwnerDetail.Location = New System.Drawing.Point(472, 16)
        Me.cmdOwnerDetail.Name = "cmdOwnerDetail"
        Me.cmdOwnerDetail.Size = New System.Drawing.Size(76, 23)
        Me.cmdOwnerDetail.TabIndex = 56
        Me.cmdOwnerDetail.Text = "Detail"
        '
        'lvwOwner
        '
        Me.lvwOwner.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwOwner.FullRowSelect = True
        Me.lvwOwner.GridLines = True
        Me.lvwOwner.HideSelection = False
        Me.lvwOwner.Location = New System.Drawing.Point(8, 16)
        Me.lvwOwner.MultiSelect = False
        Me.lvwOwner.Name = "lvwOwner"
        Me.lvwOwner.Size = New System.Drawing.Size(456, 176)
        Me.lvwOwner.TabIndex = 55
        Me.lvwOwner.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Name"
        Me.ColumnHeader2.Width = 220
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Owner %"
        Me.ColumnHeader3.Width = 85
        '
        'tbpAmenities
        '
        Me.tbpAmenities.Controls.Add(Me.GroupBox4)
        Me.tbpAmenities.Location = New System.Drawing.Point(6, 30)
        Me.tbpAmenities.Name = "tbpAmenities"
        Me.tbpAmenities.Selected = False
        Me.tbpAmenities.Size = New System.Drawing.Size(575, 253)
        Me.tbpAmenities.TabIndex = 6
        Me.tbpAmenities.Title = "Amenities"
        Me.tbpAmenities.Visible = False
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lvwPAmenity)
        Me.GroupBox4.Controls.Add(Me.lvwAmenity)
        Me.GroupBox4.Controls.Add(Me.cmdAmenAddAll)
        Me.GroupBox4.Controls.Add(Me.cmdAmenRemAll)
        Me.GroupBox4.Controls.Add(Me.cmdAmenRem)
        Me.GroupBox4.Controls.Add(Me.cmdAmenAdd)
        Me.GroupBox4.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(560, 240)
        Me.GroupBox4.TabIndex = 47
        Me.GroupBox4.TabStop = False
        '
        'lvwPAmenity
        '
        Me.lvwPAmenity.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader29, Me.ColumnHeader30})
        Me.lvwPAmenity.FullRowSelect = True
        Me.lvwPAmenity.GridLines = True
        Me.lvwPAmenity.HideSelection = False
        Me.lvwPAmenity.Location = New System.Drawing.Point(320, 12)
        Me.lvwPAmenity.MultiSelect = False
        Me.lvwPAmenity.Name = "lvwPAmenity"
        Me.lvwPAmenity.Size = New System.Drawing.Size(232, 220)
        Me.lvwPAmenity.TabIndex = 57
        Me.lvwPAmenity.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader29
        '
        Me.ColumnHeader29.Text = "Description"
        Me.ColumnHeader29.Width = 150
        '
        'ColumnHeader30
        '
        Me.ColumnHeader30.Text = "Cost"
        Me.ColumnHeader30.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader30.Width = 70
        '
        'lvwAmenity
        '
        Me.lvwAmenity.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader27, Me.ColumnHeader28})
        Me.lvwAmenity.FullRowSelect = True
        Me.lvwAmenity.GridLines = True
        Me.lvwAmenity.HideSelection = False
        Me.lvwAmenity.Location = New System.Drawing.Point(8, 12)
        Me.lvwAmenity.MultiSelect = False
        Me.lvwAmenity.Name = "lvwAmenity"
        Me.lvwAmenity.Size = New System.Drawing.Size(232, 220)
        Me.lvwAmenity.TabIndex = 56
        Me.lvwAmenity.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader27
        '
        Me.ColumnHeader27.Text = "Description"
        Me.ColumnHeader27.Width = 150
        '
        'ColumnHeader28
        '
        Me.ColumnHeader28.Text = "Cost"
        Me.ColumnHeader28.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader28.Width = 70
        '
        'cmdAmenAddAll
        '
        Me.cmdAmenAddAll.Location = New System.Drawing.Point(252, 160)
        Me.cmdAmenAddAll.Name = "cmdAmenAddAll"
        Me.cmdAmenAddAll.Size = New System.Drawing.Size(60, 23)
        Me.cmdAmenAddAll.TabIndex = 50
        Me.cmdAmenAddAll.Text = ">>"
        '
        'cmdAmenRemAll
        '
        Me.cmdAmenRemAll.Location = New System.Drawing.Point(252, 132)
        Me.cmdAmenRemAll.Name = "cmdAmenRemAll"
        Me.cmdAmenRemAll.Size = New System.Drawing.Size(60, 23)
        Me.cmdAmenRemAll.TabIndex = 53
        Me.cmdAmenRemAll.Text = "<<"
        '
        'cmdAmenRem
        '
        Me.cmdAmenRem.Location = New System.Drawing.Point(252, 88)
        Me.cmdAmenRem.Name = "cmdAmenRem"
        Me.cmdAmenRem.Size = New System.Drawing.Size(60, 23)
        Me.cmdAmenRem.TabIndex = 52
        Me.cmdAmenRem.Text = "<"
        '
        'cmdAmenAdd
        '
        Me.cmdAmenAdd.Location = New System.Drawing.Point(252, 60)
        Me.cmdAmenAdd.Name = "cmdAmenAdd"
        Me.cmdAmenAdd.Size = New System.Drawing.Size(60, 23)
        Me.cmdAmenAdd.TabIndex = 49
        Me.cmdAmenAdd.Text = ">"
        '
        'tbpNotes
        '
        Me.tbpNotes.Controls.Add(Me.GroupBox12)
        Me.tbpNotes.Location = New System.Drawing.Point(6, 30)
        Me.tbpNotes.Name = "tbpNotes"
        Me.tbpNotes.Selected = False
        Me.tbpNotes.Size = New System.Drawing.Size(575, 253)
        Me.tbpNotes.TabIndex = 10
        Me.tbpNotes.Title = "Notes"
        '
        'GroupBox12
        '
        Me.GroupBox12.Controls.Add(Me.Label35)
        Me.GroupBox12.Controls.Add(Me.txtPNotes)
        Me.GroupBox12.Controls.Add(Me.cmdNotesDetails)
        Me.GroupBox12.Controls.Add(Me.cmdNotesRemove)
        Me.GroupBox12.Controls.Add(Me.cmdNotesAdd)
        Me.GroupBox12.Controls.Add(Me.lvwNotes)
        Me.GroupBox12.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox12.Name = "GroupBox12"
        Me.GroupBox12.Size = New System.Drawing.Size(560, 240)
        Me.GroupBox12.TabIndex = 67
        Me.GroupBox12.TabStop = False
        '
        'Label35
        '
        Me.Label35.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label35.Location = New System.Drawing.Point(8, 160)
        Me.Label35.Name = "Label35"
        Me.Label35.Size = New System.Drawing.Size(96, 16)
        Me.Label35.TabIndex = 72
        Me.Label35.Text = "New Note:"
        '
        'txtPNotes
        '
        Me.txtPNotes.Location = New System.Drawing.Point(8, 176)
        Me.txtPNotes.Multiline = True
        Me.txtPNotes.Name = "txtPNotes"
        Me.txtPNotes.Size = New System.Drawing.Size(360, 56)
        Me.txtPNotes.TabIndex = 71
        Me.txtPNotes.Text = ""
        '
        'cmdNotesDetails
        '
        Me.cmdNotesDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesDetails.Location = New System.Drawing.Point(488, 16)
        Me.cmdNotesDetails.Name = "cmdNotesDetails"
        Me.cmdNotesDetails.Size = New System.Drawing.Size(64, 23)
        Me.cmdNotesDetails.TabIndex = 68
        Me.cmdNotesDetails.Text = "Detail"
        '
        'cmdNotesRemove
        '
        Me.cmdNotesRemove.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesRemove.Location = New System.Drawing.Point(488, 48)
        Me.cmdNotesRemove.Name = "cmdNotesRemove"
        Me.cmdNotesRemove.Size = New System.Drawing.Size(64, 23)
        Me.cmdNotesRemove.TabIndex = 70
        Me.cmdNotesRemove.Text = "Remove"
        '
        'cmdNotesAdd
        '
        Me.cmdNotesAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNotesAdd.Location = New System.Drawing.Point(384, 176)
        Me.cmdNotesAdd.Name = "cmdNotesAdd"
        Me.cmdNotesAdd.Size = New System.Drawing.Size(76, 56)
        Me.cmdNotesAdd.TabIndex = 69
        Me.cmdNotesAdd.Text = "Add Note"
        '
        'lvwNotes
        '
        Me.lvwNotes.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader31, Me.ColumnHeader32, Me.ColumnHeader33, Me.ColumnHeader34})
        Me.lvwNotes.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwNotes.FullRowSelect = True
        Me.lvwNotes.GridLines = True
        Me.lvwNotes.HideSelection = False
        Me.lvwNotes.Location = New System.Drawing.Point(9, 14)
        Me.lvwNotes.Name = "lvwNotes"
        Me.lvwNotes.Size = New System.Drawing.Size(471, 138)
        Me.lvwNotes.TabIndex = 67
        Me.lvwNotes.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader31
        '
        Me.ColumnHeader31.Text = "ID"
        Me.ColumnHeader31.Width = 85
        '
        'ColumnHeader32
        '
        Me.ColumnHeader32.Text = "Note"
        Me.ColumnHeader32.Width = 220
        '
        'ColumnHeader33
        '
        Me.ColumnHeader33.Text = "Date"
        Me.ColumnHeader33.Width = 80
        '
        'ColumnHeader34
        '
        Me.ColumnHeader34.Text = "Posted By"
        Me.ColumnHeader34.Width = 80
        '
        'tbpappliances
        '
        Me.tbpappliances.Controls.Add(Me.GroupBox2)
        Me.tbpappliances.Location = New System.Drawing.Point(6, 30)
        Me.tbpappliances.Name = "tbpappliances"
        Me.tbpappliances.Selected = False
        Me.tbpappliances.Size = New System.Drawing.Size(575, 253)
        Me.tbpappliances.TabIndex = 3
        Me.tbpappliances.Title = "Appliances"
        Me.tbpappliances.Visible = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdRemoveApp)
        Me.GroupBox2.Controls.Add(Me.cmdAddNew)
        Me.GroupBox2.Controls.Add(Me.cmdApplianceDetails)
        Me.GroupBox2.Controls.Add(Me.lvwAppliances)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(560, 240)
        Me.GroupBox2.TabIndex = 54
        Me.GroupBox2.TabStop = False
        '
        'cmdRemoveApp
        '
        Me.cmdRemoveApp.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdRemoveApp.Location = New System.Drawing.Point(472, 104)
        Me.cmdRemoveApp.Name = "cmdRemoveApp"
        Me.cmdRemoveApp.Size = New System.Drawing.Size(76, 23)
        Me.cmdRemoveApp.TabIndex = 60
        Me.cmdRemoveApp.Text = "Remove"
        '
        'cmdAddNew
        '
        Me.cmdAddNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdAddNew.Location = New System.Drawing.Point(472, 56)
        Me.cmdAddNew.Name = "cmdAddNew"
        Me.cmdAddNew.Size = New System.Drawing.Size(76, 23)
        Me.cmdAddNew.TabIndex = 59
        Me.cmdAddNew.Text = "Add New"
        '
        'cmdApplianceDetails
        '
        Me.cmdApplianceDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdApplianceDetails.Location = New System.Drawing.Point(472, 24)
        Me.cmdApplianceDetails.Name = "cmdApplianceDetails"
        Me.cmdApplianceDetails.Size = New System.Drawing.Size(76, 23)
        Me.cmdApplianceDetails.TabIndex = 56
        Me.cmdApplianceDetails.Text = "Detail"
        '
        'lvwAppliances
        '
        Me.lvwAppliances.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader9, Me.ColumnHeader10, Me.ColumnHeader11, Me.ColumnHeader12})
        Me.lvwAppliances.FullRowSelect = True
        Me.lvwAppliances.GridLines = True
        Me.lvwAppliances.HideSelection = False
        Me.lvwAppliances.Location = New System.Drawing.Point(8, 16)
        Me.lvwAppliances.MultiSelect = False
        Me.lvwAppliances.Name = "lvwAppliances"
        Me.lvwAppliances.Size = New System.Drawing.Size(456, 216)
        Me.lvwAppliances.TabIndex = 55
        Me.lvwAppliances.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "ID"
        Me.ColumnHeader9.Width = 80
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Brand"
        Me.ColumnHeader10.Width = 110
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "Model"
        Me.ColumnHeader11.Width = 110
        '
        'ColumnHeader12
        '
        Me.ColumnHeader12.Text = "Serial Number"
        Me.ColumnHeader12.Width = 120
        '
        'tbpServiceCalls
        '
        Me.tbpServiceCalls.Controls.Add(Me.GroupBox11)
        Me.tbpServiceCalls.Location = New System.Drawing.Point(6, 30)
        Me.tbpServiceCalls.Name = "tbpServiceCalls"
        Me.tbpServiceCalls.Selected = False
        Me.tbpServiceCalls.Size = New System.Drawing.Size(575, 253)
        Me.tbpServiceCalls.TabIndex = 9
        Me.tbpServiceCalls.Title = "Service Calls"
        '
        'GroupBox11
        '
        Me.GroupBox11.Controls.Add(Me.cmdServiceCallsDetail)
        Me.GroupBox11.Controls.Add(Me.cmdServiceCallsAdd)
        Me.GroupBox11.Controls.Add(Me.lvwServiceCalls)
        Me.GroupBox11.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox11.Name = "GroupBox11"
        Me.GroupBox11.Size = New System.Drawing.Size(552, 232)
        Me.GroupBox11.TabIndex = 63
        Me.GroupBox11.TabStop = False
        '
        'cmdServiceCallsDetail
        '
        Me.cmdServiceCallsDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdServiceCallsDetail.Location = New System.Drawing.Point(464, 48)
        Me.cmdServiceCallsDetail.Name = "cmdServiceCallsDetail"
        Me.cmdServiceCallsDetail.Size = New System.Drawing.Size(76, 23)
        Me.cmdServiceCallsDetail.TabIndex = 66
        Me.cmdServiceCallsDetail.Text = "Details"
        '
        'cmdServiceCallsAdd
        '
        Me.cmdServiceCallsAdd.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdServiceCallsAdd.Location = New System.Drawing.Point(464, 16)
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
        Me.lvwServiceCalls.Size = New System.Drawing.Size(447, 208)
        Me.lvwServiceCalls.TabIndex = 63
        Me.lvwServiceCalls.View = System.Windows.Forms.View.Details
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label36)
        Me.GroupBox1.Controls.Add(Me.cboUnitType)
        Me.GroupBox1.Controls.Add(Me.cboPropertyType)
        Me.GroupBox1.Controls.Add(Me.txtUnitCode)
        Me.GroupBox1.Controls.Add(Me.txtStatus)
        Me.GroupBox1.Controls.Add(Me.txtPropertyID)
        Me.GroupBox1.Controls.Add(Me.txtSqFoot)
        Me.GroupBox1.Controls.Add(Me.Label12)
        Me.GroupBox1.Controls.Add(Me.txtdepAmt)
        Me.GroupBox1.Controls.Add(Me.txtRent)
        Me.GroupBox1.Controls.Add(Me.Label17)
        Me.GroupBox1.Controls.Add(Me.lblRent)
        Me.GroupBox1.Controls.Add(Me.txtZip)
        Me.GroupBox1.Controls.Add(Me.txtState)
        Me.GroupBox1.Controls.Add(Me.txtCity)
        Me.GroupBox1.Controls.Add(Me.txtAddress)
        Me.GroupBox1.Controls.Add(Me.Label10)
        Me.GroupBox1.Controls.Add(Me.Label9)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.txtBathroom)
        Me.GroupBox1.Controls.Add(Me.txtBedroom)
        Me.GroupBox1.Controls.Add(Me.Label13)
        Me.GroupBox1.Controls.Add(Me.txtPropertyCode)
        Me.GroupBox1.Controls.Add(Me.Label15)
        Me.GroupBox1.Controls.Add(Me.Label8)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtGraceDays)
        Me.GroupBox1.Controls.Add(Me.Label22)
        Me.GroupBox1.Controls.Add(Me.txtPropertyType)
        Me.GroupBox1.Controls.Add(Me.Label14)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Location = New System.Drawing.Point(13, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 168)
        Me.GroupBox1.TabIndex = 32
        Me.GroupBox1.TabStop = False
        '
        'Label36
        '
        Me.Label36.AutoSize = True
        Me.Label36.Location = New System.Drawing.Point(315, 112)
        Me.Label36.Name = "Label36"
        Me.Label36.Size = New System.Drawing.Size(64, 17)
        Me.Label36.TabIndex = 96
        Me.Label36.Text = "Unit Type:"
        Me.Label36.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboUnitType
        '
        Me.cboUnitType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUnitType.Location = New System.Drawing.Point(392, 112)
        Me.cboUnitType.Name = "cboUnitType"
        Me.cboUnitType.Size = New System.Drawing.Size(168, 21)
        Me.cboUnitType.TabIndex = 11
        '
        'cboPropertyType
        '
        Me.cboPropertyType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPropertyType.Location = New System.Drawing.Point(112, 40)
        Me.cboPropertyType.Name = "cboPropertyType"
        Me.cboPropertyType.Size = New System.Drawing.Size(168, 21)
        Me.cboPropertyType.TabIndex = 94
        '
        'txtUnitCode
        '
        Me.txtUnitCode.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtUnitCode.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtUnitCode.Location = New System.Drawing.Point(408, 16)
        Me.txtUnitCode.Name = "txtUnitCode"
        Me.txtUnitCode.Size = New System.Drawing.Size(152, 17)
        Me.txtUnitCode.TabIndex = 93
        Me.txtUnitCode.Text = "-"
        Me.txtUnitCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtStatus
        '
        Me.txtStatus.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtStatus.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtStatus.Location = New System.Drawing.Point(280, 16)
        Me.txtStatus.Name = "txtStatus"
        Me.txtStatus.Size = New System.Drawing.Size(80, 17)
        Me.txtStatus.TabIndex = 91
        Me.txtStatus.Text = "-"
        Me.txtStatus.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtPropertyID
        '
        Me.txtPropertyID.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtPropertyID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPropertyID.Location = New System.Drawing.Point(104, 16)
        Me.txtPropertyID.Name = "txtPropertyID"
        Me.txtPropertyID.Size = New System.Drawing.Size(104, 17)
        Me.txtPropertyID.TabIndex = 90
        Me.txtPropertyID.Text = "-"
        Me.txtPropertyID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtSqFoot
        '
        Me.txtSqFoot.Location = New System.Drawing.Point(392, 136)
        Me.txtSqFoot.MaxLength = 10
        Me.txtSqFoot.Name = "txtSqFoot"
        Me.txtSqFoot.Size = New System.Drawing.Size(72, 21)
        Me.txtSqFoot.TabIndex = 12
        Me.txtSqFoot.Text = ""
        '
        'Label12
        '
        Me.Label12.AutoSize = True
        Me.Label12.Location = New System.Drawing.Point(276, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(103, 17)
        Me.Label12.TabIndex = 88
        Me.Label12.Text = "Square Footage :"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdepAmt
        '
        Me.txtdepAmt.Location = New System.Drawing.Point(112, 136)
        Me.txtdepAmt.MaxLength = 10
        Me.txtdepAmt.Name = "txtdepAmt"
        Me.txtdepAmt.Size = New System.Drawing.Size(104, 21)
        Me.txtdepAmt.TabIndex = 6
        Me.txtdepAmt.Text = ""
        '
        'txtRent
        '
        Me.txtRent.Location = New System.Drawing.Point(112, 112)
        Me.txtRent.MaxLength = 10
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(104, 21)
        Me.txtRent.TabIndex = 5
        Me.txtRent.Text = ""
        '
        'Label17
        '
        Me.Label17.AutoSize = True
        Me.Label17.Location = New System.Drawing.Point(16, 136)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(85, 17)
        Me.Label17.TabIndex = 84
        Me.Label17.Text = "Sec. Deposit :"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblRent
        '
        Me.lblRent.AutoSize = True
        Me.lblRent.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblRent.Location = New System.Drawing.Point(61, 112)
        Me.lblRent.Name = "lblRent"
        Me.lblRent.Size = New System.Drawing.Size(42, 17)
        Me.lblRent.TabIndex = 86
        Me.lblRent.Text = "Rent :"
        Me.lblRent.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtZip
        '
        Me.txtZip.Location = New System.Drawing.Point(480, 88)
        Me.txtZip.MaxLength = 11
        Me.txtZip.Name = "txtZip"
        Me.txtZip.Size = New System.Drawing.Size(80, 21)
        Me.txtZip.TabIndex = 10
        Me.txtZip.Text = ""
        '
        'txtState
        '
        Me.txtState.Location = New System.Drawing.Point(392, 88)
        Me.txtState.MaxLength = 2
        Me.txtState.Name = "txtState"
        Me.txtState.Size = New System.Drawing.Size(28, 21)
        Me.txtState.TabIndex = 9
        Me.txtState.Text = ""
        '
        'txtCity
        '
        Me.txtCity.Location = New System.Drawing.Point(392, 64)
        Me.txtCity.MaxLength = 35
        Me.txtCity.Name = "txtCity"
        Me.txtCity.Size = New System.Drawing.Size(168, 21)
        Me.txtCity.TabIndex = 8
        Me.txtCity.Text = ""
        '
        'txtAddress
        '
        Me.txtAddress.Location = New System.Drawing.Point(392, 40)
        Me.txtAddress.MaxLength = 50
        Me.txtAddress.Name = "txtAddress"
        Me.txtAddress.Size = New System.Drawing.Size(168, 21)
        Me.txtAddress.TabIndex = 7
        Me.txtAddress.Text = ""
        '
        'Label10
        '
        Me.Label10.AutoSize = True
        Me.Label10.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(424, 88)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(32, 17)
        Me.Label10.TabIndex = 29
        Me.Label10.Text = "Zip :"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label9
        '
        Me.Label9.AutoSize = True
        Me.Label9.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(335, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(46, 17)
        Me.Label9.TabIndex = 27
        Me.Label9.Text = "State :"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(320, 40)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(64, 17)
        Me.Label5.TabIndex = 23
        Me.Label5.Text = "Address :"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(344, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(37, 17)
        Me.Label4.TabIndex = 25
        Me.Label4.Text = "City :"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtBathroom
        '
        Me.txtBathroom.Location = New System.Drawing.Point(184, 88)
        Me.txtBathroom.MaxLength = 3
        Me.txtBathroom.Name = "txtBathroom"
        Me.txtBathroom.Size = New System.Drawing.Size(32, 21)
        Me.txtBathroom.TabIndex = 4
        Me.txtBathroom.Text = ""
        '
        'txtBedroom
        '
        Me.txtBedroom.Location = New System.Drawing.Point(112, 88)
        Me.txtBedroom.MaxLength = 3
        Me.txtBedroom.Name = "txtBedroom"
        Me.txtBedroom.Size = New System.Drawing.Size(32, 21)
        Me.txtBedroom.TabIndex = 3
        Me.txtBedroom.Text = ""
        '
        'Label13
        '
        Me.Label13.AutoSize = True
        Me.Label13.Location = New System.Drawing.Point(31, 88)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(70, 17)
        Me.Label13.TabIndex = 19
        Me.Label13.Text = "Bedrooms :"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPropertyCode
        '
        Me.txtPropertyCode.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtPropertyCode.Location = New System.Drawing.Point(112, 64)
        Me.txtPropertyCode.MaxLength = 15
        Me.txtPropertyCode.Name = "txtPropertyCode"
        Me.txtPropertyCode.Size = New System.Drawing.Size(104, 21)
        Me.txtPropertyCode.TabIndex = 2
        Me.txtPropertyCode.Text = ""
        '
        'Label15
        '
        Me.Label15.AutoSize = True
        Me.Label15.Location = New System.Drawing.Point(216, 16)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(50, 17)
        Me.Label15.TabIndex = 13
        Me.Label15.Text = "Status :"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label8
        '
        Me.Label8.AutoSize = True
        Me.Label8.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(8, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(102, 17)
        Me.Label8.TabIndex = 9
        Me.Label8.Text = "Property Type :"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(11, 64)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(99, 17)
        Me.Label2.TabIndex = 5
        Me.Label2.Text = "Property Code:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(79, 17)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "Property ID :"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtGraceDays
        '
        Me.txtGraceDays.Location = New System.Drawing.Point(528, 136)
        Me.txtGraceDays.MaxLength = 2
        Me.txtGraceDays.Name = "txtGraceDays"
        Me.txtGraceDays.Size = New System.Drawing.Size(32, 21)
        Me.txtGraceDays.TabIndex = 13
        Me.txtGraceDays.Text = "0"
        '
        'Label22
        '
        Me.Label22.AutoSize = True
        Me.Label22.Location = New System.Drawing.Point(472, 136)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(42, 17)
        Me.Label22.TabIndex = 78
        Me.Label22.Text = "Grace:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPropertyType
        '
        Me.txtPropertyType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtPropertyType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtPropertyType.Location = New System.Drawing.Point(112, 40)
        Me.txtPropertyType.Name = "txtPropertyType"
        Me.txtPropertyType.Size = New System.Drawing.Size(168, 17)
        Me.txtPropertyType.TabIndex = 92
        Me.txtPropertyType.Text = "-"
        Me.txtPropertyType.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        Me.txtPropertyType.Visible = False
        '
        'Label14
        '
        Me.Label14.Location = New System.Drawing.Point(144, 88)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(40, 17)
        Me.Label14.TabIndex = 21
        Me.Label14.Text = "Bath:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(360, 16)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 17)
        Me.Label3.TabIndex = 15
        Me.Label3.Text = "Unit:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox9)
        Me.TabPage2.Controls.Add(Me.GroupBox8)
        Me.TabPage2.Location = New System.Drawing.Point(6, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Selected = False
        Me.TabPage2.Size = New System.Drawing.Size(609, 481)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Title = "Other Info."
        '
        'GroupBox9
        '
        Me.GroupBox9.Controls.Add(Me.lblcreationdate)
        Me.GroupBox9.Controls.Add(Me.txtcreationdate)
        Me.GroupBox9.Controls.Add(Me.lblenteredby)
        Me.GroupBox9.Controls.Add(Me.txtenteredby)
        Me.GroupBox9.Controls.Add(Me.lbllastupdated)
        Me.GroupBox9.Controls.Add(Me.txtlastupdated)
        Me.GroupBox9.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox9.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox9.Controls.Add(Me.txtField2)
        Me.GroupBox9.Controls.Add(Me.txtField1)
        Me.GroupBox9.Controls.Add(Me.txtField4)
        Me.GroupBox9.Controls.Add(Me.txtField3)
        Me.GroupBox9.Controls.Add(Me.txtNotes)
        Me.GroupBox9.Controls.Add(Me.Label29)
        Me.GroupBox9.Controls.Add(Me.Label23)
        Me.GroupBox9.Controls.Add(Me.Label24)
        Me.GroupBox9.Controls.Add(Me.Label25)
        Me.GroupBox9.Controls.Add(Me.Label26)
        Me.GroupBox9.Location = New System.Drawing.Point(16, 136)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(576, 320)
        Me.GroupBox9.TabIndex = 72
        Me.GroupBox9.TabStop = False
        Me.GroupBox9.Text = "Extra Notes"
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(24, 208)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 93
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(128, 208)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 94
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(24, 232)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 95
        Me.lblenteredby.Text = "Entered By:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(128, 232)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 96
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(8, 256)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(104, 16)
        Me.lbllastupdated.TabIndex = 97
        Me.lbllastupdated.Text = "Last Updated By:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(128, 256)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 98
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(24, 280)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 99
        Me.lbllastuser_id.Text = "Last User ID:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(128, 280)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 100
        '
        'txtField2
        '
        Me.txtField2.Location = New System.Drawing.Point(392, 152)
        Me.txtField2.Name = "txtField2"
        Me.txtField2.Size = New System.Drawing.Size(152, 21)
        Me.txtField2.TabIndex = 90
        Me.txtField2.Text = ""
        '
        'txtField1
        '
        Me.txtField1.Location = New System.Drawing.Point(128, 152)
        Me.txtField1.Name = "txtField1"
        Me.txtField1.Size = New System.Drawing.Size(180, 21)
        Me.txtField1.TabIndex = 89
        Me.txtField1.Text = ""
        '
        'txtField4
        '
        Me.txtField4.Location = New System.Drawing.Point(392, 176)
        Me.txtField4.Name = "txtField4"
        Me.txtField4.Size = New System.Drawing.Size(152, 21)
        Me.txtField4.TabIndex = 92
        Me.txtField4.Text = ""
        '
        'txtField3
        '
        Me.txtField3.Location = New System.Drawing.Point(128, 176)
        Me.txtField3.Name = "txtField3"
        Me.txtField3.Size = New System.Drawing.Size(180, 21)
        Me.txtField3.TabIndex = 91
        Me.txtField3.Text = ""
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(128, 24)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(416, 104)
        Me.txtNotes.TabIndex = 88
        Me.txtNotes.Text = ""
        '
        'Label29
        '
        Me.Label29.AutoSize = True
        Me.Label29.Location = New System.Drawing.Point(328, 176)
        Me.Label29.Name = "Label29"
        Me.Label29.Size = New System.Drawing.Size(51, 17)
        Me.Label29.TabIndex = 81
        Me.Label29.Text = "Field 4 :"
        Me.Label29.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label23
        '
        Me.Label23.AutoSize = True
        Me.Label23.Location = New System.Drawing.Point(72, 176)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(51, 17)
        Me.Label23.TabIndex = 79
        Me.Label23.Text = "Field 3 :"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label24
        '
        Me.Label24.AutoSize = True
        Me.Label24.Location = New System.Drawing.Point(328, 152)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(51, 17)
        Me.Label24.TabIndex = 77
        Me.Label24.Text = "Field 2 :"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label25
        '
        Me.Label25.AutoSize = True
        Me.Label25.Location = New System.Drawing.Point(72, 24)
        Me.Label25.Name = "Label25"
        Me.Label25.Size = New System.Drawing.Size(46, 17)
        Me.Label25.TabIndex = 73
        Me.Label25.Text = "Notes :"
        Me.Label25.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label26
        '
        Me.Label26.AutoSize = True
        Me.Label26.Location = New System.Drawing.Point(72, 152)
        Me.Label26.Name = "Label26"
        Me.Label26.Size = New System.Drawing.Size(51, 17)
        Me.Label26.TabIndex = 75
        Me.Label26.Text = "Field 1 :"
        Me.Label26.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'GroupBox8
        '
        Me.GroupBox8.Controls.Add(Me.txtLateFee)
        Me.GroupBox8.Controls.Add(Me.txtLateFeeBasis)
        Me.GroupBox8.Controls.Add(Me.Label19)
        Me.GroupBox8.Controls.Add(Me.Label20)
        Me.GroupBox8.Controls.Add(Me.txtFiscalYearSt)
        Me.GroupBox8.Controls.Add(Me.Label11)
        Me.GroupBox8.Controls.Add(Me.cmbManager)
        Me.GroupBox8.Controls.Add(Me.Label7)
        Me.GroupBox8.Controls.Add(Me.txtYearBuilt)
        Me.GroupBox8.Controls.Add(Me.Label21)
        Me.GroupBox8.Location = New System.Drawing.Point(16, 8)
        Me.GroupBox8.Name = "GroupBox8"
        Me.GroupBox8.Size = New System.Drawing.Size(576, 120)
        Me.GroupBox8.TabIndex = 59
        Me.GroupBox8.TabStop = False
        Me.GroupBox8.Text = "Accounting Defaults"
        '
        'txtLateFee
        '
        Me.txtLateFee.Location = New System.Drawing.Point(128, 24)
        Me.txtLateFee.Name = "txtLateFee"
        Me.txtLateFee.Size = New System.Drawing.Size(56, 21)
        Me.txtLateFee.TabIndex = 83
        Me.txtLateFee.Text = ""
        '
        'txtLateFeeBasis
        '
        Me.txtLateFeeBasis.Location = New System.Drawing.Point(360, 24)
        Me.txtLateFeeBasis.Name = "txtLateFeeBasis"
        Me.txtLateFeeBasis.Size = New System.Drawing.Size(56, 21)
        Me.txtLateFeeBasis.TabIndex = 84
        Me.txtLateFeeBasis.Text = ""
        '
        'Label19
        '
        Me.Label19.AutoSize = True
        Me.Label19.Location = New System.Drawing.Point(56, 24)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(62, 17)
        Me.Label19.TabIndex = 82
        Me.Label19.Text = "Late Fee :"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label20
        '
        Me.Label20.AutoSize = True
        Me.Label20.Location = New System.Drawing.Point(248, 24)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(95, 17)
        Me.Label20.TabIndex = 80
        Me.Label20.Text = "Late Fee Basis :"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtFiscalYearSt
        '
        Me.txtFiscalYearSt.Location = New System.Drawing.Point(128, 56)
        Me.txtFiscalYearSt.MaxLength = 10
        Me.txtFiscalYearSt.Name = "txtFiscalYearSt"
        Me.txtFiscalYearSt.Size = New System.Drawing.Size(124, 21)
        Me.txtFiscalYearSt.TabIndex = 85
        Me.txtFiscalYearSt.Text = ""
        '
        'Label11
        '
        Me.Label11.AutoSize = True
        Me.Label11.Location = New System.Drawing.Point(8, 56)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(106, 17)
        Me.Label11.TabIndex = 78
        Me.Label11.Text = "Fiscal Year Start :"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbManager
        '
        Me.cmbManager.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbManager.Location = New System.Drawing.Point(360, 56)
        Me.cmbManager.Name = "cmbManager"
        Me.cmbManager.Size = New System.Drawing.Size(155, 21)
        Me.cmbManager.TabIndex = 86
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Location = New System.Drawing.Point(280, 56)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(62, 17)
        Me.Label7.TabIndex = 74
        Me.Label7.Text = "Manager :"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtYearBuilt
        '
        Me.txtYearBuilt.Location = New System.Drawing.Point(128, 88)
        Me.txtYearBuilt.Name = "txtYearBuilt"
        Me.txtYearBuilt.Size = New System.Drawing.Size(60, 21)
        Me.txtYearBuilt.TabIndex = 87
        Me.txtYearBuilt.Text = ""
        '
        'Label21
        '
        Me.Label21.AutoSize = True
        Me.Label21.Location = New System.Drawing.Point(48, 88)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(68, 17)
        Me.Label21.TabIndex = 72
        Me.Label21.Text = "Year Built :"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'TabPage3
        '
        Me.TabPage3.Controls.Add(Me.grpPhotos)
        Me.TabPage3.Location = New System.Drawing.Point(6, 30)
        Me.TabPage3.Name = "TabPage3"
        Me.TabPage3.Selected = False
        Me.TabPage3.Size = New System.Drawing.Size(609, 481)
        Me.TabPage3.TabIndex = 5
        Me.TabPage3.Title = "Photos"
        '
        'grpPhotos
        '
        Me.grpPhotos.Controls.Add(Me.cmdPhoto4)
        Me.grpPhotos.Controls.Add(Me.txtPhoto4)
        Me.grpPhotos.Controls.Add(Me.cmdPhoto3)
        Me.grpPhotos.Controls.Add(Me.txtPhoto3)
        Me.grpPhotos.Controls.Add(Me.cmdPhoto2)
        Me.grpPhotos.Controls.Add(Me.txtPhoto2)
        Me.grpPhotos.Controls.Add(Me.cmdPhoto1)
        Me.grpPhotos.Controls.Add(Me.txtPhoto1)
        Me.grpPhotos.Controls.Add(Me.PictureBox4)
        Me.grpPhotos.Controls.Add(Me.PictureBox3)
        Me.grpPhotos.Controls.Add(Me.PictureBox2)
        Me.grpPhotos.Controls.Add(Me.PictureBox1)
        Me.grpPhotos.Location = New System.Drawing.Point(8, 8)
        Me.grpPhotos.Name = "grpPhotos"
        Me.grpPhotos.Size = New System.Drawing.Size(592, 464)
        Me.grpPhotos.TabIndex = 0
        Me.grpPhotos.TabStop = False
        '
        'cmdPhoto4
        '
        Me.cmdPhoto4.Location = New System.Drawing.Point(464, 432)
        Me.cmdPhoto4.Name = "cmdPhoto4"
        Me.cmdPhoto4.Size = New System.Drawing.Size(112, 23)
        Me.cmdPhoto4.TabIndex = 11
        Me.cmdPhoto4.Text = "Photo4 Browse.."
        '
        'txtPhoto4
        '
        Me.txtPhoto4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhoto4.Location = New System.Drawing.Point(320, 432)
        Me.txtPhoto4.Name = "txtPhoto4"
        Me.txtPhoto4.Size = New System.Drawing.Size(136, 21)
        Me.txtPhoto4.TabIndex = 10
        Me.txtPhoto4.Text = ""
        '
        'cmdPhoto3
        '
        Me.cmdPhoto3.Location = New System.Drawing.Point(152, 432)
        Me.cmdPhoto3.Name = "cmdPhoto3"
        Me.cmdPhoto3.Size = New System.Drawing.Size(112, 23)
        Me.cmdPhoto3.TabIndex = 9
        Me.cmdPhoto3.Text = "Photo3 Browse.."
        '
        'txtPhoto3
        '
        Me.txtPhoto3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhoto3.Location = New System.Drawing.Point(8, 432)
        Me.txtPhoto3.Name = "txtPhoto3"
        Me.txtPhoto3.Size = New System.Drawing.Size(136, 21)
        Me.txtPhoto3.TabIndex = 8
        Me.txtPhoto3.Text = ""
        '
        'cmdPhoto2
        '
        Me.cmdPhoto2.Location = New System.Drawing.Point(464, 208)
        Me.cmdPhoto2.Name = "cmdPhoto2"
        Me.cmdPhoto2.Size = New System.Drawing.Size(112, 23)
        Me.cmdPhoto2.TabIndex = 7
        Me.cmdPhoto2.Text = "Photo2 Browse.."
        '
        'txtPhoto2
        '
        Me.txtPhoto2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhoto2.Location = New System.Drawing.Point(320, 208)
        Me.txtPhoto2.Name = "txtPhoto2"
        Me.txtPhoto2.Size = New System.Drawing.Size(136, 21)
        Me.txtPhoto2.TabIndex = 6
        Me.txtPhoto2.Text = ""
        '
        'cmdPhoto1
        '
        Me.cmdPhoto1.Location = New System.Drawing.Point(152, 208)
        Me.cmdPhoto1.Name = "cmdPhoto1"
        Me.cmdPhoto1.Size = New System.Drawing.Size(112, 23)
        Me.cmdPhoto1.TabIndex = 5
        Me.cmdPhoto1.Text = "Photo1 Browse.."
        '
        'txtPhoto1
        '
        Me.txtPhoto1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPhoto1.Location = New System.Drawing.Point(8, 208)
        Me.txtPhoto1.Name = "txtPhoto1"
        Me.txtPhoto1.Size = New System.Drawing.Size(136, 21)
        Me.txtPhoto1.TabIndex = 4
        Me.txtPhoto1.Text = ""
        '
        'PictureBox4
        '
        Me.PictureBox4.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox4.Location = New System.Drawing.Point(320, 240)
        Me.PictureBox4.Name = "PictureBox4"
        Me.PictureBox4.Size = New System.Drawing.Size(256, 184)
        Me.PictureBox4.TabIndex = 3
        Me.PictureBox4.TabStop = False
        '
        'PictureBox3
        '
        Me.PictureBox3.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox3.Location = New System.Drawing.Point(8, 240)
        Me.PictureBox3.Name = "PictureBox3"
        Me.PictureBox3.Size = New System.Drawing.Size(256, 184)
        Me.PictureBox3.TabIndex = 2
        Me.PictureBox3.TabStop = False
        '
        'PictureBox2
        '
        Me.PictureBox2.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox2.Location = New System.Drawing.Point(320, 16)
        Me.PictureBox2.Name = "PictureBox2"
        Me.PictureBox2.Size = New System.Drawing.Size(256, 184)
        Me.PictureBox2.TabIndex = 1
        Me.PictureBox2.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.PictureBox1.Location = New System.Drawing.Point(8, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(256, 184)
        Me.PictureBox1.TabIndex = 0
        Me.PictureBox1.TabStop = False
        '
        'property_details
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(632, 545)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Name = "property_details"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Property"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.TabControl2.ResumeLayout(False)
        Me.tbpLedger.ResumeLayout(False)
        Me.tbpLeases.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.tbpUnits.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox7.ResumeLayout(False)
        Me.tdpOwners.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.tbpAmenities.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.tbpNotes.ResumeLayout(False)
        Me.GroupBox12.ResumeLayout(False)
        Me.tbpappliances.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.tbpServiceCalls.ResumeLayout(False)
        Me.GroupBox11.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.GroupBox8.ResumeLayout(False)
        Me.TabPage3.ResumeLayout(False)
        Me.grpPhotos.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
