<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmCheckbook
    Inherits clsP3DetailForm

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
    Friend WithEvents txtWordAmount As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCheckDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtPayeeAddress As System.Windows.Forms.Label
    Friend WithEvents txtCheckHeader As System.Windows.Forms.Label
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents chkPrintCheck As System.Windows.Forms.CheckBox
    Friend WithEvents chkVoid As System.Windows.Forms.CheckBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cboPayee As System.Windows.Forms.ComboBox
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents txtBankBal As System.Windows.Forms.Label
    Friend WithEvents txtAmount As C1.Win.C1Input.C1TextBox
    Friend WithEvents txtCheckNumber As C1.Win.C1Input.C1NumericEdit
    Friend WithEvents txtCompany As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdClearAllRows As System.Windows.Forms.Button
    Friend WithEvents cmdClearRow As System.Windows.Forms.Button
    Friend WithEvents cmdVoidCheck As System.Windows.Forms.Button
    Friend WithEvents txtPayee As System.Windows.Forms.TextBox
    Friend WithEvents chkPrinted As System.Windows.Forms.CheckBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtTotal As System.Windows.Forms.Label

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmCheckbook))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.chkPrinted = New System.Windows.Forms.CheckBox
        Me.cboPayee = New System.Windows.Forms.ComboBox
        Me.txtPayee = New System.Windows.Forms.TextBox
        Me.txtCompany = New System.Windows.Forms.Label
        Me.txtCheckNumber = New C1.Win.C1Input.C1NumericEdit
        Me.txtAmount = New C1.Win.C1Input.C1TextBox
        Me.chkVoid = New System.Windows.Forms.CheckBox
        Me.chkPrintCheck = New System.Windows.Forms.CheckBox
        Me.txtBankBal = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.txtCheckHeader = New System.Windows.Forms.Label
        Me.txtPayeeAddress = New System.Windows.Forms.Label
        Me.txtCheckDate = New System.Windows.Forms.DateTimePicker
        Me.txtWordAmount = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtTotal = New System.Windows.Forms.Label
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClearAllRows = New System.Windows.Forms.Button
        Me.cmdClearRow = New System.Windows.Forms.Button
        Me.cmdVoidCheck = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        CType(Me.txtCheckNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox2.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.chkPrinted)
        Me.GroupBox1.Controls.Add(Me.cboPayee)
        Me.GroupBox1.Controls.Add(Me.txtPayee)
        Me.GroupBox1.Controls.Add(Me.txtCompany)
        Me.GroupBox1.Controls.Add(Me.txtCheckNumber)
        Me.GroupBox1.Controls.Add(Me.txtAmount)
        Me.GroupBox1.Controls.Add(Me.chkVoid)
        Me.GroupBox1.Controls.Add(Me.chkPrintCheck)
        Me.GroupBox1.Controls.Add(Me.txtBankBal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboBankAccount)
        Me.GroupBox1.Controls.Add(Me.txtMemo)
        Me.GroupBox1.Controls.Add(Me.txtCheckHeader)
        Me.GroupBox1.Controls.Add(Me.txtPayeeAddress)
        Me.GroupBox1.Controls.Add(Me.txtCheckDate)
        Me.GroupBox1.Controls.Add(Me.txtWordAmount)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.ForeColor = System.Drawing.SystemColors.ControlText
        Me.GroupBox1.Location = New System.Drawing.Point(8, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 272)
        Me.GroupBox1.TabIndex = 1
        Me.GroupBox1.TabStop = False
        '
        'chkPrinted
        '
        Me.chkPrinted.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.chkPrinted.Location = New System.Drawing.Point(104, 232)
        Me.chkPrinted.Name = "chkPrinted"
        Me.chkPrinted.Size = New System.Drawing.Size(64, 16)
        Me.chkPrinted.TabIndex = 30
        Me.chkPrinted.TabStop = False
        Me.chkPrinted.Text = "Printed"
        '
        'cboPayee
        '
        Me.cboPayee.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboPayee.Location = New System.Drawing.Point(80, 168)
        Me.cboPayee.Name = "cboPayee"
        Me.cboPayee.Size = New System.Drawing.Size(232, 21)
        Me.cboPayee.TabIndex = 4
        '
        'txtPayee
        '
        Me.txtPayee.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtPayee.Location = New System.Drawing.Point(80, 168)
        Me.txtPayee.Name = "txtPayee"
        Me.txtPayee.Size = New System.Drawing.Size(232, 21)
        Me.txtPayee.TabIndex = 29
        Me.txtPayee.Text = ""
        Me.txtPayee.Visible = False
        '
        'txtCompany
        '
        Me.txtCompany.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.txtCompany.Font = New System.Drawing.Font("Verdana", 8.25!, CType((System.Drawing.FontStyle.Bold Or System.Drawing.FontStyle.Underline), System.Drawing.FontStyle), System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCompany.Location = New System.Drawing.Point(40, 56)
        Me.txtCompany.Name = "txtCompany"
        Me.txtCompany.Size = New System.Drawing.Size(288, 16)
        Me.txtCompany.TabIndex = 28
        Me.txtCompany.Text = "Company Name"
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.Enabled = False
        Me.txtCheckNumber.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheckNumber.Location = New System.Drawing.Point(432, 56)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(112, 20)
        Me.txtCheckNumber.TabIndex = 1
        Me.txtCheckNumber.Tag = Nothing
        Me.txtCheckNumber.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtAmount
        '
        Me.txtAmount.AllowDbNull = False
        Me.txtAmount.AutoSize = False
        Me.txtAmount.DataType = GetType(Decimal)
        Me.txtAmount.FormatType = CType(4, C1.Win.C1Input.FormatTypeEnum)
        Me.txtAmount.Location = New System.Drawing.Point(432, 104)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.NullText = "0"
        Me.txtAmount.Size = New System.Drawing.Size(112, 20)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Tag = Nothing
        Me.txtAmount.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'chkVoid
        '
        Me.chkVoid.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.chkVoid.Enabled = False
        Me.chkVoid.Location = New System.Drawing.Point(40, 232)
        Me.chkVoid.Name = "chkVoid"
        Me.chkVoid.Size = New System.Drawing.Size(48, 16)
        Me.chkVoid.TabIndex = 6
        Me.chkVoid.TabStop = False
        Me.chkVoid.Text = "Void"
        '
        'chkPrintCheck
        '
        Me.chkPrintCheck.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.chkPrintCheck.Location = New System.Drawing.Point(400, 232)
        Me.chkPrintCheck.Name = "chkPrintCheck"
        Me.chkPrintCheck.Size = New System.Drawing.Size(96, 16)
        Me.chkPrintCheck.TabIndex = 7
        Me.chkPrintCheck.Text = "Print Check"
        '
        'txtBankBal
        '
        Me.txtBankBal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankBal.Location = New System.Drawing.Point(400, 16)
        Me.txtBankBal.Name = "txtBankBal"
        Me.txtBankBal.Size = New System.Drawing.Size(112, 15)
        Me.txtBankBal.TabIndex = 19
        Me.txtBankBal.Text = "$ 0.00"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(328, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 15)
        Me.Label2.TabIndex = 18
        Me.Label2.Text = "Balance:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 17)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 17
        Me.Label1.Text = "Bank Account:"
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Location = New System.Drawing.Point(120, 16)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(192, 21)
        Me.cboBankAccount.TabIndex = 0
        '
        'txtMemo
        '
        Me.txtMemo.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.txtMemo.Location = New System.Drawing.Point(80, 197)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(232, 21)
        Me.txtMemo.TabIndex = 5
        Me.txtMemo.Text = ""
        '
        'txtCheckHeader
        '
        Me.txtCheckHeader.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.txtCheckHeader.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheckHeader.Location = New System.Drawing.Point(40, 72)
        Me.txtCheckHeader.Name = "txtCheckHeader"
        Me.txtCheckHeader.Size = New System.Drawing.Size(288, 40)
        Me.txtCheckHeader.TabIndex = 12
        '
        'txtPayeeAddress
        '
        Me.txtPayeeAddress.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.txtPayeeAddress.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtPayeeAddress.Location = New System.Drawing.Point(352, 160)
        Me.txtPayeeAddress.Name = "txtPayeeAddress"
        Me.txtPayeeAddress.Size = New System.Drawing.Size(184, 56)
        Me.txtPayeeAddress.TabIndex = 11
        '
        'txtCheckDate
        '
        Me.txtCheckDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtCheckDate.Location = New System.Drawing.Point(432, 80)
        Me.txtCheckDate.Name = "txtCheckDate"
        Me.txtCheckDate.Size = New System.Drawing.Size(112, 21)
        Me.txtCheckDate.TabIndex = 2
        '
        'txtWordAmount
        '
        Me.txtWordAmount.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
        Me.txtWordAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtWordAmount.Location = New System.Drawing.Point(32, 134)
        Me.txtWordAmount.Name = "txtWordAmount"
        Me.txtWordAmount.Size = New System.Drawing.Size(472, 16)
        Me.txtWordAmount.TabIndex = 4
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(8, 40)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(576, 224)
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.txtTotal)
        Me.GroupBox2.Controls.Add(Me.fgExpense)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 280)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(592, 176)
        Me.GroupBox2.TabIndex = 2
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Expenses / Bills"
        '
        'Label3
        '
        Me.Label3.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label3.Location = New System.Drawing.Point(384, 152)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(88, 16)
        Me.Label3.TabIndex = 10
        Me.Label3.Text = "Totals:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotal
        '
        Me.txtTotal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotal.Location = New System.Drawing.Point(480, 152)
        Me.txtTotal.Name = "txtTotal"
        Me.txtTotal.Size = New System.Drawing.Size(88, 16)
        Me.txtTotal.TabIndex = 9
        Me.txtTotal.Text = "$ 0.00"
        Me.txtTotal.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fgExpense
        '
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "5,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCent" & _
            "er;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:75;Caption:""Account"";DataType:System.Int16;TextAlign:LeftCenter;TextAli" & _
            "gnFixed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:228;Caption:""Description"";TextAlign:LeftCenter;TextAlignFixed:CenterC" & _
            "enter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:138;Caption:""Memo"";TextAlign:LeftCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Capt" & _
            "ion:""Amount"";DataType:System.Decimal;Format:""c"";TextAlign:RightCenter;TextAli" & _
            "gnFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.None
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 16)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.fgExpense.Size = New System.Drawing.Size(576, 128)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;TextAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:LightCyan;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{BackColor:Control;ForeColor:ControlText;Bo" & _
            "rder:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;Te" & _
            "xtEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;" & _
            "Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "F" & _
            "rozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Gran" & _
            "dTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{Ba" & _
            "ckColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "S" & _
            "ubtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor" & _
            ":White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "S" & _
            "ubtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(528, 464)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "Close"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(304, 464)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(120, 23)
        Me.cmdSave.TabIndex = 10
        Me.cmdSave.Text = "&Record Check"
        '
        'cmdClearAllRows
        '
        Me.cmdClearAllRows.Location = New System.Drawing.Point(96, 464)
        Me.cmdClearAllRows.Name = "cmdClearAllRows"
        Me.cmdClearAllRows.Size = New System.Drawing.Size(104, 23)
        Me.cmdClearAllRows.TabIndex = 11
        Me.cmdClearAllRows.Text = "Clear All Rows"
        '
        'cmdClearRow
        '
        Me.cmdClearRow.Location = New System.Drawing.Point(8, 464)
        Me.cmdClearRow.Name = "cmdClearRow"
        Me.cmdClearRow.Size = New System.Drawing.Size(80, 23)
        Me.cmdClearRow.TabIndex = 12
        Me.cmdClearRow.Text = "Clear Row"
        '
        'cmdVoidCheck
        '
        Me.cmdVoidCheck.Enabled = False
        Me.cmdVoidCheck.Location = New System.Drawing.Point(432, 464)
        Me.cmdVoidCheck.Name = "cmdVoidCheck"
        Me.cmdVoidCheck.Size = New System.Drawing.Size(88, 23)
        Me.cmdVoidCheck.TabIndex = 13
        Me.cmdVoidCheck.Text = "Void Check"
        '
        'frmCheckbook
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(610, 495)
        Me.Controls.Add(Me.cmdVoidCheck)
        Me.Controls.Add(Me.cmdClearRow)
        Me.Controls.Add(Me.cmdClearAllRows)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmCheckbook"
        Me.Text = "Checkbook"
        Me.GroupBox1.ResumeLayout(False)
        CType(Me.txtCheckNumber, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
