Public Partial Class tenant
    Inherits clsP3DetailForm

    Friend WithEvents txtfax_number As System.Windows.Forms.TextBox
    Friend WithEvents lblssn As System.Windows.Forms.Label
    Friend WithEvents txtssn As System.Windows.Forms.TextBox
    Friend WithEvents lbldob As System.Windows.Forms.Label
    Friend WithEvents lblwork_phone As System.Windows.Forms.Label
    Friend WithEvents txtwork_phone As System.Windows.Forms.TextBox
    Friend WithEvents lblcellphone As System.Windows.Forms.Label
    Friend WithEvents txtcellphone As System.Windows.Forms.TextBox
    Friend WithEvents lblTenantType As System.Windows.Forms.Label
    Friend WithEvents lblTenantStatus As System.Windows.Forms.Label
    Friend WithEvents lblgrace_period As System.Windows.Forms.Label
    Friend WithEvents txtgrace_period As System.Windows.Forms.TextBox
    Friend WithEvents Label25 As System.Windows.Forms.Label
    Friend WithEvents cmdServiceCallsDetail As System.Windows.Forms.Button
    Friend WithEvents cboNewOccupant As System.Windows.Forms.ComboBox
    Friend WithEvents cboORelationship As System.Windows.Forms.ComboBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader5 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboRTranType As System.Windows.Forms.ComboBox
    Friend WithEvents cboRFrequency As System.Windows.Forms.ComboBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents Label15 As System.Windows.Forms.Label
End Class
