' Declares the controls and state of a detail form for one vendor record. Text boxes cover names,
' company, address, phone, email, tax id, amount and default account, and there are New, Save,
' Delete, Close and All buttons. Public string fields give the key column and the entity name,
' next to a vendor object and two logic objects. The constructor builds the controls, and Dispose
' frees the designer's component container before handing off to the base form.
Imports P3Logic

Partial Public Class vendor
    Inherits clsP3DetailForm

    ''' <summary>
    ''' WithEvents lets methods of this class attach to these controls' events with a Handles
    ''' clause, and the handlers follow the control when the field is reassigned.
    ''' </summary>
    Friend WithEvents txtamount As System.Windows.Forms.TextBox
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents lblcompany_name As System.Windows.Forms.Label
    Friend WithEvents lblamount As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents lblvendor_type_id As System.Windows.Forms.Label
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents txtdef_account As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents lbldef_account As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents lbladdress As System.Windows.Forms.Label
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents lblfax As System.Windows.Forms.Label
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents lblcell_phone As System.Windows.Forms.Label
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents txtcell_phone As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The vendor id is a Label rather than a TextBox, so the user can see the key but cannot edit
    ''' it.
    ''' </summary>
    Friend WithEvents txtvendor_id As System.Windows.Forms.Label
    Friend WithEvents lbltax_id As System.Windows.Forms.Label
    Friend WithEvents lblvendor_id As System.Windows.Forms.Label
    Friend WithEvents txttax_id As System.Windows.Forms.TextBox
    Friend WithEvents txtcompany_name As System.Windows.Forms.TextBox

    Public myvendor As New clsvendor()
    Dim strKeyValue As String
    ''' <summary>
    ''' These field initializers run before the constructor body, so the key and entity names are
    ''' already set when InitializeComponent runs.
    ''' </summary>
    Public strKeyName As String = "vendor_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "vendor"
    Dim myGL As New GLLogic.GLLogic
    Public myBus As New clsBusinessLogic

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' The WithEvents control fields stay Nothing until InitializeComponent assigns them.
    ''' </summary>
    Public Sub New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The container is released only on an explicit Dispose, and only if it exists; the base
    ''' Dispose runs in every case.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        MyBase.Dispose(disposing)
    End Sub

End Class
