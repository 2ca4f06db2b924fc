Partial Class vendor
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtVBalance = New System.Windows.Forms.Label
        Me.tabInner = New Crownwood.Magic.Controls.TabControl
        Me.tbpLedger = New Crownwood.Magic.Controls.TabPage
        Me.cmdBilldetail = New System.Windows.Forms.Button
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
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
        Me.txtNoteBox = New System.Windows.Forms.TextBox
        Me.cmdNotesDetails = New System.Windows.Forms.Button
        Me.cmdNotesRemove = New System.Windows.Forms.Button
        Me.cmdNotesAdd = New System.Windows.Forms.Button
        Me.lvwNotes = New System.Windows.Forms.ListView
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.cboVendorType = New System.Windows.Forms.ComboBox
        Me.lblvendor_id = New System.Windows.Forms.Label
        Me.txtvendor_id = New System.Windows.Forms.Label
        Me.lbltax_id = New System.Windows.Forms.Label
        Me.txttax_id = New System.Windows.Forms.TextBox
        Me.lblcompany_name = New System.Windows.Forms.Label
        Me.txtcompany_name = New System.Windows.Forms.TextBox
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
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
        Me.lblvendor_type_id = New System.Windows.Forms.Label
        Me.lblamount = New System.Windows.Forms.Label
        Me.txtamount = New System.Windows.Forms.TextBox
        Me.lbldef_account = New System.Windows.Forms.Label
        Me.txtdef_account = New System.Windows.Forms.TextBox
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.TabPage2 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.cmdAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.tabInner.SuspendLayout()
        Me.tbpLedger.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.tbpRecurringCharges.SuspendLayout()
        Me.GroupBox9.SuspendLayout()
        Me.tbpNotes.SuspendLayout()
        Me.TabPage5.SuspendLayout()
        Me.GroupBox6.SuspendLayout()
        Me.TabPage2.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(640, 536)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1, Me.TabPage2})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(629, 501)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Vendor Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.txtVBalance)
        Me.GroupBox1.Controls.Add(Me.tabInner)
        Me.GroupBox1.Controls.Add(Me.cboVendorType)
        Me.GroupBox1.Controls.Add(Me.lblvendor_id)
        Me.GroupBox1.Controls.Add(Me.txtvendor_id)
        Me.GroupBox1.Controls.Add(Me.lbltax_id)
        Me.GroupBox1.Controls.Add(Me.txttax_id)
        Me.GroupBox1.Controls.Add(Me.lblcompany_name)
        Me.GroupBox1.Controls.Add(Me.txtcompany_name)
        Me.GroupBox1.Controls.Add(Me.lblfirst_name)
        Me.GroupBox1.Controls.Add(Me.txtfirst_name)
        Me.GroupBox1.Controls.Add(Me.lbllast_name)
        Me.GroupBox1.Controls.Add(Me.txtlast_name)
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
        Me.GroupBox1.Controls.Add(Me.lblvendor_type_id)
        Me.GroupBox1.Controls.Add(Me.lblamount)
        Me.GroupBox1.Controls.Add(Me.txtamount)
        Me.GroupBox1.Controls.Add(Me.lbldef_account)
        Me.GroupBox1.Controls.Add(Me.txtdef_account)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 488)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(296, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(92, 16)
        Me.Label2.TabIndex = 163
        Me.Label2.Text = "Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtVBalance
        '
        Me.txtVBalance.AccessibleDescription = "String"
        Me.txtVBalance.AccessibleName = "vendor_id"
        Me.txtVBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtVBalance.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtVBalance.Location = New System.Drawing.Point(408, 16)
        Me.txtVBalance.Name = "txtVBalance"
        Me.txtVBalance.Size = New System.Drawing.Size(128, 16)
        Me.txtVBalance.TabIndex = 162
        Me.txtVBalance.Text = "$ 0.00"
        '
        'tabInner
        '
        Me.tabInner.Appearance = Crownwood.Magic.Controls.TabControl.VisualAppearance.MultiDocument
        Me.tabInner.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.tabInner.ButtonActiveColor = System.Drawing.Color.Tan
        Me.tabInner.ButtonInactiveColor = System.Drawing.Color.FromArgb(CType(CType(128, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.tabInner.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.tabInner.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.tabInner.IDEPixelArea = True
        Me.tabInner.IDEPixelBorder = False
        Me.tabInner.InsetBorderPagesOnly = True
        Me.tabInner.InsetPlain = False
        Me.tabInner.Location = New System.Drawing.Point(8, 216)
        Me.tabInner.Name = "tabInner"
        Me.tabInner.SelectedIndex = 0
        Me.tabInner.SelectedTab = Me.tbpLedger
        Me.tabInner.ShowArrows = False
        Me.tabInner.ShowClose = False
        Me.tabInner.Size = New System.Drawing.Size(600, 264)
        Me.tabInner.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.tabInner.TabIndex = 161
        Me.tabInner.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpLedger, Me.tbpRecurringCharges, Me.tbpNotes})
        Me.tabInner.TextColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        '
        'tbpLedger
        '
        Me.tbpLedger.Controls.Add(Me.cmdBilldetail)
        Me.tbpLedger.Controls.Add(Me.fgExpense)
        Me.tbpLedger.Location = New System.Drawing.Point(0, 30)
        Me.tbpLedger.Name = "tbpLedger"
        Me.tbpLedger.Size = New System.Drawing.Size(601, 235)
        Me.tbpLedger.TabIndex = 6
        Me.tbpLedger.Title = "Vendor Bills"
        '
        'cmdBilldetail
        '
        Me.cmdBilldetail.Location = New System.Drawing.Point(468, 204)
        Me.cmdBilldetail.Name = "cmdBilldetail"
        Me.cmdBilldetail.Size = New System.Drawing.Size(100, 23)
        Me.cmdBilldetail.TabIndex = 74
        Me.cmdBilldetail.Text = "Bill Details"
        '
        'fgExpense
        '
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "7,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCent" & _
        "er;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:86;Caption:""Due Date"";AllowEditing:False;TextAlignFixed:CenterCenter;" & _
        "}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:80;Caption:""Bill #"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Wi" & _
        "dth:163;Caption:""Description"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:35;Captio" & _
        "n:""Void"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterC" & _
        "enter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Caption:""Amount"";AllowEditing:False;DataType:System.Decimal;Format:""C"";Tex" & _
        "tAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:85;Caption:""Balance"";AllowEditing:False;DataType:System." & _
        "Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 4)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 100
        Me.fgExpense.Size = New System.Drawing.Size(584, 192)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 11world;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Fixed{Font:Verdana, 8.25pt;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:CenterCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
        "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgExpense.TabIndex = 73
        '
        'tbpRecurringCharges
        '
        Me.tbpRecurringCharges.Controls.Add(Me.GroupBox9)
        Me.tbpRecurringCharges.Location = New System.Drawing.Point(0, 30)
        Me.tbpRecurringCharges.Name = "tbpRecurringCharges"
        Me.tbpRecurringCharges.Selected = False
        Me.tbpRecurringCharges.Size = New System.Drawing.Size(601, 235)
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
        Me.tbpNotes.Size = New System.Drawing.Size(601, 235)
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
        Me.GroupBox6.Controls.Add(Me.txtNoteBox)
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
        'txtNoteBox
        '
        Me.txtNoteBox.Location = New System.Drawing.Point(8, 120)
        Me.txtNoteBox.Multiline = True
        Me.txtNoteBox.Name = "txtNoteBox"
        Me.txtNoteBox.Size = New System.Drawing.Size(408, 56)
        Me.txtNoteBox.TabIndex = 71
        Me.txtNoteBox.Text = ""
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
        'cboVendorType
        '
        Me.cboVendorType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVendorType.Location = New System.Drawing.Point(400, 136)
        Me.cboVendorType.Name = "cboVendorType"
        Me.cboVendorType.Size = New System.Drawing.Size(160, 21)
        Me.cboVendorType.TabIndex = 13
        '
        'lblvendor_id
        '
        Me.lblvendor_id.Location = New System.Drawing.Point(8, 16)
        Me.lblvendor_id.Name = "lblvendor_id"
        Me.lblvendor_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_id.TabIndex = 0
        Me.lblvendor_id.Text = "Vendor Id:"
        Me.lblvendor_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtvendor_id
        '
        Me.txtvendor_id.AccessibleDescription = "String"
        Me.txtvendor_id.AccessibleName = "vendor_id"
        Me.txtvendor_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtvendor_id.Location = New System.Drawing.Point(112, 16)
        Me.txtvendor_id.Name = "txtvendor_id"
        Me.txtvendor_id.Size = New System.Drawing.Size(184, 21)
        Me.txtvendor_id.TabIndex = 1
        '
        'lbltax_id
        '
        Me.lbltax_id.Location = New System.Drawing.Point(8, 184)
        Me.lbltax_id.Name = "lbltax_id"
        Me.lbltax_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltax_id.TabIndex = 2
        Me.lbltax_id.Text = "Federal Tax ID:"
        Me.lbltax_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttax_id
        '
        Me.txttax_id.AccessibleDescription = "String"
        Me.txttax_id.AccessibleName = "tax_id"
        Me.txttax_id.BackColor = System.Drawing.SystemColors.Window
        Me.txttax_id.Location = New System.Drawing.Point(112, 184)
        Me.txttax_id.MaxLength = 12
        Me.txttax_id.Name = "txttax_id"
        Me.txttax_id.Size = New System.Drawing.Size(184, 21)
        Me.txttax_id.TabIndex = 9
        Me.txttax_id.Text = ""
        '
        'lblcompany_name
        '
        Me.lblcompany_name.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblcompany_name.Location = New System.Drawing.Point(24, 40)
        Me.lblcompany_name.Name = "lblcompany_name"
        Me.lblcompany_name.Size = New System.Drawing.Size(72, 16)
        Me.lblcompany_name.TabIndex = 3
        Me.lblcompany_name.Text = "Company:"
        Me.lblcompany_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcompany_name
        '
        Me.txtcompany_name.AccessibleDescription = "String"
        Me.txtcompany_name.AccessibleName = "company_name"
        Me.txtcompany_name.Location = New System.Drawing.Point(112, 40)
        Me.txtcompany_name.MaxLength = 70
        Me.txtcompany_name.Name = "txtcompany_name"
        Me.txtcompany_name.Size = New System.Drawing.Size(184, 21)
        Me.txtcompany_name.TabIndex = 2
        Me.txtcompany_name.Text = ""
        '
        'lblfirst_name
        '
        Me.lblfirst_name.Location = New System.Drawing.Point(8, 64)
        Me.lblfirst_name.Name = "lblfirst_name"
        Me.lblfirst_name.Size = New System.Drawing.Size(92, 16)
        Me.lblfirst_name.TabIndex = 4
        Me.lblfirst_name.Text = "First Name:"
        Me.lblfirst_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfirst_name
        '
        Me.txtfirst_name.AccessibleDescription = "String"
        Me.txtfirst_name.AccessibleName = "first_name"
        Me.txtfirst_name.Location = New System.Drawing.Point(112, 64)
        Me.txtfirst_name.MaxLength = 25
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(184, 21)
        Me.txtfirst_name.TabIndex = 3
        Me.txtfirst_name.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.Location = New System.Drawing.Point(8, 88)
        Me.lbllast_name.Name = "lbllast_name"
        Me.lbllast_name.Size = New System.Drawing.Size(92, 16)
        Me.lbllast_name.TabIndex = 5
        Me.lbllast_name.Text = "Last Name:"
        Me.lbllast_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_name
        '
        Me.txtlast_name.AccessibleDescription = "String"
        Me.txtlast_name.AccessibleName = "last_name"
        Me.txtlast_name.Location = New System.Drawing.Point(112, 88)
        Me.txtlast_name.MaxLength = 25
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(184, 21)
        Me.txtlast_name.TabIndex = 4
        Me.txtlast_name.Text = ""
        '
        'lbladdress
        '
        Me.lbladdress.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lbladdress.Location = New System.Drawing.Point(32, 112)
        Me.lbladdress.Name = "lbladdress"
        Me.lbladdress.Size = New System.Drawing.Size(64, 16)
        Me.lbladdress.TabIndex = 6
        Me.lbladdress.Text = "Address:"
        Me.lbladdress.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtaddress
        '
        Me.txtaddress.AccessibleDescription = "String"
        Me.txtaddress.AccessibleName = "address"
        Me.txtaddress.Location = New System.Drawing.Point(112, 112)
        Me.txtaddress.MaxLength = 50
        Me.txtaddress.Name = "txtaddress"
        Me.txtaddress.Size = New System.Drawing.Size(184, 21)
        Me.txtaddress.TabIndex = 5
        Me.txtaddress.Text = ""
        '
        'lblcity
        '
        Me.lblcity.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblcity.Location = New System.Drawing.Point(48, 136)
        Me.lblcity.Name = "lblcity"
        Me.lblcity.Size = New System.Drawing.Size(48, 16)
        Me.lblcity.TabIndex = 7
        Me.lblcity.Text = "City:"
        Me.lblcity.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcity
        '
        Me.txtcity.AccessibleDescription = "String"
        Me.txtcity.AccessibleName = "city"
        Me.txtcity.Location = New System.Drawing.Point(112, 136)
        Me.txtcity.MaxLength = 25
        Me.txtcity.Name = "txtcity"
        Me.txtcity.Size = New System.Drawing.Size(184, 21)
        Me.txtcity.TabIndex = 6
        Me.txtcity.Text = ""
        '
        'lblstate
        '
        Me.lblstate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblstate.Location = New System.Drawing.Point(40, 160)
        Me.lblstate.Name = "lblstate"
        Me.lblstate.Size = New System.Drawing.Size(56, 16)
        Me.lblstate.TabIndex = 8
        Me.lblstate.Text = "State:"
        Me.lblstate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtstate
        '
        Me.txtstate.AccessibleDescription = "String"
        Me.txtstate.AccessibleName = "state"
        Me.txtstate.Location = New System.Drawing.Point(112, 160)
        Me.txtstate.MaxLength = 2
        Me.txtstate.Name = "txtstate"
        Me.txtstate.Size = New System.Drawing.Size(32, 21)
        Me.txtstate.TabIndex = 7
        Me.txtstate.Text = ""
        '
        'lblzip
        '
        Me.lblzip.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblzip.Location = New System.Drawing.Point(168, 160)
        Me.lblzip.Name = "lblzip"
        Me.lblzip.Size = New System.Drawing.Size(32, 16)
        Me.lblzip.TabIndex = 9
        Me.lblzip.Text = "Zip:"
        Me.lblzip.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtzip
        '
        Me.txtzip.AccessibleDescription = "String"
        Me.txtzip.AccessibleName = "zip"
        Me.txtzip.Location = New System.Drawing.Point(208, 160)
        Me.txtzip.MaxLength = 11
        Me.txtzip.Name = "txtzip"
        Me.txtzip.Size = New System.Drawing.Size(88, 21)
        Me.txtzip.TabIndex = 8
        Me.txtzip.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(296, 40)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(92, 16)
        Me.lblphone.TabIndex = 10
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(400, 40)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(160, 21)
        Me.txtphone.TabIndex = 9
        Me.txtphone.Text = ""
        '
        'lblfax
        '
        Me.lblfax.Location = New System.Drawing.Point(296, 64)
        Me.lblfax.Name = "lblfax"
        Me.lblfax.Size = New System.Drawing.Size(92, 16)
        Me.lblfax.TabIndex = 11
        Me.lblfax.Text = "Fax:"
        Me.lblfax.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfax
        '
        Me.txtfax.AccessibleDescription = "String"
        Me.txtfax.AccessibleName = "fax"
        Me.txtfax.Location = New System.Drawing.Point(400, 64)
        Me.txtfax.MaxLength = 25
        Me.txtfax.Name = "txtfax"
        Me.txtfax.Size = New System.Drawing.Size(160, 21)
        Me.txtfax.TabIndex = 10
        Me.txtfax.Text = ""
        '
        'lblcell_phone
        '
        Me.lblcell_phone.Location = New System.Drawing.Point(296, 88)
        Me.lblcell_phone.Name = "lblcell_phone"
        Me.lblcell_phone.Size = New System.Drawing.Size(92, 16)
        Me.lblcell_phone.TabIndex = 12
        Me.lblcell_phone.Text = "Cell Phone:"
        Me.lblcell_phone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcell_phone
        '
        Me.txtcell_phone.AccessibleDescription = "String"
        Me.txtcell_phone.AccessibleName = "cell_phone"
        Me.txtcell_phone.Location = New System.Drawing.Point(400, 88)
        Me.txtcell_phone.MaxLength = 25
        Me.txtcell_phone.Name = "txtcell_phone"
        Me.txtcell_phone.Size = New System.Drawing.Size(160, 21)
        Me.txtcell_phone.TabIndex = 11
        Me.txtcell_phone.Text = ""
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(296, 112)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(92, 16)
        Me.lblemail.TabIndex = 13
        Me.lblemail.Text = "Email:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.AccessibleDescription = "String"
        Me.txtemail.AccessibleName = "email"
        Me.txtemail.Location = New System.Drawing.Point(400, 112)
        Me.txtemail.MaxLength = 150
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(160, 21)
        Me.txtemail.TabIndex = 12
        Me.txtemail.Text = ""
        '
        'lblvendor_type_id
        '
        Me.lblvendor_type_id.Location = New System.Drawing.Point(296, 136)
        Me.lblvendor_type_id.Name = "lblvendor_type_id"
        Me.lblvendor_type_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_type_id.TabIndex = 14
        Me.lblvendor_type_id.Text = "Vendor Type:"
        Me.lblvendor_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblamount
        '
        Me.lblamount.Location = New System.Drawing.Point(296, 160)
        Me.lblamount.Name = "lblamount"
        Me.lblamount.Size = New System.Drawing.Size(92, 16)
        Me.lblamount.TabIndex = 15
        Me.lblamount.Text = "Amount:"
        Me.lblamount.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtamount
        '
        Me.txtamount.AccessibleDescription = "Decimal"
        Me.txtamount.AccessibleName = "amount"
        Me.txtamount.Location = New System.Drawing.Point(400, 160)
        Me.txtamount.Name = "txtamount"
        Me.txtamount.Size = New System.Drawing.Size(72, 21)
        Me.txtamount.TabIndex = 14
        Me.txtamount.Text = ""
        '
        'lbldef_account
        '
        Me.lbldef_account.Location = New System.Drawing.Point(296, 184)
        Me.lbldef_account.Name = "lbldef_account"
        Me.lbldef_account.Size = New System.Drawing.Size(92, 16)
        Me.lbldef_account.TabIndex = 16
        Me.lbldef_account.Text = "Def Account:"
        Me.lbldef_account.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdef_account
        '
        Me.txtdef_account.AccessibleDescription = "Int32"
        Me.txtdef_account.AccessibleName = "def_account"
        Me.txtdef_account.Location = New System.Drawing.Point(400, 184)
        Me.txtdef_account.Name = "txtdef_account"
        Me.txtdef_account.Size = New System.Drawing.Size(72, 21)
        Me.txtdef_account.TabIndex = 15
        Me.txtdef_account.Text = ""
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(48, 536)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 25
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(152, 536)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 26
        '
        'TabPage2
        '
        Me.TabPage2.Controls.Add(Me.GroupBox2)
        Me.TabPage2.Location = New System.Drawing.Point(6, 30)
        Me.TabPage2.Name = "TabPage2"
        Me.TabPage2.Selected = False
        Me.TabPage2.Size = New System.Drawing.Size(629, 501)
        Me.TabPage2.TabIndex = 4
        Me.TabPage2.Title = "Other Info"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lblcreationdate)
        Me.GroupBox2.Controls.Add(Me.txtcreationdate)
        Me.GroupBox2.Controls.Add(Me.lblenteredby)
        Me.GroupBox2.Controls.Add(Me.txtenteredby)
        Me.GroupBox2.Controls.Add(Me.lbllastupdated)
        Me.GroupBox2.Controls.Add(Me.txtlastupdated)
        Me.GroupBox2.Location = New System.Drawing.Point(106, 118)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(410, 186)
        Me.GroupBox2.TabIndex = 31
        Me.GroupBox2.TabStop = False
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(80, 54)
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
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(184, 54)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 26
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(80, 78)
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
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(184, 78)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 28
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(80, 102)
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
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(184, 102)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 30
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdAll.Location = New System.Drawing.Point(352, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(64, 25)
        Me.cmdAll.TabIndex = 15
        Me.cmdAll.Text = "&All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(568, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDelete.Location = New System.Drawing.Point(496, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 25)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(424, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 25)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(280, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'vendor
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(656, 557)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "vendor"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Vendor"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.tabInner.ResumeLayout(False)
        Me.tbpLedger.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.tbpRecurringCharges.ResumeLayout(False)
        Me.GroupBox9.ResumeLayout(False)
        Me.tbpNotes.ResumeLayout(False)
        Me.TabPage5.ResumeLayout(False)
        Me.GroupBox6.ResumeLayout(False)
        Me.TabPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
