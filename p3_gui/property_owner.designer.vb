Option Strict Off
Option Explicit On
Partial Class property_owner
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdLast As System.Windows.Forms.Button
    Friend WithEvents cmdNext As System.Windows.Forms.Button
    Friend WithEvents cmdPrev As System.Windows.Forms.Button
    Friend WithEvents cmdTop As System.Windows.Forms.Button
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents txtCount As System.Windows.Forms.Label
    Friend WithEvents txtowner_id As System.Windows.Forms.TextBox
    Friend WithEvents lblowner_id As System.Windows.Forms.Label
    Friend WithEvents txtproperty_id As System.Windows.Forms.TextBox
    Friend WithEvents lblproperty_id As System.Windows.Forms.Label
    Friend WithEvents txtfee_basis As System.Windows.Forms.TextBox
    Friend WithEvents lblfee_basis As System.Windows.Forms.Label
    Friend WithEvents txtfee_percentage As System.Windows.Forms.TextBox
    Friend WithEvents lblfee_percentage As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.TextBox
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.TextBox
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.TextBox
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl()
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage()
        Me.cmdAll = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.lblowner_id = New System.Windows.Forms.Label()
        Me.txtowner_id = New System.Windows.Forms.TextBox()
        Me.lblproperty_id = New System.Windows.Forms.Label()
        Me.txtproperty_id = New System.Windows.Forms.TextBox()
        Me.lblfee_basis = New System.Windows.Forms.Label()
        Me.txtfee_basis = New System.Windows.Forms.TextBox()
        Me.lblfee_percentage = New System.Windows.Forms.Label()
        Me.txtfee_percentage = New System.Windows.Forms.TextBox()
        Me.lblcreationdate = New System.Windows.Forms.Label()
        Me.txtcreationdate = New System.Windows.Forms.TextBox()
        Me.lblenteredby = New System.Windows.Forms.Label()
        Me.txtenteredby = New System.Windows.Forms.TextBox()
        Me.lbllastupdated = New System.Windows.Forms.Label()
        Me.txtlastupdated = New System.Windows.Forms.TextBox()
        Me.lbllastuser_id = New System.Windows.Forms.Label()
        Me.txtlastuser_id = New System.Windows.Forms.TextBox()
        Me.txtCount = New System.Windows.Forms.Label()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.cmdSave = New System.Windows.Forms.Button()
        Me.cmdLast = New System.Windows.Forms.Button()
        Me.cmdNext = New System.Windows.Forms.Button()
        Me.cmdPrev = New System.Windows.Forms.Button()
        Me.cmdTop = New System.Windows.Forms.Button()
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.BorderStyle = System.Windows.Forms.BorderStyle.FixedSingle
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(560, 232)
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.AddRange(New System.Windows.Forms.Control() {Me.cmdAll, Me.GroupBox1, Me.txtCount, Me.cmdClose, Me.cmdDelete, Me.cmdNew, Me.cmdSave, Me.cmdLast, Me.cmdNext, Me.cmdPrev, Me.cmdTop})
        Me.TabPage1.Location = New System.Drawing.Point(0, 25)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(560, 207)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "property_owner Details"
        '
        'cmdAll
        '
        Me.cmdAll.Location = New System.Drawing.Point(316, 8)
        Me.cmdAll.Name = "cmdAll"
        Me.cmdAll.Size = New System.Drawing.Size(56, 24)
        Me.cmdAll.TabIndex = 10
        Me.cmdAll.Text = "&View All"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.AddRange(New System.Windows.Forms.Control() {Me.lblowner_id, Me.txtowner_id, Me.lblproperty_id, Me.txtproperty_id, Me.lblfee_basis, Me.txtfee_basis, Me.lblfee_percentage, Me.txtfee_percentage, Me.lblcreationdate, Me.txtcreationdate, Me.lblenteredby, Me.txtenteredby, Me.lbllastupdated, Me.txtlastupdated, Me.lbllastuser_id, Me.txtlastuser_id})
        Me.GroupBox1.Location = New System.Drawing.Point(8, 48)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(544, 140)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'lblowner_id
        '
        Me.lblowner_id.Location = New System.Drawing.Point(12, 20)
        Me.lblowner_id.Name = "lblowner_id"
        Me.lblowner_id.Size = New System.Drawing.Size(92, 16)
        Me.lblowner_id.TabIndex = 0
        Me.lblowner_id.Text = "owner id:"
        Me.lblowner_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtowner_id
        '
        Me.txtowner_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtowner_id.Enabled = False
        Me.txtowner_id.Location = New System.Drawing.Point(112, 20)
        Me.txtowner_id.Name = "txtowner_id"
        Me.txtowner_id.ReadOnly = True
        Me.txtowner_id.Size = New System.Drawing.Size(128, 21)
        Me.txtowner_id.TabIndex = 0
        Me.txtowner_id.TabStop = False
        Me.txtowner_id.Text = ""
        '
        'lblproperty_id
        '
        Me.lblproperty_id.Location = New System.Drawing.Point(260, 20)
        Me.lblproperty_id.Name = "lblproperty_id"
        Me.lblproperty_id.Size = New System.Drawing.Size(92, 16)
        Me.lblproperty_id.TabIndex = 1
        Me.lblproperty_id.Text = "property id:"
        Me.lblproperty_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtproperty_id
        '
        Me.txtproperty_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtproperty_id.Enabled = False
        Me.txtproperty_id.Location = New System.Drawing.Point(372, 20)
        Me.txtproperty_id.Name = "txtproperty_id"
        Me.txtproperty_id.ReadOnly = True
        Me.txtproperty_id.Size = New System.Drawing.Size(128, 21)
        Me.txtproperty_id.TabIndex = 1
        Me.txtproperty_id.TabStop = False
        Me.txtproperty_id.Text = ""
        '
        'lblfee_basis
        '
        Me.lblfee_basis.Location = New System.Drawing.Point(12, 44)
        Me.lblfee_basis.Name = "lblfee_basis"
        Me.lblfee_basis.Size = New System.Drawing.Size(92, 16)
        Me.lblfee_basis.TabIndex = 2
        Me.lblfee_basis.Text = "fee basis:"
        Me.lblfee_basis.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfee_basis
        '
        Me.txtfee_basis.Location = New System.Drawing.Point(112, 44)
        Me.txtfee_basis.Name = "txtfee_basis"
        Me.txtfee_basis.Size = New System.Drawing.Size(128, 21)
        Me.txtfee_basis.TabIndex = 2
        Me.txtfee_basis.Text = ""
        '
        'lblfee_percentage
        '
        Me.lblfee_percentage.Location = New System.Drawing.Point(260, 44)
        Me.lblfee_percentage.Name = "lblfee_percentage"
        Me.lblfee_percentage.Size = New System.Drawing.Size(92, 16)
        Me.lblfee_percentage.TabIndex = 3
        Me.lblfee_percentage.Text = "fee percentage:"
        Me.lblfee_percentage.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfee_percentage
        '
        Me.txtfee_percentage.Location = New System.Drawing.Point(372, 44)
        Me.txtfee_percentage.Name = "txtfee_percentage"
        Me.txtfee_percentage.Size = New System.Drawing.Size(128, 21)
        Me.txtfee_percentage.TabIndex = 3
        Me.txtfee_percentage.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(12, 68)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 4
        Me.lblcreationdate.Text = "creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtcreationdate.Enabled = False
        Me.txtcreationdate.Location = New System.Drawing.Point(112, 68)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.ReadOnly = True
        Me.txtcreationdate.Size = New System.Drawing.Size(128, 21)
        Me.txtcreationdate.TabIndex = 4
        Me.txtcreationdate.TabStop = False
        Me.txtcreationdate.Text = ""
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(260, 68)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 5
        Me.lblenteredby.Text = "enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.Location = New System.Drawing.Point(372, 68)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(128, 21)
        Me.txtenteredby.TabIndex = 5
        Me.txtenteredby.Text = ""
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(12, 92)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 6
        Me.lbllastupdated.Text = "lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtlastupdated.Enabled = False
        Me.txtlastupdated.Location = New System.Drawing.Point(112, 92)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.ReadOnly = True
        Me.txtlastupdated.Size = New System.Drawing.Size(128, 21)
        Me.txtlastupdated.TabIndex = 6
        Me.txtlastupdated.TabStop = False
        Me.txtlastupdated.Text = ""
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(260, 92)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 7
        Me.lbllastuser_id.Text = "lastuser id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.BackColor = System.Drawing.SystemColors.InactiveBorder
        Me.txtlastuser_id.Enabled = False
        Me.txtlastuser_id.Location = New System.Drawing.Point(372, 92)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.ReadOnly = True
        Me.txtlastuser_id.Size = New System.Drawing.Size(128, 21)
        Me.txtlastuser_id.TabIndex = 7
        Me.txtlastuser_id.TabStop = False
        Me.txtlastuser_id.Text = ""
        '
        'txtCount
        '
        Me.txtCount.Location = New System.Drawing.Point(8, 32)
        Me.txtCount.Name = "txtCount"
        Me.txtCount.Size = New System.Drawing.Size(104, 16)
        Me.txtCount.TabIndex = 8
        Me.txtCount.Text = "0 of 0 record(s)"
        Me.txtCount.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(496, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 24)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Location = New System.Drawing.Point(436, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.Size = New System.Drawing.Size(56, 24)
        Me.cmdDelete.TabIndex = 6
        Me.cmdDelete.Text = "&Delete"
        '
        'cmdNew
        '
        Me.cmdNew.Location = New System.Drawing.Point(376, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(56, 24)
        Me.cmdNew.TabIndex = 5
        Me.cmdNew.Text = "&New"
        '
        'cmdSave
        '
        Me.cmdSave.Location = New System.Drawing.Point(256, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(56, 24)
        Me.cmdSave.TabIndex = 4
        Me.cmdSave.Text = "&Save"
        '
        'cmdLast
        '
        Me.cmdLast.Location = New System.Drawing.Point(72, 8)
        Me.cmdLast.Name = "cmdLast"
        Me.cmdLast.Size = New System.Drawing.Size(32, 24)
        Me.cmdLast.TabIndex = 3
        Me.cmdLast.Text = ">>"
        '
        'cmdNext
        '
        Me.cmdNext.Location = New System.Drawing.Point(56, 8)
        Me.cmdNext.Name = "cmdNext"
        Me.cmdNext.Size = New System.Drawing.Size(16, 24)
        Me.cmdNext.TabIndex = 2
        Me.cmdNext.Text = ">"
        '
        'cmdPrev
        '
        Me.cmdPrev.Location = New System.Drawing.Point(40, 8)
        Me.cmdPrev.Name = "cmdPrev"
        Me.cmdPrev.Size = New System.Drawing.Size(16, 24)
        Me.cmdPrev.TabIndex = 1
        Me.cmdPrev.Text = "<"
        '
        'cmdTop
        '
        Me.cmdTop.Location = New System.Drawing.Point(8, 8)
        Me.cmdTop.Name = "cmdTop"
        Me.cmdTop.Size = New System.Drawing.Size(32, 24)
        Me.cmdTop.TabIndex = 0
        Me.cmdTop.Text = "<<"
        '
        'property_owner
        '
        Me.AcceptButton = Me.cmdSave
        Me.AutoScaleBaseSize = New System.Drawing.Size(5, 13)
        Me.CancelButton = Me.cmdClose
        Me.ClientSize = New System.Drawing.Size(576, 253)
        Me.Controls.AddRange(New System.Windows.Forms.Control() {Me.TabControl1})
        Me.MaximizeBox = False
        Me.Name = "property_owner"
        Me.Text = "property_owner"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
