Option Strict Off
Option Explicit On 
<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmGDeposit
    Inherits clsP3DetailForm

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents cboBank As System.Windows.Forms.ComboBox
    Friend WithEvents txtDepDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents txtT As System.Windows.Forms.Label
    Friend WithEvents txtTOther As System.Windows.Forms.Label
    Friend WithEvents txtTCash As System.Windows.Forms.Label
    Friend WithEvents txtTMO As System.Windows.Forms.Label
    Friend WithEvents txtTCheck As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.Label
    Friend WithEvents txtOther As System.Windows.Forms.Label
    Friend WithEvents txtCash As System.Windows.Forms.Label
    Friend WithEvents txtMO As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents cmdMakeDeposit As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPayments As System.Windows.Forms.ListView
    Friend WithEvents txtCC As System.Windows.Forms.Label
    Friend WithEvents txtTCC As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents cmdNone As System.Windows.Forms.Button
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents txtLiability As System.Windows.Forms.Label
    Friend WithEvents txtIncome As System.Windows.Forms.Label
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmGDeposit))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lvwPayments = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.cmdNone = New System.Windows.Forms.Button
        Me.cmdAll = New System.Windows.Forms.Button
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.txtCC = New System.Windows.Forms.Label
        Me.txtTCC = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.Label
        Me.txtOther = New System.Windows.Forms.Label
        Me.txtCash = New System.Windows.Forms.Label
        Me.txtMO = New System.Windows.Forms.Label
        Me.txtCheck = New System.Windows.Forms.Label
        Me.txtT = New System.Windows.Forms.Label
        Me.txtTOther = New System.Windows.Forms.Label
        Me.txtTCash = New System.Windows.Forms.Label
        Me.txtTMO = New System.Windows.Forms.Label
        Me.txtTCheck = New System.Windows.Forms.Label
        Me.Label5 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.txtDepDate = New System.Windows.Forms.DateTimePicker
        Me.cboBank = New System.Windows.Forms.ComboBox
        Me.cmdMakeDeposit = New System.Windows.Forms.Button
        Me.cmdCancel = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.txtLiability = New System.Windows.Forms.Label
        Me.txtIncome = New System.Windows.Forms.Label
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lvwPayments)
        Me.GroupBox1.Controls.Add(Me.cmdNone)
        Me.GroupBox1.Controls.Add(Me.cmdAll)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(656, 272)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Un-Deposited Funds"
        '
        'lvwPayments
        '
        Me.lvwPayments.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader8, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader4})
        Me.lvwPayments.FullRowSelect = True
        Me.lvwPayments.GridLines = True
        Me.lvwPayments.Location = New System.Drawing.Point(8, 16)
        Me.lvwPayments.Name = "lvwPayments"
        Me.lvwPayments.Size = New System.Drawing.Size(640, 216)
        Me.lvwPayments.TabIndex = 0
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
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Amount"
        Me.ColumnHeader3.Width = 95
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Cd"
        Me.ColumnHeader8.Width = 40
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Trans Description"
        Me.ColumnHeader5.Width = 140
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tenant"
        Me.ColumnHeader6.Width = 120
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Prop ID"
        Me.ColumnHeader7.Width = 65
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Code"
        '
        'cmdNone
        '
        Me.cmdNone.Location = New System.Drawing.Point(552, 240)
        Me.cmdNone.Name = "cmdNone"
        Me.cmdNone.Size = New System.Drawing.Size(88, 23)
        Me.cmdNone.TabIndex = 6
        Me.cmdNone.Text = "Select None"
        '
        'cmdAll
        '
        Me.cmdAll.Location = New System.Drawing.Point(464, 240)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(80, 23)
        Me.cmdAll.TabIndex = 5
        Me.cmdAll.Text = "Select All"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.txtIncome)
        Me.GroupBox2.Controls.Add(Me.txtLiability)
        Me.GroupBox2.Controls.Add(Me.GroupBox4)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label7)
        Me.GroupBox2.Controls.Add(Me.txtCC)
        Me.GroupBox2.Controls.Add(Me.txtTCC)
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtTotal)
        Me.GroupBox2.Controls.Add(Me.txtOther)
        Me.GroupBox2.Controls.Add(Me.txtCash)
        Me.GroupBox2.Controls.Add(Me.txtMO)
        Me.GroupBox2.Controls.Add(Me.txtCheck)
        Me.GroupBox2.Controls.Add(Me.txtT)
        Me.GroupBox2.Controls.Add(Me.txtTOther)
        Me.GroupBox2.Controls.Add(Me.txtTCash)
        Me.GroupBox2.Controls.Add(Me.txtTMO)
        Me.GroupBox2.Controls.Add(Me.txtTCheck)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.Label4)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 288)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(344, 192)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Deposit Ticket Summary"
        '
        'txtCC
        '
        Me.txtCC.Location = New System.Drawing.Point(216, 72)
        Me.txtCC.Name = "txtCC"
        Me.txtCC.Size = New System.Drawing.Size(120, 16)
        Me.txtCC.TabIndex = 17
        Me.txtCC.Text = "$ 0.00"
        Me.txtCC.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTCC
        '
        Me.txtTCC.Location = New System.Drawing.Point(128, 72)
        Me.txtTCC.Name = "txtTCC"
        Me.txtTCC.Size = New System.Drawing.Size(32, 16)
        Me.txtTCC.TabIndex = 16
        Me.txtTCC.Text = "(0)"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(16, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(104, 16)
        Me.Label9.TabIndex = 15
        Me.Label9.Text = "Other"
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(216, 120)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(120, 16)
        Me.txtTotal.TabIndex = 14
        Me.txtTotal.Text = "$ 0.00"
        Me.txtTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOther
        '
        Me.txtOther.Location = New System.Drawing.Point(216, 88)
        Me.txtOther.Name = "txtOther"
        Me.txtOther.Size = New System.Drawing.Size(120, 16)
        Me.txtOther.TabIndex = 13
        Me.txtOther.Text = "$ 0.00"
        Me.txtOther.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCash
        '
        Me.txtCash.Location = New System.Drawing.Point(216, 56)
        Me.txtCash.Name = "txtCash"
        Me.txtCash.Size = New System.Drawing.Size(120, 16)
        Me.txtCash.TabIndex = 12
        Me.txtCash.Text = "$ 0.00"
        Me.txtCash.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMO
        '
        Me.txtMO.Location = New System.Drawing.Point(216, 40)
        Me.txtMO.Name = "txtMO"
        Me.txtMO.Size = New System.Drawing.Size(120, 16)
        Me.txtMO.TabIndex = 11
        Me.txtMO.Text = "$ 0.00"
        Me.txtMO.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheck
        '
        Me.txtCheck.Location = New System.Drawing.Point(216, 24)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(120, 16)
        Me.txtCheck.TabIndex = 10
        Me.txtCheck.Text = "$ 0.00"
        Me.txtCheck.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtT
        '
        Me.txtT.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtT.Location = New System.Drawing.Point(128, 120)
        Me.txtT.Name = "txtT"
        Me.txtT.Size = New System.Drawing.Size(32, 16)
        Me.txtT.TabIndex = 9
        Me.txtT.Text = "(0)"
        '
        'txtTOther
        '
        Me.txtTOther.Location = New System.Drawing.Point(128, 88)
        Me.txtTOther.Name = "txtTOther"
        Me.txtTOther.Size = New System.Drawing.Size(32, 16)
        Me.txtTOther.TabIndex = 8
        Me.txtTOther.Text = "(0)"
        '
        'txtTCash
        '
        Me.txtTCash.Location = New System.Drawing.Point(128, 56)
        Me.txtTCash.Name = "txtTCash"
        Me.txtTCash.Size = New System.Drawing.Size(32, 16)
        Me.txtTCash.TabIndex = 7
        Me.txtTCash.Text = "(0)"
        '
        'txtTMO
        '
        Me.txtTMO.Location = New System.Drawing.Point(128, 40)
        Me.txtTMO.Name = "txtTMO"
        Me.txtTMO.Size = New System.Drawing.Size(32, 16)
        Me.txtTMO.TabIndex = 6
        Me.txtTMO.Text = "(0)"
        '
        'txtTCheck
        '
        Me.txtTCheck.Location = New System.Drawing.Point(128, 24)
        Me.txtTCheck.Name = "txtTCheck"
        Me.txtTCheck.Size = New System.Drawing.Size(32, 16)
        Me.txtTCheck.TabIndex = 5
        Me.txtTCheck.Text = "(0)"
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(104, 16)
        Me.Label5.TabIndex = 4
        Me.Label5.Text = "Total Deposit"
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(16, 72)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(104, 16)
        Me.Label4.TabIndex = 3
        Me.Label4.Text = "Credit Card"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(16, 56)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(104, 16)
        Me.Label3.TabIndex = 2
        Me.Label3.Text = "Cash"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 1
        Me.Label2.Text = "Money Orders"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 0
        Me.Label1.Text = "Checks"
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.PictureBox1)
        Me.GroupBox3.Controls.Add(Me.Label6)
        Me.GroupBox3.Controls.Add(Me.txtMemo)
        Me.GroupBox3.Controls.Add(Me.Label17)
        Me.GroupBox3.Controls.Add(Me.Label16)
        Me.GroupBox3.Controls.Add(Me.txtDepDate)
        Me.GroupBox3.Controls.Add(Me.cboBank)
        Me.GroupBox3.Controls.Add(Me.cmdMakeDeposit)
        Me.GroupBox3.Controls.Add(Me.cmdCancel)
        Me.GroupBox3.Location = New System.Drawing.Point(360, 288)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(304, 192)
        Me.GroupBox3.TabIndex = 2
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Bank Account Information"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(24, 112)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 6
        Me.PictureBox1.TabStop = False
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 72)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(48, 16)
        Me.Label6.TabIndex = 5
        Me.Label6.Text = "Memo:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMemo
        '
        Me.txtMemo.AutoSize = False
        Me.txtMemo.Location = New System.Drawing.Point(96, 72)
        Me.txtMemo.Multiline = True
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(200, 80)
        Me.txtMemo.TabIndex = 4
        Me.txtMemo.Text = ""
        '
        'Label17
        '
        Me.Label17.Location = New System.Drawing.Point(8, 48)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(88, 16)
        Me.Label17.TabIndex = 3
        Me.Label17.Text = "Deposit Date:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.Location = New System.Drawing.Point(8, 24)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(88, 16)
        Me.Label16.TabIndex = 2
        Me.Label16.Text = "Bank Account:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtDepDate
        '
        Me.txtDepDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDepDate.Location = New System.Drawing.Point(96, 48)
        Me.txtDepDate.Name = "txtDepDate"
        Me.txtDepDate.Size = New System.Drawing.Size(96, 21)
        Me.txtDepDate.TabIndex = 1
        '
        'cboBank
        '
        Me.cboBank.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBank.Location = New System.Drawing.Point(96, 24)
        Me.cboBank.Name = "cboBank"
        Me.cboBank.Size = New System.Drawing.Size(200, 21)
        Me.cboBank.TabIndex = 0
        '
        'cmdMakeDeposit
        '
        Me.cmdMakeDeposit.Location = New System.Drawing.Point(96, 160)
        Me.cmdMakeDeposit.Name = "cmdMakeDeposit"
        Me.cmdMakeDeposit.Size = New System.Drawing.Size(120, 23)
        Me.cmdMakeDeposit.TabIndex = 3
        Me.cmdMakeDeposit.Text = "Make Deposit"
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(224, 160)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(72, 23)
        Me.cmdCancel.TabIndex = 4
        Me.cmdCancel.Text = "&Cancel"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.Label7.Location = New System.Drawing.Point(8, 144)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(224, 16)
        Me.Label7.TabIndex = 18
        Me.Label7.Text = "Total for Security Deposits (Liability):"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.Label8.Location = New System.Drawing.Point(8, 168)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(224, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Total for Regular Payments (Income):"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(16, 104)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(320, 8)
        Me.GroupBox4.TabIndex = 20
        Me.GroupBox4.TabStop = False
        '
        'txtLiability
        '
        Me.txtLiability.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtLiability.ForeColor = System.Drawing.Color.FromArgb(CType(CType(192, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer))
        Me.txtLiability.Location = New System.Drawing.Point(240, 144)
        Me.txtLiability.Name = "txtLiability"
        Me.txtLiability.Size = New System.Drawing.Size(96, 16)
        Me.txtLiability.TabIndex = 21
        Me.txtLiability.Text = "$ 0.00"
        Me.txtLiability.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtIncome
        '
        Me.txtIncome.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtIncome.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtIncome.Location = New System.Drawing.Point(240, 168)
        Me.txtIncome.Name = "txtIncome"
        Me.txtIncome.Size = New System.Drawing.Size(96, 16)
        Me.txtIncome.TabIndex = 22
        Me.txtIncome.Text = "$ 0.00"
        Me.txtIncome.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'frmGDeposit
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(674, 495)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmGDeposit"
        Me.Text = "Generate Deposit Ticket"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
