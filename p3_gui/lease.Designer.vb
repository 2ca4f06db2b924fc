Partial Class lease
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents txtlease_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllease_id As System.Windows.Forms.Label
    Friend WithEvents txtproperty_id As System.Windows.Forms.TextBox
    Friend WithEvents lblproperty_id As System.Windows.Forms.Label
    Friend WithEvents lbllease_type_id As System.Windows.Forms.Label
    Friend WithEvents lbllease_status_id As System.Windows.Forms.Label
    Friend WithEvents txtreason_id As System.Windows.Forms.TextBox
    Friend WithEvents lblreason_id As System.Windows.Forms.Label
    Friend WithEvents txtdeposit As System.Windows.Forms.TextBox
    Friend WithEvents lbldeposit As System.Windows.Forms.Label
    Friend WithEvents txtbalance_forward As System.Windows.Forms.TextBox
    Friend WithEvents lblbalance_forward As System.Windows.Forms.Label
    Friend WithEvents txttermination_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltermination_id As System.Windows.Forms.Label
    Friend WithEvents txtsubsidy_id As System.Windows.Forms.TextBox
    Friend WithEvents lblsubsidy_id As System.Windows.Forms.Label
    Friend WithEvents txtbilling_frequency As System.Windows.Forms.TextBox
    Friend WithEvents lblbilling_frequency As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.TextBox
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.TextBox
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.TextBox
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtlast_billing_date As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_billing_date As System.Windows.Forms.Label
    Friend WithEvents txtnext_billing_date As System.Windows.Forms.TextBox
    Friend WithEvents lblnext_billing_date As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmbLeaseStatus As System.Windows.Forms.ComboBox
    Friend WithEvents cmbLeaseType As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents cboProperty As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboReason As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtOverdue As System.Windows.Forms.Label
    Friend WithEvents txtNSF As System.Windows.Forms.Label
    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents txtMovein As System.Windows.Forms.Label
    Friend WithEvents txtUnitCode As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents txtRent As System.Windows.Forms.Label
    Friend WithEvents cmdTerminateLease As System.Windows.Forms.Button
    Friend WithEvents chkRefund As System.Windows.Forms.CheckBox
    Friend WithEvents cmdTransfer As System.Windows.Forms.Button
    Friend WithEvents cmdExtend As System.Windows.Forms.Button
    Friend WithEvents txtExtend As System.Windows.Forms.TextBox
    Friend WithEvents txtPropID As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents txtNewRent As System.Windows.Forms.TextBox
    Friend WithEvents cmdCosigner As System.Windows.Forms.Button
    Friend WithEvents lblCo As System.Windows.Forms.Label

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtBalance = New System.Windows.Forms.Label
        Me.Label21 = New System.Windows.Forms.Label
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label23 = New System.Windows.Forms.Label
        Me.txtOverdue = New System.Windows.Forms.Label
        Me.txtNSF = New System.Windows.Forms.Label
        Me.txtRent = New System.Windows.Forms.Label
        Me.Label16 = New System.Windows.Forms.Label
        Me.Label17 = New System.Windows.Forms.Label
        Me.Label18 = New System.Windows.Forms.Label
        Me.txtPropID = New System.Windows.Forms.Label
        Me.txtMovein = New System.Windows.Forms.Label
        Me.txtUnitCode = New System.Windows.Forms.Label
        Me.Label20 = New System.Windows.Forms.Label
        Me.Label22 = New System.Windows.Forms.Label
        Me.Label24 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtNewRent = New System.Windows.Forms.TextBox
        Me.cmdExtend = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.txtExtend = New System.Windows.Forms.TextBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.cmdTransfer = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboProperty = New System.Windows.Forms.ComboBox
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.chkRefund = New System.Windows.Forms.CheckBox
        Me.cmdTerminateLease = New System.Windows.Forms.Button
        Me.Label3 = New System.Windows.Forms.Label
        Me.cboReason = New System.Windows.Forms.ComboBox
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdCosigner = New System.Windows.Forms.Button
        Me.lblCo = New System.Windows.Forms.Label
        Me.cmbLeaseType = New System.Windows.Forms.ComboBox
        Me.cmbLeaseStatus = New System.Windows.Forms.ComboBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lbllease_id = New System.Windows.Forms.Label
        Me.txtlease_id = New System.Windows.Forms.TextBox
        Me.lblproperty_id = New System.Windows.Forms.Label
        Me.txtproperty_id = New System.Windows.Forms.TextBox
        Me.lbllease_type_id = New System.Windows.Forms.Label
        Me.lbllease_status_id = New System.Windows.Forms.Label
        Me.lblreason_id = New System.Windows.Forms.Label
        Me.txtreason_id = New System.Windows.Forms.TextBox
        Me.lbldeposit = New System.Windows.Forms.Label
        Me.txtdeposit = New System.Windows.Forms.TextBox
        Me.lblbalance_forward = New System.Windows.Forms.Label
        Me.txtbalance_forward = New System.Windows.Forms.TextBox
        Me.lbltermination_id = New System.Windows.Forms.Label
        Me.txttermination_id = New System.Windows.Forms.TextBox
        Me.lblsubsidy_id = New System.Windows.Forms.Label
        Me.txtsubsidy_id = New System.Windows.Forms.TextBox
        Me.lblbilling_frequency = New System.Windows.Forms.Label
        Me.txtbilling_frequency = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.TextBox
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.TextBox
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.TextBox
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.TextBox
        Me.lbllast_billing_date = New System.Windows.Forms.Label
        Me.txtlast_billing_date = New System.Windows.Forms.TextBox
        Me.lblnext_billing_date = New System.Windows.Forms.Label
        Me.txtnext_billing_date = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox5.SuspendLayout()
        Me.GroupBox4.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox3.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(648, 544)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox5)
        Me.TabPage1.Controls.Add(Me.GroupBox4)
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.GroupBox3)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(637, 509)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Lease Details"
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtBalance)
        Me.GroupBox5.Controls.Add(Me.Label21)
        Me.GroupBox5.Controls.Add(Me.Label4)
        Me.GroupBox5.Controls.Add(Me.Label23)
        Me.GroupBox5.Controls.Add(Me.txtOverdue)
        Me.GroupBox5.Controls.Add(Me.txtNSF)
        Me.GroupBox5.Controls.Add(Me.txtRent)
        Me.GroupBox5.Controls.Add(Me.Label16)
        Me.GroupBox5.Controls.Add(Me.Label17)
        Me.GroupBox5.Controls.Add(Me.Label18)
        Me.GroupBox5.Controls.Add(Me.txtPropID)
        Me.GroupBox5.Controls.Add(Me.txtMovein)
        Me.GroupBox5.Controls.Add(Me.txtUnitCode)
        Me.GroupBox5.Controls.Add(Me.Label20)
        Me.GroupBox5.Controls.Add(Me.Label22)
        Me.GroupBox5.Controls.Add(Me.Label24)
        Me.GroupBox5.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox5.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(616, 88)
        Me.GroupBox5.TabIndex = 66
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Summary"
        '
        'txtBalance
        '
        Me.txtBalance.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtBalance.ForeColor = System.Drawing.Color.Navy
        Me.txtBalance.Location = New System.Drawing.Point(456, 64)
        Me.txtBalance.Name = "txtBalance"
        Me.txtBalance.Size = New System.Drawing.Size(112, 14)
        Me.txtBalance.TabIndex = 15
        Me.txtBalance.Text = "-"
        Me.txtBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label21
        '
        Me.Label21.ForeColor = System.Drawing.Color.Gray
        Me.Label21.Location = New System.Drawing.Point(344, 64)
        Me.Label21.Name = "Label21"
        Me.Label21.Size = New System.Drawing.Size(72, 14)
        Me.Label21.TabIndex = 14
        Me.Label21.Text = "Balance:"
        Me.Label21.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label4
        '
        Me.Label4.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Label4.ForeColor = System.Drawing.Color.Navy
        Me.Label4.Location = New System.Drawing.Point(136, 64)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(168, 14)
        Me.Label4.TabIndex = 13
        Me.Label4.Text = "-"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label23
        '
        Me.Label23.ForeColor = System.Drawing.Color.Gray
        Me.Label23.Location = New System.Drawing.Point(32, 64)
        Me.Label23.Name = "Label23"
        Me.Label23.Size = New System.Drawing.Size(72, 14)
        Me.Label23.TabIndex = 12
        Me.Label23.Text = "Deposit:"
        Me.Label23.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtOverdue
        '
        Me.txtOverdue.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtOverdue.ForeColor = System.Drawing.Color.Navy
        Me.txtOverdue.Location = New System.Drawing.Point(456, 48)
        Me.txtOverdue.Name = "txtOverdue"
        Me.txtOverdue.Size = New System.Drawing.Size(112, 14)
        Me.txtOverdue.TabIndex = 11
        Me.txtOverdue.Text = "-"
        Me.txtOverdue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNSF
        '
        Me.txtNSF.ForeColor = System.Drawing.Color.Navy
        Me.txtNSF.Location = New System.Drawing.Point(456, 32)
        Me.txtNSF.Name = "txtNSF"
        Me.txtNSF.Size = New System.Drawing.Size(112, 14)
        Me.txtNSF.TabIndex = 10
        Me.txtNSF.Text = "-"
        Me.txtNSF.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtRent
        '
        Me.txtRent.ForeColor = System.Drawing.Color.Navy
        Me.txtRent.Location = New System.Drawing.Point(456, 16)
        Me.txtRent.Name = "txtRent"
        Me.txtRent.Size = New System.Drawing.Size(112, 14)
        Me.txtRent.TabIndex = 9
        Me.txtRent.Text = "-"
        Me.txtRent.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label16
        '
        Me.Label16.ForeColor = System.Drawing.Color.Gray
        Me.Label16.Location = New System.Drawing.Point(344, 48)
        Me.Label16.Name = "Label16"
        Me.Label16.Size = New System.Drawing.Size(72, 14)
        Me.Label16.TabIndex = 8
        Me.Label16.Text = "Over Due:"
        Me.Label16.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label17
        '
        Me.Label17.ForeColor = System.Drawing.Color.Gray
        Me.Label17.Location = New System.Drawing.Point(344, 32)
        Me.Label17.Name = "Label17"
        Me.Label17.Size = New System.Drawing.Size(72, 14)
        Me.Label17.TabIndex = 7
        Me.Label17.Text = "NSFs:"
        Me.Label17.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label18
        '
        Me.Label18.ForeColor = System.Drawing.Color.Gray
        Me.Label18.Location = New System.Drawing.Point(344, 16)
        Me.Label18.Name = "Label18"
        Me.Label18.Size = New System.Drawing.Size(72, 14)
        Me.Label18.TabIndex = 6
        Me.Label18.Text = "Rent:"
        Me.Label18.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtPropID
        '
        Me.txtPropID.ForeColor = System.Drawing.Color.Navy
        Me.txtPropID.Location = New System.Drawing.Point(136, 48)
        Me.txtPropID.Name = "txtPropID"
        Me.txtPropID.Size = New System.Drawing.Size(144, 14)
        Me.txtPropID.TabIndex = 5
        Me.txtPropID.Text = "-"
        Me.txtPropID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMovein
        '
        Me.txtMovein.ForeColor = System.Drawing.Color.Navy
        Me.txtMovein.Location = New System.Drawing.Point(136, 32)
        Me.txtMovein.Name = "txtMovein"
        Me.txtMovein.Size = New System.Drawing.Size(192, 14)
        Me.txtMovein.TabIndex = 4
        Me.txtMovein.Text = "-"
        Me.txtMovein.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtUnitCode
        '
        Me.txtUnitCode.ForeColor = System.Drawing.Color.Navy
        Me.txtUnitCode.Location = New System.Drawing.Point(136, 16)
        Me.txtUnitCode.Name = "txtUnitCode"
        Me.txtUnitCode.Size = New System.Drawing.Size(124, 14)
        Me.txtUnitCode.TabIndex = 3
        Me.txtUnitCode.Text = "-"
        Me.txtUnitCode.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label20
        '
        Me.Label20.ForeColor = System.Drawing.Color.Gray
        Me.Label20.Location = New System.Drawing.Point(32, 48)
        Me.Label20.Name = "Label20"
        Me.Label20.Size = New System.Drawing.Size(72, 14)
        Me.Label20.TabIndex = 2
        Me.Label20.Text = "Prop. ID:"
        Me.Label20.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label22
        '
        Me.Label22.ForeColor = System.Drawing.Color.Gray
        Me.Label22.Location = New System.Drawing.Point(32, 32)
        Me.Label22.Name = "Label22"
        Me.Label22.Size = New System.Drawing.Size(72, 14)
        Me.Label22.TabIndex = 1
        Me.Label22.Text = "Move-In:"
        Me.Label22.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label24
        '
        Me.Label24.ForeColor = System.Drawing.Color.Gray
        Me.Label24.Location = New System.Drawing.Point(32, 16)
        Me.Label24.Name = "Label24"
        Me.Label24.Size = New System.Drawing.Size(72, 14)
        Me.Label24.TabIndex = 0
        Me.Label24.Text = "Unit Code:"
        Me.Label24.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Controls.Add(Me.Label5)
        Me.GroupBox4.Controls.Add(Me.txtNewRent)
        Me.GroupBox4.Controls.Add(Me.cmdExtend)
        Me.GroupBox4.Controls.Add(Me.Label2)
        Me.GroupBox4.Controls.Add(Me.txtExtend)
        Me.GroupBox4.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox4.Location = New System.Drawing.Point(344, 96)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(280, 80)
        Me.GroupBox4.TabIndex = 12
        Me.GroupBox4.TabStop = False
        Me.GroupBox4.Text = "Lease Extention"
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(16, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(88, 16)
        Me.Label5.TabIndex = 17
        Me.Label5.Text = "New Rent:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtNewRent
        '
        Me.txtNewRent.Location = New System.Drawing.Point(112, 48)
        Me.txtNewRent.Name = "txtNewRent"
        Me.txtNewRent.Size = New System.Drawing.Size(88, 21)
        Me.txtNewRent.TabIndex = 151
        Me.txtNewRent.Text = ""
        '
        'cmdExtend
        '
        Me.cmdExtend.Location = New System.Drawing.Point(208, 24)
        Me.cmdExtend.Name = "cmdExtend"
        Me.cmdExtend.Size = New System.Drawing.Size(64, 23)
        Me.cmdExtend.TabIndex = 152
        Me.cmdExtend.Text = "Extend"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(16, 24)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 16)
        Me.Label2.TabIndex = 6
        Me.Label2.Text = "Move-out Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtExtend
        '
        Me.txtExtend.Location = New System.Drawing.Point(112, 24)
        Me.txtExtend.Name = "txtExtend"
        Me.txtExtend.Size = New System.Drawing.Size(88, 21)
        Me.txtExtend.TabIndex = 150
        Me.txtExtend.Text = ""
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.cmdTransfer)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboProperty)
        Me.GroupBox2.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox2.Location = New System.Drawing.Point(8, 96)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(328, 80)
        Me.GroupBox2.TabIndex = 10
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Lease Transfer "
        '
        'cmdTransfer
        '
        Me.cmdTransfer.Location = New System.Drawing.Point(248, 32)
        Me.cmdTransfer.Name = "cmdTransfer"
        Me.cmdTransfer.Size = New System.Drawing.Size(64, 23)
        Me.cmdTransfer.TabIndex = 14
        Me.cmdTransfer.Text = "Transfer"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 3
        Me.Label1.Text = "To Unit/Property:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboProperty
        '
        Me.cboProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperty.Location = New System.Drawing.Point(112, 32)
        Me.cboProperty.Name = "cboProperty"
        Me.cboProperty.Size = New System.Drawing.Size(128, 21)
        Me.cboProperty.TabIndex = 0
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.chkRefund)
        Me.GroupBox3.Controls.Add(Me.cmdTerminateLease)
        Me.GroupBox3.Controls.Add(Me.Label3)
        Me.GroupBox3.Controls.Add(Me.cboReason)
        Me.GroupBox3.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox3.Location = New System.Drawing.Point(8, 176)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(616, 56)
        Me.GroupBox3.TabIndex = 11
        Me.GroupBox3.TabStop = False
        Me.GroupBox3.Text = "Terminate Lease"
        '
        'chkRefund
        '
        Me.chkRefund.Checked = True
        Me.chkRefund.CheckState = System.Windows.Forms.CheckState.Checked
        Me.chkRefund.Enabled = False
        Me.chkRefund.Location = New System.Drawing.Point(344, 24)
        Me.chkRefund.Name = "chkRefund"
        Me.chkRefund.Size = New System.Drawing.Size(128, 24)
        Me.chkRefund.TabIndex = 6
        Me.chkRefund.Text = "Refund Deposits?"
        '
        'cmdTerminateLease
        '
        Me.cmdTerminateLease.Location = New System.Drawing.Point(488, 24)
        Me.cmdTerminateLease.Name = "cmdTerminateLease"
        Me.cmdTerminateLease.Size = New System.Drawing.Size(120, 23)
        Me.cmdTerminateLease.TabIndex = 5
        Me.cmdTerminateLease.Text = "Terminate Lease"
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(8, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(144, 16)
        Me.Label3.TabIndex = 4
        Me.Label3.Text = "Reason for Termination:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboReason
        '
        Me.cboReason.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboReason.Location = New System.Drawing.Point(160, 24)
        Me.cboReason.Name = "cboReason"
        Me.cboReason.Size = New System.Drawing.Size(168, 21)
        Me.cboReason.TabIndex = 1
        '
        'GroupBox1
        '
        Me.GroupBox1.BackColor = System.Drawing.SystemColors.Control
        Me.GroupBox1.Controls.Add(Me.cmdCosigner)
        Me.GroupBox1.Controls.Add(Me.lblCo)
        Me.GroupBox1.Controls.Add(Me.cmbLeaseType)
        Me.GroupBox1.Controls.Add(Me.cmbLeaseStatus)
        Me.GroupBox1.Controls.Add(Me.lbltenant_id)
        Me.GroupBox1.Controls.Add(Me.txttenant_id)
        Me.GroupBox1.Controls.Add(Me.lbllease_id)
        Me.GroupBox1.Controls.Add(Me.txtlease_id)
        Me.GroupBox1.Controls.Add(Me.lblproperty_id)
        Me.GroupBox1.Controls.Add(Me.txtproperty_id)
        Me.GroupBox1.Controls.Add(Me.lbllease_type_id)
        Me.GroupBox1.Controls.Add(Me.lbllease_status_id)
        Me.GroupBox1.Controls.Add(Me.lblreason_id)
        Me.GroupBox1.Controls.Add(Me.txtreason_id)
        Me.GroupBox1.Controls.Add(Me.lbldeposit)
        Me.GroupBox1.Controls.Add(Me.txtdeposit)
        Me.GroupBox1.Controls.Add(Me.lblbalance_forward)
        Me.GroupBox1.Controls.Add(Me.txtbalance_forward)
        Me.GroupBox1.Controls.Add(Me.lbltermination_id)
        Me.GroupBox1.Controls.Add(Me.txttermination_id)
        Me.GroupBox1.Controls.Add(Me.lblsubsidy_id)
        Me.GroupBox1.Controls.Add(Me.txtsubsidy_id)
        Me.GroupBox1.Controls.Add(Me.lblbilling_frequency)
        Me.GroupBox1.Controls.Add(Me.txtbilling_frequency)
        Me.GroupBox1.Controls.Add(Me.lblcreationdate)
        Me.GroupBox1.Controls.Add(Me.txtcreationdate)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Controls.Add(Me.lbllast_billing_date)
        Me.GroupBox1.Controls.Add(Me.txtlast_billing_date)
        Me.GroupBox1.Controls.Add(Me.lblnext_billing_date)
        Me.GroupBox1.Controls.Add(Me.txtnext_billing_date)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.WindowText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 240)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(616, 256)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'cmdCosigner
        '
        Me.cmdCosigner.FlatStyle = System.Windows.Forms.FlatStyle.System
        Me.cmdCosigner.Location = New System.Drawing.Point(368, 216)
        Me.cmdCosigner.Name = "cmdCosigner"
        Me.cmdCosigner.Size = New System.Drawing.Size(232, 23)
        Me.cmdCosigner.TabIndex = 26
        '
        'lblCo
        '
        Me.lblCo.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lblCo.Location = New System.Drawing.Point(240, 216)
        Me.lblCo.Name = "lblCo"
        Me.lblCo.Size = New System.Drawing.Size(120, 17)
        Me.lblCo.TabIndex = 24
        Me.lblCo.Text = "Lease Cosigner:"
        Me.lblCo.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cmbLeaseType
        '
        Me.cmbLeaseType.BackColor = System.Drawing.SystemColors.Control
        Me.cmbLeaseType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeaseType.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbLeaseType.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLeaseType.Location = New System.Drawing.Point(440, 44)
        Me.cmbLeaseType.Name = "cmbLeaseType"
        Me.cmbLeaseType.Size = New System.Drawing.Size(152, 21)
        Me.cmbLeaseType.TabIndex = 23
        Me.cmbLeaseType.TabStop = False
        '
        'cmbLeaseStatus
        '
        Me.cmbLeaseStatus.BackColor = System.Drawing.SystemColors.Control
        Me.cmbLeaseStatus.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cmbLeaseStatus.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmbLeaseStatus.ForeColor = System.Drawing.SystemColors.WindowText
        Me.cmbLeaseStatus.Location = New System.Drawing.Point(136, 68)
        Me.cmbLeaseStatus.Name = "cmbLeaseStatus"
        Me.cmbLeaseStatus.Size = New System.Drawing.Size(152, 21)
        Me.cmbLeaseStatus.TabIndex = 22
        Me.cmbLeaseStatus.TabStop = False
        '
        'lbltenant_id
        '
        Me.lbltenant_id.AutoSize = True
        Me.lbltenant_id.Location = New System.Drawing.Point(58, 22)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(66, 17)
        Me.lbltenant_id.TabIndex = 0
        Me.lbltenant_id.Text = "Tenant ID:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttenant_id
        '
        Me.txttenant_id.AccessibleDescription = "Tenant ID"
        Me.txttenant_id.BackColor = System.Drawing.SystemColors.Control
        Me.txttenant_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txttenant_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txttenant_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txttenant_id.Location = New System.Drawing.Point(136, 20)
        Me.txttenant_id.Name = "txttenant_id"
        Me.txttenant_id.ReadOnly = True
        Me.txttenant_id.Size = New System.Drawing.Size(152, 14)
        Me.txttenant_id.TabIndex = 0
        Me.txttenant_id.TabStop = False
        Me.txttenant_id.Tag = "isNotNull"
        Me.txttenant_id.Text = ""
        '
        'lbllease_id
        '
        Me.lbllease_id.AutoSize = True
        Me.lbllease_id.Location = New System.Drawing.Point(366, 22)
        Me.lbllease_id.Name = "lbllease_id"
        Me.lbllease_id.Size = New System.Drawing.Size(59, 17)
        Me.lbllease_id.TabIndex = 1
        Me.lbllease_id.Text = "Lease ID:"
        Me.lbllease_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlease_id
        '
        Me.txtlease_id.BackColor = System.Drawing.SystemColors.Control
        Me.txtlease_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtlease_id.Enabled = False
        Me.txtlease_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlease_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtlease_id.Location = New System.Drawing.Point(440, 20)
        Me.txtlease_id.Name = "txtlease_id"
        Me.txtlease_id.ReadOnly = True
        Me.txtlease_id.Size = New System.Drawing.Size(152, 14)
        Me.txtlease_id.TabIndex = 1
        Me.txtlease_id.TabStop = False
        Me.txtlease_id.Text = ""
        '
        'lblproperty_id
        '
        Me.lblproperty_id.AutoSize = True
        Me.lblproperty_id.Location = New System.Drawing.Point(46, 46)
        Me.lblproperty_id.Name = "lblproperty_id"
        Me.lblproperty_id.Size = New System.Drawing.Size(75, 17)
        Me.lblproperty_id.TabIndex = 2
        Me.lblproperty_id.Text = "Property ID:"
        Me.lblproperty_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtproperty_id
        '
        Me.txtproperty_id.AccessibleDescription = "Property ID"
        Me.txtproperty_id.BackColor = System.Drawing.SystemColors.Control
        Me.txtproperty_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtproperty_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtproperty_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtproperty_id.Location = New System.Drawing.Point(136, 44)
        Me.txtproperty_id.Name = "txtproperty_id"
        Me.txtproperty_id.ReadOnly = True
        Me.txtproperty_id.Size = New System.Drawing.Size(152, 14)
        Me.txtproperty_id.TabIndex = 2
        Me.txtproperty_id.TabStop = False
        Me.txtproperty_id.Tag = "isNotNull"
        Me.txtproperty_id.Text = ""
        '
        'lbllease_type_id
        '
        Me.lbllease_type_id.AutoSize = True
        Me.lbllease_type_id.Location = New System.Drawing.Point(351, 46)
        Me.lbllease_type_id.Name = "lbllease_type_id"
        Me.lbllease_type_id.Size = New System.Drawing.Size(73, 17)
        Me.lbllease_type_id.TabIndex = 3
        Me.lbllease_type_id.Text = "Lease Type:"
        Me.lbllease_type_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbllease_status_id
        '
        Me.lbllease_status_id.AutoSize = True
        Me.lbllease_status_id.Location = New System.Drawing.Point(40, 70)
        Me.lbllease_status_id.Name = "lbllease_status_id"
        Me.lbllease_status_id.Size = New System.Drawing.Size(82, 17)
        Me.lbllease_status_id.TabIndex = 4
        Me.lbllease_status_id.Text = "Lease Status:"
        Me.lbllease_status_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblreason_id
        '
        Me.lblreason_id.AutoSize = True
        Me.lblreason_id.Location = New System.Drawing.Point(356, 70)
        Me.lblreason_id.Name = "lblreason_id"
        Me.lblreason_id.Size = New System.Drawing.Size(68, 17)
        Me.lblreason_id.TabIndex = 5
        Me.lblreason_id.Text = "Reason ID:"
        Me.lblreason_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtreason_id
        '
        Me.txtreason_id.BackColor = System.Drawing.SystemColors.Control
        Me.txtreason_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtreason_id.Enabled = False
        Me.txtreason_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtreason_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtreason_id.Location = New System.Drawing.Point(440, 68)
        Me.txtreason_id.Name = "txtreason_id"
        Me.txtreason_id.ReadOnly = True
        Me.txtreason_id.Size = New System.Drawing.Size(152, 14)
        Me.txtreason_id.TabIndex = 5
        Me.txtreason_id.TabStop = False
        Me.txtreason_id.Text = ""
        '
        'lbldeposit
        '
        Me.lbldeposit.AutoSize = True
        Me.lbldeposit.Location = New System.Drawing.Point(73, 94)
        Me.lbldeposit.Name = "lbldeposit"
        Me.lbldeposit.Size = New System.Drawing.Size(52, 17)
        Me.lbldeposit.TabIndex = 6
        Me.lbldeposit.Text = "Deposit:"
        Me.lbldeposit.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtdeposit
        '
        Me.txtdeposit.BackColor = System.Drawing.SystemColors.Control
        Me.txtdeposit.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtdeposit.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtdeposit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtdeposit.Location = New System.Drawing.Point(136, 92)
        Me.txtdeposit.Name = "txtdeposit"
        Me.txtdeposit.Size = New System.Drawing.Size(152, 14)
        Me.txtdeposit.TabIndex = 6
        Me.txtdeposit.TabStop = False
        Me.txtdeposit.Text = ""
        '
        'lblbalance_forward
        '
        Me.lblbalance_forward.AutoSize = True
        Me.lblbalance_forward.Location = New System.Drawing.Point(315, 94)
        Me.lblbalance_forward.Name = "lblbalance_forward"
        Me.lblbalance_forward.Size = New System.Drawing.Size(104, 17)
        Me.lblbalance_forward.TabIndex = 7
        Me.lblbalance_forward.Text = "Balance Forward:"
        Me.lblbalance_forward.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbalance_forward
        '
        Me.txtbalance_forward.BackColor = System.Drawing.SystemColors.Control
        Me.txtbalance_forward.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtbalance_forward.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtbalance_forward.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbalance_forward.Location = New System.Drawing.Point(440, 92)
        Me.txtbalance_forward.Name = "txtbalance_forward"
        Me.txtbalance_forward.Size = New System.Drawing.Size(152, 14)
        Me.txtbalance_forward.TabIndex = 7
        Me.txtbalance_forward.TabStop = False
        Me.txtbalance_forward.Text = ""
        '
        'lbltermination_id
        '
        Me.lbltermination_id.AutoSize = True
        Me.lbltermination_id.Location = New System.Drawing.Point(24, 120)
        Me.lbltermination_id.Name = "lbltermination_id"
        Me.lbltermination_id.Size = New System.Drawing.Size(95, 17)
        Me.lbltermination_id.TabIndex = 11
        Me.lbltermination_id.Text = "Termination ID:"
        Me.lbltermination_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttermination_id
        '
        Me.txttermination_id.BackColor = System.Drawing.SystemColors.Control
        Me.txttermination_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txttermination_id.Enabled = False
        Me.txttermination_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txttermination_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txttermination_id.Location = New System.Drawing.Point(136, 120)
        Me.txttermination_id.Name = "txttermination_id"
        Me.txttermination_id.ReadOnly = True
        Me.txttermination_id.Size = New System.Drawing.Size(152, 14)
        Me.txttermination_id.TabIndex = 11
        Me.txttermination_id.TabStop = False
        Me.txttermination_id.Text = ""
        '
        'lblsubsidy_id
        '
        Me.lblsubsidy_id.AutoSize = True
        Me.lblsubsidy_id.Location = New System.Drawing.Point(56, 144)
        Me.lblsubsidy_id.Name = "lblsubsidy_id"
        Me.lblsubsidy_id.Size = New System.Drawing.Size(72, 17)
        Me.lblsubsidy_id.TabIndex = 12
        Me.lblsubsidy_id.Text = "Subsidy ID:"
        Me.lblsubsidy_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtsubsidy_id
        '
        Me.txtsubsidy_id.BackColor = System.Drawing.SystemColors.Control
        Me.txtsubsidy_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtsubsidy_id.Enabled = False
        Me.txtsubsidy_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtsubsidy_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtsubsidy_id.Location = New System.Drawing.Point(136, 144)
        Me.txtsubsidy_id.Name = "txtsubsidy_id"
        Me.txtsubsidy_id.ReadOnly = True
        Me.txtsubsidy_id.Size = New System.Drawing.Size(152, 14)
        Me.txtsubsidy_id.TabIndex = 12
        Me.txtsubsidy_id.TabStop = False
        Me.txtsubsidy_id.Text = ""
        '
        'lblbilling_frequency
        '
        Me.lblbilling_frequency.AutoSize = True
        Me.lblbilling_frequency.Location = New System.Drawing.Point(312, 144)
        Me.lblbilling_frequency.Name = "lblbilling_frequency"
        Me.lblbilling_frequency.Size = New System.Drawing.Size(107, 17)
        Me.lblbilling_frequency.TabIndex = 13
        Me.lblbilling_frequency.Text = "Billing Frequency:"
        Me.lblbilling_frequency.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtbilling_frequency
        '
        Me.txtbilling_frequency.BackColor = System.Drawing.SystemColors.Control
        Me.txtbilling_frequency.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtbilling_frequency.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtbilling_frequency.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtbilling_frequency.Location = New System.Drawing.Point(440, 144)
        Me.txtbilling_frequency.Name = "txtbilling_frequency"
        Me.txtbilling_frequency.Size = New System.Drawing.Size(152, 14)
        Me.txtbilling_frequency.TabIndex = 13
        Me.txtbilling_frequency.TabStop = False
        Me.txtbilling_frequency.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.AutoSize = True
        Me.lblcreationdate.Location = New System.Drawing.Point(32, 168)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(88, 17)
        Me.lblcreationdate.TabIndex = 14
        Me.lblcreationdate.Text = "Creation Date:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.BackColor = System.Drawing.SystemColors.Control
        Me.txtcreationdate.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtcreationdate.Enabled = False
        Me.txtcreationdate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtcreationdate.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtcreationdate.Location = New System.Drawing.Point(136, 168)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.ReadOnly = True
        Me.txtcreationdate.Size = New System.Drawing.Size(152, 14)
        Me.txtcreationdate.TabIndex = 14
        Me.txtcreationdate.TabStop = False
        Me.txtcreationdate.Text = ""
        '
        'lblenteredby
        '
        Me.lblenteredby.AutoSize = True
        Me.lblenteredby.Location = New System.Drawing.Point(352, 168)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(72, 17)
        Me.lblenteredby.TabIndex = 15
        Me.lblenteredby.Text = "Entered By:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.BackColor = System.Drawing.SystemColors.Control
        Me.txtenteredby.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtenteredby.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtenteredby.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtenteredby.Location = New System.Drawing.Point(440, 168)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(152, 14)
        Me.txtenteredby.TabIndex = 15
        Me.txtenteredby.TabStop = False
        Me.txtenteredby.Text = ""
        '
        'lbllastupdated
        '
        Me.lbllastupdated.AutoSize = True
        Me.lbllastupdated.Location = New System.Drawing.Point(40, 192)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(84, 17)
        Me.lbllastupdated.TabIndex = 16
        Me.lbllastupdated.Text = "Last Updated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.BackColor = System.Drawing.SystemColors.Control
        Me.txtlastupdated.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtlastupdated.Enabled = False
        Me.txtlastupdated.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlastupdated.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtlastupdated.Location = New System.Drawing.Point(136, 192)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.ReadOnly = True
        Me.txtlastupdated.Size = New System.Drawing.Size(152, 14)
        Me.txtlastupdated.TabIndex = 16
        Me.txtlastupdated.TabStop = False
        Me.txtlastupdated.Text = ""
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.AutoSize = True
        Me.lbllastuser_id.Location = New System.Drawing.Point(352, 192)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(75, 17)
        Me.lbllastuser_id.TabIndex = 17
        Me.lbllastuser_id.Text = "Lastuser ID:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.BackColor = System.Drawing.SystemColors.Control
        Me.txtlastuser_id.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtlastuser_id.Enabled = False
        Me.txtlastuser_id.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlastuser_id.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtlastuser_id.Location = New System.Drawing.Point(440, 192)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.ReadOnly = True
        Me.txtlastuser_id.Size = New System.Drawing.Size(152, 14)
        Me.txtlastuser_id.TabIndex = 17
        Me.txtlastuser_id.TabStop = False
        Me.txtlastuser_id.Text = ""
        '
        'lbllast_billing_date
        '
        Me.lbllast_billing_date.AutoSize = True
        Me.lbllast_billing_date.Location = New System.Drawing.Point(16, 216)
        Me.lbllast_billing_date.Name = "lbllast_billing_date"
        Me.lbllast_billing_date.Size = New System.Drawing.Size(102, 17)
        Me.lbllast_billing_date.TabIndex = 18
        Me.lbllast_billing_date.Text = "Last Billing Date:"
        Me.lbllast_billing_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        Me.lbllast_billing_date.Visible = False
        '
        'txtlast_billing_date
        '
        Me.txtlast_billing_date.BackColor = System.Drawing.SystemColors.Control
        Me.txtlast_billing_date.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtlast_billing_date.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtlast_billing_date.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtlast_billing_date.Location = New System.Drawing.Point(136, 216)
        Me.txtlast_billing_date.Name = "txtlast_billing_date"
        Me.txtlast_billing_date.Size = New System.Drawing.Size(104, 14)
        Me.txtlast_billing_date.TabIndex = 18
        Me.txtlast_billing_date.TabStop = False
        Me.txtlast_billing_date.Text = ""
        Me.txtlast_billing_date.Visible = False
        '
        'lblnext_billing_date
        '
        Me.lblnext_billing_date.AutoSize = True
        Me.lblnext_billing_date.Location = New System.Drawing.Point(315, 120)
        Me.lblnext_billing_date.Name = "lblnext_billing_date"
        Me.lblnext_billing_date.Size = New System.Drawing.Size(105, 17)
        Me.lblnext_billing_date.TabIndex = 19
        Me.lblnext_billing_date.Text = "Next Billing Date:"
        Me.lblnext_billing_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtnext_billing_date
        '
        Me.txtnext_billing_date.BackColor = System.Drawing.SystemColors.Control
        Me.txtnext_billing_date.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtnext_billing_date.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtnext_billing_date.ForeColor = System.Drawing.SystemColors.WindowText
        Me.txtnext_billing_date.Location = New System.Drawing.Point(440, 120)
        Me.txtnext_billing_date.Name = "txtnext_billing_date"
        Me.txtnext_billing_date.Size = New System.Drawing.Size(152, 14)
        Me.txtnext_billing_date.TabIndex = 19
        Me.txtnext_billing_date.TabStop = False
        Me.txtnext_billing_date.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(592, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'lease
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(664, 565)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Name = "lease"
        Me.Text = "Lease"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox5.ResumeLayout(False)
        Me.GroupBox4.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox3.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
