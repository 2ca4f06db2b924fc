<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmOLDJL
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

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cboTender As System.Windows.Forms.ComboBox
    Friend WithEvents cboTranType As System.Windows.Forms.ComboBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents cboBankAccount As System.Windows.Forms.ComboBox
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents txtCheck As System.Windows.Forms.TextBox
    Friend WithEvents txtAmount As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents lblBankAccount As System.Windows.Forms.Label
    Friend WithEvents lblAmount As System.Windows.Forms.Label
    Friend WithEvents txtDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents grpMemo As System.Windows.Forms.GroupBox
    Friend WithEvents grpTrans As System.Windows.Forms.GroupBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents optVendor As System.Windows.Forms.RadioButton
    Friend WithEvents optOwner As System.Windows.Forms.RadioButton
    Friend WithEvents optManager As System.Windows.Forms.RadioButton
    Friend WithEvents cboAssociate As System.Windows.Forms.ComboBox
    Friend WithEvents grpBank As System.Windows.Forms.GroupBox
    Friend WithEvents optMinus As System.Windows.Forms.RadioButton
    Friend WithEvents optPLus As System.Windows.Forms.RadioButton
    Friend WithEvents cboProperty As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRecord As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPost As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdSelectNone As System.Windows.Forms.Button
    Friend WithEvents ListView1 As System.Windows.Forms.ListView
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim _resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOLDJL))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.ListView1 = New System.Windows.Forms.ListView
        Me.cmdSelectNone = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdPost = New System.Windows.Forms.Button
        Me.grpBank = New System.Windows.Forms.GroupBox
        Me.optMinus = New System.Windows.Forms.RadioButton
        Me.optPLus = New System.Windows.Forms.RadioButton
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboProperty = New System.Windows.Forms.ComboBox
        Me.txtNotes = New System.Windows.Forms.TextBox
        Me.Label5 = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.grpMemo = New System.Windows.Forms.GroupBox
        Me.optManager = New System.Windows.Forms.RadioButton
        Me.optOwner = New System.Windows.Forms.RadioButton
        Me.optVendor = New System.Windows.Forms.RadioButton
        Me.Label2 = New System.Windows.Forms.Label
        Me.cboAssociate = New System.Windows.Forms.ComboBox
        Me.grpTrans = New System.Windows.Forms.GroupBox
        Me.txtDate = New System.Windows.Forms.DateTimePicker
        Me.txtAmount = New System.Windows.Forms.TextBox
        Me.Label10 = New System.Windows.Forms.Label
        Me.lblAmount = New System.Windows.Forms.Label
        Me.Label8 = New System.Windows.Forms.Label
        Me.txtCheck = New System.Windows.Forms.TextBox
        Me.cboBankAccount = New System.Windows.Forms.ComboBox
        Me.lblBankAccount = New System.Windows.Forms.Label
        Me.cboTender = New System.Windows.Forms.ComboBox
        Me.cboTranType = New System.Windows.Forms.ComboBox
        Me.Label12 = New System.Windows.Forms.Label
        Me.Label13 = New System.Windows.Forms.Label
        Me.cmdRecord = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.grpBank.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.grpMemo.SuspendLayout()
        Me.grpTrans.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(672, 512)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox2)
        Me.TabPage1.Controls.Add(Me.grpBank)
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Controls.Add(Me.grpMemo)
        Me.TabPage1.Controls.Add(Me.grpTrans)
        Me.TabPage1.Controls.Add(Me.cmdRecord)
        Me.TabPage1.Controls.Add(Me.cmdClose)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(661, 477)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Journal Entry"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.ListView1)
        Me.GroupBox2.Controls.Add(Me.cmdSelectNone)
        Me.GroupBox2.Controls.Add(Me.cmdSelectAll)
        Me.GroupBox2.Controls.Add(Me.cmdPost)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 312)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(648, 160)
        Me.GroupBox2.TabIndex = 64
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "UnPosted Entries"
        '
        'ListView1
        '
        Me.ListView1.Location = New System.Drawing.Point(8, 16)
        Me.ListView1.Name = "ListView1"
        Me.ListView1.Size = New System.Drawing.Size(632, 104)
        Me.ListView1.TabIndex = 13
        '
        'cmdSelectNone
        '
        Me.cmdSelectNone.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectNone.Location = New System.Drawing.Point(488, 128)
        Me.cmdSelectNone.Name = "cmdSelectNone"
        Me.cmdSelectNone.Size = New System.Drawing.Size(88, 23)
        Me.cmdSelectNone.TabIndex = 12
        Me.cmdSelectNone.Text = "Select None"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdSelectAll.Location = New System.Drawing.Point(392, 128)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(88, 23)
        Me.cmdSelectAll.TabIndex = 11
        Me.cmdSelectAll.Text = "Select All"
        '
        'cmdPost
        '
        Me.cmdPost.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdPost.Location = New System.Drawing.Point(584, 128)
        Me.cmdPost.Name = "cmdPost"
        Me.cmdPost.Size = New System.Drawing.Size(56, 23)
        Me.cmdPost.TabIndex = 10
        Me.cmdPost.Text = "Post"
        '
        'grpBank
        '
        Me.grpBank.Controls.Add(Me.optMinus)
        Me.grpBank.Controls.Add(Me.optPLus)
        Me.grpBank.Location = New System.Drawing.Point(8, 144)
        Me.grpBank.Name = "grpBank"
        Me.grpBank.Size = New System.Drawing.Size(648, 40)
        Me.grpBank.TabIndex = 63
        Me.grpBank.TabStop = False
        Me.grpBank.Text = "Effect on Bank Account"
        '
        'optMinus
        '
        Me.optMinus.Location = New System.Drawing.Point(336, 16)
        Me.optMinus.Name = "optMinus"
        Me.optMinus.Size = New System.Drawing.Size(280, 16)
        Me.optMinus.TabIndex = 53
        Me.optMinus.Text = "Amount will Decrease the Bank Account"
        '
        'optPLus
        '
        Me.optPLus.Location = New System.Drawing.Point(40, 16)
        Me.optPLus.Name = "optPLus"
        Me.optPLus.Size = New System.Drawing.Size(256, 16)
        Me.optPLus.TabIndex = 52
        Me.optPLus.Text = "Amount will Increase the Bank Account"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.cboProperty)
        Me.GroupBox1.Controls.Add(Me.txtNotes)
        Me.GroupBox1.Controls.Add(Me.Label5)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 184)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(648, 96)
        Me.GroupBox1.TabIndex = 62
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label1.Location = New System.Drawing.Point(16, 16)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(92, 16)
        Me.Label1.TabIndex = 58
        Me.Label1.Text = "Property:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboProperty
        '
        Me.cboProperty.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboProperty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboProperty.Location = New System.Drawing.Point(112, 16)
        Me.cboProperty.Name = "cboProperty"
        Me.cboProperty.Size = New System.Drawing.Size(304, 21)
        Me.cboProperty.TabIndex = 57
        '
        'txtNotes
        '
        Me.txtNotes.AcceptsReturn = True
        Me.txtNotes.AutoSize = False
        Me.txtNotes.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtNotes.Location = New System.Drawing.Point(112, 48)
        Me.txtNotes.Multiline = True
        Me.txtNotes.Name = "txtNotes"
        Me.txtNotes.Size = New System.Drawing.Size(456, 40)
        Me.txtNotes.TabIndex = 7
        Me.txtNotes.Text = ""
        '
        'Label5
        '
        Me.Label5.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label5.Location = New System.Drawing.Point(16, 48)
        Me.Label5.Name = "Label5"
        Me.Label5.Size = New System.Drawing.Size(92, 16)
        Me.Label5.TabIndex = 62
        Me.Label5.Text = "Memo:"
        Me.Label5.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(_resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(584, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 56)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 17
        Me.PictureBox1.TabStop = False
        '
        'grpMemo
        '
        Me.grpMemo.Controls.Add(Me.optManager)
        Me.grpMemo.Controls.Add(Me.optOwner)
        Me.grpMemo.Controls.Add(Me.optVendor)
        Me.grpMemo.Controls.Add(Me.Label2)
        Me.grpMemo.Controls.Add(Me.cboAssociate)
        Me.grpMemo.Location = New System.Drawing.Point(8, 104)
        Me.grpMemo.Name = "grpMemo"
        Me.grpMemo.Size = New System.Drawing.Size(648, 40)
        Me.grpMemo.TabIndex = 8
        Me.grpMemo.TabStop = False
        Me.grpMemo.Text = "Associate with.."
        '
        'optManager
        '
        Me.optManager.Location = New System.Drawing.Point(200, 16)
        Me.optManager.Name = "optManager"
        Me.optManager.Size = New System.Drawing.Size(72, 16)
        Me.optManager.TabIndex = 60
        Me.optManager.Text = "Property Manager"
        '
        'optOwner
        '
        Me.optOwner.Location = New System.Drawing.Point(120, 16)
        Me.optOwner.Name = "optOwner"
        Me.optOwner.Size = New System.Drawing.Size(72, 16)
        Me.optOwner.TabIndex = 59
        Me.optOwner.Text = "Owner"
        '
        'optVendor
        '
        Me.optVendor.Location = New System.Drawing.Point(48, 16)
        Me.optVendor.Name = "optVendor"
        Me.optVendor.Size = New System.Drawing.Size(72, 16)
        Me.optVendor.TabIndex = 58
        Me.optVendor.Text = "Vendor"
        '
        'Label2
        '
        Me.Label2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label2.Location = New System.Drawing.Point(288, 16)
        Me.Label2.Name = "Label2"
        Me.Label2.Size = New System.Drawing.Size(56, 16)
        Me.Label2.TabIndex = 57
        Me.Label2.Text = "Select:"
        Me.Label2.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboAssociate
        '
        Me.cboAssociate.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboAssociate.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboAssociate.Location = New System.Drawing.Point(352, 16)
        Me.cboAssociate.Name = "cboAssociate"
        Me.cboAssociate.Size = New System.Drawing.Size(280, 21)
        Me.cboAssociate.TabIndex = 9
        '
        'grpTrans
        '
        Me.grpTrans.Controls.Add(Me.txtDate)
        Me.grpTrans.Controls.Add(Me.txtAmount)
        Me.grpTrans.Controls.Add(Me.Label10)
        Me.grpTrans.Controls.Add(Me.lblAmount)
        Me.grpTrans.Controls.Add(Me.Label8)
        Me.grpTrans.Controls.Add(Me.txtCheck)
        Me.grpTrans.Controls.Add(Me.cboBankAccount)
        Me.grpTrans.Controls.Add(Me.lblBankAccount)
        Me.grpTrans.Controls.Add(Me.cboTender)
        Me.grpTrans.Controls.Add(Me.cboTranType)
        Me.grpTrans.Controls.Add(Me.Label12)
        Me.grpTrans.Controls.Add(Me.Label13)
        Me.grpTrans.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.grpTrans.Location = New System.Drawing.Point(8, 0)
        Me.grpTrans.Name = "grpTrans"
        Me.grpTrans.Size = New System.Drawing.Size(648, 104)
        Me.grpTrans.TabIndex = 61
        Me.grpTrans.TabStop = False
        '
        'txtDate
        '
        Me.txtDate.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.txtDate.Format = System.Windows.Forms.DateTimePickerFormat.[Short]
        Me.txtDate.Location = New System.Drawing.Point(504, 72)
        Me.txtDate.Name = "txtDate"
        Me.txtDate.Size = New System.Drawing.Size(124, 21)
        Me.txtDate.TabIndex = 6
        '
        'txtAmount
        '
        Me.txtAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtAmount.Location = New System.Drawing.Point(108, 76)
        Me.txtAmount.Name = "txtAmount"
        Me.txtAmount.Size = New System.Drawing.Size(116, 21)
        Me.txtAmount.TabIndex = 5
        Me.txtAmount.Text = "0"
        '
        'Label10
        '
        Me.Label10.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label10.Location = New System.Drawing.Point(416, 72)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(80, 16)
        Me.Label10.TabIndex = 51
        Me.Label10.Text = "Trans. Date:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'lblAmount
        '
        Me.lblAmount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblAmount.Location = New System.Drawing.Point(28, 76)
        Me.lblAmount.Name = "lblAmount"
        Me.lblAmount.Size = New System.Drawing.Size(68, 16)
        Me.lblAmount.TabIndex = 50
        Me.lblAmount.Text = "Amount:"
        Me.lblAmount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label8
        '
        Me.Label8.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label8.Location = New System.Drawing.Point(416, 48)
        Me.Label8.Name = "Label8"
        Me.Label8.Size = New System.Drawing.Size(80, 16)
        Me.Label8.TabIndex = 47
        Me.Label8.Text = "Reference #:"
        Me.Label8.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtCheck
        '
        Me.txtCheck.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtCheck.Location = New System.Drawing.Point(504, 48)
        Me.txtCheck.Name = "txtCheck"
        Me.txtCheck.Size = New System.Drawing.Size(120, 21)
        Me.txtCheck.TabIndex = 4
        Me.txtCheck.Tag = "check"
        Me.txtCheck.Text = ""
        '
        'cboBankAccount
        '
        Me.cboBankAccount.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboBankAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboBankAccount.Location = New System.Drawing.Point(108, 48)
        Me.cboBankAccount.Name = "cboBankAccount"
        Me.cboBankAccount.Size = New System.Drawing.Size(164, 21)
        Me.cboBankAccount.TabIndex = 3
        '
        'lblBankAccount
        '
        Me.lblBankAccount.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lblBankAccount.Location = New System.Drawing.Point(8, 48)
        Me.lblBankAccount.Name = "lblBankAccount"
        Me.lblBankAccount.Size = New System.Drawing.Size(92, 16)
        Me.lblBankAccount.TabIndex = 45
        Me.lblBankAccount.Text = "Bank Account:"
        Me.lblBankAccount.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboTender
        '
        Me.cboTender.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTender.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTender.Location = New System.Drawing.Point(504, 24)
        Me.cboTender.Name = "cboTender"
        Me.cboTender.Size = New System.Drawing.Size(120, 21)
        Me.cboTender.TabIndex = 2
        '
        'cboTranType
        '
        Me.cboTranType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboTranType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cboTranType.Location = New System.Drawing.Point(108, 24)
        Me.cboTranType.Name = "cboTranType"
        Me.cboTranType.Size = New System.Drawing.Size(292, 21)
        Me.cboTranType.TabIndex = 1
        '
        'Label12
        '
        Me.Label12.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label12.Location = New System.Drawing.Point(416, 24)
        Me.Label12.Name = "Label12"
        Me.Label12.Size = New System.Drawing.Size(80, 16)
        Me.Label12.TabIndex = 43
        Me.Label12.Text = "Tender Type:"
        Me.Label12.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label13
        '
        Me.Label13.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Label13.Location = New System.Drawing.Point(20, 24)
        Me.Label13.Name = "Label13"
        Me.Label13.Size = New System.Drawing.Size(80, 16)
        Me.Label13.TabIndex = 42
        Me.Label13.Text = "Trans Type:"
        Me.Label13.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cmdRecord
        '
        Me.cmdRecord.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdRecord.Location = New System.Drawing.Point(488, 288)
        Me.cmdRecord.Name = "cmdRecord"
        Me.cmdRecord.Size = New System.Drawing.Size(96, 23)
        Me.cmdRecord.TabIndex = 9
        Me.cmdRecord.Text = "Record Entry"
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(592, 288)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(60, 24)
        Me.cmdClose.TabIndex = 9
        Me.cmdClose.Text = "&Cancel"
        '
        'frmOLDJL
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(690, 527)
        Me.Controls.Add(Me.TabControl1)
        Me.FormBorderStyle = System.Windows.Forms.FormBorderStyle.FixedSingle
        Me.Name = "frmOLDJL"
        Me.Text = "General Journal"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.grpBank.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.grpMemo.ResumeLayout(False)
        Me.grpTrans.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
