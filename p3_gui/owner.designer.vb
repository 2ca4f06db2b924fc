Partial Class owner
    Inherits p3_gui.clsP3DetailForm

    Friend WithEvents txtmi As System.Windows.Forms.TextBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents lbladdress As System.Windows.Forms.Label
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents lblowner_type_id As System.Windows.Forms.Label
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents TabPage2 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents lblpayee_name As System.Windows.Forms.Label
    Friend WithEvents txtpayee_name As System.Windows.Forms.TextBox
    Friend WithEvents lblpayee_address As System.Windows.Forms.Label
    Friend WithEvents txtpayee_address As System.Windows.Forms.TextBox
    Friend WithEvents lblpayee_address2 As System.Windows.Forms.Label
    Friend WithEvents txtpayee_address2 As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lblcell_phone As System.Windows.Forms.Label
    Friend WithEvents txtcell_phone As System.Windows.Forms.TextBox
    Friend WithEvents lblfax As System.Windows.Forms.Label

End Class
