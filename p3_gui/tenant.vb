' Declares the controls and private state of a tenant detail form derived from clsP3DetailForm:
' text boxes and labels for personal, address and employment data, combo boxes, buttons, two tab
' controls with their pages, and list views for service calls, notes, occupants, recurring charges
' and a ledger. Every control field is WithEvents, so any method whose Handles clause names one is
' bound to it when the field is assigned, and unbound from the old control if the field is
' replaced. With Option Strict Off, late-bound calls and implicit narrowing conversions, such as
' assigning a text value to a numeric variable, compile and can fail only at run time.
Option Strict Off
Option Explicit On 

Imports P3Logic
Imports Crownwood.Magic

Partial Public Class tenant
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Friend means any code in this assembly can read or replace these controls; replacing one
    ''' through its WithEvents field moves its Handles-bound handlers to the new instance.
    ''' </summary>
    Friend WithEvents txtzip As System.Windows.Forms.TextBox
    Friend WithEvents txtstate As System.Windows.Forms.TextBox
    ''' <summary>
    ''' An ImageList holds images by index or key for other controls to reference.
    ''' </summary>
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    Friend WithEvents txtcity As System.Windows.Forms.TextBox
    Friend WithEvents txtphone As System.Windows.Forms.TextBox
    Friend WithEvents txtaddress As System.Windows.Forms.TextBox
    Friend WithEvents txtemail As System.Windows.Forms.TextBox
    Friend WithEvents GroupBox3 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox2 As System.Windows.Forms.GroupBox
    Friend WithEvents cmbAuto1Color As System.Windows.Forms.ComboBox
    ''' <summary>
    ''' This tab control comes from the Crownwood.Magic library rather than Windows Forms, so its
    ''' pages are declared as Crownwood.Magic.Controls.TabPage and not the Windows Forms TabPage
    ''' type.
    ''' </summary>
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents GroupBox4 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents lbltenant_id As System.Windows.Forms.Label
    Friend WithEvents lblcity As System.Windows.Forms.Label
    Friend WithEvents lblstate As System.Windows.Forms.Label
    Friend WithEvents lblzip As System.Windows.Forms.Label
    Friend WithEvents lblcreationdate As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents lblenteredby As System.Windows.Forms.Label
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    ''' <summary>
    ''' Although named with a txt prefix, this is a Label, so its value is shown read-only and
    ''' cannot be typed into; the same holds for every other txt-prefixed field declared as a Label
    ''' in this class.
    ''' </summary>
    Friend WithEvents txtlastupdated As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents lbllastupdated As System.Windows.Forms.Label
    Friend WithEvents txtlastuser_id As System.Windows.Forms.Label
    Friend WithEvents lbllastuser_id As System.Windows.Forms.Label
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdNewLease2 As System.Windows.Forms.Button
    Friend WithEvents lblfirst_name As System.Windows.Forms.Label
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents txtfirst_name As System.Windows.Forms.TextBox
    Friend WithEvents lbllast_name As System.Windows.Forms.Label
    Friend WithEvents txtlast_name As System.Windows.Forms.TextBox
    Friend WithEvents lblmi As System.Windows.Forms.Label
    Friend WithEvents cmbAuto2Color As System.Windows.Forms.ComboBox
    Friend WithEvents cmdProperty2 As System.Windows.Forms.Button
    Friend WithEvents txtdll_state As System.Windows.Forms.TextBox
    ''' <summary>
    ''' Declared as a Label, so the user can read this value but not edit it on the form.
    ''' </summary>
    Friend WithEvents txtDeposit As System.Windows.Forms.Label
    Friend WithEvents lbldll_state As System.Windows.Forms.Label
    Friend WithEvents lbldl_number As System.Windows.Forms.Label
    Friend WithEvents GroupBox13 As System.Windows.Forms.GroupBox
    ''' <summary>
    ''' A ListView shows column headings only in Details view; the ColumnHeader fields declared in
    ''' this class serve as such headings.
    ''' </summary>
    Friend WithEvents lvwServiceCalls As System.Windows.Forms.ListView
    Friend WithEvents lvwNotes As System.Windows.Forms.ListView
    Friend WithEvents lblemail As System.Windows.Forms.Label
    Friend WithEvents cmdLeaseDetails2 As System.Windows.Forms.Button
    Friend WithEvents txtdl_number As System.Windows.Forms.TextBox
    ''' <summary>
    ''' A second Crownwood tab control, separate from TabControl1, with its own set of pages and its
    ''' own selection state.
    ''' </summary>
    Friend WithEvents tabInner As Crownwood.Magic.Controls.TabControl
    Friend WithEvents cmdLedgerDetails As System.Windows.Forms.Button
    Friend WithEvents GroupBox10 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdLedgerPrint As System.Windows.Forms.Button
    Friend WithEvents cmdServiceCallsAdd As System.Windows.Forms.Button
    ''' <summary>
    ''' A Label, so the value it shows can only be changed by code, not by the user.
    ''' </summary>
    Friend WithEvents txtBalance1 As System.Windows.Forms.Label
    ''' <summary>
    ''' A Crownwood TabPage; it is not a Windows Forms TabPage.
    ''' </summary>
    Friend WithEvents tbpRecurringCharges As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdRDetail As System.Windows.Forms.Button
    Friend WithEvents tbpTenant As Crownwood.Magic.Controls.TabPage
    Friend WithEvents Label19 As System.Windows.Forms.Label
    Friend WithEvents txtRAmount As System.Windows.Forms.TextBox
    Friend WithEvents cboRUntil As System.Windows.Forms.ComboBox
    Friend WithEvents tbpEmployment As Crownwood.Magic.Controls.TabPage
    Friend WithEvents TabPage7 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents lbltenant_type_id As System.Windows.Forms.Label
    Friend WithEvents tbpOther As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdReccChargeRemove As System.Windows.Forms.Button
    Friend WithEvents cmdReccChargeAdd As System.Windows.Forms.Button
    Friend WithEvents lvwRecurringCharges As System.Windows.Forms.ListView
    Friend WithEvents tbpNotes As Crownwood.Magic.Controls.TabPage
    Friend WithEvents TabPage5 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents GroupBox5 As System.Windows.Forms.GroupBox
    Friend WithEvents GroupBox6 As System.Windows.Forms.GroupBox
    Friend WithEvents txtwork_zip As System.Windows.Forms.TextBox
    Friend WithEvents lblwork_zip As System.Windows.Forms.Label
    Friend WithEvents txtwork_state As System.Windows.Forms.TextBox
    Friend WithEvents cmdNotesDetails As System.Windows.Forms.Button
    Friend WithEvents GroupBox11 As System.Windows.Forms.GroupBox
    Friend WithEvents lblwork_state As System.Windows.Forms.Label
    ''' <summary>
    ''' Combo box read through its selected item or text; this declaration sets neither a data
    ''' source nor a list style.
    ''' </summary>
    Friend WithEvents cmbTenantType As System.Windows.Forms.ComboBox
    Friend WithEvents tbpServiceCalls As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdNotesRemove As System.Windows.Forms.Button
    Friend WithEvents txtwork_city As System.Windows.Forms.TextBox
    Friend WithEvents lblwork_city As System.Windows.Forms.Label
    Friend WithEvents txtwork_address1 As System.Windows.Forms.TextBox
    Friend WithEvents lblwork_address1 As System.Windows.Forms.Label
    Friend WithEvents txtannual_income As System.Windows.Forms.TextBox
    Friend WithEvents lblannual_income As System.Windows.Forms.Label
    Friend WithEvents txtemployer As System.Windows.Forms.TextBox
    Friend WithEvents lblemployer As System.Windows.Forms.Label
    ''' <summary>
    ''' Declared as a Label, so this value is display-only on the form.
    ''' </summary>
    Friend WithEvents txtPropID As System.Windows.Forms.Label
    Friend WithEvents txtenteredby As System.Windows.Forms.Label
    Friend WithEvents txtoccupation As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The numbers in the ColumnHeader names do not set the column order; a header's place in a
    ''' ListView depends on the order it is added to that list's Columns collection.
    ''' </summary>
    Friend WithEvents ColumnHeader8 As System.Windows.Forms.ColumnHeader
    Friend WithEvents lbloccupation As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader7 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtcreationdate As System.Windows.Forms.Label
    Friend WithEvents GroupBox14 As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnHeader6 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Like the other buttons, this does nothing until a Click handler is bound, either by a
    ''' Handles clause on this WithEvents field or by AddHandler.
    ''' </summary>
    Friend WithEvents cmdPostTrans As System.Windows.Forms.Button
    Friend WithEvents lvwOccupants As System.Windows.Forms.ListView
    Friend WithEvents lblphone As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents cmdOccupantsDetails As System.Windows.Forms.Button
    ''' <summary>
    ''' Display-only Label, so the form cannot be used to type a value into it.
    ''' </summary>
    Friend WithEvents txtRent As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdOccupantsRemove As System.Windows.Forms.Button
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label20 As System.Windows.Forms.Label
    Friend WithEvents txtUnitCode As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader12 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader11 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader10 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader9 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' Display-only Label, like the other txt-prefixed Label fields.
    ''' </summary>
    Friend WithEvents txtMoveIn As System.Windows.Forms.Label
    Friend WithEvents Label18 As System.Windows.Forms.Label
    Friend WithEvents cmdOccupantsAdd As System.Windows.Forms.Button
    Friend WithEvents cmdNotesAdd As System.Windows.Forms.Button
    Friend WithEvents txtmi As System.Windows.Forms.TextBox
    Friend WithEvents tbpOccupants As Crownwood.Magic.Controls.TabPage
    ''' <summary>
    ''' A ListView fills in the order its items are added unless its Sorting property or a
    ''' ListViewItemSorter says otherwise.
    ''' </summary>
    Friend WithEvents lvwTenantLedger As System.Windows.Forms.ListView
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents txtNSF As System.Windows.Forms.Label
    Friend WithEvents lblfax_number As System.Windows.Forms.Label
    Friend WithEvents cmdReverse As System.Windows.Forms.Button
    Friend WithEvents lblTenantID As System.Windows.Forms.Label
    ''' <summary>
    ''' A Label, so the value is shown read-only and can only be set by code.
    ''' </summary>
    Friend WithEvents txtOverdue As System.Windows.Forms.Label
    ''' <summary>
    ''' Private string with no initializer, so it is Nothing until some code assigns it; anything
    ''' reading it first must allow for Nothing.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Private Integer with no initializer, so it starts at 0 until assigned.
    ''' </summary>
    Private mMode As Integer
    ''' <summary>
    ''' As an IContainer it can hold components so they are disposed together; it is Nothing until
    ''' assigned, so any code disposing it must check for Nothing first.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
End Class
