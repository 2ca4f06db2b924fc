Partial Public Class frmRecurManager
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

    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwRecurringCharges As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdRemove As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDetails As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents txtCount As System.Windows.Forms.Label
    Friend WithEvents CtlSmartShortcut1 As p3_gui.ctlSmartShortcut

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmRecurManager))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.CtlSmartShortcut1 = New p3_gui.ctlSmartShortcut
        Me.txtCount = New System.Windows.Forms.Label
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.cmdDetails = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdRemove = New System.Windows.Forms.Button
        Me.lvwRecurringCharges = New System.Windows.Forms.ListView
        Me.ColumnHeader6 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader7 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader10 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader8 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader9 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader1 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader2 = New System.Windows.Forms.ColumnHeader
        Me.ColumnHeader3 = New System.Windows.Forms.ColumnHeader
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.CtlSmartShortcut1)
        Me.GroupBox1.Controls.Add(Me.txtCount)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.cmdDetails)
        Me.GroupBox1.Controls.Add(Me.cmdClose)
        Me.GroupBox1.Controls.Add(Me.cmdRemove)
        Me.GroupBox1.Controls.Add(Me.lvwRecurringCharges)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(744, 432)
        Me.GroupBox1.TabIndex = 0
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "Recurring Transactions"
        '
        'CtlSmartShortcut1
        '
        Me.CtlSmartShortcut1.Location = New System.Drawing.Point(336, 16)
        Me.CtlSmartShortcut1.Name = "CtlSmartShortcut1"
        Me.CtlSmartShortcut1.Size = New System.Drawing.Size(400, 80)
        Me.CtlSmartShortcut1.TabIndex = 66
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(104, 48)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(208, 16)
        Me.txtCount.TabIndex = 65
        Me.txtCount.Text = "-"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(32, 32)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(48, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 64
        Me.PictureBox1.TabStop = False
        '
        'cmdDetails
        '
        Me.cmdDetails.Location = New System.Drawing.Point(488, 400)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.TabIndex = 63
        Me.cmdDetails.Text = "Details"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(648, 400)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.TabIndex = 62
        Me.cmdClose.Text = "Close"
        '
        'cmdRemove
        '
        Me.cmdRemove.Location = New System.Drawing.Point(568, 400)
        Me.cmdRemove.Name = "cmdRemove"
        Me.cmdRemove.TabIndex = 61
        Me.cmdRemove.Text = "Delete"
        '
        'lvwRecurringCharges
        '
        Me.lvwRecurringCharges.Columns.AddRange(New System.Windows.Forms.ColumnHeader() {Me.ColumnHeader6, Me.ColumnHeader7, Me.ColumnHeader10, Me.ColumnHeader8, Me.ColumnHeader9, Me.ColumnHeader1, Me.ColumnHeader2, Me.ColumnHeader3})
        Me.lvwRecurringCharges.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwRecurringCharges.FullRowSelect = True
        Me.lvwRecurringCharges.GridLines = True
        Me.lvwRecurringCharges.HideSelection = False
        Me.lvwRecurringCharges.Location = New System.Drawing.Point(8, 96)
        Me.lvwRecurringCharges.Name = "lvwRecurringCharges"
        Me.lvwRecurringCharges.Size = New System.Drawing.Size(728, 296)
        Me.lvwRecurringCharges.TabIndex = 60
        Me.lvwRecurringCharges.View = System.Windows.Forms.View.Details
        '
        'ColumnHeader6
        '
        Me.ColumnHeader6.Text = "ID"
        Me.ColumnHeader6.Width = 85
        '
        'ColumnHeader7
        '
        Me.ColumnHeader7.Text = "Trans Type"
        Me.ColumnHeader7.Width = 110
        '
        'ColumnHeader10
        '
        Me.ColumnHeader10.Text = "Amount"
        Me.ColumnHeader10.TextAlign = System.Windows.Forms.HorizontalAlignment.Center
        Me.ColumnHeader10.Width = 65
        '
        'ColumnHeader8
        '
        Me.ColumnHeader8.Text = "Frequency"
        Me.ColumnHeader8.Width = 120
        '
        'ColumnHeader9
        '
        Me.ColumnHeader9.Text = "Expires"
        Me.ColumnHeader9.Width = 85
        '
        'ColumnHeader1
        '
        Me.ColumnHeader1.Text = "Tenant"
        Me.ColumnHeader1.Width = 100
        '
        'ColumnHeader2
        '
        Me.ColumnHeader2.Text = "Vendor"
        Me.ColumnHeader2.Width = 100
        '
        'ColumnHeader3
        '
        Me.ColumnHeader3.Text = "Owner"
        Me.ColumnHeader3.Width = 100
        '
        'frmRecurManager
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(762, 447)
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "frmRecurManager"
        Me.Text = "Recurring Manager"
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
