' Declares a detail form tied to the m_company entity, with "co_id" as its key column and the key
' value taken from CoID when the form is created. It also declares the controls the form edits,
' each reachable by event handlers through WithEvents. The constructor runs the base form
' constructor first, then the field initializers, then InitializeComponent to build the controls.
' Dispose releases the component container before handing off to the base class.
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Imports P3Logic
Imports p3_gui.clsP3Const.frmCo_TabPage
Imports p3_gui.ReportRes
Imports P3Logic.ReportConst
Partial Public Class frmSystemPref
    Inherits clsP3DetailForm


#Region " Windows Form Designer generated code "
    Public mym_company As New clsm_company
    ''' <summary>
    ''' VB runs field initializers when the form is constructed, so the key value is read from CoID
    ''' once per instance; later changes to CoID do not reach an open form.
    ''' </summary>
    Private strKeyValue As String = CoID
    ''' <summary>
    ''' strKeyName, strKeyName2 and strEntity are Public fields, so code outside the form can read
    ''' or replace them after construction.
    ''' </summary>
    Public strKeyName As String = "co_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "m_company"
	''' <summary>
	''' Each form instance gets its own business logic object, created along with the form.
	''' </summary>
	Public myBus as New clsBusinessLogic

    ''' <summary>
    ''' MyBase.New runs first, then the field initializers above, and then InitializeComponent, so
    ''' mym_company, myBus and strKeyValue already exist when the controls are built.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' Pass True when called from Dispose() and False from a finalizer. Only the True path touches
    ''' components, because other managed objects must not be used during finalization.
    ''' </summary>
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        If disposing Then
            ' components stays Nothing when no designer component needed a container, so the check
            ' avoids a NullReferenceException.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base class is disposed on both paths, so whatever it holds is released even when
        ' disposing is False.
        MyBase.Dispose(disposing)
    End Sub
    ''' <summary>
    ''' WithEvents lets methods attach to these controls' events through Handles clauses. Friend
    ''' keeps them visible to the rest of the assembly but not outside it.
    ''' </summary>
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents cboBank As System.Windows.Forms.ComboBox
    Friend WithEvents cmdAddNew As System.Windows.Forms.Button
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents txtcontact_phone As System.Windows.Forms.TextBox
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents lvwUser As System.Windows.Forms.ListView
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents txtfax As System.Windows.Forms.TextBox
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents txtCoID As System.Windows.Forms.Label
    Friend WithEvents cmdDeleteSite As System.Windows.Forms.Button
    Friend WithEvents cmdNewSite As System.Windows.Forms.Button
    Friend WithEvents txtcontact_title As System.Windows.Forms.TextBox
    Friend WithEvents cmdSiteDetail As System.Windows.Forms.Button
    Friend WithEvents grppref As System.Windows.Forms.GroupBox
    Friend WithEvents txtUnitsUsed As System.Windows.Forms.Label
    Friend WithEvents lvwSites As System.Windows.Forms.ListView
    Friend WithEvents cboTenantType As System.Windows.Forms.ComboBox
    Friend WithEvents lblfax As System.Windows.Forms.Label
    Friend WithEvents txtcontact As System.Windows.Forms.TextBox
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents cboAR As System.Windows.Forms.ComboBox
    Friend WithEvents txtdescription As System.Windows.Forms.TextBox
    Friend WithEvents cboWorkOrderDue As System.Windows.Forms.ComboBox
    Friend WithEvents cboBillingCycle As System.Windows.Forms.ComboBox
    Friend WithEvents cboGracePeriod As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox1 As System.Windows.Forms.GroupBox
    Friend WithEvents cboBillingDay As System.Windows.Forms.ComboBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents lbldef_bank_account_id As System.Windows.Forms.Label
    Friend WithEvents lbldef_property_type_code As System.Windows.Forms.Label
    ''' <summary>
    ''' This tab control comes from an external control library rather than System.Windows.Forms, so
    ''' its members differ from the standard TabControl.
    ''' </summary>
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents lbldef_tenant_type_code As System.Windows.Forms.Label
    Friend WithEvents lblworkorder_due_days As System.Windows.Forms.Label
    Friend WithEvents chkreq_bank_for_payment As System.Windows.Forms.CheckBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblcontact As System.Windows.Forms.Label
    Friend WithEvents lblar_method As System.Windows.Forms.Label
    Friend WithEvents lblbilling_cycle As System.Windows.Forms.Label
    Friend WithEvents lblgrace_period As System.Windows.Forms.Label
    Friend WithEvents lblbilling_day As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    ''' <summary>
    ''' These column headers supply the columns of the list views declared on this form.
    ''' </summary>
    Friend WithEvents ColumnHeader4 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader3 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader2 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents lbladdress As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader1 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lblcontact_title As System.Windows.Forms.Label
    Friend WithEvents lblcontact_phone As System.Windows.Forms.Label
    Friend WithEvents cboPropertyType As System.Windows.Forms.ComboBox
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbldescription As System.Windows.Forms.Label
#End Region

End Class
