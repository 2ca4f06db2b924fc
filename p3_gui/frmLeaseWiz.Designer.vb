Partial Class frmLeaseWiz
    Inherits clsP3DetailForm
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not components Is Nothing Then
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
    Friend WithEvents cboTenant As System.Windows.Forms.ComboBox
    Friend WithEvents txtRent As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cboProperty As System.Windows.Forms.ComboBox
    Friend WithEvents WizardControl1 As Crownwood.Magic.Controls.WizardControl
    Friend WithEvents WizardPage1 As Crownwood.Magic.Controls.WizardPage
    Friend WithEvents WizardPage2 As Crownwood.Magic.Controls.WizardPage
    Friend WithEvents txtDeposit As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents lblDep As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents WizardPage3 As Crownwood.Magic.Controls.WizardPage
    Friend WithEvents cboCosigner As System.Windows.Forms.ComboBox
    Friend WithEvents txtMoveOut As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboLeaseType As System.Windows.Forms.ComboBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents txtPAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents chkProrate As System.Windows.Forms.CheckBox
    Friend WithEvents lblTenant As System.Windows.Forms.Label
    Friend WithEvents chkAllProp As System.Windows.Forms.CheckBox
    Friend WithEvents lblProperty As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents cmdCustomNext As System.Windows.Forms.Button
    Friend WithEvents lblProrate As System.Windows.Forms.Label
    Friend WithEvents cmdTenantDetails As System.Windows.Forms.Button
    Friend WithEvents txtMoveIn As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdPropertydetails As System.Windows.Forms.Button
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents WizardPage4 As Crownwood.Magic.Controls.WizardPage
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtBF As System.Windows.Forms.TextBox
    Friend WithEvents txtSubsidy As System.Windows.Forms.TextBox
    Friend WithEvents chkChangeRent As System.Windows.Forms.CheckBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmLeaseWiz))
        Me.WizardControl1 = New Crownwood.Magic.Controls.WizardControl
        Me.WizardPage1 = New Crownwood.Magic.Controls.WizardPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCustomNext = New System.Windows.Forms.Button
        Me.cmdPropertydetails = New System.Windows.Forms.Button
        Me.cmdTenantDetails = New System.Windows.Forms.Button
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.chkAllProp = New System.Windows.Forms.CheckBox
        Me.lblProperty = New System.Windows.Forms.Label
        Me.lblTenant = New System.Windows.Forms.Label
        Me.cboProperty = New System.Windows.Forms.ComboBox
        Me.cboTenant = New System.Windows.Forms.ComboBox
        Me.WizardPage2 = New Crownwood.Magic.Controls.WizardPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtMoveOut = New System.Windows.Forms.DateTimePicker
        Me.txtMoveIn = New System.Windows.Forms.DateTimePicker
        Me.chkChangeRent = New System.Windows.Forms.CheckBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.txtRent = New System.Windows.Forms.TextBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboLeaseType = New System.Windows.Forms.ComboBox
        Me.WizardPage3 = New Crownwood.Magic.Controls.WizardPage
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtSubsidy = New System.Windows.Forms.TextBox
        Me.lblProrate = New System.Windows.Forms.Label
        Me.txtPAmount = New System.Windows.Forms.TextBox
        Me.chkProrate = New System.Windows.Forms.CheckBox
        Me.WizardPage4 = New Crownwood.Magic.Controls.WizardPage
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboCosigner = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtBF = New System.Windows.Forms.TextBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.lblDep = New System.Windows.Forms.Label
        Me.WizardPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.WizardPage2.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.WizardPage3.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.WizardPage4.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.SuspendLayout()
        '
        'WizardControl1
        '
        Me.WizardControl1.EnableFinishButton = Crownwood.Magic.Controls.WizardControl.Status.No
        Me.WizardControl1.Location = New System.Drawing.Point(16, 8)
        Me.WizardControl1.Name = "WizardControl1"
        Me.WizardControl1.Picture = CType(resources.GetObject("WizardControl1.Picture"), System.Drawing.Image)
        Me.WizardControl1.SelectedIndex = 3
        Me.WizardControl1.Size = New System.Drawing.Size(488, 392)
        Me.WizardControl1.SubTitleColor = System.Drawing.SystemColors.WindowText
        Me.WizardControl1.TabIndex = 0
        Me.WizardControl1.Title = "Welcome to the New Lease Wizard"
        Me.WizardControl1.WizardPages.AddRange(New Crownwood.Magic.Controls.WizardPage() {Me.WizardPage1, Me.WizardPage2, Me.WizardPage3, Me.WizardPage4})
        '
        'WizardPage1
        '
        Me.WizardPage1.CaptionTitle = "Choose Tenant"
        Me.WizardPage1.Controls.Add(Me.GroupBox1)
        Me.WizardPage1.FullPage = False
        Me.WizardPage1.Location = New System.Drawing.Point(0, 0)
        Me.WizardPage1.Name = "WizardPage1"
        Me.WizardPage1.Selected = False
        Me.WizardPage1.Size = New System.Drawing.Size(488, 263)
        Me.WizardPage1.SubTitle = "Please select the tenant to create a lease or select 'Add new' to enter new tena" & _
            "nt."
        Me.WizardPage1.TabIndex = 3
        Me.WizardPage1.Tag = "1"
        Me.WizardPage1.Title = "Tenant & Property"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdCustomNext)
        Me.GroupBox1.Controls.Add(Me.cmdPropertydetails)
        Me.GroupBox1.Controls.Add(Me.cmdTenantDetails)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.chkAllProp)
        Me.GroupBox1.Controls.Add(Me.lblProperty)
        Me.GroupBox1.Controls.Add(Me.lblTenant)
        Me.GroupBox1.Controls.Add(Me.cboProperty)
        Me.GroupBox1.Controls.Add(Me.cboTenant)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.GroupBox1.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(488, 248)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'cmdCustomNext
        '
        Me.cmdCustomNext.Location = New System.Drawing.Point(400, 216)
        Me.cmdCustomNext.Name = "cmdCustomNext"
        Me.cmdCustomNext.TabIndex = 8
        Me.cmdCustomNext.Text = "Next >>"
        '
        'cmdPropertydetails
        '
        Me.cmdPropertydetails.Location = New System.Drawing.Point(440, 136)
        Me.cmdPropertydetails.Name = "cmdPropertydetails"
        Me.cmdPropertydetails.Size = New System.Drawing.Size(24, 23)
        Me.cmdPropertydetails.TabIndex = 7
        Me.cmdPropertydetails.Text = ">"
        '
        'cmdTenantDetails
        '
        Me.cmdTenantDetails.Location = New System.Drawing.Point(440, 64)
        Me.cmdTenantDetails.Name = "cmdTenantDetails"
        Me.cmdTenantDetails.Size = New System.Drawing.Size(24, 23)
        Me.cmdTenantDetails.TabIndex = 6
        Me.cmdTenantDetails.Text = ">"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(224, 208)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'chkAllProp
        '
        Me.chkAllProp.Location = New System.Drawing.Point(256, 176)
        Me.chkAllProp.Name = "chkAllProp"
        Me.chkAllProp.Size = New System.Drawing.Size(144, 16)
        Me.chkAllProp.TabIndex = 4
        Me.chkAllProp.Text = "Show All Properties"
        '
        'lblProperty
        '
        Me.lblProperty.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblProperty.Location = New System.Drawing.Point(248, 112)
        Me.lblProperty.Name = "lblProperty"
        Me.lblProperty.Size = New System.Drawing.Size(96, 16)
        Me.lblProperty.TabIndex = 3
        Me.lblProperty.Text = "Property/Unit:"
        Me.lblProperty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lblTenant
        '
        Me.lblTenant.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblTenant.Location = New System.Drawing.Point(248, 40)
        Me.lblTenant.Name = "lblTenant"
        Me.lblTenant.Size = New System.Drawing.Size(112, 16)
        Me.lblTenant.TabIndex = 2
        Me.lblTenant.Text = "Choose Tenant:"
        Me.lblTenant.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'cboProperty
        '
        Me.cboProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperty.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboProperty.Location = New System.Drawing.Point(248, 136)
        Me.cboProperty.Name = "cboProperty"
        Me.cboProperty.Size = New System.Drawing.Size(192, 21)
        Me.cboProperty.TabIndex = 2
        '
        'cboTenant
        '
        Me.cboTenant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenant.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cboTenant.Location = New System.Drawing.Point(248, 64)
        Me.cboTenant.Name = "cboTenant"
        Me.cboTenant.Size = New System.Drawing.Size(192, 21)
        Me.cboTenant.TabIndex = 1
        '
        'WizardPage2
        '
        Me.WizardPage2.CaptionTitle = "(Page Title)"
        Me.WizardPage2.Controls.Add(Me.GroupBox2)
        Me.WizardPage2.FullPage = False
        Me.WizardPage2.Location = New System.Drawing.Point(0, 0)
        Me.WizardPage2.Name = "WizardPage2"
        Me.WizardPage2.Selected = False
        Me.WizardPage2.Size = New System.Drawing.Size(488, 263)
        Me.WizardPage2.SubTitle = "Please choose the Term of the Lease and verify the Move-in Move-out dates."
        Me.WizardPage2.TabIndex = 4
        Me.WizardPage2.Tag = "2"
        Me.WizardPage2.Title = "Lease Type"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtMoveOut)
        Me.GroupBox2.Controls.Add(Me.txtMoveIn)
        Me.GroupBox2.Controls.Add(Me.chkChangeRent)
        Me.GroupBox2.Controls.Add(Me.Label10)
        Me.GroupBox2.Controls.Add(Me.txtRent)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.cboLeaseType)
        Me.GroupBox2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.GroupBox2.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(488, 248)
        Me.GroupBox2.TabIndex = 0
        Me.GroupBox2.TabStop = False
        '
        'txtMoveOut
        '
        Me.txtMoveOut.CustomFormat = "MMMM, dd, yyyy"
        Me.txtMoveOut.Enabled = False
        Me.txtMoveOut.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtMoveOut.Location = New System.Drawing.Point(224, 136)
        Me.txtMoveOut.Name = "txtMoveOut"
        Me.txtMoveOut.Size = New System.Drawing.Size(120, 21)
        Me.txtMoveOut.TabIndex = 20
        Me.txtMoveOut.Tag = "MoveOut"
        '
        'txtMoveIn
        '
        Me.txtMoveIn.CustomFormat = "MMMM, dd, yyyy"
        Me.txtMoveIn.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtMoveIn.Location = New System.Drawing.Point(224, 48)
        Me.txtMoveIn.Name = "txtMoveIn"
        Me.txtMoveIn.Size = New System.Drawing.Size(120, 21)
        Me.txtMoveIn.TabIndex = 7
        Me.txtMoveIn.Tag = "MoveIn"
        '
        'chkChangeRent
        '
        Me.chkChangeRent.Location = New System.Drawing.Point(328, 168)
        Me.chkChangeRent.Name = "chkChangeRent"
        Me.chkChangeRent.Size = New System.Drawing.Size(120, 16)
        Me.chkChangeRent.TabIndex = 11
        Me.chkChangeRent.Text = "Change Manually "
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(80, 168)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(128, 16)
        Me.Label10.TabIndex = 19
        Me.Label10.Text = "Total Monthly Rent:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRent
        '
        Me.txtRent.Enabled = False
        Me.txtRent.Font = New System.Drawing.Font("Tahoma", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtRent.Location = New System.Drawing.Point(224, 168)
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(88, 21)
        Me.txtRent.TabIndex = 10
        Me.txtRent.Text = "0"
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(80, 136)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 11
        Me.Label6.Text = "Move-out Date:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(80, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(128, 16)
        Me.Label5.TabIndex = 9
        Me.Label5.Text = "Move-in Date:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(56, 104)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(152, 16)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Choose Term of Lease:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboLeaseType
        '
        Me.cboLeaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLeaseType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboLeaseType.Location = New System.Drawing.Point(224, 104)
        Me.cboLeaseType.Name = "cboLeaseType"
        Me.cboLeaseType.Size = New System.Drawing.Size(192, 21)
        Me.cboLeaseType.TabIndex = 8
        '
        'WizardPage3
        '
        Me.WizardPage3.CaptionTitle = "(Page Title)"
        Me.WizardPage3.Controls.Add(Me.GroupBox3)
        Me.WizardPage3.FullPage = False
        Me.WizardPage3.Icon = CType(resources.GetObject("WizardPage3.Icon"), System.Drawing.Icon)
        Me.WizardPage3.Location = New System.Drawing.Point(0, 0)
        Me.WizardPage3.Name = "WizardPage3"
        Me.WizardPage3.Selected = False
        Me.WizardPage3.Size = New System.Drawing.Size(488, 263)
        Me.WizardPage3.SubTitle = "Please verify the or enter the rent amount and any prorated amounts:"
        Me.WizardPage3.TabIndex = 5
        Me.WizardPage3.Tag = "3"
        Me.WizardPage3.Title = "Rent"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.Label9)
        Me.GroupBox3.Controls.Add(Me.Label8)
        Me.GroupBox3.Controls.Add(Me.Label7)
        Me.GroupBox3.Controls.Add(Me.txtSubsidy)
        Me.GroupBox3.Controls.Add(Me.lblProrate)
        Me.GroupBox3.Controls.Add(Me.txtPAmount)
        Me.GroupBox3.Controls.Add(Me.chkProrate)
        Me.GroupBox3.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(488, 248)
        Me.GroupBox3.TabIndex = 0
        Me.GroupBox3.TabStop = False
        '
        'Label9
        '
        Me.Label9.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label9.Location = New System.Drawing.Point(72, 16)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(368, 64)
        Me.Label9.TabIndex = 22
        Me.Label9.Text = "The Prorate option will allow you to post the first month's rent charge to the Te" & _
            "nant's account. This is not the tenant rent payment, but the charge. The payment" & _
            " can be posted later."
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(80, 160)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(352, 32)
        Me.Label8.TabIndex = 21
        Me.Label8.Text = "If this is a Section 8, HUD or other subsidy please specify the subsidized amount" & _
            " below:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(104, 208)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(96, 16)
        Me.Label7.TabIndex = 20
        Me.Label7.Text = "Subsized Rent:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSubsidy
        '
        Me.txtSubsidy.Location = New System.Drawing.Point(216, 208)
        Me.txtSubsidy.Name = "txtSubsidy"
        Me.txtSubsidy.Size = New System.Drawing.Size(88, 21)
        Me.txtSubsidy.TabIndex = 19
        Me.txtSubsidy.Text = "0"
        '
        'lblProrate
        '
        Me.lblProrate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblProrate.Location = New System.Drawing.Point(72, 120)
        Me.lblProrate.Name = "lblProrate"
        Me.lblProrate.Size = New System.Drawing.Size(128, 16)
        Me.lblProrate.TabIndex = 10
        Me.lblProrate.Text = "Pro-rated Amount:"
        Me.lblProrate.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPAmount
        '
        Me.txtPAmount.Location = New System.Drawing.Point(216, 120)
        Me.txtPAmount.Name = "txtPAmount"
        Me.txtPAmount.Size = New System.Drawing.Size(88, 21)
        Me.txtPAmount.TabIndex = 18
        Me.txtPAmount.Tag = "Prorate"
        Me.txtPAmount.Text = "0"
        '
        'chkProrate
        '
        Me.chkProrate.Location = New System.Drawing.Point(216, 88)
        Me.chkProrate.Name = "chkProrate"
        Me.chkProrate.Size = New System.Drawing.Size(168, 24)
        Me.chkProrate.TabIndex = 17
        Me.chkProrate.Text = "Pro-rate till End of Month"
        '
        'WizardPage4
        '
        Me.WizardPage4.CaptionTitle = "(Page Title)"
        Me.WizardPage4.Controls.Add(Me.GroupBox4)
        Me.WizardPage4.FullPage = False
        Me.WizardPage4.Location = New System.Drawing.Point(0, 0)
        Me.WizardPage4.Name = "WizardPage4"
        Me.WizardPage4.Size = New System.Drawing.Size(488, 263)
        Me.WizardPage4.SubTitle = "Please specify any Deposit paid as well as the any Subsidized amounts:"
        Me.WizardPage4.TabIndex = 6
        Me.WizardPage4.Tag = "4"
        Me.WizardPage4.Title = "Deposit and Subsidy"
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.lblDep)
        Me.GroupBox4.Controls.Add(Me.Label12)
        Me.GroupBox4.Controls.Add(Me.Label11)
        Me.GroupBox4.Controls.Add(Me.cboCosigner)
        Me.GroupBox4.Controls.Add(Me.Label1)
        Me.GroupBox4.Controls.Add(Me.txtDeposit)
        Me.GroupBox4.Controls.Add(Me.Label4)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtBF)
        Me.GroupBox4.Location = New System.Drawing.Point(0, 8)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(480, 240)
        Me.GroupBox4.TabIndex = 0
        Me.GroupBox4.TabStop = False
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(40, 208)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(160, 16)
        Me.Label11.TabIndex = 31
        Me.Label11.Text = "Co-Applicant or Consigner:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboCosigner
        '
        Me.cboCosigner.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboCosigner.Location = New System.Drawing.Point(216, 208)
        Me.cboCosigner.Name = "cboCosigner"
        Me.cboCosigner.Size = New System.Drawing.Size(176, 21)
        Me.cboCosigner.TabIndex = 30
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(40, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(160, 16)
        Me.Label1.TabIndex = 29
        Me.Label1.Text = "Security Deposit Paid:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeposit
        '
        Me.txtDeposit.Location = New System.Drawing.Point(216, 56)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(88, 21)
        Me.txtDeposit.TabIndex = 28
        Me.txtDeposit.Text = "0"
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label4.Location = New System.Drawing.Point(88, 104)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(336, 40)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "If moving-in new tenant that has an existing balance (Balance Forward) please spe" & _
            "cify it below. The balance can be positive or negative:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(72, 160)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(128, 16)
        Me.Label2.TabIndex = 26
        Me.Label2.Text = "Beginning Balance:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtBF
        '
        Me.txtBF.Location = New System.Drawing.Point(216, 160)
        Me.txtBF.Name = "txtBF"
        Me.txtBF.Size = New System.Drawing.Size(88, 21)
        Me.txtBF.TabIndex = 29
        Me.txtBF.Text = "0"
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(40, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(160, 16)
        Me.Label12.TabIndex = 32
        Me.Label12.Text = "Required Security Deposit"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDep
        '
        Me.lblDep.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDep.Location = New System.Drawing.Point(216, 24)
        Me.lblDep.Name = "lblDep"
        Me.lblDep.Size = New System.Drawing.Size(96, 16)
        Me.lblDep.TabIndex = 33
        Me.lblDep.Text = "$ 0.00"
        Me.lblDep.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'frmLeaseWiz
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(514, 407)
        Me.Controls.Add(Me.WizardControl1)
        Me.Name = "frmLeaseWiz"
        Me.Text = "New Lease Wizard"
        Me.WizardPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.WizardPage2.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.WizardPage3.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.WizardPage4.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region
End Class
