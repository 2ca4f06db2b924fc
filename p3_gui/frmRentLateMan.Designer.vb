<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class frmRentLateMan
    Inherits p3_gui.clsP3DetailForm

    'Form overrides dispose to clean up the component list.
    <System.Diagnostics.DebuggerNonUserCode()> _
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub
    Friend WithEvents TabControl2 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdPostNow As System.Windows.Forms.Button
    Friend WithEvents cmdSelectAll As System.Windows.Forms.Button
    Friend WithEvents Button1 As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwRent As System.Windows.Forms.ListView
    Friend WithEvents cboMonth As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCount As System.Windows.Forms.Label
    Friend WithEvents tbpRentMan As Crownwood.Magic.Controls.TabPage

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRentLateMan))
        Me.TabControl2 = New Crownwood.Magic.Controls.TabControl
        Me.tbpRentMan = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.txtCount = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.Button1 = New System.Windows.Forms.Button
        Me.cmdSelectAll = New System.Windows.Forms.Button
        Me.cmdPostNow = New System.Windows.Forms.Button
        Me.lvwRent = New System.Windows.Forms.ListView
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.cmdClose = New System.Windows.Forms.Button
        Me.Label1 = New System.Windows.Forms.Label
        Me.cboMonth = New System.Windows.Forms.ComboBox
        Me.TabControl2.SuspendLayout()
        Me.tbpRentMan.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl2
        '
        Me.TabControl2.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl2.IDEPixelArea = True
        Me.TabControl2.InsetPlain = False
        Me.TabControl2.Location = New System.Drawing.Point(8, 8)
        Me.TabControl2.Name = "TabControl2"
        Me.TabControl2.PositionTop = True
        Me.TabControl2.SelectedIndex = 0
        Me.TabControl2.SelectedTab = Me.tbpRentMan
        Me.TabControl2.Size = New System.Drawing.Size(736, 384)
        Me.TabControl2.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl2.TabIndex = 0
        Me.TabControl2.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpRentMan})
        '
        'tbpRentMan
        '
        Me.tbpRentMan.Controls.Add(Me.GroupBox1)
        Me.tbpRentMan.Controls.Add(Me.Label1)
        Me.tbpRentMan.Controls.Add(Me.cboMonth)
        Me.tbpRentMan.Location = New System.Drawing.Point(6, 30)
        Me.tbpRentMan.Name = "tbpRentMan"
        Me.tbpRentMan.Size = New System.Drawing.Size(725, 349)
        Me.tbpRentMan.TabIndex = 3
        Me.tbpRentMan.Title = "Rent Manager"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.txtCount)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.Button1)
        Me.GroupBox1.Controls.Add(Me.cmdSelectAll)
        Me.GroupBox1.Controls.Add(Me.cmdPostNow)
        Me.GroupBox1.Controls.Add(Me.lvwRent)
        Me.GroupBox1.Controls.Add(Me.cmdClose)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 40)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(704, 304)
        Me.GroupBox1.TabIndex = 2
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Tenant Rent Status"
        '
        'txtCount
        '
        Me.txtCount.ForeColor = System.Drawing.Color.FromArgb(CType(CType(0, Byte), Integer), CType(CType(0, Byte), Integer), CType(CType(192, Byte), Integer))
        Me.txtCount.Location = New System.Drawing.Point(16, 280)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(432, 16)
        Me.txtCount.TabIndex = 8
        Me.txtCount.Text = "(0)"
        Me.txtCount.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(608, 160)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 64)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 7
        Me.PictureBox1.TabStop = False
        '
        'Button1
        '
        Me.Button1.Location = New System.Drawing.Point(600, 120)
        Me.Button1.Name = "Button1"
        Me.Button1.Size = New System.Drawing.Size(88, 23)
        Me.Button1.TabIndex = 6
        Me.Button1.Text = "Deselect &All"
        '
        'cmdSelectAll
        '
        Me.cmdSelectAll.Location = New System.Drawing.Point(600, 88)
        Me.cmdSelectAll.Name = "cmdSelectAll"
        Me.cmdSelectAll.Size = New System.Drawing.Size(88, 23)
        Me.cmdSelectAll.TabIndex = 5
        Me.cmdSelectAll.Text = "Select &All"
        '
        'cmdPostNow
        '
        Me.cmdPostNow.Location = New System.Drawing.Point(600, 24)
        Me.cmdPostNow.Name = "cmdPostNow"
        Me.cmdPostNow.Size = New System.Drawing.Size(88, 23)
        Me.cmdPostNow.TabIndex = 4
        Me.cmdPostNow.Text = "Post Now!"
        '
        'lvwRent
        '
        Me.lvwRent.CheckBoxes = True
        Me.lvwRent.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader5, Me.ColumnHeader1, Me.ColumnHeader4, Me.ColumnHeader3, Me.ColumnHeader2, Me.ColumnHeader6})
        Me.lvwRent.Location = New System.Drawing.Point(8, 24)
        Me.lvwRent.Name = "lvwRent"
        Me.lvwRent.Size = New System.Drawing.Size(584, 248)
        Me.lvwRent.TabIndex = 3
        Me.lvwRent.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Lease ID"
        Me.ColumnHeader5.Width = 70
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Rent"
        Me.ColumnHeader1.Width = 90
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Subsidy"
        Me.ColumnHeader4.Width = 90
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Property Code"
        Me.ColumnHeader3.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tenant Name"
        Me.ColumnHeader2.Width = 200
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "Tenant ID"
        Me.ColumnHeader6.Width = 70
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(600, 248)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(88, 23)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(88, 8)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(144, 16)
        Me.Label1.TabIndex = 1
        Me.Label1.Text = "Select the Rent Month:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'cboMonth
        '
        Me.cboMonth.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboMonth.Location = New System.Drawing.Point(248, 8)
        Me.cboMonth.Name = "cboMonth"
        Me.cboMonth.Size = New System.Drawing.Size(280, 21)
        Me.cboMonth.TabIndex = 0
        '
        'frmRentLateMan
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(754, 399)
        Me.Controls.Add(Me.TabControl2)
        Me.Name = "frmRentLateMan"
        Me.Text = "Rent & Late Fee Manager"
        Me.TabControl2.ResumeLayout(False)
        Me.tbpRentMan.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
