Partial Class co_user

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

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
    Friend WithEvents lbluser_id As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents lbllast_login_date As System.Windows.Forms.Label
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents lbllogin_count As System.Windows.Forms.Label
    Friend WithEvents txtpassword As System.Windows.Forms.TextBox
    Friend WithEvents lbluser_type As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents cboUserType As System.Windows.Forms.ComboBox
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents lstSites As System.Windows.Forms.CheckedListBox
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents txtlast_login_date As System.Windows.Forms.Label
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents txtlogin_count As System.Windows.Forms.Label
    Friend WithEvents lblpassword As System.Windows.Forms.Label
    Friend WithEvents txtuser_id As System.Windows.Forms.TextBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.Label1 = New System.Windows.Forms.Label
        Me.txtlast_login_date = New System.Windows.Forms.Label
        Me.txtlogin_count = New System.Windows.Forms.Label
        Me.lstSites = New System.Windows.Forms.CheckedListBox
        Me.cboUserType = New System.Windows.Forms.ComboBox
        Me.lbluser_id = New System.Windows.Forms.Label
        Me.txtuser_id = New System.Windows.Forms.TextBox
        Me.lblfirst_name = New System.Windows.Forms.Label
        Me.txtfirst_name = New System.Windows.Forms.TextBox
        Me.lbllast_name = New System.Windows.Forms.Label
        Me.txtlast_name = New System.Windows.Forms.TextBox
        Me.lblpassword = New System.Windows.Forms.Label
        Me.txtpassword = New System.Windows.Forms.TextBox
        Me.lblphone = New System.Windows.Forms.Label
        Me.txtphone = New System.Windows.Forms.TextBox
        Me.lblemail = New System.Windows.Forms.Label
        Me.txtemail = New System.Windows.Forms.TextBox
        Me.lbllast_login_date = New System.Windows.Forms.Label
        Me.lbllogin_count = New System.Windows.Forms.Label
        Me.lbluser_type = New System.Windows.Forms.Label
        Me.lblcreationdate = New System.Windows.Forms.Label
        Me.txtcreationdate = New System.Windows.Forms.Label
        Me.lblenteredby = New System.Windows.Forms.Label
        Me.txtenteredby = New System.Windows.Forms.Label
        Me.lbllastupdated = New System.Windows.Forms.Label
        Me.txtlastupdated = New System.Windows.Forms.Label
        Me.lbllastuser_id = New System.Windows.Forms.Label
        Me.txtlastuser_id = New System.Windows.Forms.Label
        Me.cmdClose = New System.Windows.Forms.Button
        Me.cmdSave = New System.Windows.Forms.Button
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 16)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.TabPage1
        Me.TabControl1.Size = New System.Drawing.Size(376, 528)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.GroupBox1)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(365, 493)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Login Details"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtlast_login_date)
        Me.GroupBox1.Controls.Add(Me.txtlogin_count)
        Me.GroupBox1.Controls.Add(Me.lstSites)
        Me.GroupBox1.Controls.Add(Me.cboUserType)
        Me.GroupBox1.Controls.Add(Me.lbluser_id)
        Me.GroupBox1.Controls.Add(Me.txtuser_id)
        Me.GroupBox1.Controls.Add(Me.lblfirst_name)
        Me.GroupBox1.Controls.Add(Me.txtfirst_name)
        Me.GroupBox1.Controls.Add(Me.lbllast_name)
        Me.GroupBox1.Controls.Add(Me.txtlast_name)
        Me.GroupBox1.Controls.Add(Me.lblpassword)
        Me.GroupBox1.Controls.Add(Me.txtpassword)
        Me.GroupBox1.Controls.Add(Me.lblphone)
        Me.GroupBox1.Controls.Add(Me.txtphone)
        Me.GroupBox1.Controls.Add(Me.lblemail)
        Me.GroupBox1.Controls.Add(Me.txtemail)
        Me.GroupBox1.Controls.Add(Me.lbllast_login_date)
        Me.GroupBox1.Controls.Add(Me.lbllogin_count)
        Me.GroupBox1.Controls.Add(Me.lbluser_type)
        Me.GroupBox1.Controls.Add(Me.lblcreationdate)
        Me.GroupBox1.Controls.Add(Me.txtcreationdate)
        Me.GroupBox1.Controls.Add(Me.lblenteredby)
        Me.GroupBox1.Controls.Add(Me.txtenteredby)
        Me.GroupBox1.Controls.Add(Me.lbllastupdated)
        Me.GroupBox1.Controls.Add(Me.txtlastupdated)
        Me.GroupBox1.Controls.Add(Me.lbllastuser_id)
        Me.GroupBox1.Controls.Add(Me.txtlastuser_id)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 8)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(352, 476)
        Me.GroupBox1.TabIndex = 199
        Me.GroupBox1.TabStop = False
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(20, 198)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(104, 76)
        Me.Label1.TabIndex = 27
        Me.Label1.Text = "Select the Locations/sites the user is allowed to Login to:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_login_date
        '
        Me.txtlast_login_date.AccessibleDescription = "DateTime"
        Me.txtlast_login_date.AccessibleName = "creationdate"
        Me.txtlast_login_date.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlast_login_date.Location = New System.Drawing.Point(140, 324)
        Me.txtlast_login_date.Name = "txtlast_login_date"
        Me.txtlast_login_date.Size = New System.Drawing.Size(184, 21)
        Me.txtlast_login_date.TabIndex = 25
        '
        'txtlogin_count
        '
        Me.txtlogin_count.AccessibleDescription = "String"
        Me.txtlogin_count.AccessibleName = "enteredby"
        Me.txtlogin_count.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlogin_count.Location = New System.Drawing.Point(140, 348)
        Me.txtlogin_count.Name = "txtlogin_count"
        Me.txtlogin_count.Size = New System.Drawing.Size(184, 21)
        Me.txtlogin_count.TabIndex = 26
        '
        'lstSites
        '
        Me.lstSites.Location = New System.Drawing.Point(132, 196)
        Me.lstSites.Name = "lstSites"
        Me.lstSites.Size = New System.Drawing.Size(184, 116)
        Me.lstSites.TabIndex = 24
        '
        'cboUserType
        '
        Me.cboUserType.DropDownStyle = System.Windows.Forms.ComboBoxStyle.DropDownList
        Me.cboUserType.Items.AddRange(New Object() {"< none >", "Admin", "Technician", "Standard User", "Limited User", "No Access"})
        Me.cboUserType.Location = New System.Drawing.Point(132, 166)
        Me.cboUserType.Name = "cboUserType"
        Me.cboUserType.Size = New System.Drawing.Size(182, 21)
        Me.cboUserType.TabIndex = 23
        '
        'lbluser_id
        '
        Me.lbluser_id.Location = New System.Drawing.Point(16, 22)
        Me.lbluser_id.Name = "lbluser_id"
        Me.lbluser_id.Size = New System.Drawing.Size(104, 16)
        Me.lbluser_id.TabIndex = 0
        Me.lbluser_id.Text = "Login  ID:"
        Me.lbluser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtuser_id
        '
        Me.txtuser_id.AccessibleDescription = "String"
        Me.txtuser_id.AccessibleName = "user_id"
        Me.txtuser_id.BackColor = System.Drawing.SystemColors.Window
        Me.txtuser_id.Location = New System.Drawing.Point(132, 22)
        Me.txtuser_id.MaxLength = 15
        Me.txtuser_id.Name = "txtuser_id"
        Me.txtuser_id.Size = New System.Drawing.Size(114, 21)
        Me.txtuser_id.TabIndex = 0
        Me.txtuser_id.TabStop = False
        Me.txtuser_id.Text = ""
        '
        'lblfirst_name
        '
        Me.lblfirst_name.Location = New System.Drawing.Point(16, 46)
        Me.lblfirst_name.Name = "lblfirst_name"
        Me.lblfirst_name.Size = New System.Drawing.Size(104, 16)
        Me.lblfirst_name.TabIndex = 1
        Me.lblfirst_name.Text = "First Name:"
        Me.lblfirst_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtfirst_name
        '
        Me.txtfirst_name.AccessibleDescription = "String"
        Me.txtfirst_name.AccessibleName = "first_name"
        Me.txtfirst_name.Location = New System.Drawing.Point(132, 46)
        Me.txtfirst_name.MaxLength = 20
        Me.txtfirst_name.Name = "txtfirst_name"
        Me.txtfirst_name.Size = New System.Drawing.Size(184, 21)
        Me.txtfirst_name.TabIndex = 1
        Me.txtfirst_name.Text = ""
        '
        'lbllast_name
        '
        Me.lbllast_name.Location = New System.Drawing.Point(16, 70)
        Me.lbllast_name.Name = "lbllast_name"
        Me.lbllast_name.Size = New System.Drawing.Size(104, 16)
        Me.lbllast_name.TabIndex = 2
        Me.lbllast_name.Text = "Last Name:"
        Me.lbllast_name.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlast_name
        '
        Me.txtlast_name.AccessibleDescription = "String"
        Me.txtlast_name.AccessibleName = "last_name"
        Me.txtlast_name.Location = New System.Drawing.Point(132, 70)
        Me.txtlast_name.MaxLength = 30
        Me.txtlast_name.Name = "txtlast_name"
        Me.txtlast_name.Size = New System.Drawing.Size(184, 21)
        Me.txtlast_name.TabIndex = 2
        Me.txtlast_name.Text = ""
        '
        'lblpassword
        '
        Me.lblpassword.Location = New System.Drawing.Point(16, 94)
        Me.lblpassword.Name = "lblpassword"
        Me.lblpassword.Size = New System.Drawing.Size(104, 16)
        Me.lblpassword.TabIndex = 3
        Me.lblpassword.Text = "Password:"
        Me.lblpassword.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtpassword
        '
        Me.txtpassword.AccessibleDescription = "String"
        Me.txtpassword.AccessibleName = "password"
        Me.txtpassword.Location = New System.Drawing.Point(132, 94)
        Me.txtpassword.MaxLength = 150
        Me.txtpassword.Name = "txtpassword"
        Me.txtpassword.PasswordChar = Global.Microsoft.VisualBasic.ChrW(42)
        Me.txtpassword.Size = New System.Drawing.Size(116, 21)
        Me.txtpassword.TabIndex = 3
        Me.txtpassword.Text = ""
        '
        'lblphone
        '
        Me.lblphone.Location = New System.Drawing.Point(16, 118)
        Me.lblphone.Name = "lblphone"
        Me.lblphone.Size = New System.Drawing.Size(104, 16)
        Me.lblphone.TabIndex = 4
        Me.lblphone.Text = "Phone:"
        Me.lblphone.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtphone
        '
        Me.txtphone.AccessibleDescription = "String"
        Me.txtphone.AccessibleName = "phone"
        Me.txtphone.Location = New System.Drawing.Point(132, 118)
        Me.txtphone.MaxLength = 25
        Me.txtphone.Name = "txtphone"
        Me.txtphone.Size = New System.Drawing.Size(184, 21)
        Me.txtphone.TabIndex = 4
        Me.txtphone.Text = ""
        '
        'lblemail
        '
        Me.lblemail.Location = New System.Drawing.Point(16, 142)
        Me.lblemail.Name = "lblemail"
        Me.lblemail.Size = New System.Drawing.Size(104, 16)
        Me.lblemail.TabIndex = 5
        Me.lblemail.Text = "Email:"
        Me.lblemail.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtemail
        '
        Me.txtemail.AccessibleDescription = "String"
        Me.txtemail.AccessibleName = "email"
        Me.txtemail.Location = New System.Drawing.Point(132, 142)
        Me.txtemail.MaxLength = 150
        Me.txtemail.Name = "txtemail"
        Me.txtemail.Size = New System.Drawing.Size(184, 21)
        Me.txtemail.TabIndex = 5
        Me.txtemail.Text = ""
        '
        'lbllast_login_date
        '
        Me.lbllast_login_date.Location = New System.Drawing.Point(26, 328)
        Me.lbllast_login_date.Name = "lbllast_login_date"
        Me.lbllast_login_date.Size = New System.Drawing.Size(104, 16)
        Me.lbllast_login_date.TabIndex = 6
        Me.lbllast_login_date.Text = "Last Login Date:"
        Me.lbllast_login_date.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbllogin_count
        '
        Me.lbllogin_count.Location = New System.Drawing.Point(24, 352)
        Me.lbllogin_count.Name = "lbllogin_count"
        Me.lbllogin_count.Size = New System.Drawing.Size(104, 16)
        Me.lbllogin_count.TabIndex = 7
        Me.lbllogin_count.Text = "Login Count:"
        Me.lbllogin_count.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lbluser_type
        '
        Me.lbluser_type.Location = New System.Drawing.Point(14, 166)
        Me.lbluser_type.Name = "lbluser_type"
        Me.lbluser_type.Size = New System.Drawing.Size(104, 16)
        Me.lbluser_type.TabIndex = 8
        Me.lbluser_type.Text = "User Type:"
        Me.lbluser_type.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'lblcreationdate
        '
        Me.lblcreationdate.Location = New System.Drawing.Point(24, 372)
        Me.lblcreationdate.Name = "lblcreationdate"
        Me.lblcreationdate.Size = New System.Drawing.Size(104, 16)
        Me.lblcreationdate.TabIndex = 11
        Me.lblcreationdate.Text = "Creationdate:"
        Me.lblcreationdate.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtcreationdate
        '
        Me.txtcreationdate.AccessibleDescription = "DateTime"
        Me.txtcreationdate.AccessibleName = "creationdate"
        Me.txtcreationdate.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtcreationdate.Location = New System.Drawing.Point(140, 372)
        Me.txtcreationdate.Name = "txtcreationdate"
        Me.txtcreationdate.Size = New System.Drawing.Size(184, 21)
        Me.txtcreationdate.TabIndex = 12
        '
        'lblenteredby
        '
        Me.lblenteredby.Location = New System.Drawing.Point(24, 396)
        Me.lblenteredby.Name = "lblenteredby"
        Me.lblenteredby.Size = New System.Drawing.Size(104, 16)
        Me.lblenteredby.TabIndex = 13
        Me.lblenteredby.Text = "Enteredby:"
        Me.lblenteredby.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtenteredby
        '
        Me.txtenteredby.AccessibleDescription = "String"
        Me.txtenteredby.AccessibleName = "enteredby"
        Me.txtenteredby.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtenteredby.Location = New System.Drawing.Point(140, 396)
        Me.txtenteredby.Name = "txtenteredby"
        Me.txtenteredby.Size = New System.Drawing.Size(184, 21)
        Me.txtenteredby.TabIndex = 14
        '
        'lbllastupdated
        '
        Me.lbllastupdated.Location = New System.Drawing.Point(24, 420)
        Me.lbllastupdated.Name = "lbllastupdated"
        Me.lbllastupdated.Size = New System.Drawing.Size(104, 16)
        Me.lbllastupdated.TabIndex = 15
        Me.lbllastupdated.Text = "Lastupdated:"
        Me.lbllastupdated.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastupdated
        '
        Me.txtlastupdated.AccessibleDescription = "DateTime"
        Me.txtlastupdated.AccessibleName = "lastupdated"
        Me.txtlastupdated.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastupdated.Location = New System.Drawing.Point(140, 420)
        Me.txtlastupdated.Name = "txtlastupdated"
        Me.txtlastupdated.Size = New System.Drawing.Size(184, 21)
        Me.txtlastupdated.TabIndex = 16
        '
        'lbllastuser_id
        '
        Me.lbllastuser_id.Location = New System.Drawing.Point(24, 444)
        Me.lbllastuser_id.Name = "lbllastuser_id"
        Me.lbllastuser_id.Size = New System.Drawing.Size(104, 16)
        Me.lbllastuser_id.TabIndex = 17
        Me.lbllastuser_id.Text = "Lastuser Id:"
        Me.lbllastuser_id.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtlastuser_id
        '
        Me.txtlastuser_id.AccessibleDescription = "String"
        Me.txtlastuser_id.AccessibleName = "lastuser_id"
        Me.txtlastuser_id.ForeColor = System.Drawing.Color.MediumBlue
        Me.txtlastuser_id.Location = New System.Drawing.Point(140, 444)
        Me.txtlastuser_id.Name = "txtlastuser_id"
        Me.txtlastuser_id.Size = New System.Drawing.Size(184, 21)
        Me.txtlastuser_id.TabIndex = 18
        '
        'cmdClose
        '
        Me.cmdClose.DialogResult = System.Windows.Forms.DialogResult.Cancel
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(312, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 25)
        Me.cmdClose.TabIndex = 14
        Me.cmdClose.Text = "&Close"
        '
        'cmdSave
        '
        Me.cmdSave.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdSave.Location = New System.Drawing.Point(240, 8)
        Me.cmdSave.Name = "cmdSave"
        Me.cmdSave.Size = New System.Drawing.Size(64, 25)
        Me.cmdSave.TabIndex = 11
        Me.cmdSave.Text = "&Save"
        '
        'co_user
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(7, 14)
        Me.ClientSize = New System.Drawing.Size(392, 557)
        Me.Controls.Add(Me.cmdSave)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Bold, System.Drawing.GraphicsUnit.World)
        Me.MaximizeBox = False
        Me.Name = "co_user"
        Me.StartPosition = System.Windows.Forms.FormStartPosition.CenterParent
        Me.Text = "Login Details"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
