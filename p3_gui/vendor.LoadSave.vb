' Runs the vendor detail form: loading a record, saving it, and managing the vendor's notes and
' recurring charges. Setting KeyValue replaces myvendor with a freshly fetched record. Load and
' Bind_Controls then read myvendor, so the key chosen before the form is shown decides which
' vendor they display. Save validates the form, inserts or updates myvendor, reloads it, and
' refreshes the opener and the MDI parent's explorer. Notes and recurring charges are added
' through their own classes and removed with DELETE statements. Those statements are limited by
' the vendor id, SiteID and CoID that the whole form shares.
Option Strict Off
Option Explicit On

Imports System.Data.SqlClient
Imports P3DataLib
Imports P3Logic
Imports Microsoft.ApplicationBlocks
Imports C1.Win.C1FlexGrid
Imports P3_UI_Module
Imports C1.Win.C1TrueDBGrid

Partial Public Class vendor
    Inherits clsP3DetailForm

#Region "Class Properties"
    ''' <summary>
    ''' The getter returns the stored key. The setter builds a new clsvendor and loads the record
    ''' for that id under the current company and user. Controls bound to the previous object are
    ''' not moved across, which is why callers run Bind_Controls again after changing the key.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A new instance on every set means nothing from the previously shown vendor carries
            ' over into the next record.
            myvendor = New clsvendor

            myvendor.vendor_id = strKeyValue
            myvendor.GetRecord(CoID, thisUser.user_id)
        End Set
    End Property

