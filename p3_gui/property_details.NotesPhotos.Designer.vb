Imports Crownwood.Magic.Docking
Imports Crownwood.Magic.Common
Partial Public Class property_details
    Inherits clsP3DetailForm
#Region " Windows Form Designer generated code "

    Friend WithEvents cmdAmenRem As System.Windows.Forms.Button
    Friend WithEvents cmdAmenAdd As System.Windows.Forms.Button
    Friend WithEvents lvwAmenity As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader27 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader28 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lvwPAmenity As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader29 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader30 As System.Windows.Forms.ColumnHeader
    Friend WithEvents tbpServiceCalls As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdServiceCallsDetail As System.Windows.Forms.Button
    Friend WithEvents cmdServiceCallsAdd As System.Windows.Forms.Button
    Friend WithEvents lvwServiceCalls As System.Windows.Forms.ListView
    Friend WithEvents tbpNotes As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox12 As System.Windows.Forms.GroupBox
    Friend WithEvents Label35 As System.Windows.Forms.Label
    Friend WithEvents cmdNotesDetails As System.Windows.Forms.Button
    Friend WithEvents cmdNotesRemove As System.Windows.Forms.Button
    Friend WithEvents cmdNotesAdd As System.Windows.Forms.Button
    Friend WithEvents lvwNotes As System.Windows.Forms.ListView
    Friend WithEvents ColumnHeader31 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader32 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader33 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader34 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtPNotes As System.Windows.Forms.TextBox
    Friend WithEvents cboUnitType As System.Windows.Forms.ComboBox
    Friend WithEvents Label36 As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents TabPage3 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox2 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox3 As System.Windows.Forms.PictureBox
    Friend WithEvents PictureBox4 As System.Windows.Forms.PictureBox
    Friend WithEvents txtPhoto1 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPhoto1 As System.Windows.Forms.Button
    Friend WithEvents cmdPhoto2 As System.Windows.Forms.Button
    Friend WithEvents txtPhoto2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPhoto3 As System.Windows.Forms.Button
    Friend WithEvents txtPhoto3 As System.Windows.Forms.TextBox
    Friend WithEvents cmdPhoto4 As System.Windows.Forms.Button
    Friend WithEvents txtPhoto4 As System.Windows.Forms.TextBox
    Friend WithEvents OpenFileDialog1 As System.Windows.Forms.OpenFileDialog
    Friend WithEvents grpPhotos As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTenant As System.Windows.Forms.Button
    Friend WithEvents cmdRemoveApp As System.Windows.Forms.Button
    Friend WithEvents cmdPostTrans As System.Windows.Forms.Button

    Friend WithEvents Label6 As System.Windows.Forms.Label
#End Region

End Class
