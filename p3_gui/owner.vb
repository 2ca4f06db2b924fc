' Partial detail form for an owner entity, derived from clsP3DetailForm. It holds a clsowner
' instance, a clsBusinessLogic instance, the key column and entity names, and the tab, button,
' text box and label controls for the record's fields. Construction runs the base constructor
' before InitializeComponent. Dispose frees the components container before passing disposal to
' the base.
Imports P3Logic
Partial Public Class owner
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub

    Protected Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' The container can be Nothing, so it is checked before Dispose is called on it.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed whether disposing is True or False, so its cleanup always
        ' runs.
        MyBase.Dispose(disposing)
    End Sub

    Private components As System.ComponentModel.IContainer

#End Region

#Region "User Defined Variables"
    Public myOwner As New clsowner
    Private strKeyValue As String
    ''' <summary>
    ''' Key column name paired with strEntity; both are public, so code outside this class can read
    ''' or change them.
    ''' </summary>
    Public strKeyName As String = "owner_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "owner"

    Public blnHeaderGen As Boolean = True
#End Region

    Private mMode As Integer

    Public myBus As New clsBusinessLogic
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents lblowner_id As System.Windows.Forms.Label
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents lblmi As System.Windows.Forms.Label
    ''' <summary>
    ''' The entered-by, creation, last-user and last-updated values are Labels, not text boxes, so
    ''' the user cannot edit them on this form.
    ''' </summary>
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtfiscal_year_begin As System.Windows.Forms.TextBox
    Friend WithEvents txtowner_reserve As System.Windows.Forms.TextBox
    Friend WithEvents cmdReverse As System.Windows.Forms.Button
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
End Class
