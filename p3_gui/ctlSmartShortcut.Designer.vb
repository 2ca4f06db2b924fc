Partial Class ctlSmartShortcut
    Inherits System.Windows.Forms.UserControl

    'UserControl overrides dispose to clean up the component list.
    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing AndAlso components IsNot Nothing Then
            components.Dispose()
        End If
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(ctlSmartShortcut))
        Me.GroupBox1 = New System.Windows.Forms.GroupBox
        Me.lnkDepositTicket = New System.Windows.Forms.LinkLabel
        Me.lnkJournal = New System.Windows.Forms.LinkLabel
        Me.lnkGL = New System.Windows.Forms.LinkLabel
        Me.lnkPrintChecks = New System.Windows.Forms.LinkLabel
        Me.lnkEnterBills = New System.Windows.Forms.LinkLabel
        Me.lnkCheckbook = New System.Windows.Forms.LinkLabel
        Me.lnkManageRentPosting = New System.Windows.Forms.LinkLabel
        Me.lnkPostTrans = New System.Windows.Forms.LinkLabel
        Me.PictureBox1 = New System.Windows.Forms.PictureBox
        Me.lnkSearch = New System.Windows.Forms.LinkLabel
        Me.lnkNewTenant = New System.Windows.Forms.LinkLabel
        Me.lnkNewProperty = New System.Windows.Forms.LinkLabel
        Me.lnkNewLease = New System.Windows.Forms.LinkLabel
        Me.GroupBox1.SuspendLayout()
        Me.SuspendLayout()
        '
        'GroupBox1
        '
        Me.GroupBox1.Controls.Add(Me.lnkDepositTicket)
        Me.GroupBox1.Controls.Add(Me.lnkJournal)
        Me.GroupBox1.Controls.Add(Me.lnkGL)
        Me.GroupBox1.Controls.Add(Me.lnkPrintChecks)
        Me.GroupBox1.Controls.Add(Me.lnkEnterBills)
        Me.GroupBox1.Controls.Add(Me.lnkCheckbook)
        Me.GroupBox1.Controls.Add(Me.lnkManageRentPosting)
        Me.GroupBox1.Controls.Add(Me.lnkPostTrans)
        Me.GroupBox1.Controls.Add(Me.PictureBox1)
        Me.GroupBox1.Controls.Add(Me.lnkSearch)
        Me.GroupBox1.Controls.Add(Me.lnkNewTenant)
        Me.GroupBox1.Controls.Add(Me.lnkNewProperty)
        Me.GroupBox1.Controls.Add(Me.lnkNewLease)
        Me.GroupBox1.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World, CType(0, Byte))
        Me.GroupBox1.Location = New System.Drawing.Point(4, 0)
        Me.GroupBox1.Name = "GroupBox1"
        Me.GroupBox1.Size = New System.Drawing.Size(396, 72)
        Me.GroupBox1.TabIndex = 18
        Me.GroupBox1.TabStop = False
        Me.GroupBox1.Text = "SmartProcess Shortcuts"
        '
        'lnkDepositTicket
        '
        Me.lnkDepositTicket.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkDepositTicket.Location = New System.Drawing.Point(272, 48)
        Me.lnkDepositTicket.Name = "lnkDepositTicket"
        Me.lnkDepositTicket.Size = New System.Drawing.Size(96, 16)
        Me.lnkDepositTicket.TabIndex = 93
        Me.lnkDepositTicket.TabStop = True
        Me.lnkDepositTicket.Text = "Deposit Ticket"
        Me.lnkDepositTicket.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkJournal
        '
        Me.lnkJournal.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkJournal.Location = New System.Drawing.Point(272, 32)
        Me.lnkJournal.Name = "lnkJournal"
        Me.lnkJournal.Size = New System.Drawing.Size(96, 16)
        Me.lnkJournal.TabIndex = 92
        Me.lnkJournal.TabStop = True
        Me.lnkJournal.Text = "Journal Entry"
        Me.lnkJournal.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkGL
        '
        Me.lnkGL.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkGL.Location = New System.Drawing.Point(272, 16)
        Me.lnkGL.Name = "lnkGL"
        Me.lnkGL.Size = New System.Drawing.Size(96, 16)
        Me.lnkGL.TabIndex = 91
        Me.lnkGL.TabStop = True
        Me.lnkGL.Text = "General Ledger"
        Me.lnkGL.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkPrintChecks
        '
        Me.lnkPrintChecks.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPrintChecks.Location = New System.Drawing.Point(192, 48)
        Me.lnkPrintChecks.Name = "lnkPrintChecks"
        Me.lnkPrintChecks.Size = New System.Drawing.Size(80, 16)
        Me.lnkPrintChecks.TabIndex = 90
        Me.lnkPrintChecks.TabStop = True
        Me.lnkPrintChecks.Text = "Print Checks"
        Me.lnkPrintChecks.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkEnterBills
        '
        Me.lnkEnterBills.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkEnterBills.Location = New System.Drawing.Point(192, 32)
        Me.lnkEnterBills.Name = "lnkEnterBills"
        Me.lnkEnterBills.Size = New System.Drawing.Size(72, 16)
        Me.lnkEnterBills.TabIndex = 89
        Me.lnkEnterBills.TabStop = True
        Me.lnkEnterBills.Text = "Enter Bills"
        Me.lnkEnterBills.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkCheckbook
        '
        Me.lnkCheckbook.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkCheckbook.Location = New System.Drawing.Point(192, 16)
        Me.lnkCheckbook.Name = "lnkCheckbook"
        Me.lnkCheckbook.Size = New System.Drawing.Size(72, 16)
        Me.lnkCheckbook.TabIndex = 88
        Me.lnkCheckbook.TabStop = True
        Me.lnkCheckbook.Text = "Checkbook"
        Me.lnkCheckbook.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkManageRentPosting
        '
        Me.lnkManageRentPosting.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkManageRentPosting.Location = New System.Drawing.Point(96, 48)
        Me.lnkManageRentPosting.Name = "lnkManageRentPosting"
        Me.lnkManageRentPosting.Size = New System.Drawing.Size(96, 16)
        Me.lnkManageRentPosting.TabIndex = 87
        Me.lnkManageRentPosting.TabStop = True
        Me.lnkManageRentPosting.Text = "Check Register"
        Me.lnkManageRentPosting.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkPostTrans
        '
        Me.lnkPostTrans.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkPostTrans.Location = New System.Drawing.Point(96, 32)
        Me.lnkPostTrans.Name = "lnkPostTrans"
        Me.lnkPostTrans.Size = New System.Drawing.Size(80, 16)
        Me.lnkPostTrans.TabIndex = 86
        Me.lnkPostTrans.TabStop = True
        Me.lnkPostTrans.Text = "Tenant Trans."
        Me.lnkPostTrans.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'PictureBox1
        '
        Me.PictureBox1.Image = CType(resources.GetObject("PictureBox1.Image"), System.Drawing.Image)
        Me.PictureBox1.Location = New System.Drawing.Point(368, 8)
        Me.PictureBox1.Name = "PictureBox1"
        Me.PictureBox1.Size = New System.Drawing.Size(24, 24)
        Me.PictureBox1.SizeMode = System.Windows.Forms.PictureBoxSizeMode.StretchImage
        Me.PictureBox1.TabIndex = 85
        Me.PictureBox1.TabStop = False
        '
        'lnkSearch
        '
        Me.lnkSearch.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkSearch.Location = New System.Drawing.Point(96, 16)
        Me.lnkSearch.Name = "lnkSearch"
        Me.lnkSearch.Size = New System.Drawing.Size(48, 16)
        Me.lnkSearch.TabIndex = 84
        Me.lnkSearch.TabStop = True
        Me.lnkSearch.Text = "Search"
        Me.lnkSearch.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkNewTenant
        '
        Me.lnkNewTenant.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNewTenant.Location = New System.Drawing.Point(8, 32)
        Me.lnkNewTenant.Name = "lnkNewTenant"
        Me.lnkNewTenant.Size = New System.Drawing.Size(80, 16)
        Me.lnkNewTenant.TabIndex = 83
        Me.lnkNewTenant.TabStop = True
        Me.lnkNewTenant.Text = "New Tenant"
        Me.lnkNewTenant.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkNewProperty
        '
        Me.lnkNewProperty.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNewProperty.Location = New System.Drawing.Point(8, 16)
        Me.lnkNewProperty.Name = "lnkNewProperty"
        Me.lnkNewProperty.Size = New System.Drawing.Size(88, 16)
        Me.lnkNewProperty.TabIndex = 82
        Me.lnkNewProperty.TabStop = True
        Me.lnkNewProperty.Text = "New Property"
        Me.lnkNewProperty.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'lnkNewLease
        '
        Me.lnkNewLease.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.lnkNewLease.Location = New System.Drawing.Point(8, 48)
        Me.lnkNewLease.Name = "lnkNewLease"
        Me.lnkNewLease.Size = New System.Drawing.Size(80, 16)
        Me.lnkNewLease.TabIndex = 81
        Me.lnkNewLease.TabStop = True
        Me.lnkNewLease.Text = "New Lease"
        Me.lnkNewLease.TextAlign = System.Drawing.ContentAlignment.MiddleLeft
        '
        'ctlSmartShortcut
        '
        Me.Controls.Add(Me.GroupBox1)
        Me.Name = "ctlSmartShortcut"
        Me.Size = New System.Drawing.Size(408, 80)
        Me.GroupBox1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lnkSearch As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNewTenant As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNewProperty As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkNewLease As System.Windows.Forms.LinkLabel
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkManageRentPosting As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPostTrans As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkCheckbook As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkEnterBills As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkPrintChecks As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkGL As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkJournal As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDepositTicket As System.Windows.Forms.LinkLabel

End Class
