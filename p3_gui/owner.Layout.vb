#Region " Imports "

Imports Microsoft.Win32
Imports System.Data.SqlClient
Imports System.Drawing.Printing

#End Region

Partial Public Class owner
    Inherits clsP3DetailForm

#Region "Windows Form Designer generated code "
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        '
        'components
        '
        components = New System.ComponentModel.Container()

        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.tabInner = New Crownwood.Magic.Controls.TabControl
        Me.tbpLedger = New Crownwood.Magic.Controls.TabPage
        Me.cmdReverse = New System.Windows.Forms.Button
        Me.txtBalance = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.cmdLedgerDetails = New System.Windows.Forms.Button
        Me.cmdLedgerPrint = New System.Windows.Forms.Button
        Me.lvwLedger = New System.Windows.Forms.ListView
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
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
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
        Me.tbpNotes = New Crownwood.Magic.Controls.TabPage
        Me.TabPage5 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox6 = New System.Windows.Forms.GroupBox
        Me.Label14 = New System.Windows.Forms.Label
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.cmdNotesDetails = New System.Windows.Forms.Button
        Me.cmdNotesRemove = New System.Windows.Forms.Button
        Me.cmdNotesAdd = New System.Windows.Forms.Button
        Me.lvwNotes = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtfiscal_year_begin = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtowner_reserve = New System.Windows.Forms.TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txttax_id = New System.Windows.Forms.TextBox
        Me.lbltax_id = New System.Windows.Forms.Label
        Me.lblssn = New System.Windows.Forms.Label
        Me.txtssn = New System.Windows.Forms.TextBox
        Me.lbldob = New System.Windows.Forms.Label
        Me.txtDOB = New System.Windows.Forms.TextBox
        Me.cboOwnerType = New System.Windows.Forms.ComboBox
        Me.txtOwnerType = New System.Windows.Forms.Label
        Me.txtOwnerID = New System.Windows.Forms.Label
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
        Me.lblowner_type_id = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCompany_name = New System.Windows.Forms.TextBox
        Me.lblowner_id = New System.Windows.Forms.Label
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
        Me.lblmi = New System.Windows.Forms.Label
        Me.txtmi = New System.Windows.Forms.TextBox
        Me.TabPage2 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.lblevening_phone = New System.Windows.Forms.Label
        Me.txtevening_phone = New System.Windows.Forms.TextBox
        Me.lblcell_phone = New System.Windows.Forms.Label
        Me.txtcell_phone = New System.Windows.Forms.TextBox
        Me.lblfax = New System.Windows.Forms.Label
        Me.txtfax = New System.Windows.Forms.TextBox
        Me.lblemail = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCheck_Memo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtPayee_city = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.txtPayee_state = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtPayee_zip = New System.Windows.Forms.TextBox
        Me.lblpayee_name = New System.Windows.Forms.Label
        Me.txtpayee_name = New System.Windows.Forms.TextBox
        Me.lblpayee_address = New System.Windows.Forms.Label
        Me.txtpayee_address = New System.Windows.Forms.TextBox
        Me.lblpayee_address2 = New System.Windows.Forms.Label
        Me.txtpayee_address2 = New System.Windows.Forms.TextBox
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.tabInner.SuspendLayout()
        Me.tbpLedger.SuspendLayout()
        Me.tbpRecurringCharges.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tbpNotes.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.TabPage2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.BoldSelectedPage = True
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(632, 480)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1, Me.TabPage2})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.tabInner)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(621, 445)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Owner"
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
        Me.tabInner.Location = New System.Drawing.Point(8, 208)
        Me.tabInner.Name = "tabInner"
        Me.tabInner.SelectedIndex = 1
        Me.tabInner.SelectedTab = Me.tbpRecurringCharges
        Me.tabInner.ShowArrows = False
        Me.tabInner.ShowClose = False
        Me.tabInner.Size = New System.Drawing.Size(600, 224)
        Me.tabInner.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.tabInner.TabIndex = 160
        Me.tabInner.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpLedger, Me.tbpRecurringCharges, Me.tbpNotes})
        Me.tabInner.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbpLedger
        '
        Me.tbpLedger.Controls.Add(Me.cmdReverse)
        Me.tbpLedger.Controls.Add(Me.txtBalance)
        Me.tbpLedger.Controls.Add(Me.Label21)
        Me.tbpLedger.Controls.Add(Me.cmdLedgerDetails)
        Me.tbpLedger.Controls.Add(Me.cmdLedgerPrint)
        Me.tbpLedger.Controls.Add(Me.lvwLedger)
        Me.tbpLedger.Location = New System.Drawing.Point(0, 30)
        Me.tbpLedger.Name = "tbpLedger"
        Me.tbpLedger.Selected = False
        Me.tbpLedger.Size = New System.Drawing.Size(601, 195)
        Me.tbpLedger.TabIndex = 6
        Me.tbpLedger.Title = "Ledger"
        Me.tbpLedger.Visible = False
        '
        'cmdReverse
        '
        Me.cmdReverse.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdReverse.Location = New System.Drawing.Point(512, 40)
        Me.cmdReverse.Name = "cmdReverse"
        Me.cmdReverse.Size = New System.Drawing.Size(80, 23)
        Me.cmdReverse.TabIndex = 72
        Me.cmdReverse.Text = "Reverse"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.Navy
        Me.txtBalance.Location = New System.Drawing.Point(520, 168)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(64, 12)
        Me.txtBalance.TabIndex = 68
        Me.txtBalance.Text = "-"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'Label21
        '
        Me.Label21.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Underline, System.Drawing.GraphicsUnit.World)
        Me.Label21.ForeColor = System.Drawing.SystemColors.WindowText
        Me.Label21.Location = New System.Drawing.Point(520, 144)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(56, 12)
        Me.Label21.TabIndex = 67
        Me.Label21.Text = "Balance:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdLedgerDetails
        '
        Me.cmdLedgerDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdLedgerDetails.Location = New System.Drawing.Point(512, 8)
        Me.cmdLedgerDetails.Name = "cmdLedgerDetails"
        Me.cmdLedgerDetails.Size = New System.Drawing.Size(80, 23)
        Me.cmdLedgerDetails.TabIndex = 63
        Me.cmdLedgerDetails.Text = "Detail"
        '
        'cmdLedgerPrint
        '
        Me.cmdLedgerPrint.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdLedgerPrint.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdLedgerPrint.Location = New System.Drawing.Point(512, 88)
        Me.cmdLedgerPrint.Name = "cmdLedgerPrint"
        Me.cmdLedgerPrint.Size = New System.Drawing.Size(80, 48)
        Me.cmdLedgerPrint.TabIndex = 64
        Me.cmdLedgerPrint.Text = "Statement"
        Me.cmdLedgerPrint.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'lvwLedger
        '
        Me.lvwLedger.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader11, Me.ColumnHeader13, Me.ColumnHeader14, Me.ColumnHeader15, Me.ColumnHeader16, Me.ColumnHeader19, Me.ColumnHeader20})
        Me.lvwLedger.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwLedger.FullRowSelect = True
        Me.lvwLedger.GridLines = True
        Me.lvwLedger.HideSelection = False
        Me.lvwLedger.Location = New System.Drawing.Point(8, 8)
        Me.lvwLedger.MultiSelect = False
        Me.lvwLedger.Name = "lvwLedger"
        Me.lvwLedger.Size = New System.Drawing.Size(496, 176)
        Me.lvwLedger.TabIndex = 62
        Me.lvwLedger.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader11
        '
        Me.ColumnHeader11.Text = "ID"
        Me.ColumnHeader11.Width = 80
        '
        'ColumnHeader13
        '
        Me.ColumnHeader13.Text = "Date"
        Me.ColumnHeader13.Width = 70
        '
        'ColumnHeader14
        '
        Me.ColumnHeader14.Text = "Code"
        Me.ColumnHeader14.Width = 45
        '
        'ColumnHeader15
        '
        Me.ColumnHeader15.Text = "Transaction"
        Me.ColumnHeader15.Width = 110
        '
        'ColumnHeader16
        '
        Me.ColumnHeader16.Text = "Debit"
        Me.ColumnHeader16.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader16.Width = 63
        '
        'ColumnHeader19
        '
        Me.ColumnHeader19.Text = "Credit"
        Me.ColumnHeader19.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader19.Width = 63
        '
        'ColumnHeader20
        '
        Me.ColumnHeader20.Text = "Balance"
        Me.ColumnHeader20.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader20.Width = 63
        '
        'tbpRecurringCharges
        '
        Me.tbpRecurringCharges.Controls.Add(Me.GroupBox9)
        Me.tbpRecurringCharges.Location = New System.Drawing.Point(0, 30)
        Me.tbpRecurringCharges.Name = "tbpRecurringCharges"
        Me.tbpRecurringCharges.Size = New System.Drawing.Size(601, 195)
        Me.tbpRecurringCharges.TabIndex = 9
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
        Me.GroupBox9.Controls.Add(Me.Label12)
        Me.GroupBox9.Controls.Add(Me.Label13)
        Me.GroupBox9.Controls.Add(Me.cboRFrequency)
        Me.GroupBox9.Controls.Add(Me.cboRTranType)
        Me.GroupBox9.Controls.Add(Me.cmdReccChargeRemove)
        Me.GroupBox9.Controls.Add(Me.cmdReccChargeAdd)
        Me.GroupBox9.Controls.Add(Me.lvwRecurringCharges)
        Me.GroupBox9.Location = New System.Drawing.Point(11, -2)
        Me.GroupBox9.Name = "GroupBox9"
        Me.GroupBox9.Size = New System.Drawing.Size(575, 186)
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
        Me.Label19.Location = New System.Drawing.Point(360, 112)
        Me.Label19.Name = "Label19"
        Me.Label19.Size = New System.Drawing.Size(64, 16)
        Me.Label19.TabIndex = 70
        Me.Label19.Text = "Amount:"
        Me.Label19.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRAmount
        '
        Me.txtRAmount.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtRAmount.Location = New System.Drawing.Point(432, 112)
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
        Me.cboRUntil.Location = New System.Drawing.Point(120, 160)
        Me.cboRUntil.Name = "cboRUntil"
        Me.cboRUntil.Size = New System.Drawing.Size(176, 21)
        Me.cboRUntil.TabIndex = 68
        '
        'Label15
        '
        Me.Label15.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label15.Location = New System.Drawing.Point(24, 160)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(80, 16)
        Me.Label15.TabIndex = 67
        Me.Label15.Text = "Recur for:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label12.Location = New System.Drawing.Point(24, 136)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 66
        Me.Label12.Text = "Frequency:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label13.Location = New System.Drawing.Point(24, 112)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 65
        Me.Label13.Text = "Trans Type:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboRFrequency
        '
        Me.cboRFrequency.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRFrequency.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboRFrequency.Items.AddRange(New Object() {"< none >", "Every Month", "Every Quarter", "Twice Per Year", "Once a Year"})
        Me.cboRFrequency.Location = New System.Drawing.Point(120, 136)
        Me.cboRFrequency.Name = "cboRFrequency"
        Me.cboRFrequency.Size = New System.Drawing.Size(176, 21)
        Me.cboRFrequency.TabIndex = 63
        '
        'cboRTranType
        '
        Me.cboRTranType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboRTranType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboRTranType.Location = New System.Drawing.Point(120, 112)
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
        Me.cmdReccChargeAdd.Location = New System.Drawing.Point(368, 152)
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
        Me.lvwRecurringCharges.Size = New System.Drawing.Size(488, 91)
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
        'tbpNotes
        '
        Me.tbpNotes.Controls.Add(Me.TabPage5)
        Me.tbpNotes.Location = New System.Drawing.Point(0, 30)
        Me.tbpNotes.Name = "tbpNotes"
        Me.tbpNotes.Selected = False
        Me.tbpNotes.Size = New System.Drawing.Size(601, 195)
        Me.tbpNotes.TabIndex = 4
        Me.tbpNotes.Title = "Notes"
        Me.tbpNotes.Visible = False
        '
        'TabPage5
        '
        Me.TabPage5.Controls.Add(Me.GroupBox6)
        Me.TabPage5.Location = New System.Drawing.Point(0, 0)
        Me.TabPage5.Name = "TabPage5"
        Me.TabPage5.Selected = False
        Me.TabPage5.Size = New System.Drawing.Size(600, 248)
        Me.TabPage5.TabIndex = 4
        Me.TabPage5.Title = "Tenant Details"
        '
        'GroupBox6
        '
        Me.GroupBox6.Controls.Add(Me.Label14)
        Me.GroupBox6.Controls.Add(Me.txtNotes)
        Me.GroupBox6.Controls.Add(Me.cmdNotesDetails)
        Me.GroupBox6.Controls.Add(Me.cmdNotesRemove)
        Me.GroupBox6.Controls.Add(Me.cmdNotesAdd)
        Me.GroupBox6.Controls.Add(Me.lvwNotes)
        Me.GroupBox6.Location = New System.Drawing.Point(12, 0)
        Me.GroupBox6.Name = "GroupBox6"
        Me.GroupBox6.Size = New System.Drawing.Size(576, 184)
        Me.GroupBox6.TabIndex = 66
        Me.GroupBox6.TabStop = False
        '
        'Label14
        '
        Me.Label14.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label14.Location = New System.Drawing.Point(8, 104)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(96, 16)
        Me.Label14.TabIndex = 72
        Me.Label14.Text = "New Note:"
        '
        'txtNotes
        '
        Me.txtNotes.Location = New System.Drawing.Point(8, 120)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(408, 56)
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
        Me.cmdNotesAdd.Location = New System.Drawing.Point(424, 120)
        Me.cmdNotesAdd.Name = "cmdNotesAdd"
        Me.cmdNotesAdd.Size = New System.Drawing.Size(76, 56)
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
        Me.lvwNotes.Size = New System.Drawing.Size(487, 82)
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
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtfiscal_year_begin)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtowner_reserve)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.txttax_id)
        Me.GroupBox2.Controls.Add(Me.lbltax_id)
        Me.GroupBox2.Controls.Add(Me.lblssn)
        Me.GroupBox2.Controls.Add(Me.txtssn)
        Me.GroupBox2.Controls.Add(Me.lbldob)
        Me.GroupBox2.Controls.Add(Me.txtDOB)
        Me.GroupBox2.Controls.Add(Me.cboOwnerType)
        Me.GroupBox2.Controls.Add(Me.txtOwnerType)
        Me.GroupBox2.Controls.Add(Me.txtOwnerID)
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
        Me.GroupBox2.Controls.Add(Me.lblowner_type_id)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.txtCompany_name)
        Me.GroupBox2.Controls.Add(Me.lblowner_id)
        Me.GroupBox2.Controls.Add(Me.lblfirst_name)
        Me.GroupBox2.Controls.Add(Me.txtfirst_name)
        Me.GroupBox2.Controls.Add(Me.lbllast_name)
        Me.GroupBox2.Controls.Add(Me.txtlast_name)
        Me.GroupBox2.Controls.Add(Me.lblmi)
        Me.GroupBox2.Controls.Add(Me.txtmi)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(600, 200)
        Me.GroupBox2.TabIndex = 159
        Me.GroupBox2.TabStop = False
        '
        'txtfiscal_year_begin
        '
        Me.txtfiscal_year_begin.AccessibleDescription = "DOB"
        Me.txtfiscal_year_begin.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtfiscal_year_begin.Location = New System.Drawing.Point(392, 168)
        Me.txtfiscal_year_begin.MaxLength = 10
        Me.txtfiscal_year_begin.Name = "txtfiscal_year_begin"
        Me.txtfiscal_year_begin.Size = New System.Drawing.Size(104, 21)
        Me.txtfiscal_year_begin.TabIndex = 14
        Me.txtfiscal_year_begin.Tag = ""
        Me.txtfiscal_year_begin.Text = ""
        '
        'Label6
        '
        Me.Label6.AutoSize = True
        Me.Label6.Location = New System.Drawing.Point(272, 168)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(106, 17)
        Me.Label6.TabIndex = 46
        Me.Label6.Text = "Fiscal Year Begin:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtowner_reserve
        '
        Me.txtowner_reserve.AccessibleDescription = ""
        Me.txtowner_reserve.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtowner_reserve.Location = New System.Drawing.Point(112, 168)
        Me.txtowner_reserve.MaxLength = 10
        Me.txtowner_reserve.Name = "txtowner_reserve"
        Me.txtowner_reserve.Size = New System.Drawing.Size(88, 21)
        Me.txtowner_reserve.TabIndex = 7
        Me.txtowner_reserve.Tag = ""
        Me.txtowner_reserve.Text = ""
        '
        'Label2
        '
        Me.Label2.AutoSize = True
        Me.Label2.Location = New System.Drawing.Point(48, 168)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(55, 17)
        Me.Label2.TabIndex = 44
        Me.Label2.Text = "Reserve:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttax_id
        '
        Me.txttax_id.AccessibleDescription = "DOB"
        Me.txttax_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txttax_id.Location = New System.Drawing.Point(392, 144)
        Me.txttax_id.MaxLength = 10
        Me.txttax_id.Name = "txttax_id"
        Me.txttax_id.Size = New System.Drawing.Size(160, 21)
        Me.txttax_id.TabIndex = 13
        Me.txttax_id.Tag = ""
        Me.txttax_id.Text = ""
        '
        'lbltax_id
        '
        Me.lbltax_id.AutoSize = True
        Me.lbltax_id.Location = New System.Drawing.Point(331, 144)
        Me.lbltax_id.Name = "lbltax_id"
        Me.lbltax_id.Size = New System.Drawing.Size(47, 17)
        Me.lbltax_id.TabIndex = 42
        Me.lbltax_id.Text = "Tax ID:"
        Me.lbltax_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblssn
        '
        Me.lblssn.AutoSize = True
        Me.lblssn.Location = New System.Drawing.Point(345, 120)
        Me.lblssn.Name = "lblssn"
        Me.lblssn.Size = New System.Drawing.Size(33, 17)
        Me.lblssn.TabIndex = 39
        Me.lblssn.Text = "SSN:"
        Me.lblssn.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtssn
        '
        Me.txtssn.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtssn.Location = New System.Drawing.Point(392, 120)
        Me.txtssn.MaxLength = 15
        Me.txtssn.Name = "txtssn"
        Me.txtssn.Size = New System.Drawing.Size(160, 21)
        Me.txtssn.TabIndex = 12
        Me.txtssn.Text = ""
        '
        'lbldob
        '
        Me.lbldob.AutoSize = True
        Me.lbldob.Location = New System.Drawing.Point(64, 144)
        Me.lbldob.Name = "lbldob"
        Me.lbldob.Size = New System.Drawing.Size(35, 17)
        Me.lbldob.TabIndex = 41
        Me.lbldob.Text = "DOB:"
        Me.lbldob.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtDOB
        '
        Me.txtDOB.AccessibleDescription = "DOB"
        Me.txtDOB.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDOB.Location = New System.Drawing.Point(112, 144)
        Me.txtDOB.MaxLength = 10
        Me.txtDOB.Name = "txtDOB"
        Me.txtDOB.Size = New System.Drawing.Size(88, 21)
        Me.txtDOB.TabIndex = 6
        Me.txtDOB.Tag = "isDate"
        Me.txtDOB.Text = ""
        '
        'cboOwnerType
        '
        Me.cboOwnerType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboOwnerType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cboOwnerType.Location = New System.Drawing.Point(392, 24)
        Me.cboOwnerType.Name = "cboOwnerType"
        Me.cboOwnerType.Size = New System.Drawing.Size(160, 21)
        Me.cboOwnerType.TabIndex = 0
        '
        'txtOwnerType
        '
        Me.txtOwnerType.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOwnerType.Location = New System.Drawing.Point(392, 24)
        Me.txtOwnerType.Name = "txtOwnerType"
        Me.txtOwnerType.Size = New System.Drawing.Size(120, 16)
        Me.txtOwnerType.TabIndex = 36
        Me.txtOwnerType.Text = "-"
        Me.txtOwnerType.Visible = False
        '
        'txtOwnerID
        '
        Me.txtOwnerID.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtOwnerID.Location = New System.Drawing.Point(112, 24)
        Me.txtOwnerID.Name = "txtOwnerID"
        Me.txtOwnerID.Size = New System.Drawing.Size(128, 16)
        Me.txtOwnerID.TabIndex = 35
        Me.txtOwnerID.Text = "-"
        Me.txtOwnerID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lbladdress
        '
        Me.lbladdress.AutoSize = True
        Me.lbladdress.Location = New System.Drawing.Point(323, 48)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(55, 17)
        Me.lbladdress.TabIndex = 15
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtaddress.Location = New System.Drawing.Point(392, 48)
        Me.txtaddress.MaxLength = 35
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(160, 21)
        Me.txtaddress.TabIndex = 8
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.AutoSize = True
        Me.lblcity.Location = New System.Drawing.Point(346, 72)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(32, 17)
        Me.lblcity.TabIndex = 17
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtcity.Location = New System.Drawing.Point(392, 72)
        Me.txtcity.MaxLength = 35
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(160, 21)
        Me.txtcity.TabIndex = 9
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.AutoSize = True
        Me.lblstate.Location = New System.Drawing.Point(338, 96)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(40, 17)
        Me.lblstate.TabIndex = 19
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtstate.Location = New System.Drawing.Point(392, 96)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(32, 21)
        Me.txtstate.TabIndex = 10
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.AutoSize = True
        Me.lblzip.Location = New System.Drawing.Point(456, 96)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(27, 17)
        Me.lblzip.TabIndex = 21
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtzip.Location = New System.Drawing.Point(488, 96)
        Me.txtzip.MaxLength = 11
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(64, 21)
        Me.txtzip.TabIndex = 11
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.AutoSize = True
        Me.lblphone.Location = New System.Drawing.Point(56, 120)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(44, 17)
        Me.lblphone.TabIndex = 23
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtphone.Location = New System.Drawing.Point(112, 120)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(144, 21)
        Me.txtphone.TabIndex = 5
        Me.txtphone.Text = ""
        '
        'lblowner_type_id
        '
        Me.lblowner_type_id.AutoSize = True
        Me.lblowner_type_id.Location = New System.Drawing.Point(300, 24)
        Me.lblowner_type_id.Name = "lblowner_type_id"
        Me.lblowner_type_id.Size = New System.Drawing.Size(78, 17)
        Me.lblowner_type_id.TabIndex = 33
        Me.lblowner_type_id.Text = "Owner Type:"
        Me.lblowner_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'Label1
        '
        Me.Label1.AutoSize = True
        Me.Label1.Location = New System.Drawing.Point(40, 96)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(63, 17)
        Me.Label1.TabIndex = 13
        Me.Label1.Text = "Company:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCompany_name
        '
        Me.txtCompany_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtCompany_name.Location = New System.Drawing.Point(112, 96)
        Me.txtCompany_name.MaxLength = 25
        Me.txtCompany_name.Name = "txtCompany_name"
        Me.txtCompany_name.Size = New System.Drawing.Size(144, 21)
        Me.txtCompany_name.TabIndex = 4
        Me.txtCompany_name.Text = ""
        '
        'lblowner_id
        '
        Me.lblowner_id.AutoSize = True
        Me.lblowner_id.Location = New System.Drawing.Point(40, 24)
        Me.lblowner_id.Name = "lblowner_id"
        Me.lblowner_id.Size = New System.Drawing.Size(64, 17)
        Me.lblowner_id.TabIndex = 5
        Me.lblowner_id.Text = "Owner ID:"
        Me.lblowner_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblfirst_name
        '
        Me.lblfirst_name.AutoSize = True
        Me.lblfirst_name.Location = New System.Drawing.Point(32, 48)
        Me.lblfirst_name.Name = "lblfirst_name"
        Me.lblfirst_name.Size = New System.Drawing.Size(71, 17)
        Me.lblfirst_name.TabIndex = 7
        Me.lblfirst_name.Text = "First Name:"
        Me.lblfirst_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfirst_name
        '
        Me.txtfirst_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtfirst_name.Location = New System.Drawing.Point(112, 48)
        Me.txtfirst_name.MaxLength = 25
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(88, 21)
        Me.txtfirst_name.TabIndex = 1
        Me.txtfirst_name.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.AutoSize = True
        Me.lbllast_name.Location = New System.Drawing.Point(32, 72)
        Me.lbllast_name.Name = "lbllast_name"
        Me.lbllast_name.Size = New System.Drawing.Size(70, 17)
        Me.lbllast_name.TabIndex = 9
        Me.lbllast_name.Text = "Last Name:"
        Me.lbllast_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_name
        '
        Me.txtlast_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlast_name.Location = New System.Drawing.Point(112, 72)
        Me.txtlast_name.MaxLength = 25
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(144, 21)
        Me.txtlast_name.TabIndex = 3
        Me.txtlast_name.Text = ""
        '
        'lblmi
        '
        Me.lblmi.AutoSize = True
        Me.lblmi.Location = New System.Drawing.Point(208, 48)
        Me.lblmi.Name = "lblmi"
        Me.lblmi.Size = New System.Drawing.Size(24, 17)
        Me.lblmi.TabIndex = 11
        Me.lblmi.Text = "MI:"
        Me.lblmi.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtmi
        '
        Me.txtmi.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtmi.Location = New System.Drawing.Point(232, 48)
        Me.txtmi.MaxLength = 1
        Me.txtmi.Name = "txtmi"
        Me.txtmi.Size = New System.Drawing.Size(23, 21)
        Me.txtmi.TabIndex = 2
        Me.txtmi.Text = ""
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox1)
        Me.TabPage2.Controls.Add(Me.GroupBox5)
        Me.TabPage2.Location = New System.Drawing.Point(6, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Selected = False
        Me.TabPage2.Size = New System.Drawing.Size(621, 445)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Title = "Other Info"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lblcreationdate)
        Me.GroupBox1.Controls.Add(Me.txtcreationdate)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Controls.Add(Me.lblevening_phone)
        Me.GroupBox1.Controls.Add(Me.txtevening_phone)
        Me.GroupBox1.Controls.Add(Me.lblcell_phone)
        Me.GroupBox1.Controls.Add(Me.txtcell_phone)
        Me.GroupBox1.Controls.Add(Me.lblfax)
        Me.GroupBox1.Controls.Add(Me.txtfax)
        Me.GroupBox1.Controls.Add(Me.lblemail)
        Me.GroupBox1.Controls.Add(Me.txtemail)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 216)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(584, 216)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(24, 104)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 40
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(128, 104)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 41
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(24, 128)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 42
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(128, 128)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 43
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(24, 152)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 44
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(128, 152)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 45
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(24, 176)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 46
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(128, 176)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 47
        '
        'lblevening_phone
        '
        Me.lblevening_phone.AutoSize = True
        Me.lblevening_phone.Location = New System.Drawing.Point(280, 48)
        Me.lblevening_phone.Name = "lblevening_phone"
        Me.lblevening_phone.Size = New System.Drawing.Size(93, 17)
        Me.lblevening_phone.TabIndex = 39
        Me.lblevening_phone.Text = "Evening Phone:"
        Me.lblevening_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtevening_phone
        '
        Me.txtevening_phone.Location = New System.Drawing.Point(392, 48)
        Me.txtevening_phone.MaxLength = 25
        Me.txtevening_phone.Name = "txtevening_phone"
        Me.txtevening_phone.Size = New System.Drawing.Size(144, 21)
        Me.txtevening_phone.TabIndex = 38
        Me.txtevening_phone.Text = ""
        '
        'lblcell_phone
        '
        Me.lblcell_phone.AutoSize = True
        Me.lblcell_phone.Location = New System.Drawing.Point(48, 24)
        Me.lblcell_phone.Name = "lblcell_phone"
        Me.lblcell_phone.Size = New System.Drawing.Size(69, 17)
        Me.lblcell_phone.TabIndex = 33
        Me.lblcell_phone.Text = "Cell Phone:"
        Me.lblcell_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcell_phone
        '
        Me.txtcell_phone.Location = New System.Drawing.Point(128, 24)
        Me.txtcell_phone.MaxLength = 50
        Me.txtcell_phone.Name = "txtcell_phone"
        Me.txtcell_phone.Size = New System.Drawing.Size(128, 21)
        Me.txtcell_phone.TabIndex = 32
        Me.txtcell_phone.Text = ""
        '
        'lblfax
        '
        Me.lblfax.AutoSize = True
        Me.lblfax.Location = New System.Drawing.Point(344, 24)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(29, 17)
        Me.lblfax.TabIndex = 35
        Me.lblfax.Text = "Fax:"
        Me.lblfax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax
        '
        Me.txtfax.Location = New System.Drawing.Point(392, 24)
        Me.txtfax.MaxLength = 50
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(144, 21)
        Me.txtfax.TabIndex = 34
        Me.txtfax.Text = ""
        '
        'lblemail
        '
        Me.lblemail.AutoSize = True
        Me.lblemail.Location = New System.Drawing.Point(72, 48)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(41, 17)
        Me.lblemail.TabIndex = 37
        Me.lblemail.Text = "Email:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.Location = New System.Drawing.Point(128, 48)
        Me.txtemail.MaxLength = 150
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(128, 21)
        Me.txtemail.TabIndex = 36
        Me.txtemail.Text = ""
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.Label7)
        Me.GroupBox5.Controls.Add(Me.txtCheck_Memo)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.txtPayee_city)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.txtPayee_state)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Controls.Add(Me.txtPayee_zip)
        Me.GroupBox5.Controls.Add(Me.lblpayee_name)
        Me.GroupBox5.Controls.Add(Me.txtpayee_name)
        Me.GroupBox5.Controls.Add(Me.lblpayee_address)
        Me.GroupBox5.Controls.Add(Me.txtpayee_address)
        Me.GroupBox5.Controls.Add(Me.lblpayee_address2)
        Me.GroupBox5.Controls.Add(Me.txtpayee_address2)
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(592, 200)
        Me.GroupBox5.TabIndex = 1
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Payee Information"
        '
        'Label7
        '
        Me.Label7.AutoSize = True
        Me.Label7.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Label7.Location = New System.Drawing.Point(64, 168)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(82, 17)
        Me.Label7.TabIndex = 35
        Me.Label7.Text = "Check Memo:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCheck_Memo
        '
        Me.txtCheck_Memo.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.txtCheck_Memo.Location = New System.Drawing.Point(168, 168)
        Me.txtCheck_Memo.MaxLength = 35
        Me.txtCheck_Memo.Name = "txtCheck_Memo"
        Me.txtCheck_Memo.Size = New System.Drawing.Size(396, 21)
        Me.txtCheck_Memo.TabIndex = 34
        Me.txtCheck_Memo.Text = ""
        '
        'Label3
        '
        Me.Label3.AutoSize = True
        Me.Label3.Location = New System.Drawing.Point(120, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(32, 17)
        Me.Label3.TabIndex = 29
        Me.Label3.Text = "City:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPayee_city
        '
        Me.txtPayee_city.Location = New System.Drawing.Point(168, 104)
        Me.txtPayee_city.MaxLength = 35
        Me.txtPayee_city.Name = "txtPayee_city"
        Me.txtPayee_city.Size = New System.Drawing.Size(160, 21)
        Me.txtPayee_city.TabIndex = 28
        Me.txtPayee_city.Text = ""
        '
        'Label4
        '
        Me.Label4.AutoSize = True
        Me.Label4.Location = New System.Drawing.Point(112, 128)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 17)
        Me.Label4.TabIndex = 31
        Me.Label4.Text = "State:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPayee_state
        '
        Me.txtPayee_state.Location = New System.Drawing.Point(168, 128)
        Me.txtPayee_state.MaxLength = 2
        Me.txtPayee_state.Name = "txtPayee_state"
        Me.txtPayee_state.Size = New System.Drawing.Size(28, 21)
        Me.txtPayee_state.TabIndex = 30
        Me.txtPayee_state.Text = ""
        '
        'Label5
        '
        Me.Label5.AutoSize = True
        Me.Label5.Location = New System.Drawing.Point(224, 128)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(27, 17)
        Me.Label5.TabIndex = 33
        Me.Label5.Text = "Zip:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtPayee_zip
        '
        Me.txtPayee_zip.Location = New System.Drawing.Point(256, 128)
        Me.txtPayee_zip.MaxLength = 11
        Me.txtPayee_zip.Name = "txtPayee_zip"
        Me.txtPayee_zip.Size = New System.Drawing.Size(72, 21)
        Me.txtPayee_zip.TabIndex = 32
        Me.txtPayee_zip.Text = ""
        '
        'lblpayee_name
        '
        Me.lblpayee_name.AutoSize = True
        Me.lblpayee_name.Location = New System.Drawing.Point(64, 32)
        Me.lblpayee_name.Name = "lblpayee_name"
        Me.lblpayee_name.Size = New System.Drawing.Size(80, 17)
        Me.lblpayee_name.TabIndex = 23
        Me.lblpayee_name.Text = "Payee Name:"
        Me.lblpayee_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpayee_name
        '
        Me.txtpayee_name.Location = New System.Drawing.Point(168, 32)
        Me.txtpayee_name.MaxLength = 35
        Me.txtpayee_name.Name = "txtpayee_name"
        Me.txtpayee_name.Size = New System.Drawing.Size(280, 21)
        Me.txtpayee_name.TabIndex = 22
        Me.txtpayee_name.Text = ""
        '
        'lblpayee_address
        '
        Me.lblpayee_address.AutoSize = True
        Me.lblpayee_address.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblpayee_address.Location = New System.Drawing.Point(56, 56)
        Me.lblpayee_address.Name = "lblpayee_address"
        Me.lblpayee_address.Size = New System.Drawing.Size(92, 17)
        Me.lblpayee_address.TabIndex = 25
        Me.lblpayee_address.Text = "Payee Address:"
        Me.lblpayee_address.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpayee_address
        '
        Me.txtpayee_address.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.txtpayee_address.Location = New System.Drawing.Point(168, 56)
        Me.txtpayee_address.MaxLength = 35
        Me.txtpayee_address.Name = "txtpayee_address"
        Me.txtpayee_address.Size = New System.Drawing.Size(280, 21)
        Me.txtpayee_address.TabIndex = 24
        Me.txtpayee_address.Text = ""
        '
        'lblpayee_address2
        '
        Me.lblpayee_address2.AutoSize = True
        Me.lblpayee_address2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblpayee_address2.Location = New System.Drawing.Point(80, 80)
        Me.lblpayee_address2.Name = "lblpayee_address2"
        Me.lblpayee_address2.Size = New System.Drawing.Size(66, 17)
        Me.lblpayee_address2.TabIndex = 27
        Me.lblpayee_address2.Text = "Address 2:"
        Me.lblpayee_address2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpayee_address2
        '
        Me.txtpayee_address2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.txtpayee_address2.Location = New System.Drawing.Point(168, 80)
        Me.txtpayee_address2.MaxLength = 35
        Me.txtpayee_address2.Name = "txtpayee_address2"
        Me.txtpayee_address2.Size = New System.Drawing.Size(280, 21)
        Me.txtpayee_address2.TabIndex = 26
        Me.txtpayee_address2.Text = ""
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdAll.Location = New System.Drawing.Point(352, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(68, 24)
        Me.cmdAll.TabIndex = 29
        Me.cmdAll.Text = "&View All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(568, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(68, 24)
        Me.cmdClose.TabIndex = 28
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(496, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(68, 24)
        Me.cmdDelete.TabIndex = 27
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(424, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(68, 24)
        Me.cmdNew.TabIndex = 26
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(280, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 24)
        Me.cmdSave.TabIndex = 15
        Me.cmdSave.Text = "&Save"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'owner
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(648, 501)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.MaximizeBox = False
        Me.Name = "owner"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Owner"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.tabInner.ResumeLayout(False)
        Me.tbpLedger.ResumeLayout(False)
        Me.tbpRecurringCharges.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.tbpNotes.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
