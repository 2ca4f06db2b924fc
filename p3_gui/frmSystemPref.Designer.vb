Option Strict Off
Option Explicit On
Partial Class frmSystemPref
	Inherits clsP3DetailForm
#Region "Windows Form Designer generated code "
	Friend WithEvents cmdDetails As System.Windows.Forms.Button
	Friend WithEvents cmdDeleteUser As System.Windows.Forms.Button
    Friend WithEvents tbpUser As Crownwood.Magic.Controls.TabPage
    Friend WithEvents tbpCo As Crownwood.Magic.Controls.TabPage
    Friend WithEvents tbpPref As Crownwood.Magic.Controls.TabPage
    Friend WithEvents tbpAdvanced As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
	Friend WithEvents cboFiscalMonth As System.Windows.Forms.ComboBox
	Friend WithEvents Label1 As System.Windows.Forms.Label
	Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
	Friend WithEvents txtTSID As System.Windows.Forms.TextBox
	Friend WithEvents txtTSPWD As System.Windows.Forms.TextBox
	Friend WithEvents Label2 As System.Windows.Forms.Label
	Friend WithEvents Label3 As System.Windows.Forms.Label
	Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents Label6 As System.Windows.Forms.Label
    Friend WithEvents txtOLPWD As System.Windows.Forms.TextBox
    Friend WithEvents txtOLID As System.Windows.Forms.TextBox
    Friend WithEvents txtEMail As System.Windows.Forms.TextBox
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtfederaltaxid As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents cboTSProviders As System.Windows.Forms.ComboBox
    Friend WithEvents cmdProviderReload As System.Windows.Forms.Button
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents chkEnableReporting As System.Windows.Forms.CheckBox
    Friend WithEvents Label9 As System.Windows.Forms.Label
    Friend WithEvents PictureBox1 As System.Windows.Forms.PictureBox

#End Region
End Class
