Partial Public Class tenant
    Inherits clsP3DetailForm

    Friend WithEvents cmbParkingGarage As System.Windows.Forms.ComboBox
    Friend WithEvents lbllicense_plate As System.Windows.Forms.Label
    Friend WithEvents txtlicense_plate As System.Windows.Forms.TextBox
    Friend WithEvents lblauto1_make As System.Windows.Forms.Label
    Friend WithEvents txtauto1_make As System.Windows.Forms.TextBox
    Friend WithEvents lblauto1_year As System.Windows.Forms.Label
    Friend WithEvents txtauto1_year As System.Windows.Forms.TextBox
    Friend WithEvents lblauto1_license As System.Windows.Forms.Label
    Friend WithEvents txtauto1_license As System.Windows.Forms.TextBox
    Friend WithEvents lblauto2_make As System.Windows.Forms.Label
    Friend WithEvents txtauto2_make As System.Windows.Forms.TextBox
    Friend WithEvents lblauto2_year As System.Windows.Forms.Label
    Friend WithEvents txtauto2_year As System.Windows.Forms.TextBox
    Friend WithEvents lblauto2_license As System.Windows.Forms.Label
    Friend WithEvents txtauto2_license As System.Windows.Forms.TextBox
    Friend WithEvents lblparking_garage_id As System.Windows.Forms.Label
    Friend WithEvents Label12 As System.Windows.Forms.Label
    Friend WithEvents lblpets_owned As System.Windows.Forms.Label
    Friend WithEvents txtpets_owned As System.Windows.Forms.TextBox
    Friend WithEvents cmbReferralType As System.Windows.Forms.ComboBox
    Friend WithEvents lblreferral_type_id As System.Windows.Forms.Label
    Friend WithEvents tbpLedger As Crownwood.Magic.Controls.TabPage
    Friend WithEvents lbladdress As System.Windows.Forms.Label
End Class
