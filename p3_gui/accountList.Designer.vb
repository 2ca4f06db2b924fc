Partial Class accountList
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

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> _
    Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container()
        Me.TabControl1 = New Crownwood.Magic.Controls.TabControl()
        Me.TabPage1 = New Crownwood.Magic.Controls.TabPage()
        Me.optAll = New System.Windows.Forms.RadioButton()
        Me.optIncome = New System.Windows.Forms.RadioButton()
        Me.optExpense = New System.Windows.Forms.RadioButton()
        Me.optEquity = New System.Windows.Forms.RadioButton()
        Me.optLiability = New System.Windows.Forms.RadioButton()
        Me.optAsset = New System.Windows.Forms.RadioButton()
        Me.cmdViewLedgerRegister = New System.Windows.Forms.Button()
        Me.lvwaccount = New System.Windows.Forms.ListView()
        Me.lblTotal = New System.Windows.Forms.Label()
        Me.cmdRefresh = New System.Windows.Forms.Button()
        Me.cmdDetail = New System.Windows.Forms.Button()
        Me.cmdClose = New System.Windows.Forms.Button()
        Me.cmdDelete = New System.Windows.Forms.Button()
        Me.cmdNew = New System.Windows.Forms.Button()
        Me.ImageList1 = New System.Windows.Forms.ImageList(Me.components)
        Me.TabControl1.SuspendLayout()
        Me.TabPage1.SuspendLayout()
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
        Me.TabControl1.Size = New System.Drawing.Size(640, 560)
        Me.TabControl1.Style = Crownwood.Magic.Common.VisualStyle.Plain
        Me.TabControl1.TabIndex = 0
        Me.TabControl1.TabPages.AddRange(New Crownwood.Magic.Controls.TabPage() {Me.TabPage1})
        '
        'TabPage1
        '
        Me.TabPage1.Controls.Add(Me.optAll)
        Me.TabPage1.Controls.Add(Me.optIncome)
        Me.TabPage1.Controls.Add(Me.optExpense)
        Me.TabPage1.Controls.Add(Me.optEquity)
        Me.TabPage1.Controls.Add(Me.optLiability)
        Me.TabPage1.Controls.Add(Me.optAsset)
        Me.TabPage1.Controls.Add(Me.cmdViewLedgerRegister)
        Me.TabPage1.Controls.Add(Me.lvwaccount)
        Me.TabPage1.Controls.Add(Me.lblTotal)
        Me.TabPage1.Location = New System.Drawing.Point(6, 30)
        Me.TabPage1.Name = "TabPage1"
        Me.TabPage1.Size = New System.Drawing.Size(629, 525)
        Me.TabPage1.TabIndex = 3
        Me.TabPage1.Title = "Chart of Accounts"
        '
        'optAll
        '
        Me.optAll.Checked = True
        Me.optAll.Location = New System.Drawing.Point(208, 8)
        Me.optAll.Name = "optAll"
        Me.optAll.Size = New System.Drawing.Size(40, 24)
        Me.optAll.TabIndex = 22
        Me.optAll.TabStop = True
        Me.optAll.Text = "All"
        '
        'optIncome
        '
        Me.optIncome.Location = New System.Drawing.Point(544, 8)
        Me.optIncome.Name = "optIncome"
        Me.optIncome.Size = New System.Drawing.Size(72, 24)
        Me.optIncome.TabIndex = 21
        Me.optIncome.Text = "Income"
        '
        'optExpense
        '
        Me.optExpense.Location = New System.Drawing.Point(464, 8)
        Me.optExpense.Name = "optExpense"
        Me.optExpense.Size = New System.Drawing.Size(80, 24)
        Me.optExpense.TabIndex = 20
        Me.optExpense.Text = "Expenses"
        '
        'optEquity
        '
        Me.optEquity.Location = New System.Drawing.Point(400, 8)
        Me.optEquity.Name = "optEquity"
        Me.optEquity.Size = New System.Drawing.Size(64, 24)
        Me.optEquity.TabIndex = 19
        Me.optEquity.Text = "Equity"
        '
        'optLiability
        '
        Me.optLiability.Location = New System.Drawing.Point(320, 8)
        Me.optLiability.Name = "optLiability"
        Me.optLiability.Size = New System.Drawing.Size(80, 24)
        Me.optLiability.TabIndex = 18
        Me.optLiability.Text = "Liabilities"
        '
        'optAsset
        '
        Me.optAsset.Location = New System.Drawing.Point(256, 8)
        Me.optAsset.Name = "optAsset"
        Me.optAsset.Size = New System.Drawing.Size(64, 24)
        Me.optAsset.TabIndex = 17
        Me.optAsset.Text = "Assets"
        '
        'cmdViewLedgerRegister
        '
        Me.cmdViewLedgerRegister.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdViewLedgerRegister.Location = New System.Drawing.Point(472, 496)
        Me.cmdViewLedgerRegister.Name = "cmdViewLedgerRegister"
        Me.cmdViewLedgerRegister.Size = New System.Drawing.Size(144, 24)
        Me.cmdViewLedgerRegister.TabIndex = 16
        Me.cmdViewLedgerRegister.Text = "View Ledger Register"
        '
        'lvwaccount
        '
        Me.lvwaccount.AllowColumnReorder = True
        Me.lvwaccount.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lvwaccount.FullRowSelect = True
        Me.lvwaccount.GridLines = True
        Me.lvwaccount.HideSelection = False
        Me.lvwaccount.Location = New System.Drawing.Point(8, 40)
        Me.lvwaccount.MultiSelect = False
        Me.lvwaccount.Name = "lvwaccount"
        Me.lvwaccount.Size = New System.Drawing.Size(616, 448)
        Me.lvwaccount.Sorting = System.Windows.Forms.SortOrder.Ascending
        Me.lvwaccount.TabIndex = 15
        Me.lvwaccount.View = System.Windows.Forms.View.Details
        '
        'lblTotal
        '
        Me.lblTotal.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.lblTotal.Location = New System.Drawing.Point(32, 16)
        Me.lblTotal.Name = "lblTotal"
        Me.lblTotal.Size = New System.Drawing.Size(104, 16)
        Me.lblTotal.TabIndex = 13
        Me.lblTotal.Text = "0 record(s)"
        Me.lblTotal.TextAlign = System.Drawing.ContentAlignment.TopCenter
        '
        'cmdRefresh
        '
        Me.cmdRefresh.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdRefresh.Location = New System.Drawing.Point(296, 8)
        Me.cmdRefresh.Name = "cmdRefresh"
        Me.cmdRefresh.Size = New System.Drawing.Size(64, 24)
        Me.cmdRefresh.TabIndex = 16
        Me.cmdRefresh.Text = "&Refresh"
        '
        'cmdDetail
        '
        Me.cmdDetail.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDetail.Location = New System.Drawing.Point(368, 8)
        Me.cmdDetail.Name = "cmdDetail"
        Me.cmdDetail.Size = New System.Drawing.Size(64, 24)
        Me.cmdDetail.TabIndex = 14
        Me.cmdDetail.Text = "&Detail"
        '
        'cmdClose
        '
        Me.cmdClose.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdClose.Location = New System.Drawing.Point(584, 8)
        Me.cmdClose.Name = "cmdClose"
        Me.cmdClose.Size = New System.Drawing.Size(64, 24)
        Me.cmdClose.TabIndex = 12
        Me.cmdClose.Text = "&Close"
        '
        'cmdDelete
        '
        Me.cmdDelete.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdDelete.Location = New System.Drawing.Point(512, 8)
        Me.cmdDelete.Name = "cmdDelete"
        Me.cmdDelete.RightToLeft = System.Windows.Forms.RightToLeft.Yes
        Me.cmdDelete.Size = New System.Drawing.Size(64, 24)
        Me.cmdDelete.TabIndex = 11
        Me.cmdDelete.Text = "De&lete"
        '
        'cmdNew
        '
        Me.cmdNew.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.cmdNew.Location = New System.Drawing.Point(440, 8)
        Me.cmdNew.Name = "cmdNew"
        Me.cmdNew.Size = New System.Drawing.Size(64, 24)
        Me.cmdNew.TabIndex = 10
        Me.cmdNew.Text = "&New"
        '
        'ImageList1
        '
        Me.ImageList1.ImageSize = New System.Drawing.Size(16, 16)
        Me.ImageList1.TransparentColor = System.Drawing.Color.Transparent
        '
        'accountList
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(658, 583)
        Me.Controls.Add(Me.cmdDetail)
        Me.Controls.Add(Me.cmdClose)
        Me.Controls.Add(Me.cmdDelete)
        Me.Controls.Add(Me.cmdNew)
        Me.Controls.Add(Me.cmdRefresh)
        Me.Controls.Add(Me.TabControl1)
        Me.Font = New System.Drawing.Font("Verdana", 11.0!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.World)
        Me.Name = "accountList"
        Me.Text = "Chart of Accounts"
        Me.TabControl1.ResumeLayout(False)
        Me.TabPage1.ResumeLayout(False)
        Me.ResumeLayout(False)

    End Sub
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents lblTotal As System.Windows.Forms.Label
    Friend WithEvents cmdDetail As System.Windows.Forms.Button
    Friend WithEvents lvwaccount As System.Windows.Forms.ListView
    Friend WithEvents cmdRefresh As System.Windows.Forms.Button
    Friend WithEvents cmdViewLedgerRegister As System.Windows.Forms.Button
    Friend WithEvents optAll As System.Windows.Forms.RadioButton
    Friend WithEvents optIncome As System.Windows.Forms.RadioButton
    Friend WithEvents optExpense As System.Windows.Forms.RadioButton
    Friend WithEvents optEquity As System.Windows.Forms.RadioButton
    Friend WithEvents optLiability As System.Windows.Forms.RadioButton
    Friend WithEvents optAsset As System.Windows.Forms.RadioButton
End Class
