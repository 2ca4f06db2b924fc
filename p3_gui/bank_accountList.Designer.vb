<Global.Microsoft.VisualBasic.CompilerServices.DesignerGenerated()> Partial Class bank_accountList
#Region " Windows Form Designer generated code "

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
    <DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(bank_accountList))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.lvwbank_account = New System.Windows.Forms.ListView
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.lblTotal = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdNew = New System.Windows.Forms.Button
        Me.CtlSmartShortcut1 = New p3_gui.ctlSmartShortcut
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(688, 492)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.PictureBox1)
        Me.TabPage1.Controls.Add(Me.CtlSmartShortcut1)
        Me.TabPage1.Controls.Add(Me.lvwbank_account)
        Me.TabPage1.Controls.Add(Me.lblTotal)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(677, 457)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Bank Account List"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(336, 8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(64, 24)
        Me.cmdRefresh.TabIndex = 16
        Me.cmdRefresh.Text = "&Refresh"
        '
        'lvwbank_account
        '
        Me.lvwbank_account.AllowColumnReorder = True
        Me.lvwbank_account.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lvwbank_account.FullRowSelect = True
        Me.lvwbank_account.GridLines = True
        Me.lvwbank_account.Location = New System.Drawing.Point(8, 88)
        Me.lvwbank_account.Name = "lvwbank_account"
        Me.lvwbank_account.Size = New System.Drawing.Size(664, 360)
        Me.lvwbank_account.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwbank_account.TabIndex = 15
        Me.lvwbank_account.View = System.Windows.Forms.View.Details
        '
        'cmdDetail
        '
        Me.cmdDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDetail.Location = New System.Drawing.Point(408, 8)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(64, 24)
        Me.cmdDetail.TabIndex = 14
        Me.cmdDetail.Text = "&Detail"
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(432, 40)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(104, 16)
        Me.lblTotal.TabIndex = 13
        Me.lblTotal.Text = "0 record(s)"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(624, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDelete.Location = New System.Drawing.Point(552, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdDelete.Size = New System.Drawing.Size(64, 24)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "De&lete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(480, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 24)
        Me.cmdNew.TabIndex = 10
        Me.cmdNew.Text = "&New"
        '
        'CtlSmartShortcut1
        '
        Me.CtlSmartShortcut1.Location = New System.Drawing.Point(8, 8)
        Me.CtlSmartShortcut1.Name = "CtlSmartShortcut1"
        Me.CtlSmartShortcut1.Size = New System.Drawing.Size(400, 80)
        Me.CtlSmartShortcut1.TabIndex = 18
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(600, 16)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 19
        Me.PictureBox1.TabStop = False
        '
        'bank_accountList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(706, 519)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.Name = "bank_accountList"
        Me.Text = "Bank Account List"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
#End Region

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
	Friend WithEvents cmdClose As System.Windows.Forms.Button
	Friend WithEvents lvwbank_account As System.Windows.Forms.ListView
	Friend WithEvents lblTotal As System.Windows.Forms.Label
	Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
	Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
	Friend WithEvents cmdRefresh As System.Windows.Forms.Button
	Friend WithEvents CtlSmartShortcut1 As p3_gui.ctlSmartShortcut
	Friend WithEvents cmdDelete As System.Windows.Forms.Button
	Friend WithEvents cmdNew As System.Windows.Forms.Button
End Class
