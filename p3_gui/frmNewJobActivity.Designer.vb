Partial Class frmNewJobActivity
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Friend WithEvents grpAddNote As System.Windows.Forms.GroupBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtAddedCost As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents chkVemdor As System.Windows.Forms.RadioButton
    Friend WithEvents chkTechnician As System.Windows.Forms.RadioButton
    Friend WithEvents cboSubmittedBy As System.Windows.Forms.ComboBox
    Friend WithEvents txtNote As System.Windows.Forms.TextBox
    Friend WithEvents cmdAddActivity As System.Windows.Forms.Button
    Friend WithEvents cmdCancel As System.Windows.Forms.Button
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmNewJobActivity))
        Me.grpAddNote = New System.Windows.Forms.GroupBox()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdCancel = New System.Windows.Forms.Button()
        Me.Label15 = New System.Windows.Forms.Label()
        Me.txtAddedCost = New System.Windows.Forms.TextBox()
        Me.Label10 = New System.Windows.Forms.Label()
        Me.Label9 = New System.Windows.Forms.Label()
        Me.chkVemdor = New System.Windows.Forms.RadioButton()
        Me.chkTechnician = New System.Windows.Forms.RadioButton()
        Me.cboSubmittedBy = New System.Windows.Forms.ComboBox()
        Me.txtNote = New System.Windows.Forms.TextBox()
        Me.cmdAddActivity = New System.Windows.Forms.Button()
        Me.grpAddNote.SuspendLayout()
        Me.SuspendLayout()
        '
        'grpAddNote
        '
        Me.grpAddNote.Controls.Add(Me.PictureBox1)
        Me.grpAddNote.Controls.Add(Me.cmdCancel)
        Me.grpAddNote.Controls.Add(Me.Label15)
        Me.grpAddNote.Controls.Add(Me.txtAddedCost)
        Me.grpAddNote.Controls.Add(Me.Label10)
        Me.grpAddNote.Controls.Add(Me.Label9)
        Me.grpAddNote.Controls.Add(Me.chkVemdor)
        Me.grpAddNote.Controls.Add(Me.chkTechnician)
        Me.grpAddNote.Controls.Add(Me.cboSubmittedBy)
        Me.grpAddNote.Controls.Add(Me.txtNote)
        Me.grpAddNote.Controls.Add(Me.cmdAddActivity)
        Me.grpAddNote.ForeColor = System.Drawing.SystemColors.WindowText
        Me.grpAddNote.Location = New System.Drawing.Point(13, 9)
        Me.grpAddNote.Name = "grpAddNote"
        Me.grpAddNote.Size = New System.Drawing.Size(715, 227)
        Me.grpAddNote.TabIndex = 23
        Me.grpAddNote.TabStop = False
        Me.grpAddNote.Text = "Add Task Activity"
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(29, 121)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(67, 69)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'cmdCancel
        '
        Me.cmdCancel.Location = New System.Drawing.Point(584, 176)
        Me.cmdCancel.Name = "cmdCancel"
        Me.cmdCancel.Size = New System.Drawing.Size(114, 25)
        Me.cmdCancel.TabIndex = 25
        Me.cmdCancel.Text = "Cancel"
        '
        'Label15
        '
        Me.Label15.Location = New System.Drawing.Point(368, 40)
        Me.Label15.Name = "Label15"
        Me.Label15.Size = New System.Drawing.Size(96, 18)
        Me.Label15.TabIndex = 24
        Me.Label15.Text = "Added Cost:"
        Me.Label15.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'txtAddedCost
        '
        Me.txtAddedCost.Location = New System.Drawing.Point(472, 40)
        Me.txtAddedCost.Name = "txtAddedCost"
        Me.txtAddedCost.Size = New System.Drawing.Size(105, 21)
        Me.txtAddedCost.TabIndex = 21
        Me.txtAddedCost.Text = "0"
        '
        'Label10
        '
        Me.Label10.Location = New System.Drawing.Point(67, 69)
        Me.Label10.Name = "Label10"
        Me.Label10.Size = New System.Drawing.Size(58, 17)
        Me.Label10.TabIndex = 20
        Me.Label10.Text = "Notes:"
        Me.Label10.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'Label9
        '
        Me.Label9.Location = New System.Drawing.Point(19, 43)
        Me.Label9.Name = "Label9"
        Me.Label9.Size = New System.Drawing.Size(106, 17)
        Me.Label9.TabIndex = 19
        Me.Label9.Text = "Submitted By:"
        Me.Label9.TextAlign = System.Drawing.ContentAlignment.MiddleRight
        '
        'chkVemdor
        '
        Me.chkVemdor.Location = New System.Drawing.Point(278, 17)
        Me.chkVemdor.Name = "chkVemdor"
        Me.chkVemdor.Size = New System.Drawing.Size(135, 17)
        Me.chkVemdor.TabIndex = 18
        Me.chkVemdor.Text = "Vendor:"
        '
        'chkTechnician
        '
        Me.chkTechnician.Checked = True
        Me.chkTechnician.Location = New System.Drawing.Point(154, 17)
        Me.chkTechnician.Name = "chkTechnician"
        Me.chkTechnician.Size = New System.Drawing.Size(105, 17)
        Me.chkTechnician.TabIndex = 17
        Me.chkTechnician.TabStop = True
        Me.chkTechnician.Text = "Technician"
        '
        'cboSubmittedBy
        '
        Me.cboSubmittedBy.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboSubmittedBy.Location = New System.Drawing.Point(134, 43)
        Me.cboSubmittedBy.Name = "cboSubmittedBy"
        Me.cboSubmittedBy.Size = New System.Drawing.Size(221, 21)
        Me.cboSubmittedBy.TabIndex = 19
        '
        'txtNote
        '
        Me.txtNote.AutoSize = False
        Me.txtNote.Location = New System.Drawing.Point(134, 69)
        Me.txtNote.Multiline = True
        Me.txtNote.Name = "txtNote"
        Me.txtNote.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtNote.Size = New System.Drawing.Size(442, 136)
        Me.txtNote.TabIndex = 22
        Me.txtNote.Text = ""
        '
        'cmdAddActivity
        '
        Me.cmdAddActivity.ImageAlign = System.Drawing.ContentAlignment.TopCenter
        Me.cmdAddActivity.Location = New System.Drawing.Point(584, 72)
        Me.cmdAddActivity.Name = "cmdAddActivity"
        Me.cmdAddActivity.Size = New System.Drawing.Size(115, 86)
        Me.cmdAddActivity.TabIndex = 23
        Me.cmdAddActivity.Text = "Add Activity Note"
        Me.cmdAddActivity.TextAlign = System.Drawing.ContentAlignment.BottomCenter
        '
        'frmNewJobActivity
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(738, 246)
        Me.Controls.Add(Me.grpAddNote)
        Me.Name = "frmNewJobActivity"
        Me.Text = "New Task Activity"
        Me.grpAddNote.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
