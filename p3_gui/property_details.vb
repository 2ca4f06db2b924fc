Partial Public Class property_details
    Inherits clsP3DetailForm

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Designer field list. Each control is declared WithEvents so that handlers elsewhere in this
    ''' partial class can attach to it with a Handles clause. Assigning a new object to one of these
    ''' fields moves those handlers to the new object and detaches them from the old one.
    ''' </summary>
    Friend WithEvents txtFiscalYearSt As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtLateFee, txtGraceDays, txtYearBuilt, txtBedroom and txtBathroom are plain TextBoxes, so
    ''' they accept any text; code that needs a number from one of them must parse its Text string
    ''' and handle blank or non-numeric input itself.
    ''' </summary>
    Friend WithEvents txtLateFee As System.Windows.Forms.TextBox
    Friend WithEvents Label8 As System.Windows.Forms.Label
    Friend WithEvents GroupBox7 As System.Windows.Forms.GroupBox
    Friend WithEvents ImageList1 As System.Windows.Forms.ImageList
    ''' <summary>
    ''' cmbManager uses the cmb prefix while the other combo boxes here use cbo, so search for both
    ''' prefixes when looking for every ComboBox on the form.
    ''' </summary>
    Friend WithEvents cmbManager As System.Windows.Forms.ComboBox
    Friend WithEvents Label1 As System.Windows.Forms.Label
    Friend WithEvents txtNotes As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtStatus is a Label even though its name starts with txt, so the user cannot type into it;
    ''' it shows only what code assigns to its Text property.
    ''' </summary>
    Friend WithEvents txtStatus As System.Windows.Forms.Label
    Friend WithEvents Label9 As System.Windows.Forms.Label
    ''' <summary>
    ''' TabControl1 and the TabPage1 and TabPage2 fields come from the Crownwood Magic controls
    ''' library rather than System.Windows.Forms, so they follow that library's members and events;
    ''' swapping them for standard tab controls means changing these declarations and the code that
    ''' builds the pages.
    ''' </summary>
    Friend WithEvents TabControl1 As Crownwood.Magic.Controls.TabControl
    Friend WithEvents Label7 As System.Windows.Forms.Label
    Friend WithEvents txtYearBuilt As System.Windows.Forms.TextBox
    Friend WithEvents Label3 As System.Windows.Forms.Label
    Friend WithEvents Label4 As System.Windows.Forms.Label
    Friend WithEvents Label5 As System.Windows.Forms.Label
    Friend WithEvents TabPage1 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents cmdClose As System.Windows.Forms.Button
    Friend WithEvents Label26 As System.Windows.Forms.Label
    Friend WithEvents GroupBox9 As System.Windows.Forms.GroupBox
    Friend WithEvents cmdTransfer As System.Windows.Forms.Button
    Friend WithEvents Label24 As System.Windows.Forms.Label
    Friend WithEvents Label22 As System.Windows.Forms.Label
    Friend WithEvents Label25 As System.Windows.Forms.Label
    ''' <summary>
    ''' txtUnitCode is a display-only Label, unlike the editable txtUCode TextBox; code that reads a
    ''' unit code must pick the right one of the two.
    ''' </summary>
    Friend WithEvents txtUnitCode As System.Windows.Forms.Label
    Friend WithEvents Label17 As System.Windows.Forms.Label
    Friend WithEvents Label2 As System.Windows.Forms.Label
    Friend WithEvents cmdAll As System.Windows.Forms.Button
    Friend WithEvents Label23 As System.Windows.Forms.Label
    Friend WithEvents Label10 As System.Windows.Forms.Label
    Friend WithEvents Label21 As System.Windows.Forms.Label
    Friend WithEvents Label29 As System.Windows.Forms.Label
    Friend WithEvents Label11 As System.Windows.Forms.Label
    Friend WithEvents cmdDelete As System.Windows.Forms.Button
    Friend WithEvents cmdNew As System.Windows.Forms.Button
    Friend WithEvents cmdSave As System.Windows.Forms.Button
    Friend WithEvents Label15 As System.Windows.Forms.Label
    Friend WithEvents txtField3 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' The ColumnHeader fields declared in this list are only column objects. A ListView such as
    ''' lvwLedger shows a column only after that header is added to its Columns collection, so these
    ''' declarations alone do not show which list owns each column.
    ''' </summary>
    Friend WithEvents lvwLedger As System.Windows.Forms.ListView
    Friend WithEvents txtBathroom As System.Windows.Forms.TextBox
    Friend WithEvents txtBedroom As System.Windows.Forms.TextBox
    Friend WithEvents txtPropertyCode As System.Windows.Forms.TextBox
    Friend WithEvents txtGraceDays As System.Windows.Forms.TextBox
    Friend WithEvents txtField4 As System.Windows.Forms.TextBox
    ''' <summary>
    ''' txtPropertyID is also a Label, so the property's ID is shown to the user but cannot be
    ''' edited on the form.
    ''' </summary>
    Friend WithEvents txtPropertyID As System.Windows.Forms.Label
    ''' <summary>
    ''' The property type is held both here, as a read-only Label, and in the editable
    ''' cboPropertyType combo. These are separate controls, so changing one leaves the other as it
    ''' was unless code copies the value across.
    ''' </summary>
    Friend WithEvents txtPropertyType As System.Windows.Forms.Label
    Friend WithEvents Label33 As System.Windows.Forms.Label
    Friend WithEvents Label34 As System.Windows.Forms.Label
    Friend WithEvents Label32 As System.Windows.Forms.Label
    Friend WithEvents Label31 As System.Windows.Forms.Label
    Friend WithEvents Label30 As System.Windows.Forms.Label
    Friend WithEvents Label27 As System.Windows.Forms.Label
    Friend WithEvents Label28 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader26 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtURent As System.Windows.Forms.TextBox
    Friend WithEvents txtField1 As System.Windows.Forms.TextBox
    Friend WithEvents txtUBD As System.Windows.Forms.TextBox
    Friend WithEvents txtUAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtUCode As System.Windows.Forms.TextBox
    Friend WithEvents cmdUnitAdd As System.Windows.Forms.Button
    Friend WithEvents cmdDeleteUnit As System.Windows.Forms.Button
    Friend WithEvents cmdUnitDetails As System.Windows.Forms.Button
    Friend WithEvents cmdTerminate As System.Windows.Forms.Button
    Friend WithEvents cmdAddNewlease As System.Windows.Forms.Button
    Friend WithEvents txtField2 As System.Windows.Forms.TextBox
    Friend WithEvents cmdLeaseDetail As System.Windows.Forms.Button
    Friend WithEvents cmdApplianceDetails As System.Windows.Forms.Button
    Friend WithEvents txtUBA As System.Windows.Forms.TextBox
    Friend WithEvents txtUSF As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader13 As System.Windows.Forms.ColumnHeader
    Friend WithEvents txtUDep As System.Windows.Forms.TextBox
    Friend WithEvents ColumnHeader14 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' With a ComboBox, the Text property can hold a value that matches none of the items unless
    ''' DropDownStyle is DropDownList. Code reading cboPropertyType or cboOwner should check
    ''' SelectedIndex or SelectedItem when it needs an actual list entry.
    ''' </summary>
    Friend WithEvents cboPropertyType As System.Windows.Forms.ComboBox
    Friend WithEvents ColumnHeader15 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cboOwner As System.Windows.Forms.ComboBox
    Friend WithEvents GroupBox8 As System.Windows.Forms.GroupBox
    Friend WithEvents ColumnHeader16 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdAmenAddAll As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader17 As System.Windows.Forms.ColumnHeader
    Friend WithEvents cmdAmenRemAll As System.Windows.Forms.Button
    Friend WithEvents ColumnHeader18 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader19 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader20 As System.Windows.Forms.ColumnHeader
    Friend WithEvents ColumnHeader21 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label13 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader22 As System.Windows.Forms.ColumnHeader
    Friend WithEvents Label14 As System.Windows.Forms.Label
    Friend WithEvents ColumnHeader23 As System.Windows.Forms.ColumnHeader
    Friend WithEvents TabPage2 As Crownwood.Magic.Controls.TabPage
    Friend WithEvents ColumnHeader24 As System.Windows.Forms.ColumnHeader
    ''' <summary>
    ''' The address fields are separate free-text boxes with no format rule of their own, so any
    ''' check on state or zip values is left to the code that reads them.
    ''' </summary>
    Friend WithEvents txtAddress As System.Windows.Forms.TextBox
    Friend WithEvents txtCity As System.Windows.Forms.TextBox
    Friend WithEvents txtState As System.Windows.Forms.TextBox
    Friend WithEvents txtZip As System.Windows.Forms.TextBox
    ''' <summary>
    ''' strKeyValue is Private and not WithEvents, so only this class can see it and no handler can
    ''' attach to it. As a String field it is Nothing until something assigns it, so reads before
    ''' that point must allow for Nothing.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' mMode is an Integer, so it starts at 0 when the form is created. Any code that branches on
    ''' it sees 0 until the first assignment.
    ''' </summary>
    Private mMode As Integer
    ''' <summary>
    ''' Container used by the designer-generated code; that code refers to it by this name.
    ''' </summary>
    Private components As System.ComponentModel.IContainer
#End Region

End Class
