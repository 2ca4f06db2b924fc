Partial Class frmPayBills
    Inherits p3_gui.clsP3DetailForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents grpLines As System.Windows.Forms.GroupBox
    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents optPrint As System.Windows.Forms.RadioButton
    Friend WithEvents optNoPrint As System.Windows.Forms.RadioButton
    Friend WithEvents cmdPayBills As System.Windows.Forms.Button
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdSelectNone As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents txtTotalPay As System.Windows.Forms.Label
    Friend WithEvents txtTotalDue As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.grpLines = New System.Windows.Forms.GroupBox
        Me.txtTotalDue = New System.Windows.Forms.Label
        Me.cmdSelectNone = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.Label7 = New System.Windows.Forms.Label
        Me.txtTotalPay = New System.Windows.Forms.Label
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label2 = New System.Windows.Forms.Label
        Me.Label1 = New System.Windows.Forms.Label
        Me.cmdPayBills = New System.Windows.Forms.Button
        Me.optNoPrint = New System.Windows.Forms.RadioButton
        Me.optPrint = New System.Windows.Forms.RadioButton
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.grpLines.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpLines
        '
        Me.grpLines.Controls.Add(Me.txtTotalDue)
        Me.grpLines.Controls.Add(Me.cmdSelectNone)
        Me.grpLines.Controls.Add(Me.cmdSelectAll)
        Me.grpLines.Controls.Add(Me.Label7)
        Me.grpLines.Controls.Add(Me.txtTotalPay)
        Me.grpLines.Controls.Add(Me.fgExpense)
        Me.grpLines.Location = New System.Drawing.Point(8, 8)
        Me.grpLines.Name = "grpLines"
        Me.grpLines.Size = New System.Drawing.Size(736, 368)
        Me.grpLines.TabIndex = 10
        Me.grpLines.TabStop = False
        Me.grpLines.Text = "Outstanding Bills"
        '
        'txtTotalDue
        '
        Me.txtTotalDue.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalDue.Location = New System.Drawing.Point(512, 336)
        Me.txtTotalDue.Name = "txtTotalDue"
        Me.txtTotalDue.Size = New System.Drawing.Size(96, 16)
        Me.txtTotalDue.TabIndex = 13
        Me.txtTotalDue.Text = "$ 0.00"
        Me.txtTotalDue.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Location = New System.Drawing.Point(136, 336)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(96, 23)
        Me.cmdSelectNone.TabIndex = 12
        Me.cmdSelectNone.Text = "Select &None"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(32, 336)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(96, 23)
        Me.cmdSelectAll.TabIndex = 11
        Me.cmdSelectAll.Text = "Select &All"
        '
        'Label7
        '
        Me.Label7.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label7.Location = New System.Drawing.Point(376, 336)
        Me.Label7.Name = "Label7"
        Me.Label7.Size = New System.Drawing.Size(88, 16)
        Me.Label7.TabIndex = 10
        Me.Label7.Text = "Totals:"
        Me.Label7.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtTotalPay
        '
        Me.txtTotalPay.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTotalPay.Location = New System.Drawing.Point(616, 336)
        Me.txtTotalPay.Name = "txtTotalPay"
        Me.txtTotalPay.Size = New System.Drawing.Size(96, 16)
        Me.txtTotalPay.TabIndex = 9
        Me.txtTotalPay.Text = "$ 0.00"
        Me.txtTotalPay.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'fgExpense
        '
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "8,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCen" & _
            "ter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:35;Caption:""Pay"";DataType:System.Boolean;TextAlignFixed:CenterCenter;Image" & _
            "Align:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:86;Caption:""Due Date"";AllowEditing:False;Te" & _
            "xtAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Caption:""Bill #"";AllowEditing:False;TextAlignFix" & _
            "ed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:188;Caption:""Vendor"";AllowEditing:False;TextAlignFixe" & _
            "d:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Caption:""Amount"";AllowEditing:False;DataType:System.Decimal;For" & _
            "mat:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:85;Caption:""Amt. Due"";AllowEditing:F" & _
            "alse;DataType:System.Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Width:105" & _
            ";Caption:""Pay this Amt."";DataType:System.Decimal;Format:""C"";TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & ""
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.Solid
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.Always
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 24)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 100
        Me.fgExpense.Size = New System.Drawing.Size(720, 304)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:LightCyan;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{Font:Verdana" & _
            ", 8.25pt;BackColor:Control;ForeColor:ControlText;TextAlign:CenterCenter;Border:F" & _
            "lat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:HighlightText;TextAlign:LeftCente" & _
            "r;TextEffect:Flat;ImageAlign:CenterCenter;ImageSpacing:2;Trimming:None;WordWrap:" & _
            "False;Border:Flat,1,Control,Both;Display:Stack;Format:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor" & _
            ":Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWo" & _
            "rkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "GrandTotal{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal" & _
            "0{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:" & _
            "White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:Cont" & _
            "rolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColo" & _
            "r:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.SubtotalPosition = C1.Win.C1FlexGrid.SubtotalPositionEnum.BelowData
        Me.fgExpense.TabIndex = 8
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdClose)
        Me.GroupBox1.Controls.Add(Me.Label2)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cmdPayBills)
        Me.GroupBox1.Controls.Add(Me.optNoPrint)
        Me.GroupBox1.Controls.Add(Me.optPrint)
        Me.GroupBox1.Controls.Add(Me.txtDate)
        Me.GroupBox1.Controls.Add(Me.cboBankAccount)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 384)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(736, 72)
        Me.GroupBox1.TabIndex = 11
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Payment"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(640, 40)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 23)
        Me.cmdClose.TabIndex = 8
        Me.cmdClose.Text = "&Close"
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(24, 40)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(100, 16)
        Me.Label2.TabIndex = 7
        Me.Label2.Text = "Payment Date:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(100, 16)
        Me.Label1.TabIndex = 6
        Me.Label1.Text = "Bank Account:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdPayBills
        '
        Me.cmdPayBills.Location = New System.Drawing.Point(456, 40)
        Me.cmdPayBills.Name = "cmdPayBills"
        Me.cmdPayBills.Size = New System.Drawing.Size(176, 23)
        Me.cmdPayBills.TabIndex = 5
        Me.cmdPayBills.Text = "Pay Selected Bills"
        '
        'optNoPrint
        '
        Me.optNoPrint.Location = New System.Drawing.Point(616, 16)
        Me.optNoPrint.Name = "optNoPrint"
        Me.optNoPrint.Size = New System.Drawing.Size(96, 16)
        Me.optNoPrint.TabIndex = 4
        Me.optNoPrint.Text = "Do not Print"
        '
        'optPrint
        '
        Me.optPrint.Location = New System.Drawing.Point(464, 16)
        Me.optPrint.Name = "optPrint"
        Me.optPrint.Size = New System.Drawing.Size(136, 16)
        Me.optPrint.TabIndex = 3
        Me.optPrint.Text = "Check to be Printed"
        '
        'txtDate
        '
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDate.Location = New System.Drawing.Point(136, 40)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(136, 21)
        Me.txtDate.TabIndex = 2
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Location = New System.Drawing.Point(136, 16)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(296, 21)
        Me.cboBankAccount.TabIndex = 1
        '
        'frmPayBills
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(754, 463)
        Me.Controls.Add(Me.GroupBox1)
        Me.Controls.Add(Me.grpLines)
        Me.Name = "frmPayBills"
        Me.Text = "Pay Outstanding Bills"
        Me.grpLines.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
