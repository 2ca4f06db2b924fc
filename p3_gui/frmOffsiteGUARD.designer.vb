Partial Class frmOffsiteGUARD
	Inherits clsP3DetailForm

	Public Sub New()
		MyBase.New()
		InitializeComponent()
	End Sub

	'Form overrides dispose to clean up the component list.
	Protected Overrides Sub Dispose(ByVal disposing As Boolean)
		If disposing AndAlso components IsNot Nothing Then
			components.Dispose()
		End If
		MyBase.Dispose(disposing)
	End Sub
	Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
	Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents cmdInstantRestore As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents ctlListView As System.Windows.Forms.ListView
	Friend WithEvents cmdBackupNow As System.Windows.Forms.Button

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer

	'NOTE: The following procedure is required by the Windows Form Designer
	'It can be modified using the Windows Form Designer.  
	'Do not modify it using the code editor.
	Friend WithEvents Bdate As System.Windows.Forms.ColumnHeader
	Friend WithEvents Bytes As System.Windows.Forms.ColumnHeader
	Friend WithEvents Id As System.Windows.Forms.ColumnHeader
	Friend WithEvents Prop As System.Windows.Forms.ColumnHeader
	Friend WithEvents Tenants As System.Windows.Forms.ColumnHeader
	Friend WithEvents Transactions As System.Windows.Forms.ColumnHeader
	Friend WithEvents Lease As System.Windows.Forms.ColumnHeader
	<System.Diagnostics.DebuggerStepThrough()> _
	Private Sub InitializeComponent()
		Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmOffsiteGUARD))
		Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
		Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
		Me.cmdBackupNow = New System.Windows.Forms.Button
		Me.cmdClose = New System.Windows.Forms.Button
		Me.PictureBox1 = New System.Windows.Forms.PictureBox
		Me.cmdInstantRestore = New System.Windows.Forms.Button
		Me.ctlListView = New System.Windows.Forms.ListView
		Me.Bdate = New System.Windows.Forms.ColumnHeader
		Me.Bytes = New System.Windows.Forms.ColumnHeader
		Me.Id = New System.Windows.Forms.ColumnHeader
		Me.Prop = New System.Windows.Forms.ColumnHeader
		Me.Tenants = New System.Windows.Forms.ColumnHeader
		Me.Transactions = New System.Windows.Forms.ColumnHeader
		Me.Lease = New System.Windows.Forms.ColumnHeader
		Me.TabControl1.SuspendLayout()
		Me.TabPage1.SuspendLayout()
		Me.SuspendLayout()
		'
		'TabControl1
		'
		Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
		Me.TabControl1.IDEPixelArea = True
		Me.TabControl1.InsetPlain = False
		Me.TabControl1.Location = New System.Drawing.Point(6, 4)
		Me.TabControl1.Name = "TabControl1"
		Me.TabControl1.PositionTop = True
		Me.TabControl1.SelectedIndex = 0
		Me.TabControl1.SelectedTab = Me.TabPage1
		Me.TabControl1.Size = New System.Drawing.Size(610, 380)
		Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
		Me.TabControl1.TabIndex = 1
		Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
		'
		'TabPage1
		'
		Me.TabPage1.Controls.Add(Me.cmdBackupNow)
		Me.TabPage1.Controls.Add(Me.cmdClose)
		Me.TabPage1.Controls.Add(Me.PictureBox1)
		Me.TabPage1.Controls.Add(Me.cmdInstantRestore)
		Me.TabPage1.Controls.Add(Me.ctlListView)
		Me.TabPage1.Location = New System.Drawing.Point(6, 30)
		Me.TabPage1.Name = "TabPage1"
		Me.TabPage1.Size = New System.Drawing.Size(599, 345)
		Me.TabPage1.TabIndex = 3
		Me.TabPage1.Title = "Offsite Backup Instances"
		'
		'cmdBackupNow
		'
		Me.cmdBackupNow.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
		Me.cmdBackupNow.Location = New System.Drawing.Point(392, 272)
		Me.cmdBackupNow.Name = "cmdBackupNow"
		Me.cmdBackupNow.Size = New System.Drawing.Size(112, 23)
		Me.cmdBackupNow.TabIndex = 4
		Me.cmdBackupNow.Text = "Backup Now!"
		'
		'cmdClose
		'
		Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
		Me.cmdClose.Location = New System.Drawing.Point(512, 272)
		Me.cmdClose.Name = "cmdClose"
		Me.cmdClose.Size = New System.Drawing.Size(64, 23)
		Me.cmdClose.TabIndex = 3
		Me.cmdClose.Text = "&Close"
		'
		'PictureBox1
		'
		Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
		Me.PictureBox1.Location = New System.Drawing.Point(8, 240)
		Me.PictureBox1.Name = "PictureBox1"
		Me.PictureBox1.Size = New System.Drawing.Size(232, 96)
		Me.PictureBox1.TabIndex = 2
		Me.PictureBox1.TabStop = False
		'
		'cmdInstantRestore
		'
		Me.cmdInstantRestore.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
		Me.cmdInstantRestore.Location = New System.Drawing.Point(272, 272)
		Me.cmdInstantRestore.Name = "cmdInstantRestore"
		Me.cmdInstantRestore.Size = New System.Drawing.Size(112, 23)
		Me.cmdInstantRestore.TabIndex = 1
		Me.cmdInstantRestore.Text = "InstantRestore.."
		'
		'ctlListView
		'
		Me.ctlListView.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.Bdate, Me.Bytes, Me.Prop, Me.Tenants, Me.Transactions, Me.Lease, Me.Id})
		Me.ctlListView.GridLines = True
		Me.ctlListView.Location = New System.Drawing.Point(8, 8)
		Me.ctlListView.Name = "ctlListView"
		Me.ctlListView.Size = New System.Drawing.Size(584, 224)
		Me.ctlListView.TabIndex = 0
		Me.ctlListView.View = System.Windows.Forms.View.Details
		'
		'Bdate
		'
		Me.Bdate.Text = "Backup Date"
		Me.Bdate.Width = 180
		'
		'Bytes
		'
		Me.Bytes.Text = "Bytes"
		Me.Bytes.Width = 80
		'
		'Id
		'
		Me.Id.Text = "ID"
		Me.Id.Width = 250
		'
		'Prop
		'
		Me.Prop.Text = "Properties"
		Me.Prop.Width = 80
		'
		'Tenants
		'
		Me.Tenants.Text = "Tenants"
		Me.Tenants.Width = 75
		'
		'Transactions
		'
		Me.Transactions.Text = "Transactions"
		Me.Transactions.Width = 90
		'
		'Lease
		'
		Me.Lease.Text = "Leases"
		Me.Lease.Width = 80
		'
		'frmOffsiteGUARD
		'
		Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
		Me.ClientSize = New System.Drawing.Size(624, 389)
		Me.Controls.Add(Me.TabControl1)
		Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
		Me.Name = "frmOffsiteGUARD"
		Me.Text = "OffsiteGUARD (tm)"
		Me.TabControl1.ResumeLayout(False)
		Me.TabPage1.ResumeLayout(False)
		Me.ResumeLayout(False)

	End Sub

End Class
