Partial Class tenant
    Inherits clsP3DetailForm

    Friend WithEvents txtdob As System.Windows.Forms.DateTimePicker
    Friend WithEvents cboEmerg As System.Windows.Forms.ComboBox
    Friend WithEvents cboEmergRel As System.Windows.Forms.ComboBox
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents cboReportType As System.Windows.Forms.ComboBox
    Friend WithEvents cmdRequestReport As System.Windows.Forms.Button
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents tbpScreening As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdReloadReportTypes As System.Windows.Forms.Button
    Friend WithEvents txtTSPassword As System.Windows.Forms.TextBox
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwCredit As System.Windows.Forms.ListView
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents lnkViewReport As System.Windows.Forms.LinkLabel
    Friend WithEvents lnkDeleteReport As System.Windows.Forms.LinkLabel
End Class
