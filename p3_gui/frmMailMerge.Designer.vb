<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> _
Partial Class frmMailMerge
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()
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
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdDeSelectAll As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lvwTenant As System.Windows.Forms.ListView
    Friend WithEvents cboLetter As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAllOnlease As System.Windows.Forms.Button
    Friend WithEvents cmdAllLate As System.Windows.Forms.Button
    Friend WithEvents cmdBirthdaysThisMonth As System.Windows.Forms.Button
    Friend WithEvents cmdMailmerge As System.Windows.Forms.Button
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmMailMerge))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.cmdBirthdaysThisMonth = New System.Windows.Forms.Button
        Me.cmdAllLate = New System.Windows.Forms.Button
        Me.cmdAllOnlease = New System.Windows.Forms.Button
        Me.cmdDeSelectAll = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.lvwTenant = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.GroupBox2 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboLetter = New System.Windows.Forms.ComboBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdMailmerge = New System.Windows.Forms.Button
        Me.GroupBox1.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.cmdBirthdaysThisMonth)
        Me.GroupBox1.Controls.Add(Me.cmdAllLate)
        Me.GroupBox1.Controls.Add(Me.cmdAllOnlease)
        Me.GroupBox1.Controls.Add(Me.cmdDeSelectAll)
        Me.GroupBox1.Controls.Add(Me.cmdSelectAll)
        Me.GroupBox1.Controls.Add(Me.lvwTenant)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(680, 288)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Select Tenants"
        '
        'cmdBirthdaysThisMonth
        '
        Me.cmdBirthdaysThisMonth.Location = New System.Drawing.Point(320, 248)
        Me.cmdBirthdaysThisMonth.Name = "cmdBirthdaysThisMonth"
        Me.cmdBirthdaysThisMonth.Size = New System.Drawing.Size(136, 23)
        Me.cmdBirthdaysThisMonth.TabIndex = 8
        Me.cmdBirthdaysThisMonth.Text = "Birthdays this Month"
        '
        'cmdAllLate
        '
        Me.cmdAllLate.Location = New System.Drawing.Point(216, 248)
        Me.cmdAllLate.Name = "cmdAllLate"
        Me.cmdAllLate.Size = New System.Drawing.Size(96, 23)
        Me.cmdAllLate.TabIndex = 7
        Me.cmdAllLate.Text = "All Overdue"
        '
        'cmdAllOnlease
        '
        Me.cmdAllOnlease.Location = New System.Drawing.Point(112, 248)
        Me.cmdAllOnlease.Name = "cmdAllOnlease"
        Me.cmdAllOnlease.Size = New System.Drawing.Size(96, 23)
        Me.cmdAllOnlease.TabIndex = 6
        Me.cmdAllOnlease.Text = "All on Lease"
        '
        'cmdDeSelectAll
        '
        Me.cmdDeSelectAll.Location = New System.Drawing.Point(552, 248)
        Me.cmdDeSelectAll.Name = "cmdDeSelectAll"
        Me.cmdDeSelectAll.Size = New System.Drawing.Size(96, 23)
        Me.cmdDeSelectAll.TabIndex = 2
        Me.cmdDeSelectAll.Text = "Select None"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(16, 248)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(88, 23)
        Me.cmdSelectAll.TabIndex = 1
        Me.cmdSelectAll.Text = "Select All"
        '
        'lvwTenant
        '
        Me.lvwTenant.CheckBoxes = True
        Me.lvwTenant.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5, Me.ColumnHeader6, Me.ColumnHeader7})
        Me.lvwTenant.Location = New System.Drawing.Point(8, 16)
        Me.lvwTenant.Name = "lvwTenant"
        Me.lvwTenant.Size = New System.Drawing.Size(664, 224)
        Me.lvwTenant.TabIndex = 0
        Me.lvwTenant.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        Me.ColumnHeader1.Width = 108
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tenant Name"
        Me.ColumnHeader2.Width = 110
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Status"
        Me.ColumnHeader3.Width = 70
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Move-out"
        Me.ColumnHeader4.Width = 85
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Rent"
        Me.ColumnHeader5.Width = 90
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Balance"
        Me.ColumnHeader6.Width = 90
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Overdue"
        Me.ColumnHeader7.Width = 90
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(600, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 40)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 5
        Me.PictureBox1.TabStop = False
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.Label1)
        Me.GroupBox2.Controls.Add(Me.cboLetter)
        Me.GroupBox2.Controls.Add(Me.PictureBox1)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 304)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(680, 64)
        Me.GroupBox2.TabIndex = 1
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Mail Merge Option"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(24, 24)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(184, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select Mail Merge Document:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'cboLetter
        '
        Me.cboLetter.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboLetter.Location = New System.Drawing.Point(216, 24)
        Me.cboLetter.Name = "cboLetter"
        Me.cboLetter.Size = New System.Drawing.Size(352, 21)
        Me.cboLetter.TabIndex = 0
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(608, 376)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 23)
        Me.cmdClose.TabIndex = 2
        Me.cmdClose.Text = "&Close"
        '
        'cmdMailmerge
        '
        Me.cmdMailmerge.Location = New System.Drawing.Point(440, 376)
        Me.cmdMailmerge.Name = "cmdMailmerge"
        Me.cmdMailmerge.Size = New System.Drawing.Size(152, 23)
        Me.cmdMailmerge.TabIndex = 3
        Me.cmdMailmerge.Text = "&Process Mail Merge.."
        '
        'frmMailMerge
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(698, 407)
        Me.Controls.Add(Me.cmdMailmerge)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.GroupBox2)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmMailMerge"
        Me.Text = "Manage Tenant Correspondence"
        Me.GroupBox1.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
