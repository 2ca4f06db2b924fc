Partial Class property_details
    Inherits p3_gui.clsP3DetailForm

    Friend WithEvents Label16 As System.Windows.Forms.Label
    Friend WithEvents txtBalance As System.Windows.Forms.Label
    Friend WithEvents txtOverDue As System.Windows.Forms.Label
    Friend WithEvents Label37 As System.Windows.Forms.Label
    Friend WithEvents txtNSFs As System.Windows.Forms.Label
    Friend WithEvents txtDeposits As System.Windows.Forms.Label
    Friend WithEvents Label39 As System.Windows.Forms.Label
    Friend WithEvents lblRent As System.Windows.Forms.Label
End Class
