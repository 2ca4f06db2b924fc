Partial Class frmJournalEntry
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
	Friend WithEvents txtMemo As System.Windows.Forms.TextBox
	Friend WithEvents txtJDate As System.Windows.Forms.DateTimePicker
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
	Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
	Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
	Friend WithEvents cmdClearRow As System.Windows.Forms.Button
	Friend WithEvents cmdClearAllRows As System.Windows.Forms.Button
	Friend WithEvents cmdSave As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents txtID As System.Windows.Forms.Label
	Friend WithEvents chkVoid As System.Windows.Forms.CheckBox
	Friend WithEvents cmdVoidJournal As System.Windows.Forms.Button
	Friend WithEvents txtDebits As System.Windows.Forms.Label
	Friend WithEvents txtCredits As System.Windows.Forms.Label
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents txtRef As System.Windows.Forms.TextBox
	Friend WithEvents Label5 As System.Windows.Forms.Label
	Friend WithEvents cmdPrint As System.Windows.Forms.Button

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmJournalEntry))
		Me.GroupBox1 = New System.Windows.Forms.GroupBox
		Me.Label5 = New System.Windows.Forms.Label
		Me.txtRef = New System.Windows.Forms.TextBox
		Me.chkVoid = New System.Windows.Forms.CheckBox
		Me.Label4 = New System.Windows.Forms.Label
		Me.Label3 = New System.Windows.Forms.Label
		Me.Label2 = New System.Windows.Forms.Label
		Me.txtID = New System.Windows.Forms.Label
		Me.txtJDate = New System.Windows.Forms.DateTimePicker
		Me.txtMemo = New System.Windows.Forms.TextBox
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.GroupBox2 = New System.Windows.Forms.GroupBox
		Me.Label1 = New System.Windows.Forms.Label
		Me.txtCredits = New System.Windows.Forms.Label
		Me.txtDebits = New System.Windows.Forms.Label
		Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
		Me.cmdClearRow = New System.Windows.Forms.Button
		Me.cmdClearAllRows = New System.Windows.Forms.Button
		Me.cmdSave = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.cmdVoidJournal = New System.Windows.Forms.Button
		Me.cmdPrint = New System.Windows.Forms.Button
		Me.GroupBox1.SuspendLayout()
		Me.GroupBox2.SuspendLayout()
		CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
		Me.SuspendLayout()
		'
		'GroupBox1
		'
		Me.GroupBox1.Controls.Add(Me.Label5)
		Me.GroupBox1.Controls.Add(Me.txtRef)
		Me.GroupBox1.Controls.Add(Me.chkVoid)
		Me.GroupBox1.Controls.Add(Me.Label4)
		Me.GroupBox1.Controls.Add(Me.Label3)
		Me.GroupBox1.Controls.Add(Me.Label2)
		Me.GroupBox1.Controls.Add(Me.txtID)
		Me.GroupBox1.Controls.Add(Me.txtJDate)
		Me.GroupBox1.Controls.Add(Me.txtMemo)
		Me.GroupBox1.Controls.Add(Me.PictureBox1)
		Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
		Me.GroupBox1.Name = "GroupBox1"
		Me.GroupBox1.Size = New System.Drawing.Size(720, 152)
		Me.GroupBox1.TabIndex = 0
		Me.GroupBox1.TabStop = False
		Me.GroupBox1.Text = "Voucher Header"
		'
		'Label5
		'
		Me.Label5.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.Label5.Location = New System.Drawing.Point(32, 96)
		Me.Label5.Name = "Label5"
		Me.Label5.Size = New System.Drawing.Size(72, 16)
		Me.Label5.TabIndex = 9
		Me.Label5.Text = "Ref. #:"
		Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtRef
		'
		Me.txtRef.Location = New System.Drawing.Point(112, 96)
		Me.txtRef.Name = "txtRef"
		Me.txtRef.Size = New System.Drawing.Size(392, 21)
		Me.txtRef.TabIndex = 3
		Me.txtRef.Text = ""
		'
		'chkVoid
		'
		Me.chkVoid.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.chkVoid.Enabled = False
		Me.chkVoid.Location = New System.Drawing.Point(536, 96)
		Me.chkVoid.Name = "chkVoid"
		Me.chkVoid.Size = New System.Drawing.Size(48, 16)
		Me.chkVoid.TabIndex = 7
		Me.chkVoid.TabStop = False
		Me.chkVoid.Text = "Void"
		'
		'Label4
		'
		Me.Label4.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.Label4.Location = New System.Drawing.Point(32, 56)
		Me.Label4.Name = "Label4"
		Me.Label4.Size = New System.Drawing.Size(72, 16)
		Me.Label4.TabIndex = 5
		Me.Label4.Text = "Memo:"
		Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label3
		'
		Me.Label3.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.Label3.Location = New System.Drawing.Point(40, 32)
		Me.Label3.Name = "Label3"
		Me.Label3.Size = New System.Drawing.Size(64, 16)
		Me.Label3.TabIndex = 4
		Me.Label3.Text = "Date:"
		Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'Label2
		'
		Me.Label2.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.Label2.Location = New System.Drawing.Point(312, 32)
		Me.Label2.Name = "Label2"
		Me.Label2.Size = New System.Drawing.Size(100, 16)
		Me.Label2.TabIndex = 3
		Me.Label2.Text = "Voucher #:"
		Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtID
		'
		Me.txtID.BackColor = System.Drawing.Color.FromArgb(CType(CType(246, Byte), Integer), CType(CType(247, Byte), Integer), CType(CType(225, Byte), Integer))
		Me.txtID.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtID.Location = New System.Drawing.Point(424, 32)
		Me.txtID.Name = "txtID"
		Me.txtID.Size = New System.Drawing.Size(100, 16)
		Me.txtID.TabIndex = 2
		Me.txtID.Text = "00000000"
		'
		'txtJDate
		'
		Me.txtJDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
		Me.txtJDate.Location = New System.Drawing.Point(112, 32)
		Me.txtJDate.Name = "txtJDate"
		Me.txtJDate.Size = New System.Drawing.Size(112, 21)
		Me.txtJDate.TabIndex = 1
		'
		'txtMemo
		'
		Me.txtMemo.AutoSize = False
		Me.txtMemo.Location = New System.Drawing.Point(112, 56)
		Me.txtMemo.Multiline = True
		Me.txtMemo.Name = "txtMemo"
		Me.txtMemo.Size = New System.Drawing.Size(480, 32)
		Me.txtMemo.TabIndex = 2
		Me.txtMemo.Text = ""
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(8, 16)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(704, 128)
		Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
		Me.PictureBox1.TabIndex = 6
		Me.PictureBox1.TabStop = False
		'
		'GroupBox2
		'
		Me.GroupBox2.Controls.Add(Me.Label1)
		Me.GroupBox2.Controls.Add(Me.txtCredits)
		Me.GroupBox2.Controls.Add(Me.txtDebits)
		Me.GroupBox2.Controls.Add(Me.fgExpense)
		Me.GroupBox2.Location = New System.Drawing.Point(8, 160)
		Me.GroupBox2.Name = "GroupBox2"
		Me.GroupBox2.Size = New System.Drawing.Size(720, 320)
		Me.GroupBox2.TabIndex = 3
		Me.GroupBox2.TabStop = False
		'
		'Label1
		'
		Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Label1.Location = New System.Drawing.Point(408, 296)
		Me.Label1.Name = "Label1"
		Me.Label1.Size = New System.Drawing.Size(88, 16)
		Me.Label1.TabIndex = 5
		Me.Label1.Text = "Totals:"
		Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtCredits
		'
		Me.txtCredits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtCredits.Location = New System.Drawing.Point(592, 296)
		Me.txtCredits.Name = "txtCredits"
		Me.txtCredits.Size = New System.Drawing.Size(88, 16)
		Me.txtCredits.TabIndex = 4
		Me.txtCredits.Text = "$ 0.00"
		Me.txtCredits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'txtDebits
		'
		Me.txtDebits.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.txtDebits.Location = New System.Drawing.Point(504, 296)
		Me.txtDebits.Name = "txtDebits"
		Me.txtDebits.Size = New System.Drawing.Size(88, 16)
		Me.txtDebits.TabIndex = 3
		Me.txtDebits.Text = "$ 0.00"
		Me.txtDebits.TextAlign = System.Drawing.ContentAlignment.MiddleRight
		'
		'fgExpense
		'
		Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
		Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
		Me.fgExpense.ColumnInfo = "7,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCent" & _
			"er;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:69;Caption:""Account"";DataType:System.Int16;TextAlign:LeftCenter;TextAlignFix" & _
			"ed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:218;Caption:""Description"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:159;Caption:""Memo"";Tex" & _
			"tAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:35;Caption:""Void"";DataType:System.Boolean;TextAlignFixed:CenterCenter;Im" & _
			"ageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Caption:""Debit"";DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCent" & _
			"er;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Caption:""Credit"";DataType:System.Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
		Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
		Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
		Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
		Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
		Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
		Me.fgExpense.Location = New System.Drawing.Point(8, 16)
		Me.fgExpense.Name = "fgExpense"
		Me.fgExpense.Rows.Count = 100
		Me.fgExpense.Size = New System.Drawing.Size(704, 272)
		Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Fixed{Font:Verdana, 8.25pt, style=Bold;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
			"Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
		Me.fgExpense.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
		Me.fgExpense.TabIndex = 4
		'
		'cmdClearRow
		'
		Me.cmdClearRow.Location = New System.Drawing.Point(16, 488)
		Me.cmdClearRow.Name = "cmdClearRow"
		Me.cmdClearRow.Size = New System.Drawing.Size(80, 23)
		Me.cmdClearRow.TabIndex = 5
		Me.cmdClearRow.Text = "Clear Row"
		'
		'cmdClearAllRows
		'
		Me.cmdClearAllRows.Location = New System.Drawing.Point(104, 488)
		Me.cmdClearAllRows.Name = "cmdClearAllRows"
		Me.cmdClearAllRows.Size = New System.Drawing.Size(104, 23)
		Me.cmdClearAllRows.TabIndex = 6
		Me.cmdClearAllRows.Text = "Clear All Rows"
		'
		'cmdSave
		'
		Me.cmdSave.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.cmdSave.Location = New System.Drawing.Point(392, 488)
		Me.cmdSave.Name = "cmdSave"
		Me.cmdSave.Size = New System.Drawing.Size(80, 23)
		Me.cmdSave.TabIndex = 7
		Me.cmdSave.Text = "&Record"
		'
		'cmdClose
		'
		Me.cmdClose.Location = New System.Drawing.Point(664, 488)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(64, 23)
		Me.cmdClose.TabIndex = 9
		Me.cmdClose.Text = "Close"
		'
		'cmdVoidJournal
		'
		Me.cmdVoidJournal.Enabled = False
		Me.cmdVoidJournal.Location = New System.Drawing.Point(560, 488)
		Me.cmdVoidJournal.Name = "cmdVoidJournal"
		Me.cmdVoidJournal.Size = New System.Drawing.Size(96, 23)
		Me.cmdVoidJournal.TabIndex = 8
		Me.cmdVoidJournal.Text = "Void Journal"
		'
		'cmdPrint
		'
		Me.cmdPrint.Location = New System.Drawing.Point(480, 488)
		Me.cmdPrint.Name = "cmdPrint"
		Me.cmdPrint.Size = New System.Drawing.Size(72, 23)
		Me.cmdPrint.TabIndex = 10
		Me.cmdPrint.Text = "Print List"
		'
		'frmJournalEntry
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(738, 519)
		Me.Controls.Add(Me.cmdPrint)
		Me.Controls.Add(Me.cmdVoidJournal)
		Me.Controls.Add(Me.cmdSave)
		Me.Controls.Add(Me.cmdClose)
		Me.Controls.Add(Me.cmdClearRow)
		Me.Controls.Add(Me.cmdClearAllRows)
		Me.Controls.Add(Me.GroupBox2)
		Me.Controls.Add(Me.GroupBox1)
		Me.Name = "frmJournalEntry"
		Me.Text = "Journal Entry"
		Me.GroupBox1.ResumeLayout(False)
		Me.GroupBox2.ResumeLayout(False)
		CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
		Me.ResumeLayout(False)

	End Sub

End Class
