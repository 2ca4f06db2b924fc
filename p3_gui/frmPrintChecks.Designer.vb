<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmPrintChecks
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents fgExpense As C1.Win.C1FlexGrid.C1FlexGrid
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdMarkAll As System.Windows.Forms.Button
    Friend WithEvents cmdSelectNone As System.Windows.Forms.Button
    Friend WithEvents txtCheckNumber As C1.Win.C1Input.C1TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents grpCheck As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPrint As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.grpCheck = New System.Windows.Forms.GroupBox
        Me.cmdPrint = New System.Windows.Forms.Button
        Me.cmdMarkAll = New System.Windows.Forms.Button
        Me.cmdSelectNone = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.fgExpense = New C1.Win.C1FlexGrid.C1FlexGrid
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtCheckNumber = New C1.Win.C1Input.C1TextBox
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.grpCheck.SuspendLayout()
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.txtCheckNumber, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'grpCheck
        '
        Me.grpCheck.Controls.Add(Me.cmdPrint)
        Me.grpCheck.Controls.Add(Me.cmdMarkAll)
        Me.grpCheck.Controls.Add(Me.cmdSelectNone)
        Me.grpCheck.Controls.Add(Me.cmdSelectAll)
        Me.grpCheck.Controls.Add(Me.cmdClose)
        Me.grpCheck.Controls.Add(Me.fgExpense)
        Me.grpCheck.Location = New System.Drawing.Point(8, 32)
        Me.grpCheck.Name = "grpCheck"
        Me.grpCheck.Size = New System.Drawing.Size(816, 368)
        Me.grpCheck.TabIndex = 0
        Me.grpCheck.TabStop = False
        Me.grpCheck.Text = "Unprinted Checks"
        '
        'cmdPrint
        '
        Me.cmdPrint.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPrint.Location = New System.Drawing.Point(328, 336)
        Me.cmdPrint.Name = "cmdPrint"
        Me.cmdPrint.Size = New System.Drawing.Size(160, 23)
        Me.cmdPrint.TabIndex = 8
        Me.cmdPrint.Text = "Print Selected Checks"
        '
        'cmdMarkAll
        '
        Me.cmdMarkAll.Location = New System.Drawing.Point(496, 336)
        Me.cmdMarkAll.Name = "cmdMarkAll"
        Me.cmdMarkAll.Size = New System.Drawing.Size(224, 23)
        Me.cmdMarkAll.TabIndex = 7
        Me.cmdMarkAll.Text = "Mark Selected Checks as Printed"
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Location = New System.Drawing.Point(120, 336)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(96, 23)
        Me.cmdSelectNone.TabIndex = 6
        Me.cmdSelectNone.Text = "Select &None"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(16, 336)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(96, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select &All"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(728, 336)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 23)
        Me.cmdClose.TabIndex = 4
        Me.cmdClose.Text = "&Close"
        '
        'fgExpense
        '
        Me.fgExpense.AllowEditing = False
        Me.fgExpense.BackColor = System.Drawing.SystemColors.Window
        Me.fgExpense.BorderStyle = C1.Win.C1FlexGrid.Util.BaseControls.BorderStyleEnum.Light3D
        Me.fgExpense.ColumnInfo = "9,1,0,0,0,90,Columns:0{Width:22;TextAlign:CenterCenter;TextAlignFixed:CenterCen" & _
            "ter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "1{Width:50;Caption:""Select"";DataType:System.Boolean;TextAlignFixed:CenterCenter;" & _
            "ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "2{Width:91;Caption:""Date"";AllowEditing:False;DataType:System.DateT" & _
            "ime;Format:""d"";TextAlign:LeftCenter;TextAlignFixed:LeftCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "3{Width:74;Caption:""Ref #"";Te" & _
            "xtAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "4{Width:61;Caption:""Printed"";DataType:System.Boolean;TextAlignFi" & _
            "xed:CenterCenter;ImageAlign:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "5{Width:81;Caption:""Check #"";AllowEditing:False;" & _
            "TextAlignFixed:CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "6{Width:174;Caption:""Payee"";AllowEditing:False;TextAlignFixed:" & _
            "CenterCenter;}" & Global.Microsoft.VisualBasic.ChrW(9) & "7{Width:137;Caption:""Memo"";AllowEditing:False;TextAlignFixed:CenterCenter;}" & _
            Global.Microsoft.VisualBasic.ChrW(9) & "8{Caption:""Amount"";AllowEditing:False;DataType:System.Decimal;Format:""c"";TextAlignFixed:CenterC" & _
            "enter;}" & Global.Microsoft.VisualBasic.ChrW(9)
        Me.fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
        Me.fgExpense.ForeColor = System.Drawing.SystemColors.WindowText
        Me.fgExpense.HighLight = C1.Win.C1FlexGrid.HighLightEnum.WithFocus
        Me.fgExpense.KeyActionEnter = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.KeyActionTab = C1.Win.C1FlexGrid.KeyActionEnum.MoveAcross
        Me.fgExpense.Location = New System.Drawing.Point(8, 16)
        Me.fgExpense.Name = "fgExpense"
        Me.fgExpense.Rows.Count = 2
        Me.fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
        Me.fgExpense.Size = New System.Drawing.Size(800, 312)
        Me.fgExpense.Styles = New C1.Win.C1FlexGrid.CellStyleCollection("Normal{Font:Verdana, 8.25pt;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Alternate{BackColor:LightC" & _
            "yan;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Fixed{Font:Verdana, 8.25pt, style=Bold;BackColor:Control;ForeColor:ControlText;TextAli" & _
            "gn:CenterCenter;Border:Flat,1,ControlDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Highlight{BackColor:Highlight;ForeColor:Hig" & _
            "hlightText;TextAlign:LeftCenter;TextEffect:Flat;ImageAlign:LeftCenter;ImageSpac" & _
            "ing:2;Trimming:None;WordWrap:False;Border:Flat,1,Control,Both;Display:Stack;Form" & _
            "at:""c"";}" & Global.Microsoft.VisualBasic.ChrW(9) & "Search{BackColor:Highlight;ForeColor:HighlightText;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Frozen{BackColor:Beige;" & _
            "}" & Global.Microsoft.VisualBasic.ChrW(9) & "EmptyArea{BackColor:AppWorkspace;Border:Flat,1,ControlDarkDark,Both;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Grand" & _
            "Total{BackColor:Black;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal0{BackColor:ControlDarkDark;ForeColor:White;" & _
            "}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal1{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal2{BackColor:Cont" & _
            "rolDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal3{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal" & _
            "4{BackColor:ControlDarkDark;ForeColor:White;}" & Global.Microsoft.VisualBasic.ChrW(9) & "Subtotal5{BackColor:ControlDarkDark;ForeColor" & _
            ":White;}" & Global.Microsoft.VisualBasic.ChrW(9))
        Me.fgExpense.TabIndex = 3
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(536, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(112, 16)
        Me.Label1.TabIndex = 9
        Me.Label1.Text = "Last Check #:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheckNumber
        '
        Me.txtCheckNumber.AllowDbNull = False
        Me.txtCheckNumber.DataType = GetType(Short)
        Me.txtCheckNumber.Enabled = False
        Me.txtCheckNumber.FormatType = C1.Win.C1Input.FormatTypeEnum.Integer
        Me.txtCheckNumber.Location = New System.Drawing.Point(664, 8)
        Me.txtCheckNumber.Name = "txtCheckNumber"
        Me.txtCheckNumber.Size = New System.Drawing.Size(88, 20)
        Me.txtCheckNumber.TabIndex = 8
        Me.txtCheckNumber.Tag = Nothing
        Me.txtCheckNumber.Value = CType(0, Short)
        '
        'Label2
        '
        Me.Label2.Location = New System.Drawing.Point(32, 8)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(88, 15)
        Me.Label2.TabIndex = 19
        Me.Label2.Text = "Bank Account:"
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Location = New System.Drawing.Point(128, 8)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(392, 21)
        Me.cboBankAccount.TabIndex = 18
        '
        'frmPrintChecks
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(834, 407)
        Me.Controls.Add(Me.Label2)
        Me.Controls.Add(Me.cboBankAccount)
        Me.Controls.Add(Me.grpCheck)
        Me.Controls.Add(Me.Label1)
        Me.Controls.Add(Me.txtCheckNumber)
        Me.Name = "frmPrintChecks"
        Me.Text = "Print Checks"
        Me.grpCheck.ResumeLayout(False)
        CType(Me.fgExpense, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.txtCheckNumber, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

End Class
