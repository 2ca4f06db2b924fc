Partial Public Class owner
    Inherits p3_gui.clsP3DetailForm

    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents lblevening_phone As System.Windows.Forms.Label
    Friend WithEvents txtevening_phone As System.Windows.Forms.TextBox
    Friend WithEvents cboOwnerType As System.Windows.Forms.ComboBox
    Friend WithEvents txtOwnerID As System.Windows.Forms.Label
    Friend WithEvents txtOwnerType As System.Windows.Forms.Label
    Friend WithEvents lblssn As System.Windows.Forms.Label
    Friend WithEvents txtssn As System.Windows.Forms.TextBox
    Friend WithEvents lbldob As System.Windows.Forms.Label
    Friend WithEvents txtDOB As System.Windows.Forms.TextBox
    Friend WithEvents lbltax_id As System.Windows.Forms.Label
    Friend WithEvents txttax_id As System.Windows.Forms.TextBox
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents tabInner As Crownwood.Magic.Controls.TabControl
    Friend WithEvents tbpLedger As Crownwood.Magic.Controls.TabPage
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents cmdLedgerDetails As System.Windows.Forms.Button
    Friend WithEvents cmdLedgerPrint As System.Windows.Forms.Button
    Friend WithEvents tbpRecurringCharges As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRDetail As System.Windows.Forms.Button
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboRUntil As System.Windows.Forms.ComboBox
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents Label13 As System.Windows.Forms.Label

End Class
