Partial Class frmEnterBills
    Inherits P3_gui.clsP3DetailForm

    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdClearRow As System.Windows.Forms.Button
    Friend WithEvents cmdClearAllRows As System.Windows.Forms.Button
    Friend WithEvents txtMemo As System.Windows.Forms.TextBox
    Friend WithEvents cboVendor As System.Windows.Forms.ComboBox
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtDue As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtAmount As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtCredits As System.Windows.Forms.Label
    Friend WithEvents cmdVoidJournal As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtID As System.Windows.Forms.Label
    Friend WithEvents grpLines As System.Windows.Forms.GroupBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtVBalance As System.Windows.Forms.Label
    Friend WithEvents chkVoid As System.Windows.Forms.CheckBox
    Friend WithEvents txtInvoice As System.Windows.Forms.TextBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chk1099 As System.Windows.Forms.CheckBox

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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer. 
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label9 = New System.Windows.Forms.Label
        Me.txtInvoice = New System.Windows.Forms.TextBox
        Me.chk1099 = New System.Windows.Forms.CheckBox
        Me.chkVoid = New System.Windows.Forms.CheckBox
        Me.txtVBalance = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.Label6 = New System.Windows.Forms.Label
        Me.txtAmount = New C1.Win.C1Input.C1TextBox
        Me.txtDue = New System.Windows.Forms.DateTimePicker
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.Label5 = New System.Windows.Forms.Label
        Me.txtMemo = New System.Windows.Forms.TextBox
        Me.Label3 = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboVendor = New System.Windows.Forms.ComboBox
        Me.grpLines = New System.Windows.Forms.GroupBox
        Me.txtID = New System.Windows.Forms.Label
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtCredits = New System.Windows.Forms.Label
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.cmdClearRow = New System.Windows.Forms.Button
        Me.cmdClearAllRows = New System.Windows.Forms.Button
        Me.cmdVoidJournal = New System.Windows.Forms.Button
        Me.GroupBox2.SuspendLayout()
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.grpLines.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label9)
        Me.GroupBox2.Controls.Add(Me.txtInvoice)
        Me.GroupBox2.Controls.Add(Me.chk1099)
        Me.GroupBox2.Controls.Add(Me.chkVoid)
        Me.GroupBox2.Controls.Add(Me.txtVBalance)
        Me.GroupBox2.Controls.Add(Me.Label8)
        Me.GroupBox2.Controls.Add(Me.Label6)
        Me.GroupBox2.Controls.Add(Me.txtAmount)
        Me.GroupBox2.Controls.Add(Me.txtDue)
        Me.GroupBox2.Controls.Add(Me.txtDate)
        Me.GroupBox2.Controls.Add(Me.Label5)
        Me.GroupBox2.Controls.Add(Me.txtMemo)
        Me.GroupBox2.Controls.Add(Me.Label3)
        Me.GroupBox2.Controls.Add(Me.Label2)
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboVendor)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(662, 176)
        Me.GroupBox2.TabIndex = 8
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Bill Header"
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(240, 88)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(64, 17)
        Me.Label9.TabIndex = 24
        Me.Label9.Text = "Invoice #:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtInvoice
        '
        Me.txtInvoice.Location = New System.Drawing.Point(320, 88)
        Me.txtInvoice.Name = "txtInvoice"
        Me.txtInvoice.Size = New System.Drawing.Size(104, 21)
        Me.txtInvoice.TabIndex = 4
        Me.txtInvoice.Text = ""
        '
        'chk1099
        '
        Me.chk1099.Location = New System.Drawing.Point(472, 88)
        Me.chk1099.Name = "chk1099"
        Me.chk1099.Size = New System.Drawing.Size(64, 24)
        Me.chk1099.TabIndex = 6
        Me.chk1099.Text = "1099?"
        '
        'chkVoid
        '
        Me.chkVoid.Enabled = False
        Me.chkVoid.Location = New System.Drawing.Point(568, 88)
        Me.chkVoid.Name = "chkVoid"
        Me.chkVoid.Size = New System.Drawing.Size(56, 24)
        Me.chkVoid.TabIndex = 21
        Me.chkVoid.Text = "Void"
        '
        'txtVBalance
        '
        Me.txtVBalance.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtVBalance.Location = New System.Drawing.Point(552, 24)
        Me.txtVBalance.Name = "txtVBalance"
        Me.txtVBalance.Size = New System.Drawing.Size(56, 17)
        Me.txtVBalance.TabIndex = 20
        Me.txtVBalance.Text = "$ 0.00"
        Me.txtVBalance.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Location = New System.Drawing.Point(432, 24)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(104, 17)
        Me.Label8.TabIndex = 19
        Me.Label8.Text = "Vendor Balance:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label6
        '
        Me.Label6.Location = New System.Drawing.Point(40, 88)
        Me.Label6.Name = "Label6"
        Me.Label6.Size = New System.Drawing.Size(56, 17)
        Me.Label6.TabIndex = 18
        Me.Label6.Text = "Amount:"
        Me.Label6.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAmount
        '
        Me.txtAmount.DataType = GetType(Decimal)
        Me.txtAmount.FormatType = C1.Win.C1Input.FormatTypeEnum.NumericInput
        Me.txtAmount.Location = New System.Drawing.Point(112, 88)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(104, 20)
        Me.txtAmount.TabIndex = 3
        Me.txtAmount.Tag = Nothing
        Me.txtAmount.Value = New Decimal(New Integer() {0, 0, 0, 0})
        '
        'txtDue
        '
        Me.txtDue.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDue.Location = New System.Drawing.Point(320, 56)
        Me.txtDue.Name = "txtDue"
        Me.txtDue.Size = New System.Drawing.Size(104, 21)
        Me.txtDue.TabIndex = 2
        '
        'txtDate
        '
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDate.Location = New System.Drawing.Point(112, 56)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(104, 21)
        Me.txtDate.TabIndex = 1
        '
        'Label5
        '
        Me.Label5.Location = New System.Drawing.Point(48, 120)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(48, 16)
        Me.Label5.TabIndex = 14
        Me.Label5.Text = "Memo:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtMemo
        '
        Me.txtMemo.AutoSize = False
        Me.txtMemo.Location = New System.Drawing.Point(112, 120)
        Me.txtMemo.Name = "txtMemo"
        Me.txtMemo.Size = New System.Drawing.Size(512, 42)
        Me.txtMemo.TabIndex = 7
        Me.txtMemo.Text = ""
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(24, 24)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(76, 17)
        Me.Label3.TabIndex = 11
        Me.Label3.Text = "Vendor:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(240, 56)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(64, 17)
        Me.Label2.TabIndex = 9
        Me.Label2.Text = "Due Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(32, 56)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(64, 17)
        Me.Label1.TabIndex = 8
        Me.Label1.Text = "Bill Date:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboVendor
        '
        Me.cboVendor.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboVendor.Location = New System.Drawing.Point(112, 24)
        Me.cboVendor.Name = "cboVendor"
        Me.cboVendor.Size = New System.Drawing.Size(312, 21)
        Me.cboVendor.TabIndex = 0
        '
        'grpLines
        '
        Me.grpLines.Controls.Add(Me.txtID)
        Me.grpLines.Controls.Add(Me.Label7)
        Me.grpLines.Controls.Add(Me.txtCredits)
        Me.grpLines.Controls.Add(Me.fgExpense)
        Me.grpLines.Enabled = False
        Me.grpLines.Location = New System.Drawing.Point(8, 192)
        Me.grpLines.Name = "grpLines"
        Me.grpLines.Size = New System.Drawing.Size(664, 256)
        Me.grpLines.TabIndex = 9
        Me.grpLines.TabStop = False
        Me.grpLines.Text = "Line Items"
        '
        'txtID
        '
        Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtID.Location = New System.Drawing.Point(24, 264)
        Me.txtID.Name = "txtID"
        Me.txtID.Size = New System.Drawing.Size(88, 16)
        Me.txtID.TabIndex = 8
        Me.txtID.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(440, 232)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 7
        Me.Label7.Text = "Totals:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCredits
        '
        Me.txtCredits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCredits.Location = New System.Drawing.Point(544, 232)
        Me.txtCredits.Name = "txtCredits"
        Me.txtCredits.Size = New System.Drawing.Size(88, 16)
        Me.txtCredits.TabIndex = 6
        Me.txtCredits.Text = "$ 0.00"
        Me.txtCredits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fgExpense
        '
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.[Single]
        Me.fgExpense.ColumnInfo = "5,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCente" & _
            "r;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:69;Caption:""Account"";DataType:System.Int16;TextAlign:LeftCenter;TextA" & _
            "lignFixed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:393;Caption:""Description"";AllowEditing:False;TextAlignFixed:Cent" & _
            "erCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:49;Caption:""Void"";AllowEditing:False;DataType:System.Boolean;Tex" & _
            "tAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Caption:""Amount"";DataType:System." & _
            "Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Heavy
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 16)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 100
        Me.fgExpense.Size = New System.Drawing.Size(648, 208)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Fixed{Font:Verdana, 8.25pt, style=Bold;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgExpense.TabIndex = 8
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(592, 456)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 13
        Me.cmdClose.Text = "&Close"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSave.Location = New System.Drawing.Point(376, 456)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(104, 23)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Record Bill"
        '
        'cmdClearRow
        '
        Me.cmdClearRow.Location = New System.Drawing.Point(40, 456)
        Me.cmdClearRow.Name = "cmdClearRow"
        Me.cmdClearRow.Size = New System.Drawing.Size(80, 23)
        Me.cmdClearRow.TabIndex = 9
        Me.cmdClearRow.Text = "Clear Row"
        '
        'cmdClearAllRows
        '
        Me.cmdClearAllRows.Location = New System.Drawing.Point(128, 456)
        Me.cmdClearAllRows.Name = "cmdClearAllRows"
        Me.cmdClearAllRows.Size = New System.Drawing.Size(104, 23)
        Me.cmdClearAllRows.TabIndex = 10
        Me.cmdClearAllRows.Text = "Clear All Rows"
        '
        'cmdVoidJournal
        '
        Me.cmdVoidJournal.Enabled = False
        Me.cmdVoidJournal.Location = New System.Drawing.Point(488, 456)
        Me.cmdVoidJournal.Name = "cmdVoidJournal"
        Me.cmdVoidJournal.Size = New System.Drawing.Size(96, 23)
        Me.cmdVoidJournal.TabIndex = 12
        Me.cmdVoidJournal.Text = "Void Journal"
        '
        'frmEnterBills
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(682, 487)
        Me.Controls.Add(Me.cmdVoidJournal)
        Me.Controls.Add(Me.cmdClearRow)
        Me.Controls.Add(Me.cmdClearAllRows)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.grpLines)
        Me.Name = "frmEnterBills"
        Me.Text = "Enter Bills"
        Me.GroupBox2.ResumeLayout(False)
        CType(Me.txtAmount, System.ComponentModel.ISupportInitialize).EndInit()
        Me.grpLines.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
