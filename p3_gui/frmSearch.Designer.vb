Partial Class frmSearch
    Inherits clsP3DetailForm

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

    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents cmdSearch As System.Windows.Forms.Button
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDetails As System.Windows.Forms.Button
    Friend WithEvents lvwSearch As System.Windows.Forms.ListView
    Friend WithEvents tbpSearch As Crownwood.Magic.Controls.TabPage
    Friend WithEvents CtlSmartShortcut1 As p3_gui.ctlSmartShortcut
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents optTenant As System.Windows.Forms.RadioButton
    Friend WithEvents optProperty As System.Windows.Forms.RadioButton
    Friend WithEvents optVendor As System.Windows.Forms.RadioButton
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtCriteria As System.Windows.Forms.TextBox

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(frmSearch))
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl()
        Me.tbpSearch = New Crownwood.Magic.Controls.TabPage()
        Me.GroupBox2 = New System.Windows.Forms.GroupBox()
        Me.lvwSearch = New System.Windows.Forms.ListView()
        Me.PictureBox1 = New System.Windows.Forms.PictureBox()
        Me.cmdDetails = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.GroupBox1 = New System.Windows.Forms.GroupBox()
        Me.optVendor = New System.Windows.Forms.RadioButton()
        Me.optProperty = New System.Windows.Forms.RadioButton()
        Me.optTenant = New System.Windows.Forms.RadioButton()
        Me.cmdSearch = New System.Windows.Forms.Button()
        Me.Label1 = New System.Windows.Forms.Label()
        Me.txtCriteria = New System.Windows.Forms.TextBox()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.CtlSmartShortcut1 = New p3_gui.ctlSmartShortcut()
        Me.TabControl1.SuspendLayout()
        Me.tbpSearch.SuspendLayout()
        Me.GroupBox2.SuspendLayout()
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'TabControl1
        '
        Me.TabControl1.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.TabControl1.IDEPixelArea = True
        Me.TabControl1.InsetPlain = False
        Me.TabControl1.Location = New System.Drawing.Point(8, 8)
        Me.TabControl1.Name = "TabControl1"
        Me.TabControl1.PositionTop = True
        Me.TabControl1.SelectedIndex = 0
        Me.TabControl1.SelectedTab = Me.tbpSearch
        Me.TabControl1.Size = New System.Drawing.Size(688, 504)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 1
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.tbpSearch})
        '
        'tbpSearch
        '
        Me.tbpSearch.Controls.Add(Me.GroupBox2)
        Me.tbpSearch.Controls.Add(Me.PictureBox1)
        Me.tbpSearch.Controls.Add(Me.cmdDetails)
        Me.tbpSearch.Controls.Add(Me.cmdClose)
        Me.tbpSearch.Controls.Add(Me.GroupBox1)
        Me.tbpSearch.Controls.Add(Me.lblTotal)
        Me.tbpSearch.Controls.Add(Me.CtlSmartShortcut1)
        Me.tbpSearch.Location = New System.Drawing.Point(6, 30)
        Me.tbpSearch.Name = "tbpSearch"
        Me.tbpSearch.Size = New System.Drawing.Size(677, 469)
        Me.tbpSearch.TabIndex = 3
        Me.tbpSearch.Title = "Search"
        '
        'GroupBox2
        '
        Me.GroupBox2.Controls.Add(Me.lvwSearch)
        Me.GroupBox2.Location = New System.Drawing.Point(8, 160)
        Me.GroupBox2.Name = "GroupBox2"
        Me.GroupBox2.Size = New System.Drawing.Size(664, 272)
        Me.GroupBox2.TabIndex = 27
        Me.GroupBox2.TabStop = False
        Me.GroupBox2.Text = "Search Results"
        '
        'lvwSearch
        '
        Me.lvwSearch.AllowColumnReorder = True
        Me.lvwSearch.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.lvwSearch.FullRowSelect = True
        Me.lvwSearch.GridLines = True
        Me.lvwSearch.Location = New System.Drawing.Point(8, 16)
        Me.lvwSearch.Name = "lvwSearch"
        Me.lvwSearch.Size = New System.Drawing.Size(648, 248)
        Me.lvwSearch.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwSearch.TabIndex = 3
        Me.lvwSearch.View = System.Windows.Forms.View.Details
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(608, 24)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(56, 50)
        Me.PictureBox1.TabIndex = 26
        Me.PictureBox1.TabStop = False
        '
        'cmdDetails
        '
        Me.cmdDetails.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdDetails.Location = New System.Drawing.Point(480, 440)
        Me.cmdDetails.Name = "cmdDetails"
        Me.cmdDetails.Size = New System.Drawing.Size(88, 24)
        Me.cmdDetails.TabIndex = 4
        Me.cmdDetails.Text = "D&etails"
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdClose.Location = New System.Drawing.Point(576, 440)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(80, 24)
        Me.cmdClose.TabIndex = 5
        Me.cmdClose.Text = "&Close"
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.optVendor)
        Me.GroupBox1.Controls.Add(Me.optProperty)
        Me.GroupBox1.Controls.Add(Me.optTenant)
        Me.GroupBox1.Controls.Add(Me.cmdSearch)
        Me.GroupBox1.Controls.Add(Me.Label1)
        Me.GroupBox1.Controls.Add(Me.txtCriteria)
        Me.GroupBox1.Location = New System.Drawing.Point(8, 88)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(664, 72)
        Me.GroupBox1.TabIndex = 17
        Me.GroupBox1.TabStop = False
        '
        'optVendor
        '
        Me.optVendor.Location = New System.Drawing.Point(416, 16)
        Me.optVendor.Name = "optVendor"
        Me.optVendor.Size = New System.Drawing.Size(80, 16)
        Me.optVendor.TabIndex = 20
        Me.optVendor.Text = "Vendors"
        '
        'optProperty
        '
        Me.optProperty.Location = New System.Drawing.Point(328, 16)
        Me.optProperty.Name = "optProperty"
        Me.optProperty.Size = New System.Drawing.Size(80, 16)
        Me.optProperty.TabIndex = 19
        Me.optProperty.Text = "Properties"
        '
        'optTenant
        '
        Me.optTenant.Checked = True
        Me.optTenant.Location = New System.Drawing.Point(248, 16)
        Me.optTenant.Name = "optTenant"
        Me.optTenant.Size = New System.Drawing.Size(80, 16)
        Me.optTenant.TabIndex = 18
        Me.optTenant.TabStop = True
        Me.optTenant.Text = "Tenants"
        '
        'cmdSearch
        '
        Me.cmdSearch.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.cmdSearch.Location = New System.Drawing.Point(504, 40)
        Me.cmdSearch.Name = "cmdSearch"
        Me.cmdSearch.Size = New System.Drawing.Size(72, 24)
        Me.cmdSearch.TabIndex = 2
        Me.cmdSearch.Text = "&Search"
        '
        'Label1
        '
        Me.Label1.Location = New System.Drawing.Point(16, 40)
        Me.Label1.Name = "Label1"
        Me.Label1.Size = New System.Drawing.Size(192, 24)
        Me.Label1.TabIndex = 15
        Me.Label1.Text = "Search Text:"
        Me.Label1.TextAlign = System.Drawing.ContentAlignment.TopRight
        '
        'txtCriteria
        '
        Me.txtCriteria.Location = New System.Drawing.Point(216, 40)
        Me.txtCriteria.Name = "txtCriteria"
        Me.txtCriteria.Size = New System.Drawing.Size(272, 21)
        Me.txtCriteria.TabIndex = 0
        Me.txtCriteria.Tag = "criteria"
        Me.txtCriteria.Text = ""
        '
        'lblTotal
        '
        Me.lblTotal.Location = New System.Drawing.Point(456, 40)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(104, 16)
        Me.lblTotal.TabIndex = 13
        Me.lblTotal.Text = "0 record(s)"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'CtlSmartShortcut1
        '
        Me.CtlSmartShortcut1.Location = New System.Drawing.Point(8, 8)
        Me.CtlSmartShortcut1.Name = "CtlSmartShortcut1"
        Me.CtlSmartShortcut1.Size = New System.Drawing.Size(400, 80)
        Me.CtlSmartShortcut1.TabIndex = 25
        '
        'frmSearch
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(706, 517)
        Me.Controls.Add(Me.TabControl1)
        Me.Name = "frmSearch"
        Me.Text = "Record Search"
        Me.TabControl1.ResumeLayout(False)
        Me.tbpSearch.ResumeLayout(False)
        Me.GroupBox2.ResumeLayout(False)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub

End Class
