Partial Class ctlP3Desktop
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Friend WithEvents XPanderList1 As XPanderControl.XPanderList
    Friend WithEvents XPander1 As XPanderControl.XPander
    Friend WithEvents lvwTree As System.Windows.Forms.TreeView
    Friend WithEvents XPander2 As XPanderControl.XPander
    Friend WithEvents CustomChart1 As QuameRen.Controls.ChartControl.CustomChart
    Friend WithEvents XPander3 As XPanderControl.XPander
    Friend WithEvents txtGPI As System.Windows.Forms.Label
    Friend WithEvents ProgressControl1 As QuameRen.Controls.ProgressControl.ProgressControl
    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.XPanderList1 = New XPanderControl.XPanderList
        Me.XPander3 = New XPanderControl.XPander
        Me.XPander2 = New XPanderControl.XPander
        Me.CustomChart1 = New QuameRen.Controls.ChartControl.CustomChart
        Me.XPander1 = New XPanderControl.XPander
        Me.lvwTree = New System.Windows.Forms.TreeView
        Me.txtGPI = New System.Windows.Forms.Label
        Me.ProgressControl1 = New QuameRen.Controls.ProgressControl.ProgressControl
        Me.XPanderList1.SuspendLayout()
        Me.XPander3.SuspendLayout()
        Me.XPander2.SuspendLayout()
        Me.XPander1.SuspendLayout()
        Me.SuspendLayout()
        '
        'XPanderList1
        '
        Me.XPanderList1.BackColor = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.XPanderList1.BackColorDark = System.Drawing.Color.FromArgb(CType(CType(99, Byte), Integer), CType(CType(117, Byte), Integer), CType(CType(222, Byte), Integer))
        Me.XPanderList1.BackColorLight = System.Drawing.Color.FromArgb(CType(CType(123, Byte), Integer), CType(CType(162, Byte), Integer), CType(CType(239, Byte), Integer))
        Me.XPanderList1.Controls.Add(Me.XPander3)
        Me.XPanderList1.Controls.Add(Me.XPander2)
        Me.XPanderList1.Controls.Add(Me.XPander1)
        Me.XPanderList1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.XPanderList1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.XPanderList1.Location = New System.Drawing.Point(0, 0)
        Me.XPanderList1.Name = "XPanderList1"
        Me.XPanderList1.Size = New System.Drawing.Size(216, 696)
        Me.XPanderList1.TabIndex = 0
        '
        'XPander3
        '
        Me.XPander3.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XPander3.CaptionColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPander3.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPander3.CaptionText = "Rental Income"
        Me.XPander3.CaptionTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XPander3.CaptionTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPander3.Controls.Add(Me.ProgressControl1)
        Me.XPander3.Controls.Add(Me.txtGPI)
        Me.XPander3.DockPadding.Top = 25
        Me.XPander3.Location = New System.Drawing.Point(8, 480)
        Me.XPander3.Name = "XPander3"
        Me.XPander3.Size = New System.Drawing.Size(200, 208)
        Me.XPander3.TabIndex = 2
        Me.XPander3.Tag = 0
        '
        'XPander2
        '
        Me.XPander2.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XPander2.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XPander2.CaptionColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPander2.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPander2.CaptionText = "Occupancy"
        Me.XPander2.CaptionTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XPander2.CaptionTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPander2.Controls.Add(Me.CustomChart1)
        Me.XPander2.DockPadding.Top = 25
        Me.XPander2.Location = New System.Drawing.Point(8, 312)
        Me.XPander2.Name = "XPander2"
        Me.XPander2.Size = New System.Drawing.Size(200, 160)
        Me.XPander2.TabIndex = 1
        Me.XPander2.Tag = 1
        '
        'CustomChart1
        '
        Me.CustomChart1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.CustomChart1.Location = New System.Drawing.Point(0, 25)
        Me.CustomChart1.Name = "CustomChart1"
        Me.CustomChart1.Size = New System.Drawing.Size(200, 135)
        Me.CustomChart1.TabIndex = 0
        '
        'XPander1
        '
        Me.XPander1.Anchor = CType(((System.Windows.Forms.AnchorStyles.Top Or System.Windows.Forms.AnchorStyles.Left) _
                    Or System.Windows.Forms.AnchorStyles.Right), System.Windows.Forms.AnchorStyles)
        Me.XPander1.BackColor = System.Drawing.Color.FromArgb(CType(CType(214, Byte), Integer), CType(CType(223, Byte), Integer), CType(CType(247, Byte), Integer))
        Me.XPander1.CaptionColor = System.Drawing.Color.FromArgb(CType(CType(198, Byte), Integer), CType(CType(210, Byte), Integer), CType(CType(248, Byte), Integer))
        Me.XPander1.CaptionFont = New System.Drawing.Font("Microsoft Sans Serif", 8.0!, System.Drawing.FontStyle.Bold)
        Me.XPander1.CaptionText = "P3 Data Explorer"
        Me.XPander1.CaptionTextColor = System.Drawing.Color.FromArgb(CType(CType(33, Byte), Integer), CType(CType(93, Byte), Integer), CType(CType(198, Byte), Integer))
        Me.XPander1.CaptionTextHighlightColor = System.Drawing.Color.FromArgb(CType(CType(66, Byte), Integer), CType(CType(142, Byte), Integer), CType(CType(255, Byte), Integer))
        Me.XPander1.Controls.Add(Me.lvwTree)
        Me.XPander1.DockPadding.Top = 25
        Me.XPander1.Location = New System.Drawing.Point(8, 8)
        Me.XPander1.Name = "XPander1"
        Me.XPander1.Size = New System.Drawing.Size(200, 294)
        Me.XPander1.TabIndex = 0
        Me.XPander1.Tag = 2
        '
        'lvwTree
        '
        Me.lvwTree.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.lvwTree.Dock = System.Windows.Forms.DockStyle.Fill
        Me.lvwTree.ImageIndex = -1
        Me.lvwTree.Location = New System.Drawing.Point(0, 25)
        Me.lvwTree.Name = "lvwTree"
        Me.lvwTree.SelectedImageIndex = -1
        Me.lvwTree.Size = New System.Drawing.Size(200, 269)
        Me.lvwTree.TabIndex = 0
        '
        'txtGPI
        '
        Me.txtGPI.Dock = System.Windows.Forms.DockStyle.Bottom
        Me.txtGPI.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.txtGPI.Location = New System.Drawing.Point(0, 192)
        Me.txtGPI.Name = "txtGPI"
        Me.txtGPI.Size = New System.Drawing.Size(200, 16)
        Me.txtGPI.TabIndex = 1
        Me.txtGPI.Text = "GPI "
        Me.txtGPI.TextAlign = System.Drawing.ContentAlignment.MiddleCenter
        '
        'ProgressControl1
        '
        Me.ProgressControl1.ActualValue = New Decimal(New Integer() {0, 0, 0, 0})
        Me.ProgressControl1.Dock = System.Windows.Forms.DockStyle.Fill
        Me.ProgressControl1.Location = New System.Drawing.Point(0, 25)
        Me.ProgressControl1.MaxValue = New Decimal(New Integer() {1000, 0, 0, 0})
        Me.ProgressControl1.Name = "ProgressControl1"
        Me.ProgressControl1.ProgressBackColor = System.Drawing.Color.Khaki
        Me.ProgressControl1.ProgressBarColor = System.Drawing.Color.SteelBlue
        Me.ProgressControl1.ShowPercent = True
        Me.ProgressControl1.Size = New System.Drawing.Size(200, 167)
        Me.ProgressControl1.TabIndex = 4
        '
        'ctlP3Desktop
        '
        Me.Controls.Add(Me.XPanderList1)
        Me.Name = "ctlP3Desktop"
        Me.Size = New System.Drawing.Size(216, 696)
        Me.XPanderList1.ResumeLayout(False)
        Me.XPander3.ResumeLayout(False)
        Me.XPander2.ResumeLayout(False)
        Me.XPander1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
