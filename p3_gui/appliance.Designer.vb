Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.common
Imports MagicLibrary
Imports Crownwood.Magic.Collections
Imports System.Data.SqlClient
Partial Public Class appliance
    Inherits p3_gui.clsP3DetailForm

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

    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents lblmarket_value As System.Windows.Forms.Label
    Friend WithEvents txtmarket_value As System.Windows.Forms.TextBox
    Friend WithEvents txtpurchased_from As System.Windows.Forms.TextBox
    Friend WithEvents txtpurchase_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents lblreplacement_cost As System.Windows.Forms.Label
    Friend WithEvents txtreplacement_cost As System.Windows.Forms.TextBox
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lblcost As System.Windows.Forms.Label
    Friend WithEvents txtwarranty_exp As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtcost As System.Windows.Forms.TextBox
    Friend WithEvents txtinstall_date As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents cboProperty As System.Windows.Forms.ComboBox
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents cboBrand As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lblcomment As System.Windows.Forms.Label
    Friend WithEvents lblpurchased_from As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents cboApplianceType As System.Windows.Forms.ComboBox
    Friend WithEvents txtappliance_id As System.Windows.Forms.Label
    Friend WithEvents lblappliance_id As System.Windows.Forms.Label
    Friend WithEvents txtmodel As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblmodel As System.Windows.Forms.Label
    Friend WithEvents txtcomment As System.Windows.Forms.TextBox
    Friend WithEvents txtscrap_value As System.Windows.Forms.TextBox
    Friend WithEvents lblscrap_value As System.Windows.Forms.Label
    Friend WithEvents txtuseful_life As System.Windows.Forms.TextBox
    Friend WithEvents lblbrand_id As System.Windows.Forms.Label
    Friend WithEvents lbluseful_life As System.Windows.Forms.Label
    Friend WithEvents lblproperty_id As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtserial_number As System.Windows.Forms.TextBox
    Friend WithEvents lblserial_number As System.Windows.Forms.Label
    Friend WithEvents lblinstall_date As System.Windows.Forms.Label
    Friend WithEvents lblwarranty_exp As System.Windows.Forms.Label
    Friend WithEvents lblpurchase_date As System.Windows.Forms.Label
    Friend WithEvents lblappliance_type_id As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtinstall_date = New System.Windows.Forms.DateTimePicker
        Me.txtpurchase_date = New System.Windows.Forms.DateTimePicker
        Me.txtwarranty_exp = New System.Windows.Forms.DateTimePicker
        Me.cboProperty = New System.Windows.Forms.ComboBox
        Me.cboBrand = New System.Windows.Forms.ComboBox
        Me.cboApplianceType = New System.Windows.Forms.ComboBox
        Me.lblappliance_id = New System.Windows.Forms.Label
        Me.txtappliance_id = New System.Windows.Forms.Label
        Me.lblappliance_type_id = New System.Windows.Forms.Label
        Me.lblbrand_id = New System.Windows.Forms.Label
        Me.lblmodel = New System.Windows.Forms.Label
        Me.txtmodel = New System.Windows.Forms.TextBox
        Me.lblscrap_value = New System.Windows.Forms.Label
        Me.txtscrap_value = New System.Windows.Forms.TextBox
        Me.lbluseful_life = New System.Windows.Forms.Label
        Me.txtuseful_life = New System.Windows.Forms.TextBox
        Me.lblproperty_id = New System.Windows.Forms.Label
        Me.lblserial_number = New System.Windows.Forms.Label
        Me.txtserial_number = New System.Windows.Forms.TextBox
        Me.lblwarranty_exp = New System.Windows.Forms.Label
        Me.lblpurchase_date = New System.Windows.Forms.Label
        Me.lblcomment = New System.Windows.Forms.Label
        Me.txtcomment = New System.Windows.Forms.TextBox
        Me.lblcost = New System.Windows.Forms.Label
        Me.txtcost = New System.Windows.Forms.TextBox
        Me.lblreplacement_cost = New System.Windows.Forms.Label
        Me.txtreplacement_cost = New System.Windows.Forms.TextBox
        Me.lblmarket_value = New System.Windows.Forms.Label
        Me.txtmarket_value = New System.Windows.Forms.TextBox
        Me.lblpurchased_from = New System.Windows.Forms.Label
        Me.txtpurchased_from = New System.Windows.Forms.TextBox
        Me.lblinstall_date = New System.Windows.Forms.Label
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
        Me.TabControl1.Size = New System.Drawing.Size(544, 584)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(533, 549)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Appliance Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtinstall_date)
        Me.GroupBox1.Controls.Add(Me.txtpurchase_date)
        Me.GroupBox1.Controls.Add(Me.txtwarranty_exp)
        Me.GroupBox1.Controls.Add(Me.cboProperty)
        Me.GroupBox1.Controls.Add(Me.cboBrand)
        Me.GroupBox1.Controls.Add(Me.cboApplianceType)
        Me.GroupBox1.Controls.Add(Me.lblappliance_id)
        Me.GroupBox1.Controls.Add(Me.txtappliance_id)
        Me.GroupBox1.Controls.Add(Me.lblappliance_type_id)
        Me.GroupBox1.Controls.Add(Me.lblbrand_id)
        Me.GroupBox1.Controls.Add(Me.lblmodel)
        Me.GroupBox1.Controls.Add(Me.txtmodel)
        Me.GroupBox1.Controls.Add(Me.lblscrap_value)
        Me.GroupBox1.Controls.Add(Me.txtscrap_value)
        Me.GroupBox1.Controls.Add(Me.lbluseful_life)
        Me.GroupBox1.Controls.Add(Me.txtuseful_life)
        Me.GroupBox1.Controls.Add(Me.lblproperty_id)
        Me.GroupBox1.Controls.Add(Me.lblserial_number)
        Me.GroupBox1.Controls.Add(Me.txtserial_number)
        Me.GroupBox1.Controls.Add(Me.lblwarranty_exp)
        Me.GroupBox1.Controls.Add(Me.lblpurchase_date)
        Me.GroupBox1.Controls.Add(Me.lblcomment)
        Me.GroupBox1.Controls.Add(Me.txtcomment)
        Me.GroupBox1.Controls.Add(Me.lblcost)
        Me.GroupBox1.Controls.Add(Me.txtcost)
        Me.GroupBox1.Controls.Add(Me.lblreplacement_cost)
        Me.GroupBox1.Controls.Add(Me.txtreplacement_cost)
        Me.GroupBox1.Controls.Add(Me.lblmarket_value)
        Me.GroupBox1.Controls.Add(Me.txtmarket_value)
        Me.GroupBox1.Controls.Add(Me.lblpurchased_from)
        Me.GroupBox1.Controls.Add(Me.txtpurchased_from)
        Me.GroupBox1.Controls.Add(Me.lblinstall_date)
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
        Me.GroupBox1.Size = New System.Drawing.Size(520, 528)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'txtinstall_date
        '
        Me.txtinstall_date.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtinstall_date.Location = New System.Drawing.Point(200, 384)
        Me.txtinstall_date.Name = "txtinstall_date"
        Me.txtinstall_date.Size = New System.Drawing.Size(104, 21)
        Me.txtinstall_date.TabIndex = 15
        '
        'txtpurchase_date
        '
        Me.txtpurchase_date.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtpurchase_date.Location = New System.Drawing.Point(200, 240)
        Me.txtpurchase_date.Name = "txtpurchase_date"
        Me.txtpurchase_date.Size = New System.Drawing.Size(104, 21)
        Me.txtpurchase_date.TabIndex = 9
        '
        'txtwarranty_exp
        '
        Me.txtwarranty_exp.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtwarranty_exp.Location = New System.Drawing.Point(200, 216)
        Me.txtwarranty_exp.Name = "txtwarranty_exp"
        Me.txtwarranty_exp.Size = New System.Drawing.Size(104, 21)
        Me.txtwarranty_exp.TabIndex = 8
        '
        'cboProperty
        '
        Me.cboProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperty.Location = New System.Drawing.Point(200, 168)
        Me.cboProperty.Name = "cboProperty"
        Me.cboProperty.Size = New System.Drawing.Size(224, 21)
        Me.cboProperty.TabIndex = 27
        '
        'cboBrand
        '
        Me.cboBrand.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBrand.Location = New System.Drawing.Point(200, 72)
        Me.cboBrand.Name = "cboBrand"
        Me.cboBrand.Size = New System.Drawing.Size(224, 21)
        Me.cboBrand.TabIndex = 26
        '
        'cboApplianceType
        '
        Me.cboApplianceType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboApplianceType.Location = New System.Drawing.Point(200, 48)
        Me.cboApplianceType.Name = "cboApplianceType"
        Me.cboApplianceType.Size = New System.Drawing.Size(224, 21)
        Me.cboApplianceType.TabIndex = 25
        '
        'lblappliance_id
        '
        Me.lblappliance_id.Location = New System.Drawing.Point(72, 24)
        Me.lblappliance_id.Name = "lblappliance_id"
        Me.lblappliance_id.Size = New System.Drawing.Size(112, 16)
        Me.lblappliance_id.TabIndex = 0
        Me.lblappliance_id.Text = "Appliance ID:"
        Me.lblappliance_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtappliance_id
        '
        Me.txtappliance_id.AccessibleDescription = "String"
        Me.txtappliance_id.AccessibleName = "appliance_id"
        Me.txtappliance_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtappliance_id.Location = New System.Drawing.Point(200, 24)
        Me.txtappliance_id.Name = "txtappliance_id"
        Me.txtappliance_id.Size = New System.Drawing.Size(184, 21)
        Me.txtappliance_id.TabIndex = 1
        '
        'lblappliance_type_id
        '
        Me.lblappliance_type_id.Location = New System.Drawing.Point(72, 48)
        Me.lblappliance_type_id.Name = "lblappliance_type_id"
        Me.lblappliance_type_id.Size = New System.Drawing.Size(112, 16)
        Me.lblappliance_type_id.TabIndex = 2
        Me.lblappliance_type_id.Text = "Appliance Type Id:"
        Me.lblappliance_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblbrand_id
        '
        Me.lblbrand_id.Location = New System.Drawing.Point(72, 72)
        Me.lblbrand_id.Name = "lblbrand_id"
        Me.lblbrand_id.Size = New System.Drawing.Size(112, 16)
        Me.lblbrand_id.TabIndex = 3
        Me.lblbrand_id.Text = "Brand Id:"
        Me.lblbrand_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblmodel
        '
        Me.lblmodel.Location = New System.Drawing.Point(72, 96)
        Me.lblmodel.Name = "lblmodel"
        Me.lblmodel.Size = New System.Drawing.Size(112, 16)
        Me.lblmodel.TabIndex = 4
        Me.lblmodel.Text = "Model:"
        Me.lblmodel.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtmodel
        '
        Me.txtmodel.AccessibleDescription = "String"
        Me.txtmodel.AccessibleName = "model"
        Me.txtmodel.Location = New System.Drawing.Point(200, 96)
        Me.txtmodel.MaxLength = 25
        Me.txtmodel.Name = "txtmodel"
        Me.txtmodel.Size = New System.Drawing.Size(224, 21)
        Me.txtmodel.TabIndex = 3
        Me.txtmodel.Text = ""
        '
        'lblscrap_value
        '
        Me.lblscrap_value.Location = New System.Drawing.Point(72, 120)
        Me.lblscrap_value.Name = "lblscrap_value"
        Me.lblscrap_value.Size = New System.Drawing.Size(112, 16)
        Me.lblscrap_value.TabIndex = 5
        Me.lblscrap_value.Text = "Scrap Value:"
        Me.lblscrap_value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtscrap_value
        '
        Me.txtscrap_value.AccessibleDescription = "Decimal"
        Me.txtscrap_value.AccessibleName = "scrap_value"
        Me.txtscrap_value.Location = New System.Drawing.Point(200, 120)
        Me.txtscrap_value.Name = "txtscrap_value"
        Me.txtscrap_value.Size = New System.Drawing.Size(72, 21)
        Me.txtscrap_value.TabIndex = 4
        Me.txtscrap_value.Text = ""
        '
        'lbluseful_life
        '
        Me.lbluseful_life.Location = New System.Drawing.Point(72, 144)
        Me.lbluseful_life.Name = "lbluseful_life"
        Me.lbluseful_life.Size = New System.Drawing.Size(112, 16)
        Me.lbluseful_life.TabIndex = 6
        Me.lbluseful_life.Text = "Useful Life:"
        Me.lbluseful_life.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtuseful_life
        '
        Me.txtuseful_life.AccessibleDescription = "Int32"
        Me.txtuseful_life.AccessibleName = "useful_life"
        Me.txtuseful_life.Location = New System.Drawing.Point(200, 144)
        Me.txtuseful_life.Name = "txtuseful_life"
        Me.txtuseful_life.Size = New System.Drawing.Size(72, 21)
        Me.txtuseful_life.TabIndex = 5
        Me.txtuseful_life.Text = ""
        '
        'lblproperty_id
        '
        Me.lblproperty_id.Location = New System.Drawing.Point(72, 168)
        Me.lblproperty_id.Name = "lblproperty_id"
        Me.lblproperty_id.Size = New System.Drawing.Size(112, 16)
        Me.lblproperty_id.TabIndex = 7
        Me.lblproperty_id.Text = "Property Id:"
        Me.lblproperty_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblserial_number
        '
        Me.lblserial_number.Location = New System.Drawing.Point(72, 192)
        Me.lblserial_number.Name = "lblserial_number"
        Me.lblserial_number.Size = New System.Drawing.Size(112, 16)
        Me.lblserial_number.TabIndex = 8
        Me.lblserial_number.Text = "Serial Number:"
        Me.lblserial_number.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtserial_number
        '
        Me.txtserial_number.AccessibleDescription = "String"
        Me.txtserial_number.AccessibleName = "serial_number"
        Me.txtserial_number.Location = New System.Drawing.Point(200, 192)
        Me.txtserial_number.MaxLength = 25
        Me.txtserial_number.Name = "txtserial_number"
        Me.txtserial_number.Size = New System.Drawing.Size(184, 21)
        Me.txtserial_number.TabIndex = 7
        Me.txtserial_number.Text = ""
        '
        'lblwarranty_exp
        '
        Me.lblwarranty_exp.Location = New System.Drawing.Point(72, 216)
        Me.lblwarranty_exp.Name = "lblwarranty_exp"
        Me.lblwarranty_exp.Size = New System.Drawing.Size(112, 16)
        Me.lblwarranty_exp.TabIndex = 9
        Me.lblwarranty_exp.Text = "Warranty Exp:"
        Me.lblwarranty_exp.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblpurchase_date
        '
        Me.lblpurchase_date.Location = New System.Drawing.Point(72, 240)
        Me.lblpurchase_date.Name = "lblpurchase_date"
        Me.lblpurchase_date.Size = New System.Drawing.Size(112, 16)
        Me.lblpurchase_date.TabIndex = 10
        Me.lblpurchase_date.Text = "Purchase Date:"
        Me.lblpurchase_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcomment
        '
        Me.lblcomment.Location = New System.Drawing.Point(72, 264)
        Me.lblcomment.Name = "lblcomment"
        Me.lblcomment.Size = New System.Drawing.Size(112, 16)
        Me.lblcomment.TabIndex = 11
        Me.lblcomment.Text = "Comment:"
        Me.lblcomment.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcomment
        '
        Me.txtcomment.AccessibleDescription = "String"
        Me.txtcomment.AccessibleName = "comment"
        Me.txtcomment.Location = New System.Drawing.Point(200, 264)
        Me.txtcomment.MaxLength = 250
        Me.txtcomment.Name = "txtcomment"
        Me.txtcomment.Size = New System.Drawing.Size(184, 21)
        Me.txtcomment.TabIndex = 10
        Me.txtcomment.Text = ""
        '
        'lblcost
        '
        Me.lblcost.Location = New System.Drawing.Point(72, 288)
        Me.lblcost.Name = "lblcost"
        Me.lblcost.Size = New System.Drawing.Size(112, 16)
        Me.lblcost.TabIndex = 12
        Me.lblcost.Text = "Cost:"
        Me.lblcost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcost
        '
        Me.txtcost.AccessibleDescription = "Decimal"
        Me.txtcost.AccessibleName = "cost"
        Me.txtcost.Location = New System.Drawing.Point(200, 288)
        Me.txtcost.Name = "txtcost"
        Me.txtcost.Size = New System.Drawing.Size(72, 21)
        Me.txtcost.TabIndex = 11
        Me.txtcost.Text = ""
        '
        'lblreplacement_cost
        '
        Me.lblreplacement_cost.Location = New System.Drawing.Point(40, 312)
        Me.lblreplacement_cost.Name = "lblreplacement_cost"
        Me.lblreplacement_cost.Size = New System.Drawing.Size(144, 16)
        Me.lblreplacement_cost.TabIndex = 13
        Me.lblreplacement_cost.Text = "Replacement Cost:"
        Me.lblreplacement_cost.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtreplacement_cost
        '
        Me.txtreplacement_cost.AccessibleDescription = "Decimal"
        Me.txtreplacement_cost.AccessibleName = "replacement_cost"
        Me.txtreplacement_cost.Location = New System.Drawing.Point(200, 312)
        Me.txtreplacement_cost.Name = "txtreplacement_cost"
        Me.txtreplacement_cost.Size = New System.Drawing.Size(72, 21)
        Me.txtreplacement_cost.TabIndex = 12
        Me.txtreplacement_cost.Text = ""
        '
        'lblmarket_value
        '
        Me.lblmarket_value.Location = New System.Drawing.Point(72, 336)
        Me.lblmarket_value.Name = "lblmarket_value"
        Me.lblmarket_value.Size = New System.Drawing.Size(112, 16)
        Me.lblmarket_value.TabIndex = 14
        Me.lblmarket_value.Text = "Market Value:"
        Me.lblmarket_value.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtmarket_value
        '
        Me.txtmarket_value.AccessibleDescription = "Decimal"
        Me.txtmarket_value.AccessibleName = "market_value"
        Me.txtmarket_value.Location = New System.Drawing.Point(200, 336)
        Me.txtmarket_value.Name = "txtmarket_value"
        Me.txtmarket_value.Size = New System.Drawing.Size(72, 21)
        Me.txtmarket_value.TabIndex = 13
        Me.txtmarket_value.Text = ""
        '
        'lblpurchased_from
        '
        Me.lblpurchased_from.Location = New System.Drawing.Point(72, 360)
        Me.lblpurchased_from.Name = "lblpurchased_from"
        Me.lblpurchased_from.Size = New System.Drawing.Size(112, 16)
        Me.lblpurchased_from.TabIndex = 15
        Me.lblpurchased_from.Text = "Purchased From:"
        Me.lblpurchased_from.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpurchased_from
        '
        Me.txtpurchased_from.AccessibleDescription = "String"
        Me.txtpurchased_from.AccessibleName = "purchased_from"
        Me.txtpurchased_from.Location = New System.Drawing.Point(200, 360)
        Me.txtpurchased_from.MaxLength = 25
        Me.txtpurchased_from.Name = "txtpurchased_from"
        Me.txtpurchased_from.Size = New System.Drawing.Size(184, 21)
        Me.txtpurchased_from.TabIndex = 14
        Me.txtpurchased_from.Text = ""
        '
        'lblinstall_date
        '
        Me.lblinstall_date.Location = New System.Drawing.Point(72, 384)
        Me.lblinstall_date.Name = "lblinstall_date"
        Me.lblinstall_date.Size = New System.Drawing.Size(112, 16)
        Me.lblinstall_date.TabIndex = 16
        Me.lblinstall_date.Text = "Install Date:"
        Me.lblinstall_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(72, 408)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(112, 16)
        Me.lblcreationdate.TabIndex = 17
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(200, 408)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 18
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(72, 432)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(112, 16)
        Me.lblenteredby.TabIndex = 19
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(200, 432)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 20
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(72, 456)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(112, 16)
        Me.lbllastupdated.TabIndex = 21
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(200, 456)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 22
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(72, 480)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(112, 16)
        Me.lbllastuser_id.TabIndex = 23
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(200, 480)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 24
        '
        'cmdAll
        '
        Me.cmdAll.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdAll.Location = New System.Drawing.Point(264, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(64, 25)
        Me.cmdAll.TabIndex = 15
        Me.cmdAll.Text = "&All"
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(480, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDelete.Location = New System.Drawing.Point(408, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 25)
        Me.cmdDelete.TabIndex = 13
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(336, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 25)
        Me.cmdNew.TabIndex = 12
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(192, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'appliance
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(560, 605)
        Me.Controls.Add(Me.cmdAll)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.Name = "appliance"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Appliance Details"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
