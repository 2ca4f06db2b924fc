<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPostTrans
    Inherits p3_gui.clsP3DetailForm

    'Form overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboTenant As System.Windows.Forms.ComboBox
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Public tenant_id As String
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cboTender As System.Windows.Forms.ComboBox
    Friend WithEvents cboTranType As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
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
    Friend WithEvents cmdViewLedger As System.Windows.Forms.Button
    Friend WithEvents cmdPrintStatement As System.Windows.Forms.Button
    Friend WithEvents cmdTenantDetails As System.Windows.Forms.Button
    Friend WithEvents lblBankAccount As System.Windows.Forms.Label
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents lblMonth As System.Windows.Forms.Label
    Friend WithEvents cboNSF As System.Windows.Forms.ComboBox
    Friend WithEvents lblNSF As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpMemo As System.Windows.Forms.GroupBox
    Friend WithEvents grpTrans As System.Windows.Forms.GroupBox
    Friend WithEvents lblDepTrans As System.Windows.Forms.Label
    Friend WithEvents cboDepTrans As System.Windows.Forms.ComboBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmPostTrans))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.cmdTenantDetails = New System.Windows.Forms.Button
        Me.cmdPrintStatement = New System.Windows.Forms.Button
        Me.cmdViewLedger = New System.Windows.Forms.Button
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
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpMemo = New System.Windows.Forms.GroupBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.grpTrans = New System.Windows.Forms.GroupBox
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.lblNSF = New System.Windows.Forms.Label
        Me.cboNSF = New System.Windows.Forms.ComboBox
        Me.lblMonth = New System.Windows.Forms.Label
        Me.cboMonth = New System.Windows.Forms.ComboBox
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCheck = New System.Windows.Forms.TextBox
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.lblBankAccount = New System.Windows.Forms.Label
        Me.cboTender = New System.Windows.Forms.ComboBox
        Me.cboTranType = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.lblDepTrans = New System.Windows.Forms.Label
        Me.cboDepTrans = New System.Windows.Forms.ComboBox
        Me.cmdPost = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboTenant = New System.Windows.Forms.ComboBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpSummary.SuspendLayout()
        Me.grpMemo.SuspendLayout()
        Me.grpTrans.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(600, 472)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.cmdTenantDetails)
        Me.TabPage1.Controls.Add(Me.cmdPrintStatement)
        Me.TabPage1.Controls.Add(Me.cmdViewLedger)
        Me.TabPage1.Controls.Add(Me.grpSummary)
        Me.TabPage1.Controls.Add(Me.grpMemo)
        Me.TabPage1.Controls.Add(Me.grpTrans)
        Me.TabPage1.Controls.Add(Me.cmdPost)
        Me.TabPage1.Controls.Add(Me.cmdClose)
        Me.TabPage1.Controls.Add(Me.Label1)
        Me.TabPage1.Controls.Add(Me.cboTenant)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(589, 437)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Transaction Posting"
        '
        'cmdTenantDetails
        '
        Me.cmdTenantDetails.Enabled = False
        Me.cmdTenantDetails.Location = New System.Drawing.Point(432, 12)
        Me.cmdTenantDetails.Name = "cmdTenantDetails"
        Me.cmdTenantDetails.Size = New System.Drawing.Size(68, 23)
        Me.cmdTenantDetails.TabIndex = 68
        Me.cmdTenantDetails.Text = "D&etails.."
        '
        'cmdPrintStatement
        '
        Me.cmdPrintStatement.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrintStatement.Location = New System.Drawing.Point(280, 400)
        Me.cmdPrintStatement.Name = "cmdPrintStatement"
        Me.cmdPrintStatement.Size = New System.Drawing.Size(124, 23)
        Me.cmdPrintStatement.TabIndex = 67
        Me.cmdPrintStatement.TabStop = False
        Me.cmdPrintStatement.Text = "Print &Receipt"
        '
        'cmdViewLedger
        '
        Me.cmdViewLedger.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdViewLedger.Location = New System.Drawing.Point(172, 400)
        Me.cmdViewLedger.Name = "cmdViewLedger"
        Me.cmdViewLedger.Size = New System.Drawing.Size(100, 23)
        Me.cmdViewLedger.TabIndex = 66
        Me.cmdViewLedger.TabStop = False
        Me.cmdViewLedger.Text = "View &Ledger"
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
        Me.grpSummary.Controls.Add(Me.PictureBox1)
        Me.grpSummary.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.grpSummary.Location = New System.Drawing.Point(12, 40)
        Me.grpSummary.Name = "grpSummary"
        Me.grpSummary.Size = New System.Drawing.Size(564, 88)
        Me.grpSummary.TabIndex = 65
        Me.grpSummary.TabStop = False
        Me.grpSummary.Text = "TenantGlance (tm)"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.Navy
        Me.txtBalance.Location = New System.Drawing.Point(344, 64)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(104, 14)
        Me.txtBalance.TabIndex = 15
        Me.txtBalance.Text = "-"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(256, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 14)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Balance:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDeposit
        '
        Me.txtDeposit.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDeposit.ForeColor = System.Drawing.Color.Navy
        Me.txtDeposit.Location = New System.Drawing.Point(128, 64)
        Me.txtDeposit.Name = "txtDeposit"
        Me.txtDeposit.Size = New System.Drawing.Size(112, 14)
        Me.txtDeposit.TabIndex = 13
        Me.txtDeposit.Text = "-"
        Me.txtDeposit.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(56, 64)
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
        Me.txtOverdue.Location = New System.Drawing.Point(344, 48)
        Me.txtOverdue.Name = "txtOverdue"
        Me.txtOverdue.Size = New System.Drawing.Size(96, 14)
        Me.txtOverdue.TabIndex = 11
        Me.txtOverdue.Text = "-"
        Me.txtOverdue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNSF
        '
        Me.txtNSF.ForeColor = System.Drawing.Color.Navy
        Me.txtNSF.Location = New System.Drawing.Point(344, 32)
        Me.txtNSF.Name = "txtNSF"
        Me.txtNSF.Size = New System.Drawing.Size(96, 14)
        Me.txtNSF.TabIndex = 10
        Me.txtNSF.Text = "-"
        Me.txtNSF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRent
        '
        Me.txtRent.ForeColor = System.Drawing.Color.Navy
        Me.txtRent.Location = New System.Drawing.Point(344, 16)
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(96, 14)
        Me.txtRent.TabIndex = 9
        Me.txtRent.Text = "-"
        Me.txtRent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label14
        '
        Me.Label14.ForeColor = System.Drawing.Color.Gray
        Me.Label14.Location = New System.Drawing.Point(256, 48)
        Me.Label14.Name = "Label14"
        Me.Label14.Size = New System.Drawing.Size(72, 14)
        Me.Label14.TabIndex = 8
        Me.Label14.Text = "Over Due:"
        Me.Label14.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label15
        '
        Me.Label15.ForeColor = System.Drawing.Color.Gray
        Me.Label15.Location = New System.Drawing.Point(288, 32)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(40, 14)
        Me.Label15.TabIndex = 7
        Me.Label15.Text = "NSFs:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(256, 16)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 14)
        Me.Label16.TabIndex = 6
        Me.Label16.Text = "Rent:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPropID
        '
        Me.txtPropID.ForeColor = System.Drawing.Color.Navy
        Me.txtPropID.Location = New System.Drawing.Point(128, 48)
        Me.txtPropID.Name = "txtPropID"
        Me.txtPropID.Size = New System.Drawing.Size(64, 14)
        Me.txtPropID.TabIndex = 5
        Me.txtPropID.Text = "-"
        Me.txtPropID.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtMovein
        '
        Me.txtMovein.ForeColor = System.Drawing.Color.Navy
        Me.txtMovein.Location = New System.Drawing.Point(128, 32)
        Me.txtMovein.Name = "txtMovein"
        Me.txtMovein.Size = New System.Drawing.Size(144, 14)
        Me.txtMovein.TabIndex = 4
        Me.txtMovein.Text = "-"
        Me.txtMovein.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtUnitCode
        '
        Me.txtUnitCode.ForeColor = System.Drawing.Color.Navy
        Me.txtUnitCode.Location = New System.Drawing.Point(128, 16)
        Me.txtUnitCode.Name = "txtUnitCode"
        Me.txtUnitCode.Size = New System.Drawing.Size(56, 14)
        Me.txtUnitCode.TabIndex = 3
        Me.txtUnitCode.Text = "-"
        Me.txtUnitCode.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label4
        '
        Me.Label4.ForeColor = System.Drawing.Color.Gray
        Me.Label4.Location = New System.Drawing.Point(56, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(64, 14)
        Me.Label4.TabIndex = 2
        Me.Label4.Text = "Prop. ID:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.ForeColor = System.Drawing.Color.Gray
        Me.Label3.Location = New System.Drawing.Point(56, 32)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(64, 14)
        Me.Label3.TabIndex = 1
        Me.Label3.Text = "Move-In:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.ForeColor = System.Drawing.Color.Gray
        Me.Label2.Location = New System.Drawing.Point(56, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 14)
        Me.Label2.TabIndex = 0
        Me.Label2.Text = "Unit:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(472, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'grpMemo
        '
        Me.grpMemo.Controls.Add(Me.txtNotes)
        Me.grpMemo.Location = New System.Drawing.Point(16, 256)
        Me.grpMemo.Name = "grpMemo"
        Me.grpMemo.Size = New System.Drawing.Size(560, 136)
        Me.grpMemo.TabIndex = 8
        Me.grpMemo.TabStop = False
        Me.grpMemo.Text = "Memo"
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AutoSize = False
        Me.txtNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(8, 16)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(544, 112)
        Me.txtNotes.TabIndex = 7
        Me.txtNotes.Text = ""
        '
        'grpTrans
        '
        Me.grpTrans.Controls.Add(Me.txtDate)
        Me.grpTrans.Controls.Add(Me.lblNSF)
        Me.grpTrans.Controls.Add(Me.cboNSF)
        Me.grpTrans.Controls.Add(Me.lblMonth)
        Me.grpTrans.Controls.Add(Me.cboMonth)
        Me.grpTrans.Controls.Add(Me.txtAmount)
        Me.grpTrans.Controls.Add(Me.Label10)
        Me.grpTrans.Controls.Add(Me.lblAmount)
        Me.grpTrans.Controls.Add(Me.Label8)
        Me.grpTrans.Controls.Add(Me.txtCheck)
        Me.grpTrans.Controls.Add(Me.cboBankAccount)
        Me.grpTrans.Controls.Add(Me.lblBankAccount)
        Me.grpTrans.Controls.Add(Me.cboTender)
        Me.grpTrans.Controls.Add(Me.cboTranType)
        Me.grpTrans.Controls.Add(Me.Label12)
        Me.grpTrans.Controls.Add(Me.Label13)
        Me.grpTrans.Controls.Add(Me.lblDepTrans)
        Me.grpTrans.Controls.Add(Me.cboDepTrans)
        Me.grpTrans.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.grpTrans.Location = New System.Drawing.Point(12, 136)
        Me.grpTrans.Name = "grpTrans"
        Me.grpTrans.Size = New System.Drawing.Size(564, 116)
        Me.grpTrans.TabIndex = 61
        Me.grpTrans.TabStop = False
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtDate.Location = New System.Drawing.Point(428, 80)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(124, 21)
        Me.txtDate.TabIndex = 6
        '
        'lblNSF
        '
        Me.lblNSF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblNSF.Location = New System.Drawing.Point(12, 52)
        Me.lblNSF.Name = "lblNSF"
        Me.lblNSF.Size = New System.Drawing.Size(92, 16)
        Me.lblNSF.TabIndex = 55
        Me.lblNSF.Text = "NSF Trans.:"
        Me.lblNSF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboNSF
        '
        Me.cboNSF.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboNSF.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboNSF.Location = New System.Drawing.Point(108, 48)
        Me.cboNSF.Name = "cboNSF"
        Me.cboNSF.Size = New System.Drawing.Size(216, 21)
        Me.cboNSF.TabIndex = 3
        Me.cboNSF.Visible = False
        '
        'lblMonth
        '
        Me.lblMonth.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblMonth.Location = New System.Drawing.Point(8, 52)
        Me.lblMonth.Name = "lblMonth"
        Me.lblMonth.Size = New System.Drawing.Size(96, 16)
        Me.lblMonth.TabIndex = 53
        Me.lblMonth.Text = "Rent for Month:"
        Me.lblMonth.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboMonth.Location = New System.Drawing.Point(108, 48)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(164, 21)
        Me.cboMonth.TabIndex = 3
        Me.cboMonth.Visible = False
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(108, 76)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(116, 21)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "0"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(340, 80)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Trans. Date:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(28, 76)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(68, 16)
        Me.lblAmount.TabIndex = 50
        Me.lblAmount.Text = "Amount:"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(332, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Reference #:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheck
        '
        Me.txtCheck.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheck.Location = New System.Drawing.Point(428, 48)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(60, 21)
        Me.txtCheck.TabIndex = 4
        Me.txtCheck.Tag = "check"
        Me.txtCheck.Text = ""
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBankAccount.Location = New System.Drawing.Point(108, 48)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(208, 21)
        Me.cboBankAccount.TabIndex = 3
        '
        'lblBankAccount
        '
        Me.lblBankAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankAccount.Location = New System.Drawing.Point(8, 48)
        Me.lblBankAccount.Name = "lblBankAccount"
        Me.lblBankAccount.Size = New System.Drawing.Size(92, 16)
        Me.lblBankAccount.TabIndex = 45
        Me.lblBankAccount.Text = "Bank Account:"
        Me.lblBankAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTender
        '
        Me.cboTender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTender.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTender.Location = New System.Drawing.Point(428, 20)
        Me.cboTender.Name = "cboTender"
        Me.cboTender.Size = New System.Drawing.Size(116, 21)
        Me.cboTender.TabIndex = 2
        '
        'cboTranType
        '
        Me.cboTranType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTranType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTranType.Location = New System.Drawing.Point(108, 20)
        Me.cboTranType.Name = "cboTranType"
        Me.cboTranType.Size = New System.Drawing.Size(164, 21)
        Me.cboTranType.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(308, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(104, 16)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "Tender Type:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "Trans Type:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblDepTrans
        '
        Me.lblDepTrans.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblDepTrans.Location = New System.Drawing.Point(12, 52)
        Me.lblDepTrans.Name = "lblDepTrans"
        Me.lblDepTrans.Size = New System.Drawing.Size(92, 16)
        Me.lblDepTrans.TabIndex = 57
        Me.lblDepTrans.Text = "Deposits:"
        Me.lblDepTrans.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboDepTrans
        '
        Me.cboDepTrans.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboDepTrans.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboDepTrans.Location = New System.Drawing.Point(108, 48)
        Me.cboDepTrans.Name = "cboDepTrans"
        Me.cboDepTrans.Size = New System.Drawing.Size(216, 21)
        Me.cboDepTrans.TabIndex = 56
        Me.cboDepTrans.Visible = False
        '
        'cmdPost
        '
        Me.cmdPost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPost.Location = New System.Drawing.Point(96, 400)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(64, 23)
        Me.cmdPost.TabIndex = 9
        Me.cmdPost.Text = "&Post"
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(412, 400)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Close"
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(52, 12)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 57
        Me.Label1.Text = "Select Tenant:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTenant
        '
        Me.cboTenant.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTenant.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTenant.Location = New System.Drawing.Point(168, 12)
        Me.cboTenant.Name = "cboTenant"
        Me.cboTenant.Size = New System.Drawing.Size(256, 21)
        Me.cboTenant.TabIndex = 1
        Me.cboTenant.Tag = "cboTenant"
        '
        'frmPostTrans
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(618, 487)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmPostTrans"
        Me.Text = "Transaction Posting"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpSummary.ResumeLayout(False)
        Me.grpMemo.ResumeLayout(False)
        Me.grpTrans.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
