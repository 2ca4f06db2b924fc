Partial Class p_managerList
    Inherits clsP3DetailForm
    Friend WithEvents lvwp_manager As System.Windows.Forms.ListView
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.lvwp_manager = New System.Windows.Forms.ListView
        Me.lblTotal = New System.Windows.Forms.Label
        Me.cmdNew = New System.Windows.Forms.Button
        Me.cmdDetail = New System.Windows.Forms.Button
        Me.cmdDelete = New System.Windows.Forms.Button
        Me.cmdRefresh = New System.Windows.Forms.Button
        Me.cmdClose = New System.Windows.Forms.Button
        Me.SuspendLayout()
        '
        'lvwp_manager
        '
        Me.lvwp_manager.Location = New System.Drawing.Point(8, 40)
        Me.lvwp_manager.Name = "lvwp_manager"
        Me.lvwp_manager.Size = New System.Drawing.Size(576, 400)
        Me.lvwp_manager.TabIndex = 0
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(8, 448)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(200, 16)
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(8, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 24)
        Me.cmdNew.TabIndex = 1
        Me.cmdNew.Text = "&New"
        '
        'cmdDetail
        '
        Me.cmdDetail.Location = New System.Drawing.Point(80, 8)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(64, 24)
        Me.cmdDetail.TabIndex = 2
        Me.cmdDetail.Text = "De&tail"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(152, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(64, 24)
        Me.cmdDelete.TabIndex = 3
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Location = New System.Drawing.Point(224, 8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(64, 24)
        Me.cmdRefresh.TabIndex = 4
        Me.cmdRefresh.Text = "&Refresh"
        '
        'cmdClose
        '
        Me.cmdClose.Location = New System.Drawing.Point(520, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'p_managerList
        '
        Me.ClientSize = New System.Drawing.Size(592, 472)
        Me.Controls.Add(Me.lvwp_manager)
        Me.Controls.Add(Me.lblTotal)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.cmdClose)
        Me.Name = "p_managerList"
        Me.Text = "Property Manager List"
        Me.ResumeLayout(False)
    End Sub

End Class
