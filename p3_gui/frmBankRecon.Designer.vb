<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmBankRecon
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents fgChecks As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtSBalance As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtEndBalance As System.Windows.Forms.Label
    Friend WithEvents txtBegBalance As System.Windows.Forms.Label
    Friend WithEvents txtCChecks As System.Windows.Forms.Label
    Friend WithEvents txtCDeposits As System.Windows.Forms.Label
    Friend WithEvents txtTotChecks As System.Windows.Forms.Label
    Friend WithEvents txtTotDeposits As System.Windows.Forms.Label
    Friend WithEvents fgDeposit As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtClearedBal As System.Windows.Forms.Label
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtDifference As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.fgChecks = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.fgDeposit = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox3 = New System.Windows.Forms.GroupBox
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtSBalance = New C1.Win.C1Input.C1TextBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.Label6 = New System.Windows.Forms.Label
        Me.GroupBox4 = New System.Windows.Forms.GroupBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.GroupBox5 = New System.Windows.Forms.GroupBox
        Me.txtDifference = New System.Windows.Forms.Label
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtClearedBal = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtEndBalance = New System.Windows.Forms.Label
        Me.txtBegBalance = New System.Windows.Forms.Label
        Me.Label11 = New System.Windows.Forms.Label
        Me.txtCChecks = New System.Windows.Forms.Label
        Me.txtCDeposits = New System.Windows.Forms.Label
        Me.txtTotChecks = New System.Windows.Forms.Label
        Me.txtTotDeposits = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        CType(Me.fgChecks, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        CType(Me.fgDeposit, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox3.SuspendLayout()
        CType(Me.txtSBalance, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox5.SuspendLayout()
        Me.SuspendLayout()
        '
        'fgChecks
        '
        Me.fgChecks.BackColor = System.Drawing.SystemColors.Window
        Me.fgChecks.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgChecks.ColumnInfo = "7,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & "1{Width:58;Caption:""Cleared"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & vbTab & "2{Width:72;Caption:""Date"";AllowEditing:False;DataType:System.DateTime;Format:""d"";TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & vbTab & "3{Caption:""Voucher #"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "4{Width:59;Caption:""Check #"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "5{Width:252;Caption:""Payee"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "6{Caption:""Amount"";AllowEditing:False;DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & vbTab
        Me.fgChecks.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgChecks.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgChecks.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgChecks.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgChecks.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgChecks.Location = New System.Drawing.Point(8, 16)
        Me.fgChecks.Name = "fgChecks"
        Me.fgChecks.Rows.Count = 100
        Me.fgChecks.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgChecks.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgChecks.Size = New System.Drawing.Size(664, 128)
        Me.fgChecks.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & vbTab & "Alternate{BackColor:Beige;}" & vbTab & "Fixed{BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & vbTab & "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & vbTab & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.fgChecks.TabIndex = 3
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.fgChecks)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 144)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 152)
        Me.GroupBox1.TabIndex = 4
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Checks && Payments"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.fgDeposit)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(680, 176)
        Me.GroupBox2.TabIndex = 5
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Deposits && Other Credits"
        '
        'fgDeposit
        '
        Me.fgDeposit.BackColor = System.Drawing.SystemColors.Window
        Me.fgDeposit.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgDeposit.ColumnInfo = "7,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & vbTab & "1{Width:58;Caption:""Cleared"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & vbTab & "2{Width:72;Caption:""Date"";AllowEditing:False;DataType:System.DateTime;Format:""d"";TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & vbTab & "3{Caption:""Voucher #"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "4{Width:59;Caption:""Check #"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "5{Width:252;Caption:""Payee"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & vbTab & "6{Caption:""Amount"";AllowEditing:False;DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & vbTab
        Me.fgDeposit.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgDeposit.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgDeposit.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgDeposit.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDeposit.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgDeposit.Location = New System.Drawing.Point(8, 24)
        Me.fgDeposit.Name = "fgDeposit"
        Me.fgDeposit.Rows.Count = 100
        Me.fgDeposit.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgDeposit.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgDeposit.Size = New System.Drawing.Size(664, 144)
        Me.fgDeposit.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & vbTab & "Alternate{BackColor:LightCyan;}" & vbTab & "Fixed{BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & vbTab & "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & vbTab & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & vbTab & "Frozen{BackColor:Beige;}" & vbTab & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & vbTab & "GrandTotal{BackColor:Black;ForeColor:White;}" & vbTab & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & vbTab)
        Me.fgDeposit.TabIndex = 4
        '
        'GroupBox3
        '
        Me.GroupBox3.Controls.Add(Me.txtDate)
        Me.GroupBox3.Controls.Add(Me.Label2)
        Me.GroupBox3.Controls.Add(Me.Label1)
        Me.GroupBox3.Controls.Add(Me.txtSBalance)
        Me.GroupBox3.Controls.Add(Me.Label4)
        Me.GroupBox3.Controls.Add(Me.cboBankAccount)
        Me.GroupBox3.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox3.Name = "GroupBox3"
        Me.GroupBox3.Size = New System.Drawing.Size(360, 128)
        Me.GroupBox3.TabIndex = 6
        Me.GroupBox3.TabStop = False
        '
        'txtDate
        '
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.Short
        Me.txtDate.Location = New System.Drawing.Point(128, 56)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(112, 21)
        Me.txtDate.TabIndex = 3
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(8, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(104, 16)
        Me.Label2.TabIndex = 2
        Me.Label2.Text = "Statement Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(8, 32)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Statmnt Balance:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtSBalance
        '
        Me.txtSBalance.DataType = GetType(Decimal)
        Me.txtSBalance.FormatType = C1.Win.C1Input.FormatTypeEnum.Currency
        Me.txtSBalance.Location = New System.Drawing.Point(128, 32)
        Me.txtSBalance.Name = "txtSBalance"
        Me.txtSBalance.Size = New System.Drawing.Size(112, 20)
        Me.txtSBalance.TabIndex = 0
        Me.txtSBalance.Tag = Nothing
        Me.txtSBalance.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(24, 96)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(88, 15)
        Me.Label4.TabIndex = 23
        Me.Label4.Text = "Bank Account:"
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Location = New System.Drawing.Point(128, 96)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(216, 21)
        Me.cboBankAccount.TabIndex = 22
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(48, 32)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(128, 16)
        Me.Label6.TabIndex = 8
        Me.Label6.Text = "Total Deposits:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox4
        '
        Me.GroupBox4.Location = New System.Drawing.Point(16, 64)
        Me.GroupBox4.Name = "GroupBox4"
        Me.GroupBox4.Size = New System.Drawing.Size(288, 8)
        Me.GroupBox4.TabIndex = 7
        Me.GroupBox4.TabStop = False
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(56, 16)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(120, 16)
        Me.Label5.TabIndex = 6
        Me.Label5.Text = "Beginning Balance:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'GroupBox5
        '
        Me.GroupBox5.Controls.Add(Me.txtDifference)
        Me.GroupBox5.Controls.Add(Me.Label9)
        Me.GroupBox5.Controls.Add(Me.txtClearedBal)
        Me.GroupBox5.Controls.Add(Me.Label8)
        Me.GroupBox5.Controls.Add(Me.txtEndBalance)
        Me.GroupBox5.Controls.Add(Me.txtBegBalance)
        Me.GroupBox5.Controls.Add(Me.Label11)
        Me.GroupBox5.Controls.Add(Me.txtCChecks)
        Me.GroupBox5.Controls.Add(Me.txtCDeposits)
        Me.GroupBox5.Controls.Add(Me.txtTotChecks)
        Me.GroupBox5.Controls.Add(Me.txtTotDeposits)
        Me.GroupBox5.Controls.Add(Me.Label3)
        Me.GroupBox5.Controls.Add(Me.Label6)
        Me.GroupBox5.Controls.Add(Me.GroupBox4)
        Me.GroupBox5.Controls.Add(Me.Label5)
        Me.GroupBox5.Location = New System.Drawing.Point(376, 8)
        Me.GroupBox5.Name = "GroupBox5"
        Me.GroupBox5.Size = New System.Drawing.Size(312, 128)
        Me.GroupBox5.TabIndex = 24
        Me.GroupBox5.TabStop = False
        Me.GroupBox5.Text = "Summary"
        '
        'txtDifference
        '
        Me.txtDifference.ForeColor = System.Drawing.Color.Blue
        Me.txtDifference.Location = New System.Drawing.Point(200, 104)
        Me.txtDifference.Name = "txtDifference"
        Me.txtDifference.Size = New System.Drawing.Size(88, 16)
        Me.txtDifference.TabIndex = 22
        Me.txtDifference.Text = "$ 0.00"
        Me.txtDifference.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(56, 104)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(128, 16)
        Me.Label9.TabIndex = 21
        Me.Label9.Text = "Difference:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtClearedBal
        '
        Me.txtClearedBal.Location = New System.Drawing.Point(200, 88)
        Me.txtClearedBal.Name = "txtClearedBal"
        Me.txtClearedBal.Size = New System.Drawing.Size(88, 16)
        Me.txtClearedBal.TabIndex = 20
        Me.txtClearedBal.Text = "$ 0.00"
        Me.txtClearedBal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(56, 88)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(128, 16)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Cleared Balance:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEndBalance
        '
        Me.txtEndBalance.Location = New System.Drawing.Point(200, 72)
        Me.txtEndBalance.Name = "txtEndBalance"
        Me.txtEndBalance.Size = New System.Drawing.Size(88, 16)
        Me.txtEndBalance.TabIndex = 17
        Me.txtEndBalance.Text = "$ 0.00"
        Me.txtEndBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtBegBalance
        '
        Me.txtBegBalance.Location = New System.Drawing.Point(200, 16)
        Me.txtBegBalance.Name = "txtBegBalance"
        Me.txtBegBalance.Size = New System.Drawing.Size(96, 16)
        Me.txtBegBalance.TabIndex = 16
        Me.txtBegBalance.Text = "$ 0.00"
        Me.txtBegBalance.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label11
        '
        Me.Label11.Location = New System.Drawing.Point(56, 72)
        Me.Label11.Name = "Label11"
        Me.Label11.Size = New System.Drawing.Size(128, 16)
        Me.Label11.TabIndex = 14
        Me.Label11.Text = "Ending Balance:"
        Me.Label11.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCChecks
        '
        Me.txtCChecks.Location = New System.Drawing.Point(8, 48)
        Me.txtCChecks.Name = "txtCChecks"
        Me.txtCChecks.Size = New System.Drawing.Size(24, 16)
        Me.txtCChecks.TabIndex = 13
        Me.txtCChecks.Text = "0"
        Me.txtCChecks.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCDeposits
        '
        Me.txtCDeposits.Location = New System.Drawing.Point(8, 32)
        Me.txtCDeposits.Name = "txtCDeposits"
        Me.txtCDeposits.Size = New System.Drawing.Size(24, 16)
        Me.txtCDeposits.TabIndex = 12
        Me.txtCDeposits.Text = "0"
        Me.txtCDeposits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotChecks
        '
        Me.txtTotChecks.Location = New System.Drawing.Point(200, 48)
        Me.txtTotChecks.Name = "txtTotChecks"
        Me.txtTotChecks.Size = New System.Drawing.Size(96, 16)
        Me.txtTotChecks.TabIndex = 11
        Me.txtTotChecks.Text = "$ 0.00"
        Me.txtTotChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'txtTotDeposits
        '
        Me.txtTotDeposits.Location = New System.Drawing.Point(200, 32)
        Me.txtTotDeposits.Name = "txtTotDeposits"
        Me.txtTotDeposits.Size = New System.Drawing.Size(96, 16)
        Me.txtTotDeposits.TabIndex = 10
        Me.txtTotDeposits.Text = "$ 0.00"
        Me.txtTotDeposits.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(48, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(128, 16)
        Me.Label3.TabIndex = 9
        Me.Label3.Text = "Checks && Payments:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(600, 488)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 25
        Me.cmdClose.Text = "&Close"
        '
        'frmBankRecon
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(698, 519)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox5)
        Me.Controls.Add(Me.GroupBox3)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmBankRecon"
        Me.Text = "Bank Reconciliation"
        CType(Me.fgChecks, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.fgDeposit, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox3.ResumeLayout(False)
        CType(Me.txtSBalance, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox5.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
