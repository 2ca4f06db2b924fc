Partial Public Class frmGL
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

    Friend WithEvents grpRegister As System.Windows.Forms.GroupBox
    Friend WithEvents cmdJournal As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents txtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtBankBal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboGL As System.Windows.Forms.ComboBox
    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpRegister = New System.Windows.Forms.GroupBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.cmdJournal = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEnd = New System.Windows.Forms.DateTimePicker
        Me.txtStart = New System.Windows.Forms.DateTimePicker
        Me.txtBankBal = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboGL = New System.Windows.Forms.ComboBox
        Me.grpRegister.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpRegister
        '
        Me.grpRegister.Controls.Add(Me.cmdPrint)
        Me.grpRegister.Controls.Add(Me.fgExpense)
        Me.grpRegister.Controls.Add(Me.cmdJournal)
        Me.grpRegister.Controls.Add(Me.cmdClose)
        Me.grpRegister.Location = New System.Drawing.Point(8, 88)
        Me.grpRegister.Name = "grpRegister"
        Me.grpRegister.Size = New System.Drawing.Size(720, 328)
        Me.grpRegister.TabIndex = 6
        Me.grpRegister.TabStop = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(544, 296)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 23)
        Me.cmdPrint.TabIndex = 6
        Me.cmdPrint.Text = "Print List"
        '
        'fgExpense
        '
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "8,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & ChrW(9) & _
            "1{Width:81;Caption:""Date"";TextAlign:RightCenter;TextAlignFixed:LeftCenter;}" & ChrW(9) & _
            "2{Width:72;Caption:""Voucher #"";TextAlignFixed:CenterCenter;}" & ChrW(9) & _
            "3{Width:161;Caption:""Description"";TextAlignFixed:CenterCenter;}" & ChrW(9) & _
            "4{Width:113;Caption:""Memo"";TextAlignFixed:CenterCenter;}" & ChrW(9) & _
            "5{Width:35;Caption:""Void"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & ChrW(9) & _
            "6{Caption:""Debit"";DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & ChrW(9) & _
            "7{Caption:""Credit"";DataType:System.Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 16)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 100
        Me.fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgExpense.Size = New System.Drawing.Size(704, 272)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & ChrW(9) & _
            "Alternate{BackColor:Beige;}" & ChrW(9) & _
            "Fixed{Font:Verdana, 8.25pt, style=Bold;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:Flat,1,ControlDark,Both;}" & ChrW(9) & _
            "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & ChrW(9) & _
            "Search{BackColor:Highlight;ForeColor:HighlightText;}" & ChrW(9) & _
            "Frozen{BackColor:Beige;}" & ChrW(9) & _
            "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & ChrW(9) & _
            "GrandTotal{BackColor:Black;ForeColor:White;}" & ChrW(9) & _
            "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9) & _
            "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9) & _
            "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9) & _
            "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9) & _
            "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9) & _
            "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & ChrW(9))
        Me.fgExpense.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgExpense.TabIndex = 5
        '
        'cmdJournal
        '
        Me.cmdJournal.Location = New System.Drawing.Point(32, 296)
        Me.cmdJournal.Name = "cmdJournal"
        Me.cmdJournal.Size = New System.Drawing.Size(144, 23)
        Me.cmdJournal.TabIndex = 4
        Me.cmdJournal.Text = "View Journal Entry"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(632, 296)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label4)
        Me.GroupBox1.Controls.Add(Me.Label3)
        Me.GroupBox1.Controls.Add(Me.txtEnd)
        Me.GroupBox1.Controls.Add(Me.txtStart)
        Me.GroupBox1.Controls.Add(Me.txtBankBal)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboGL)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(720, 80)
        Me.GroupBox1.TabIndex = 5
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(272, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 15)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "To:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(80, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "From:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnd
        '
        Me.txtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtEnd.Location = New System.Drawing.Point(320, 48)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(120, 21)
        Me.txtEnd.TabIndex = 25
        '
        'txtStart
        '
        Me.txtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtStart.Location = New System.Drawing.Point(136, 48)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(112, 21)
        Me.txtStart.TabIndex = 24
        '
        'txtBankBal
        '
        Me.txtBankBal.BackColor = System.Drawing.SystemColors.Control
        Me.txtBankBal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankBal.Location = New System.Drawing.Point(560, 16)
        Me.txtBankBal.Name = "txtBankBal"
        Me.txtBankBal.Size = New System.Drawing.Size(144, 15)
        Me.txtBankBal.TabIndex = 23
        Me.txtBankBal.Text = "$ 0.00"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(504, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 15)
        Me.Label2.TabIndex = 22
        Me.Label2.Text = "Balance:"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 15)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Ledger Account:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboGL
        '
        Me.cboGL.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboGL.Location = New System.Drawing.Point(136, 16)
        Me.cboGL.Name = "cboGL"
        Me.cboGL.Size = New System.Drawing.Size(304, 21)
        Me.cboGL.TabIndex = 20
        '
        'frmGL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(738, 423)
        Me.Controls.Add(Me.grpRegister)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmGL"
        Me.Text = "General Ledger Register"
        Me.grpRegister.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
