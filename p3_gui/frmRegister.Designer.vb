<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRegister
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

    Private components As System.ComponentModel.IContainer

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents txtBankBal As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents grpRegister As System.Windows.Forms.GroupBox
    Friend WithEvents txtStart As System.Windows.Forms.DateTimePicker
    Friend WithEvents txtEnd As System.Windows.Forms.DateTimePicker
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdJournal As System.Windows.Forms.Button
    Friend WithEvents cmdCheck As System.Windows.Forms.Button
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label4 = New System.Windows.Forms.Label
        Me.Label3 = New System.Windows.Forms.Label
        Me.txtEnd = New System.Windows.Forms.DateTimePicker
        Me.txtStart = New System.Windows.Forms.DateTimePicker
        Me.txtBankBal = New System.Windows.Forms.Label
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.grpRegister = New System.Windows.Forms.GroupBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdCheck = New System.Windows.Forms.Button
        Me.cmdJournal = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1.SuspendLayout()
        Me.grpRegister.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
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
        Me.GroupBox1.Controls.Add(Me.cboBankAccount)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(800, 80)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        '
        'Label4
        '
        Me.Label4.Location = New System.Drawing.Point(520, 48)
        Me.Label4.Name = "Label4"
        Me.Label4.Size = New System.Drawing.Size(40, 15)
        Me.Label4.TabIndex = 27
        Me.Label4.Text = "To:"
        Me.Label4.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label3
        '
        Me.Label3.Location = New System.Drawing.Point(104, 48)
        Me.Label3.Name = "Label3"
        Me.Label3.Size = New System.Drawing.Size(48, 15)
        Me.Label3.TabIndex = 26
        Me.Label3.Text = "From:"
        Me.Label3.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtEnd
        '
        Me.txtEnd.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtEnd.Location = New System.Drawing.Point(568, 48)
        Me.txtEnd.Name = "txtEnd"
        Me.txtEnd.Size = New System.Drawing.Size(152, 21)
        Me.txtEnd.TabIndex = 25
        '
        'txtStart
        '
        Me.txtStart.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtStart.Location = New System.Drawing.Point(160, 48)
        Me.txtStart.Name = "txtStart"
        Me.txtStart.Size = New System.Drawing.Size(112, 21)
        Me.txtStart.TabIndex = 24
        '
        'txtBankBal
        '
        Me.txtBankBal.BackColor = System.Drawing.SystemColors.Control
        Me.txtBankBal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtBankBal.Location = New System.Drawing.Point(568, 16)
        Me.txtBankBal.Name = "txtBankBal"
        Me.txtBankBal.Size = New System.Drawing.Size(112, 15)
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
        Me.Label1.Location = New System.Drawing.Point(64, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(88, 15)
        Me.Label1.TabIndex = 21
        Me.Label1.Text = "Bank Account:"
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Location = New System.Drawing.Point(160, 16)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(264, 21)
        Me.cboBankAccount.TabIndex = 20
        '
        'grpRegister
        '
        Me.grpRegister.Controls.Add(Me.cmdPrint)
        Me.grpRegister.Controls.Add(Me.cmdCheck)
        Me.grpRegister.Controls.Add(Me.cmdJournal)
        Me.grpRegister.Controls.Add(Me.cmdClose)
        Me.grpRegister.Controls.Add(Me.fgExpense)
        Me.grpRegister.Location = New System.Drawing.Point(8, 88)
        Me.grpRegister.Name = "grpRegister"
        Me.grpRegister.Size = New System.Drawing.Size(800, 392)
        Me.grpRegister.TabIndex = 4
        Me.grpRegister.TabStop = False
        '
        'cmdPrint
        '
        Me.cmdPrint.Location = New System.Drawing.Point(624, 360)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(80, 23)
        Me.cmdPrint.TabIndex = 11
        Me.cmdPrint.Text = "Print List"
        '
        'cmdCheck
        '
        Me.cmdCheck.Enabled = False
        Me.cmdCheck.Location = New System.Drawing.Point(184, 360)
        Me.cmdCheck.Name = "cmdCheck"
        Me.cmdCheck.Size = New System.Drawing.Size(104, 23)
        Me.cmdCheck.TabIndex = 5
        Me.cmdCheck.Text = "View Check"
        '
        'cmdJournal
        '
        Me.cmdJournal.Enabled = False
        Me.cmdJournal.Location = New System.Drawing.Point(32, 360)
        Me.cmdJournal.Name = "cmdJournal"
        Me.cmdJournal.Size = New System.Drawing.Size(144, 23)
        Me.cmdJournal.TabIndex = 4
        Me.cmdJournal.Text = "View Journal Entry"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(712, 360)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 3
        Me.cmdClose.Text = "Close"
        '
        'fgExpense
        '
        Me.fgExpense.AllowEditing = False
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "11,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "1{Width:72;Caption:""Date"";DataType:System.DateTime;Format:""d"";TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "2{Width:72;Caption:""Voucher #"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "3{Width:87;Caption:""Source"";DataType:System.String;TextAlign:LeftCenter;TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "4{Width:119;Caption:""Memo"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "5{Width:29;Caption:""Prt"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "6{Width:38;Caption:""Void"";DataType:System.Boolean;TextAlignFixed:CenterCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "7{Width:59;Caption:""Check #"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "8{Caption:""Payment"";DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "9{Caption:""Deposit"";DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & _
            "10{Caption:""Balance"";DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 16)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 100
        Me.fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgExpense.Size = New System.Drawing.Size(784, 336)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:LightCyan;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{Font:Verdan" & _
                "a, 8.25pt, style=Bold;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCe" & _
                "nter;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCenter;TextE" & _
                "ffect:Flat;ImageAlign:LeftCenter;ImageSpacing:2;Trimming:None;WordWrap:False;Bor" & _
                "der:Flat,1,Control,Both;Display:Stack;Format:""c""" & _
                ";}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyAr" & _
                "ea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:Con" & _
                "trolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDark" & _
                "Dark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:Wh" & _
                "ite;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.TabIndex = 2
        '
        'frmRegister
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(818, 487)
        Me.Controls.Add(Me.grpRegister)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmRegister"
        Me.Text = "Bank Register"
        Me.GroupBox1.ResumeLayout(False)
        Me.grpRegister.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
