Option Explicit On 
Partial Public Class property_details
    Inherits clsP3DetailForm
#Region " Windows Form Designer generated code "

    Friend WithEvents txtLateFeeBasis As System.Windows.Forms.TextBox
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents TabControl2 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents tbpLedger As Crownwood.Magic.Controls.TabPage
    Friend WithEvents tbpUnits As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwUnits As System.Windows.Forms.ListView
    Friend WithEvents tbpLeases As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwLease As System.Windows.Forms.ListView
    Friend WithEvents tbpAmenities As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents tbpappliances As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lvwAppliances As System.Windows.Forms.ListView
    Friend WithEvents tdpOwners As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents Label47 As System.Windows.Forms.Label
    Friend WithEvents Label46 As System.Windows.Forms.Label
    Friend WithEvents Label45 As System.Windows.Forms.Label
    Friend WithEvents txtOwnerPerc As System.Windows.Forms.TextBox
    Friend WithEvents cmdOwnerRemove As System.Windows.Forms.Button
    Friend WithEvents cmdOwnerAdd As System.Windows.Forms.Button
    Friend WithEvents cmdOwnerDetail As System.Windows.Forms.Button
    Friend WithEvents lvwOwner As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents txtSqFoot As System.Windows.Forms.TextBox
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents txtdepAmt As System.Windows.Forms.TextBox
    Friend WithEvents txtRent As System.Windows.Forms.TextBox

#End Region

End Class
