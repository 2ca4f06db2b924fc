Partial Class frmReminder

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso Not (components Is Nothing) Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents lvwjob As System.Windows.Forms.ListView
    Friend WithEvents grpTask As System.Windows.Forms.GroupBox
    Friend WithEvents cmdMarkAsComplete As System.Windows.Forms.Button
    Friend WithEvents cmdPostSelectedRent As System.Windows.Forms.Button
    Friend WithEvents cmdViewLease As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lvwTenants As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtDesc As System.Windows.Forms.TextBox
    Friend WithEvents txtTaskType As System.Windows.Forms.Label
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmReminder))
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.grpTask = New System.Windows.Forms.GroupBox
        Me.txtTaskType = New System.Windows.Forms.Label
        Me.txtDesc = New System.Windows.Forms.TextBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdViewLease = New System.Windows.Forms.Button
        Me.cmdPostSelectedRent = New System.Windows.Forms.Button
        Me.cmdMarkAsComplete = New System.Windows.Forms.Button
        Me.lvwTenants = New System.Windows.Forms.ListView
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader4 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader5 = New System.Windows.Forms.ColumnHeader
        Me.lvwjob = New System.Windows.Forms.ListView
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.grpTask.SuspendLayout()
        Me.SuspendLayout()
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdNew.Location = New System.Drawing.Point(624, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 24)
        Me.cmdNew.TabIndex = 20
        Me.cmdNew.Text = "&New"
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(698, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 22
        Me.cmdClose.Text = "&Close"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdRefresh.Location = New System.Drawing.Point(544, 8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(72, 24)
        Me.cmdRefresh.TabIndex = 17
        Me.cmdRefresh.Text = "&Refresh"
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(10, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(776, 464)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 16
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.grpTask)
        Me.TabPage1.Controls.Add(Me.lvwjob)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(765, 429)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Task List"
        '
        'grpTask
        '
        Me.grpTask.Controls.Add(Me.txtTaskType)
        Me.grpTask.Controls.Add(Me.txtDesc)
        Me.grpTask.Controls.Add(Me.PictureBox1)
        Me.grpTask.Controls.Add(Me.cmdViewLease)
        Me.grpTask.Controls.Add(Me.cmdPostSelectedRent)
        Me.grpTask.Controls.Add(Me.cmdMarkAsComplete)
        Me.grpTask.Controls.Add(Me.lvwTenants)
        Me.grpTask.Location = New System.Drawing.Point(8, 184)
        Me.grpTask.Name = "grpTask"
        Me.grpTask.Size = New System.Drawing.Size(744, 232)
        Me.grpTask.TabIndex = 25
        Me.grpTask.TabStop = False
        Me.grpTask.Text = "Task Association + Action"
        '
        'txtTaskType
        '
        Me.txtTaskType.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtTaskType.Location = New System.Drawing.Point(16, 16)
        Me.txtTaskType.Name = "txtTaskType"
        Me.txtTaskType.Size = New System.Drawing.Size(528, 15)
        Me.txtTaskType.TabIndex = 13
        Me.txtTaskType.Text = "--"
        '
        'txtDesc
        '
        Me.txtDesc.AutoSize = False
        Me.txtDesc.BackColor = System.Drawing.SystemColors.Control
        Me.txtDesc.BorderStyle = System.Windows.Forms.BorderStyle.None
        Me.txtDesc.Location = New System.Drawing.Point(16, 32)
        Me.txtDesc.Multiline = True
        Me.txtDesc.Name = "txtDesc"
        Me.txtDesc.ScrollBars = System.Windows.Forms.ScrollBars.Vertical
        Me.txtDesc.Size = New System.Drawing.Size(544, 72)
        Me.txtDesc.TabIndex = 12
        Me.txtDesc.Text = ""
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(616, 56)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(72, 72)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 11
        Me.PictureBox1.TabStop = False
        '
        'cmdViewLease
        '
        Me.cmdViewLease.Enabled = False
        Me.cmdViewLease.Location = New System.Drawing.Point(568, 168)
        Me.cmdViewLease.Name = "cmdViewLease"
        Me.cmdViewLease.Size = New System.Drawing.Size(160, 23)
        Me.cmdViewLease.TabIndex = 4
        Me.cmdViewLease.Text = "View Tenant Detail"
        '
        'cmdPostSelectedRent
        '
        Me.cmdPostSelectedRent.Enabled = False
        Me.cmdPostSelectedRent.Location = New System.Drawing.Point(568, 200)
        Me.cmdPostSelectedRent.Name = "cmdPostSelectedRent"
        Me.cmdPostSelectedRent.Size = New System.Drawing.Size(160, 23)
        Me.cmdPostSelectedRent.TabIndex = 2
        Me.cmdPostSelectedRent.Text = "Post Rent for Selected"
        '
        'cmdMarkAsComplete
        '
        Me.cmdMarkAsComplete.Enabled = False
        Me.cmdMarkAsComplete.Location = New System.Drawing.Point(568, 16)
        Me.cmdMarkAsComplete.Name = "cmdMarkAsComplete"
        Me.cmdMarkAsComplete.Size = New System.Drawing.Size(160, 23)
        Me.cmdMarkAsComplete.TabIndex = 1
        Me.cmdMarkAsComplete.Text = "Mark Task as Complete"
        '
        'lvwTenants
        '
        Me.lvwTenants.CheckBoxes = True
        Me.lvwTenants.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3, Me.ColumnHeader4, Me.ColumnHeader5})
        Me.lvwTenants.Enabled = False
        Me.lvwTenants.FullRowSelect = True
        Me.lvwTenants.GridLines = True
        Me.lvwTenants.Location = New System.Drawing.Point(8, 112)
        Me.lvwTenants.Name = "lvwTenants"
        Me.lvwTenants.Size = New System.Drawing.Size(552, 112)
        Me.lvwTenants.TabIndex = 0
        Me.lvwTenants.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "ID"
        Me.ColumnHeader1.Width = 95
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Tenant Name"
        Me.ColumnHeader2.Width = 150
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Property"
        Me.ColumnHeader3.Width = 95
        '
        'ColumnHeader4
        '
        Me.ColumnHeader4.Text = "Rent"
        Me.ColumnHeader4.Width = 95
        '
        'ColumnHeader5
        '
        Me.ColumnHeader5.Text = "Move Out"
        Me.ColumnHeader5.Width = 100
        '
        'lvwjob
        '
        Me.lvwjob.AllowColumnReorder = True
        Me.lvwjob.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lvwjob.FullRowSelect = True
        Me.lvwjob.GridLines = True
        Me.lvwjob.Location = New System.Drawing.Point(8, 8)
        Me.lvwjob.Name = "lvwjob"
        Me.lvwjob.Size = New System.Drawing.Size(744, 168)
        Me.lvwjob.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwjob.TabIndex = 9
        Me.lvwjob.View = System.Windows.Forms.View.Details
        '
        'frmReminder
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(794, 487)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmReminder"
        Me.Text = "Task Reminder"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.grpTask.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
