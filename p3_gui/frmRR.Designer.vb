Imports System.Drawing
Imports Crownwood.Magic.Controls
Imports P3Logic


Partial Class frmRR
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdTenant As System.Windows.Forms.Button
    Friend WithEvents cmdProperty As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents TabControl2 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage4 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdLease As System.Windows.Forms.Button
    Friend WithEvents lvwRR As System.Windows.Forms.ListView
    Friend WithEvents grpSummary As System.Windows.Forms.GroupBox
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents txtDeposit As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtOverdue As System.Windows.Forms.Label
    Friend WithEvents txtNSF As System.Windows.Forms.Label
    Friend WithEvents txtRent As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtPropID As System.Windows.Forms.Label
    Friend WithEvents txtMovein As System.Windows.Forms.Label
    Friend WithEvents txtUnitCode As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTender As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents grpPayment As System.Windows.Forms.GroupBox
    Friend WithEvents optDelinq As System.Windows.Forms.RadioButton
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents cmdNewLease As System.Windows.Forms.Button
    Friend WithEvents cmdPostTRX As System.Windows.Forms.Button
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents CtlSmartShortcut1 As p3_gui.ctlSmartShortcut

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRR))
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdTenant = New System.Windows.Forms.Button
        Me.cmdProperty = New System.Windows.Forms.Button
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.TabControl2 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage4 = New Crownwood.Magic.Controls.TabPage
        Me.optAll = New System.Windows.Forms.RadioButton
        Me.optDelinq = New System.Windows.Forms.RadioButton
        Me.CtlSmartShortcut1 = New p3_gui.ctlSmartShortcut
        Me.grpPayment = New System.Windows.Forms.GroupBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.cmdPost = New System.Windows.Forms.Button
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCheck = New System.Windows.Forms.TextBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label11 = New System.Windows.Forms.Label
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTender = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.grpSummary = New System.Windows.Forms.GroupBox
        Me.txtBalance = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.txtDeposit = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtOverdue = New System.Windows.Forms.Label
        Me.txtNSF = New System.Windows.Forms.Label
        Me.txtRent = New System.Windows.Forms.Label
        Me.Label14 = New System.Windows.Forms.Label
        Me.Label15 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtPropID = New System.Windows.Forms.Label
        Me.txtMovein = New System.Windows.Forms.Label
        Me.txtUnitCode = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.lvwRR = New System.Windows.Forms.ListView
        Me.cmdLease = New System.Windows.Forms.Button
        Me.cmdNewLease = New System.Windows.Forms.Button
        Me.cmdPostTRX = New System.Windows.Forms.Button
        Me.cmdSearch = New System.Windows.Forms.Button
        Me.TabControl2.SuspendLayout()
        Me.TabPage4.SuspendLayout()
        Me.grpPayment.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(720, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'cmdTenant
        '
        Me.cmdTenant.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdTenant.Location = New System.Drawing.Point(200, 8)
        Me.cmdTenant.Name = "cmdTenant"
        Me.cmdTenant.Size = New System.Drawing.Size(72, 24)
        Me.cmdTenant.TabIndex = 3
        Me.cmdTenant.Text = "&Tenant"
        '
        'cmdProperty
        '
        Me.cmdProperty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdProperty.Location = New System.Drawing.Point(280, 8)
        Me.cmdProperty.Name = "cmdProperty"
        Me.cmdProperty.Size = New System.Drawing.Size(80, 24)
        Me.cmdProperty.TabIndex = 4
        Me.cmdProperty.Text = "&Property"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.ImageStream = CType(resources.GetObject("ImageList1.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(544, 8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(72, 24)
        Me.cmdRefresh.TabIndex = 7
        Me.cmdRefresh.Text = "Re&fresh"
        '
        'TabControl2
        '
        Me.TabControl2.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl2.IDEPixelArea = True
        Me.TabControl2.InsetPlain = False
        Me.TabControl2.Location = New System.Drawing.Point(8, 16)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.PositionTop = True
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.SelectedTab = Me.TabPage4
        Me.TabControl2.Size = New System.Drawing.Size(784, 536)
        Me.TabControl2.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl2.TabIndex = 65
        Me.TabControl2.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage4})
        '
        'TabPage4
        '
        Me.TabPage4.Controls.Add(Me.optAll)
        Me.TabPage4.Controls.Add(Me.optDelinq)
        Me.TabPage4.Controls.Add(Me.CtlSmartShortcut1)
        Me.TabPage4.Controls.Add(Me.grpPayment)
        Me.TabPage4.Controls.Add(Me.grpSummary)
        Me.TabPage4.Controls.Add(Me.lvwRR)
        Me.TabPage4.Location = New System.Drawing.Point(6, 30)
        Me.TabPage4.Name = "TabPage4"
        Me.TabPage4.Size = New System.Drawing.Size(773, 501)
        Me.TabPage4.TabIndex = 3
        Me.TabPage4.Title = "Rent-roll"
        '
        'optAll
        '
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(440, 75)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(96, 16)
        Me.optAll.TabIndex = 78
        Me.optAll.TabStop = True
        Me.optAll.Text = "All Tenants"
        '
        'optDelinq
        '
        Me.optDelinq.Location = New System.Drawing.Point(552, 75)
        Me.optDelinq.Name = "optDelinq"
        Me.optDelinq.Size = New System.Drawing.Size(136, 16)
        Me.optDelinq.TabIndex = 79
        Me.optDelinq.Text = "Delinquent Tenants"
        '
        'CtlSmartShortcut1
        '
        Me.CtlSmartShortcut1.Location = New System.Drawing.Point(368, 0)
        Me.CtlSmartShortcut1.Name = "CtlSmartShortcut1"
        Me.CtlSmartShortcut1.Size = New System.Drawing.Size(400, 80)
        Me.CtlSmartShortcut1.TabIndex = 67
        '
        'grpPayment
        '
        Me.grpPayment.Controls.Add(Me.Label6)
        Me.grpPayment.Controls.Add(Me.cmdPost)
        Me.grpPayment.Controls.Add(Me.txtMemo)
        Me.grpPayment.Controls.Add(Me.Label8)
        Me.grpPayment.Controls.Add(Me.txtCheck)
        Me.grpPayment.Controls.Add(Me.txtAmount)
        Me.grpPayment.Controls.Add(Me.Label11)
        Me.grpPayment.Controls.Add(Me.cboBankAccount)
        Me.grpPayment.Controls.Add(Me.Label1)
        Me.grpPayment.Controls.Add(Me.cboTender)
        Me.grpPayment.Controls.Add(Me.Label12)
        Me.grpPayment.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.grpPayment.Location = New System.Drawing.Point(8, 432)
        Me.grpPayment.Name = "grpPayment"
        Me.grpPayment.Size = New System.Drawing.Size(752, 64)
        Me.grpPayment.TabIndex = 66
        Me.grpPayment.TabStop = False
        Me.grpPayment.Text = "Post Payment"
        Me.grpPayment.Visible = False
        '
        'Label6
        '
        Me.Label6.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label6.Location = New System.Drawing.Point(392, 40)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(72, 16)
        Me.Label6.TabIndex = 56
        Me.Label6.Text = "Memo:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPost
        '
        Me.cmdPost.Location = New System.Drawing.Point(680, 16)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(64, 24)
        Me.cmdPost.TabIndex = 51
        Me.cmdPost.Text = "P&ost"
        '
        'txtMemo
        '
        Me.txtMemo.Location = New System.Drawing.Point(472, 40)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(272, 21)
        Me.txtMemo.TabIndex = 50
        Me.txtMemo.Text = ""
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(200, 40)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(96, 16)
        Me.Label8.TabIndex = 53
        Me.Label8.Text = "Check Number:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheck
        '
        Me.txtCheck.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheck.Location = New System.Drawing.Point(304, 40)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(60, 21)
        Me.txtCheck.TabIndex = 48
        Me.txtCheck.Text = ""
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(104, 40)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(96, 21)
        Me.txtAmount.TabIndex = 47
        Me.txtAmount.Text = "0"
        '
        'Label11
        '
        Me.Label11.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label11.Location = New System.Drawing.Point(28, 40)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(68, 16)
        Me.Label11.TabIndex = 51
        Me.Label11.Text = "Amount:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Enabled = False
        Me.cboBankAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBankAccount.Location = New System.Drawing.Point(472, 16)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(192, 21)
        Me.cboBankAccount.TabIndex = 49
        '
        'Label1
        '
        Me.Label1.Enabled = False
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(376, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 16)
        Me.Label1.TabIndex = 49
        Me.Label1.Text = "Bank Account:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTender
        '
        Me.cboTender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTender.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTender.Location = New System.Drawing.Point(104, 16)
        Me.cboTender.Name = "cboTender"
        Me.cboTender.Size = New System.Drawing.Size(256, 21)
        Me.cboTender.TabIndex = 46
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(16, 16)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 47
        Me.Label12.Text = "Tender Type:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'grpSummary
        '
        Me.grpSummary.Controls.Add(Me.txtBalance)
        Me.grpSummary.Controls.Add(Me.Label21)
        Me.grpSummary.Controls.Add(Me.txtDeposit)
        Me.grpSummary.Controls.Add(Me.Label23)
        Me.grpSummary.Controls.Add(Me.txtOverdue)
        Me.grpSummary.Controls.Add(Me.txtNSF)
        Me.grpSummary.Controls.Add(Me.txtRent)
        Me.grpSummary.Controls.Add(Me.Label14)
        Me.grpSummary.Controls.Add(Me.Label15)
        Me.grpSummary.Controls.Add(Me.Label16)
        Me.grpSummary.Controls.Add(Me.txtPropID)
        Me.grpSummary.Controls.Add(Me.txtMovein)
        Me.grpSummary.Controls.Add(Me.txtUnitCode)
        Me.grpSummary.Controls.Add(Me.Label4)
        Me.grpSummary.Controls.Add(Me.Label3)
        Me.grpSummary.Controls.Add(Me.Label2)
        Me.grpSummary.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.grpSummary.Location = New System.Drawing.Point(8, 0)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(360, 88)
        Me.grpSummary.TabIndex = 64
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "TenantGlance (tm)"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.Navy
        Me.txtBalance.Location = New System.Drawing.Point(288, 64)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(64, 14)
        Me.txtBalance.TabIndex = 15
        Me.txtBalance.Text = "-"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(224, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(64, 14)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Balance:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeposit
        '
        Me.txtDeposit.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDeposit.ForeColor = System.Drawing.Color.Navy
        Me.txtDeposit.Location = New System.Drawing.Point(72, 72)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(136, 14)
        Me.txtDeposit.TabIndex = 13
        Me.txtDeposit.Text = "-"
        Me.txtDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(8, 72)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(64, 14)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Deposit:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOverdue
        '
        Me.txtOverdue.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtOverdue.ForeColor = System.Drawing.Color.Red
        Me.txtOverdue.Location = New System.Drawing.Point(288, 48)
        Me.txtOverdue.Name = "txtOverdue"
        Me.txtOverdue.Size = New System.Drawing.Size(64, 14)
        Me.txtOverdue.TabIndex = 11
        Me.txtOverdue.Text = "-"
        Me.txtOverdue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNSF
        '
        Me.txtNSF.ForeColor = System.Drawing.Color.Navy
        Me.txtNSF.Location = New System.Drawing.Point(288, 32)
        Me.txtNSF.Name = "txtNSF"
        Me.txtNSF.Size = New System.Drawing.Size(64, 14)
        Me.txtNSF.TabIndex = 10
        Me.txtNSF.Text = "-"
        Me.txtNSF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRent
        '
        Me.txtRent.ForeColor = System.Drawing.Color.Navy
        Me.txtRent.Location = New System.Drawing.Point(288, 16)
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(64, 14)
        Me.txtRent.TabIndex = 9
        Me.txtRent.Text = "-"
        Me.txtRent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Gray
        Me.Label14.Location = New System.Drawing.Point(224, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(64, 14)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Over Due:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Gray
        Me.Label15.Location = New System.Drawing.Point(248, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 14)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "NSFs:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(248, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(40, 14)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Rent:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPropID
        '
        Me.txtPropID.ForeColor = System.Drawing.Color.Navy
        Me.txtPropID.Location = New System.Drawing.Point(72, 56)
        Me.txtPropID.Name = "txtPropID"
        Me.txtPropID.Size = New System.Drawing.Size(136, 14)
        Me.txtPropID.TabIndex = 5
        Me.txtPropID.Text = "-"
        Me.txtPropID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMovein
        '
        Me.txtMovein.ForeColor = System.Drawing.Color.Navy
        Me.txtMovein.Location = New System.Drawing.Point(72, 40)
        Me.txtMovein.Name = "txtMovein"
        Me.txtMovein.Size = New System.Drawing.Size(168, 14)
        Me.txtMovein.TabIndex = 4
        Me.txtMovein.Text = "-"
        Me.txtMovein.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnitCode
        '
        Me.txtUnitCode.ForeColor = System.Drawing.Color.Navy
        Me.txtUnitCode.Location = New System.Drawing.Point(72, 16)
        Me.txtUnitCode.Name = "txtUnitCode"
        Me.txtUnitCode.Size = New System.Drawing.Size(96, 14)
        Me.txtUnitCode.TabIndex = 3
        Me.txtUnitCode.Text = "-"
        Me.txtUnitCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(8, 56)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Prop. ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(8, 40)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Move-In:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(8, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Unit:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lvwRR
        '
        Me.lvwRR.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lvwRR.FullRowSelect = True
        Me.lvwRR.GridLines = True
        Me.lvwRR.HideSelection = False
        Me.lvwRR.Location = New System.Drawing.Point(8, 96)
        Me.lvwRR.Name = "lvwRR"
        Me.lvwRR.Size = New System.Drawing.Size(752, 328)
        Me.lvwRR.TabIndex = 6
        '
        'cmdLease
        '
        Me.cmdLease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdLease.Location = New System.Drawing.Point(368, 8)
        Me.cmdLease.Name = "cmdLease"
        Me.cmdLease.Size = New System.Drawing.Size(72, 24)
        Me.cmdLease.TabIndex = 5
        Me.cmdLease.Text = "&Lease"
        '
        'cmdNewLease
        '
        Me.cmdNewLease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdNewLease.Location = New System.Drawing.Point(624, 8)
        Me.cmdNewLease.Name = "cmdNewLease"
        Me.cmdNewLease.Size = New System.Drawing.Size(88, 24)
        Me.cmdNewLease.TabIndex = 8
        Me.cmdNewLease.Text = "&New Lease"
        '
        'cmdPostTRX
        '
        Me.cmdPostTRX.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPostTRX.Location = New System.Drawing.Point(448, 8)
        Me.cmdPostTRX.Name = "cmdPostTRX"
        Me.cmdPostTRX.Size = New System.Drawing.Size(88, 24)
        Me.cmdPostTRX.TabIndex = 6
        Me.cmdPostTRX.Text = "Post TR&Xs"
        '
        'cmdSearch
        '
        Me.cmdSearch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSearch.Location = New System.Drawing.Point(120, 8)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(72, 24)
        Me.cmdSearch.TabIndex = 66
        Me.cmdSearch.Text = "&Search"
        '
        'frmRR
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(802, 559)
        Me.Controls.Add(Me.cmdSearch)
        Me.Controls.Add(Me.cmdPostTRX)
        Me.Controls.Add(Me.cmdNewLease)
        Me.Controls.Add(Me.cmdLease)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdProperty)
        Me.Controls.Add(Me.cmdTenant)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl2)
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.Name = "frmRR"
        Me.Text = "Rent-Roll"
        Me.TabControl2.ResumeLayout(False)
        Me.TabPage4.ResumeLayout(False)
        Me.grpPayment.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
