Partial Public Class notes
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtnotes_id As System.Windows.Forms.TextBox
    Friend WithEvents lblnotes_id As System.Windows.Forms.Label
    Friend WithEvents txttenant_id As System.Windows.Forms.TextBox
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents txtowner_id As System.Windows.Forms.TextBox
    Friend WithEvents lblowner_id As System.Windows.Forms.Label
    Friend WithEvents txtvendor_id As System.Windows.Forms.TextBox
    Friend WithEvents lblvendor_id As System.Windows.Forms.Label
    Friend WithEvents txtnotes As System.Windows.Forms.TextBox
    Friend WithEvents lblnotes As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.TextBox
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.TextBox
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.TextBox
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.TextBox
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(notes))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lblnotes_id = New System.Windows.Forms.Label
        Me.txtnotes_id = New System.Windows.Forms.TextBox
        Me.lbltenant_id = New System.Windows.Forms.Label
        Me.txttenant_id = New System.Windows.Forms.TextBox
        Me.lblowner_id = New System.Windows.Forms.Label
        Me.txtowner_id = New System.Windows.Forms.TextBox
        Me.lblvendor_id = New System.Windows.Forms.Label
        Me.txtvendor_id = New System.Windows.Forms.TextBox
        Me.lblnotes = New System.Windows.Forms.Label
        Me.txtnotes = New System.Windows.Forms.TextBox
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.TextBox
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.TextBox
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.TextBox
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.TextBox
        Me.cmdClose = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(616, 424)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(605, 389)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Note Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.lblnotes_id)
        Me.GroupBox1.Controls.Add(Me.txtnotes_id)
        Me.GroupBox1.Controls.Add(Me.lbltenant_id)
        Me.GroupBox1.Controls.Add(Me.txttenant_id)
        Me.GroupBox1.Controls.Add(Me.lblowner_id)
        Me.GroupBox1.Controls.Add(Me.txtowner_id)
        Me.GroupBox1.Controls.Add(Me.lblvendor_id)
        Me.GroupBox1.Controls.Add(Me.txtvendor_id)
        Me.GroupBox1.Controls.Add(Me.lblnotes)
        Me.GroupBox1.Controls.Add(Me.txtnotes)
        Me.GroupBox1.Controls.Add(Me.lblcreationdate)
        Me.GroupBox1.Controls.Add(Me.txtcreationdate)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(592, 376)
        Me.GroupBox1.TabIndex = 9
        Me.GroupBox1.TabStop = False
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(16, 184)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(64, 48)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 10
        Me.PictureBox1.TabStop = False
        '
        'lblnotes_id
        '
        Me.lblnotes_id.Location = New System.Drawing.Point(16, 24)
        Me.lblnotes_id.Name = "lblnotes_id"
        Me.lblnotes_id.Size = New System.Drawing.Size(92, 16)
        Me.lblnotes_id.TabIndex = 0
        Me.lblnotes_id.Text = "notes id:"
        Me.lblnotes_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtnotes_id
        '
        Me.txtnotes_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtnotes_id.Enabled = False
        Me.txtnotes_id.Location = New System.Drawing.Point(112, 24)
        Me.txtnotes_id.Name = "txtnotes_id"
        Me.txtnotes_id.ReadOnly = True
        Me.txtnotes_id.Size = New System.Drawing.Size(160, 21)
        Me.txtnotes_id.TabIndex = 0
        Me.txtnotes_id.TabStop = False
        Me.txtnotes_id.Text = ""
        '
        'lbltenant_id
        '
        Me.lbltenant_id.Location = New System.Drawing.Point(304, 16)
        Me.lbltenant_id.Name = "lbltenant_id"
        Me.lbltenant_id.Size = New System.Drawing.Size(92, 16)
        Me.lbltenant_id.TabIndex = 1
        Me.lbltenant_id.Text = "tenant id:"
        Me.lbltenant_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txttenant_id
        '
        Me.txttenant_id.BackColor = System.Drawing.SystemColors.Window
        Me.txttenant_id.Enabled = False
        Me.txttenant_id.Location = New System.Drawing.Point(408, 16)
        Me.txttenant_id.Name = "txttenant_id"
        Me.txttenant_id.ReadOnly = True
        Me.txttenant_id.Size = New System.Drawing.Size(164, 21)
        Me.txttenant_id.TabIndex = 1
        Me.txttenant_id.TabStop = False
        Me.txttenant_id.Text = ""
        '
        'lblowner_id
        '
        Me.lblowner_id.Location = New System.Drawing.Point(16, 48)
        Me.lblowner_id.Name = "lblowner_id"
        Me.lblowner_id.Size = New System.Drawing.Size(92, 16)
        Me.lblowner_id.TabIndex = 2
        Me.lblowner_id.Text = "owner id:"
        Me.lblowner_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtowner_id
        '
        Me.txtowner_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtowner_id.Enabled = False
        Me.txtowner_id.Location = New System.Drawing.Point(112, 48)
        Me.txtowner_id.Name = "txtowner_id"
        Me.txtowner_id.ReadOnly = True
        Me.txtowner_id.Size = New System.Drawing.Size(160, 21)
        Me.txtowner_id.TabIndex = 2
        Me.txtowner_id.TabStop = False
        Me.txtowner_id.Text = ""
        '
        'lblvendor_id
        '
        Me.lblvendor_id.Location = New System.Drawing.Point(304, 40)
        Me.lblvendor_id.Name = "lblvendor_id"
        Me.lblvendor_id.Size = New System.Drawing.Size(92, 16)
        Me.lblvendor_id.TabIndex = 3
        Me.lblvendor_id.Text = "vendor id:"
        Me.lblvendor_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtvendor_id
        '
        Me.txtvendor_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtvendor_id.Enabled = False
        Me.txtvendor_id.Location = New System.Drawing.Point(408, 40)
        Me.txtvendor_id.Name = "txtvendor_id"
        Me.txtvendor_id.ReadOnly = True
        Me.txtvendor_id.Size = New System.Drawing.Size(164, 21)
        Me.txtvendor_id.TabIndex = 3
        Me.txtvendor_id.TabStop = False
        Me.txtvendor_id.Text = ""
        '
        'lblnotes
        '
        Me.lblnotes.Location = New System.Drawing.Point(64, 128)
        Me.lblnotes.Name = "lblnotes"
        Me.lblnotes.Size = New System.Drawing.Size(40, 16)
        Me.lblnotes.TabIndex = 4
        Me.lblnotes.Text = "notes:"
        Me.lblnotes.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtnotes
        '
        Me.txtnotes.BackColor = System.Drawing.SystemColors.Window
        Me.txtnotes.Enabled = False
        Me.txtnotes.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.txtnotes.Location = New System.Drawing.Point(112, 128)
        Me.txtnotes.Multiline = True
        Me.txtnotes.Name = "txtnotes"
        Me.txtnotes.ScrollBars = System.Windows.Forms.ScrollBars.Both
        Me.txtnotes.Size = New System.Drawing.Size(456, 240)
        Me.txtnotes.TabIndex = 4
        Me.txtnotes.TabStop = False
        Me.txtnotes.Text = ""
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(16, 72)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(92, 16)
        Me.lblcreationdate.TabIndex = 6
        Me.lblcreationdate.Text = "creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.BackColor = System.Drawing.SystemColors.Window
        Me.txtcreationdate.Enabled = False
        Me.txtcreationdate.Location = New System.Drawing.Point(112, 72)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.ReadOnly = True
        Me.txtcreationdate.Size = New System.Drawing.Size(160, 21)
        Me.txtcreationdate.TabIndex = 6
        Me.txtcreationdate.TabStop = False
        Me.txtcreationdate.Text = ""
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(304, 64)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(92, 16)
        Me.lblenteredby.TabIndex = 7
        Me.lblenteredby.Text = "enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.BackColor = System.Drawing.SystemColors.Window
        Me.txtenteredby.Enabled = False
        Me.txtenteredby.Location = New System.Drawing.Point(408, 64)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(164, 21)
        Me.txtenteredby.TabIndex = 7
        Me.txtenteredby.TabStop = False
        Me.txtenteredby.Text = ""
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(16, 96)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(92, 16)
        Me.lbllastuser_id.TabIndex = 8
        Me.lbllastuser_id.Text = "lastuser id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtlastuser_id.Enabled = False
        Me.txtlastuser_id.Location = New System.Drawing.Point(112, 96)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.ReadOnly = True
        Me.txtlastuser_id.Size = New System.Drawing.Size(160, 21)
        Me.txtlastuser_id.TabIndex = 8
        Me.txtlastuser_id.TabStop = False
        Me.txtlastuser_id.Text = ""
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(304, 88)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(92, 16)
        Me.lbllastupdated.TabIndex = 9
        Me.lbllastupdated.Text = "lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.BackColor = System.Drawing.SystemColors.Window
        Me.txtlastupdated.Enabled = False
        Me.txtlastupdated.Location = New System.Drawing.Point(408, 88)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.ReadOnly = True
        Me.txtlastupdated.Size = New System.Drawing.Size(164, 21)
        Me.txtlastupdated.TabIndex = 9
        Me.txtlastupdated.TabStop = False
        Me.txtlastupdated.Text = ""
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Location = New System.Drawing.Point(560, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(56, 24)
        Me.cmdClose.TabIndex = 7
        Me.cmdClose.Text = "&Close"
        '
        'notes
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(634, 455)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "notes"
        Me.Text = "Note"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
End Class