#End Region

    Private Sub vendor_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Shared formatting runs first, so the combo filling and binding below work on
            ' controls that are already set up.
            Standard_Form_Load_Formatting(Me, strEntity)

            'Populate Combo Boxes
            PopulateCombo(cboVendorType, "vendor_type_id", "vendor_type", "vendor_type", "", comboBlankEntries.sNoneString, "", "")
            ' The final argument limits the listed transaction types to rows with tenant_related =
            ' 0.
            PopulateCombo(cboRTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "", " and tenant_related = 0")
            ' Binding comes after the combos are filled, because Bind_Controls selects the vendor
            ' type by looking it up among the combo's existing items.
            Bind_Controls()
            ' The recurring charges page is taken out of the tab control, so it is not shown, but
            ' its controls and the handlers below still exist.
            tabInner.TabPages.Remove(tbpRecurringCharges)

            tbpLedger.ImageList = P3ImageList
            tbpLedger.ImageIndex = P3Icons.iconLedger

            tbpNotes.ImageList = P3ImageList
            tbpNotes.ImageIndex = P3Icons.iconNotes

            tbpRecurringCharges.ImageList = P3ImageList
            tbpRecurringCharges.ImageIndex = 23

            ' Expense grid rows are selected whole and cannot be edited in place.
            fgExpense.SelectionMode = SelectionModeEnum.Row
            fgExpense.AllowEditing = False
            fgExpense.FocusRect = FocusRectEnum.None

            ' An empty vendor id is treated as a new record. The tabs stay
            ' hidden because bills and notes are looked up by a saved vendor id.
            If Len(myvendor.vendor_id) > 0 Then
                ' Tabs are shown only for a vendor that already has an id, since their lists are
                ' queried by that id.
                tabInner.Visible = True

                StatusMessage("Viewing vendor record with reference [" & strKeyValue & "]", Me)
                Me.Text = "Vendor Details" & " (" & myvendor.company_name & ")"
                LoadBills()
                LoadNotes()
            Else
                tabInner.Visible = False

                ' With no record to show, the cursor starts in company name, the first required
                ' field that Save checks.
                Me.ActiveControl = txtcompany_name
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_Load", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Clears and rebuilds every field binding against the current myvendor, then fills the vendor
    ''' type and balance for saved records. Clearing first lets this run again after KeyValue swaps
    ''' in a new object, so controls stop pointing at the old one. Only controls placed directly in
    ''' GroupBox1 and GroupBox2 have their bindings cleared.
    ''' </summary>
    Public Sub Bind_Controls()
        Dim ctl As Control
        Try
            For Each ctl In GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next
            For Each ctl In GroupBox2.Controls
                ctl.DataBindings.Clear()
            Next

            SetFieldBindings(txtvendor_id, myvendor, "vendor_id", "vendor_id", "text")
            SetFieldBindings(txttax_id, myvendor, "tax_id", "tax_id", "text")
            SetFieldBindings(txtcompany_name, myvendor, "company_name", "company_name", "text")
            SetFieldBindings(txtfirst_name, myvendor, "first_name", "first_name", "text")
            SetFieldBindings(txtlast_name, myvendor, "last_name", "last_name", "text")
            SetFieldBindings(txtaddress, myvendor, "address", "address", "text")
            SetFieldBindings(txtcity, myvendor, "city", "city", "text")
            SetFieldBindings(txtstate, myvendor, "state", "state", "text")
            SetFieldBindings(txtzip, myvendor, "zip", "zip", "text")
            SetFieldBindings(txtphone, myvendor, "phone", "phone", "text")
            SetFieldBindings(txtfax, myvendor, "fax", "fax", "text")
            SetFieldBindings(txtcell_phone, myvendor, "cell_phone", "cell_phone", "text")
            SetFieldBindings(txtemail, myvendor, "email", "email", "text")
            ' Amount and default account are bound with the "long" format; every other field is
            ' bound as text.
            SetFieldBindings(txtamount, myvendor, "amount", "amount", "long")
            SetFieldBindings(txtdef_account, myvendor, "def_account", "def_account", "long")
            SetFieldBindings(txtcreationdate, myvendor, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myvendor, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myvendor, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myvendor, "lastuser_id", "lastuser_id", "text")

            ' A vendor not yet in the database has no type to select and no ledger balance to
            ' fetch, so both are skipped.
            If myvendor.InDatabase Then
                SetComboItem(cboVendorType, myvendor.vendor_type_id)
                ' The balance comes from the general ledger for this company and vendor, formatted
                ' with the named "currency" format of the current culture.
                Me.txtVBalance.Text = Format(myGL.GetVendorBalance(CoID, myvendor.vendor_id), "currency")
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The delete work is handed to the shared helper, and the status line changes only
            ' when it reports True. The form itself is not closed here.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted vendor record with reference" & " [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' The False argument is passed through unchanged to the shared new-entity helper.
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' This handler has no Handles clause, so it runs only if wired to an event somewhere else.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Checks run in this order: form-wide validation, then permission for the entity, then
            ' each required field. The first failure stops the save before anything is written.
            If Not ValidateForm(Me) Then Exit Sub
            If Not GoodPermission(Me, strEntity) Then Exit Sub

            ' Every required-field check trims the text, so a field holding only spaces counts as
            ' empty. Only the first missing field is reported.
            If txtcompany_name.Text.Trim.Length < 1 Then
                MsgBox("Vendor Company Name is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If txtcompany_name.Text.Trim.Length < 1 Then
                MsgBox("Vendor Company Name is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If

            If txtaddress.Text.Trim.Length < 1 Then
                MsgBox("Address is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If txtcity.Text.Trim.Length < 1 Then
                MsgBox("City is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If txtstate.Text.Trim.Length < 1 Then
                MsgBox("State is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If txtzip.Text.Trim.Length < 1 Then
                MsgBox("Zip Code is required!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If

            ' Commits pending control edits into myvendor, so the value in the field still being
            ' edited is not lost before insert or update.
            Me.BindingContext.Item(myvendor).EndCurrentEdit()
            ' The vendor type is not data-bound, so it is copied from the combo by hand on every
            ' save.
            myvendor.vendor_type_id = GetComboKey(CType(cboVendorType.SelectedItem, String))
            ' A form opened without a key, or a record not yet in the database, is inserted.
            ' Anything else is updated.
            If Len(strKeyValue) = 0 Or Not myvendor.InDatabase Then
                myvendor.InsertRecord(CoID, thisUser.user_id)
                ' The id produced by the insert goes through the KeyValue setter, which refetches
                ' the vendor into a new object. Bind_Controls then rebinds the fields to that
                ' object.
                Me.KeyValue = myvendor.vendor_id
                Bind_Controls()
            Else
                myvendor.UpdateRecord(CoID, thisUser.user_id)
            End If
            ' Runs again because after an insert the binding belongs to the new object that
            ' Bind_Controls just bound.
            Me.BindingContext.Item(myvendor).EndCurrentEdit()

            ' Reloading after the write brings in values the database set, such as update stamps,
            ' so the bound fields display them.
            myvendor.GetRecord(CoID, thisUser.user_id)

            ' The record now has an id, so the bills and notes tabs become usable.
            tabInner.Visible = True
            Me.BindingContext.Item(myvendor).ResumeBinding()

            ' A failure refreshing the opener's list is swallowed, so the save still ends with the
            ' success message. frmOpner is accessed late-bound under Option Strict Off.
            Try
                If frmOpner IsNot Nothing Then
                    If frmOpner.text <> "" Then
                        frmOpner.LoadMainListView()
                    End If
                End If
            Catch ex As Exception
            End Try

            Try
                ' Then finally, update the main form's tree view
                Dim app As Object = Me.MdiParent
                If Not Me.MdiParent Is Nothing Then
                    app.RefreshExplorerNode("vendor")
                End If
            Catch ex As Exception
            End Try

            StatusMessage("Record updated/saved.", Me)


            ' CloseOnSave lets a caller make the form close once the save succeeds.
            If CloseOnSave = True Then
                Me.Close()
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_cmdSave_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub
    Private Sub vendor_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        ' Key presses on the form go to the shared form handler. The handlers below forward
        ' control events to shared handlers in the same way.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' The creation date, entered-by and last-updated boxes appear in none of these event lists, so
    ''' the shared control handlers never see them.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtvendor_id.KeyPress, txttax_id.KeyPress, txtcompany_name.KeyPress, txtfirst_name.KeyPress, txtlast_name.KeyPress, txtaddress.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtphone.KeyPress, txtfax.KeyPress, txtcell_phone.KeyPress, txtemail.KeyPress, txtamount.KeyPress, txtdef_account.KeyPress, txtlastuser_id.KeyPress, cboVendorType.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.Enter, txttax_id.Enter, txtcompany_name.Enter, txtfirst_name.Enter, txtlast_name.Enter, txtaddress.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtphone.Enter, txtfax.Enter, txtcell_phone.Enter, txtemail.Enter, txtamount.Enter, txtdef_account.Enter, txtlastuser_id.Enter, cboVendorType.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.Leave, txttax_id.Leave, txtcompany_name.Leave, txtfirst_name.Leave, txtlast_name.Leave, txtaddress.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtphone.Leave, txtfax.Leave, txtcell_phone.Leave, txtemail.Leave, txtamount.Leave, txtdef_account.Leave, txtlastuser_id.Leave, cboVendorType.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' cboVendorType is left out of the Validated and Invalidated lists, though it is in the other
    ''' event lists.
    ''' </summary>
    Public Sub Control_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.Validated, txttax_id.Validated, txtcompany_name.Validated, txtfirst_name.Validated, txtlast_name.Validated, txtaddress.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtphone.Validated, txtfax.Validated, txtcell_phone.Validated, txtemail.Validated, txtamount.Validated, txtdef_account.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtvendor_id.Invalidated, txttax_id.Invalidated, txtcompany_name.Invalidated, txtfirst_name.Invalidated, txtlast_name.Invalidated, txtaddress.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtphone.Invalidated, txtfax.Invalidated, txtcell_phone.Invalidated, txtemail.Invalidated, txtamount.Invalidated, txtdef_account.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.GotFocus, txttax_id.GotFocus, txtcompany_name.GotFocus, txtfirst_name.GotFocus, txtlast_name.GotFocus, txtaddress.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtphone.GotFocus, txtfax.GotFocus, txtcell_phone.GotFocus, txtemail.GotFocus, txtamount.GotFocus, txtdef_account.GotFocus, txtlastuser_id.GotFocus, cboVendorType.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.LostFocus, txttax_id.LostFocus, txtcompany_name.LostFocus, txtfirst_name.LostFocus, txtlast_name.LostFocus, txtaddress.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtphone.LostFocus, txtfax.LostFocus, txtcell_phone.LostFocus, txtemail.LostFocus, txtamount.LostFocus, txtdef_account.LostFocus, txtlastuser_id.LostFocus, cboVendorType.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtvendor_id.TextChanged, txttax_id.TextChanged, txtcompany_name.TextChanged, txtfirst_name.TextChanged, txtlast_name.TextChanged, txtaddress.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtphone.TextChanged, txtfax.TextChanged, txtcell_phone.TextChanged, txtemail.TextChanged, txtamount.TextChanged, txtdef_account.TextChanged, txtlastuser_id.TextChanged, cboVendorType.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub


    'Recurring charges
    Public Sub LoadRecurringCharges()
        Dim strSQL As String
        ' Nothing is queried for an unsaved vendor. Quotes inside the string arguments are
        ' doubled, so an id of O'Brien is sent as 'O''Brien'. SiteID is joined unquoted, as a
        ' number.
        If myvendor.vendor_id.Length > 0 Then
            strSQL = "exec p3_ui_get_vendor_recurring_charges '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(myvendor.vendor_id, "'", "''") & "'"
            LoadListView(lvwRecurringCharges, strSQL, P3ImageList, 23, 0, False, "id", "", "", False)
        End If
    End Sub
    ' NOTES
    Private Sub cmdNotesAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesAdd.Click
        Try
            Cursor = Cursors.WaitCursor
            ' Only an empty box is rejected. The text is not trimmed, so a note made only of
            ' spaces is saved.
            If Len(txtNoteBox.Text) < 1 Then
                MsgBox("The notes was not specified!", MsgBoxStyle.Critical)
                txtNoteBox.Focus()
                Exit Sub
            End If
            Dim newNote As New P3Logic.clsnotes
            ' The note is attached to the current key, which Save has already set for a new
            ' vendor.
            newNote.vendor_id = Me.KeyValue
            newNote.notes = txtNoteBox.Text
            newNote.InsertRecord(CoID, siteID, thisUser.user_id)
            LoadNotes()
            ' The box is cleared only after the insert and reload succeed, so if the insert fails
            ' the typed text stays for another try.
            txtNoteBox.Text = ""
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub
    Public Sub LoadNotes()
        Dim strSQL As String
        If myvendor.vendor_id.Length > 0 Then
            strSQL = "exec p3_ui_get_vendor_notes '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(myvendor.vendor_id, "'", "''") & "'"
            LoadListView(lvwNotes, strSQL, P3ImageList, P3Icons.iconNotes, 0, False, "id", "", "", False)
        End If
    End Sub

    Private Sub cmdNotesRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesRemove.Click
        Try
            Dim myData As New classDataLib(ConnectionString)
            Dim strSQL As String
            ' Only the first selected item is removed, even when several are selected, and there
            ' is no confirmation prompt.
            If lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' The list item's Tag holds the note id. The vendor, site and company conditions
            ' restrict the delete to a note of this vendor in the current company and site.
            strSQL = "DELETE FROM notes where notes_id ='" & Replace(CStr(lvwNotes.SelectedItems(0).Tag), "'", "''") & "' and vendor_id = '" & Replace(Me.KeyValue, "'", "''") & "' "
            strSQL = strSQL & " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"
            myData.ExecuteSQL(strSQL)
            LoadNotes()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesRemove_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub lvwNotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNotes.DoubleClick
        ' Double-clicking a note reuses the Details button's logic, including its check that a
        ' note is selected.
        cmdNotesDetails.PerformClick()
    End Sub

    Private Sub cmdReccChargeRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReccChargeRemove.Click
        Try
            Dim myData As New classDataLib(ConnectionString)
            Dim strSQL As String
            If lvwRecurringCharges.SelectedItems.Count < 1 Then
                MsgBox("Please select the recurring charge to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' Works like the note removal above, keyed on the recurring charge id held in the
            ' item's Tag and limited to this vendor, site and company.
            strSQL = "DELETE FROM recurring_charge where recurring_charge_id ='" & Replace(CStr(lvwRecurringCharges.SelectedItems(0).Tag), "'", "''") & "' and vendor_id = '" & Replace(Me.KeyValue, "'", "''") & "' "
            strSQL = strSQL & " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"
            myData.ExecuteSQL(strSQL)
            LoadRecurringCharges()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdReccChargeRemove_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNotesDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesDetails.Click
        Try
            If lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to view!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' The notes form gets its key before Show, so its own load sees the record to display.
            ' It opens as a sibling MDI child.
            Dim newNote As New notes
            newNote.MdiParent = Me.MdiParent
            newNote.KeyValue = lvwNotes.SelectedItems(0).Tag
            newNote.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesDetails_Click", "")
        End Try

    End Sub

    Private Sub cmdReccChargeAdd_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReccChargeAdd.Click
        Dim myDays As Integer
        Dim newRecCharge As clsrecurring_charge
        Dim mystr As String
        Dim expirationdate As Date
        Try
            Cursor = Cursors.WaitCursor
            ' The amount must be present, numeric and non-zero. A negative amount passes all three
            ' checks.
            If Len(txtRAmount.Text) < 1 Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            End If

            If Not IsNumeric(txtRAmount.Text) Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            End If

            If CDec(txtRAmount.Text) = 0 Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            End If

            ' Index 0 counts as not chosen in all three combos. In cboRTranType that is the "none"
            ' entry added when it was filled.
            If Me.cboRTranType.SelectedIndex < 1 Then
                MsgBox("The Transaction Type was not selected!", MsgBoxStyle.Critical)
                Me.cboRTranType.Focus()
                Exit Sub
            End If
            If Me.cboRFrequency.SelectedIndex < 1 Then
                MsgBox("The Frequency was not selected!", MsgBoxStyle.Critical)
                Me.cboRFrequency.Focus()
                Exit Sub
            End If
            If Me.cboRUntil.SelectedIndex < 1 Then
                MsgBox("The Duration was not selected!", MsgBoxStyle.Critical)
                Me.cboRUntil.Focus()
                Exit Sub
            End If

            newRecCharge = New clsrecurring_charge
            ' Frequency is stored as a day count: monthly 30, quarterly 30*3 = 90, twice a year
            ' 30*6 = 180, yearly 365. Any other text leaves myDays at 0.
            Select Case Me.cboRFrequency.SelectedItem
                Case "Every Month"
                    myDays = 30
                Case "Every Quarter"
                    myDays = 30 * 3
                Case "Twice Per Year"
                    myDays = 30 * 6
                Case "Once a Year"
                    myDays = 365
            End Select

            ' Proper-casing the choice lets "three months" match "Three Months". The short months
            ' are fixed day counts (90 and 180), while the year choices use AddYears. Each result
            ' goes through a short date string and back to Date, which drops the time of day.
            mystr = StrConv(Me.cboRUntil.SelectedItem, VbStrConv.ProperCase)
            Select Case mystr
                Case "Three Months"
                    expirationdate = Now.AddDays(90).ToShortDateString
                Case "Six Months"
                    expirationdate = Now.AddDays(180).ToShortDateString
                Case "One Year"
                    expirationdate = Now.AddYears(1).ToShortDateString
                Case "Two Years"
                    expirationdate = Now.AddYears(2).ToShortDateString
                Case "Forever"
                    expirationdate = Now.AddYears(100).ToShortDateString
            End Select

            newRecCharge.vendor_id = Me.KeyValue
            newRecCharge.billing_frequency = myDays
            newRecCharge.expiration_date = expirationdate
            newRecCharge.last_trans_date = "1/1/1900"
            newRecCharge.amount = CDec(Me.txtRAmount.Text)
            newRecCharge.trans_code = GetComboKey(CStr(Me.cboRTranType.SelectedItem))
            ' The type id is looked up from the same transaction code, for this site and company.
            newRecCharge.trans_type_id = myBus.GetTranTypeIDByTranCode(GetComboKey(CStr(Me.cboRTranType.SelectedItem)), siteID, CoID)
            newRecCharge.InsertRecord(CoID, siteID, thisUser.user_id)

            LoadRecurringCharges()
            ' Resetting the combos to index 0 and the amount to 0 puts them back on the values the
            ' checks above reject, so the next charge needs fresh choices.
            Me.cboRUntil.SelectedIndex = 0
            Me.cboRTranType.SelectedIndex = 0
            Me.cboRFrequency.SelectedIndex = 0
            Me.txtRAmount.Text = 0

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            Cursor = Cursors.Default
        End Try

    End Sub

End Class
