' Implements the tenant form's save path and its add, view and remove buttons for occupants,
' notes, recurring charges, service calls and ledger entries. Saving binds the controls into
' mytenant, validates, inserts or updates, then reloads the record and refreshes the opener and
' the MDI explorer. After an insert, KeyValue holds the new tenant id, and the other add and
' remove handlers write rows against KeyValue. The notes and occupants lists reload through
' stored-procedure strings built from CoID, SiteID and mytenant.tenant_id, and they do nothing
' while the tenant id is empty.
Imports C1.Win.C1Input
Imports System.Drawing.Printing
Imports System.Data.SqlClient
Imports Microsoft.VisualBasic

Partial Public Class tenant
    Inherits clsP3DetailForm


    ''' <summary>
    ''' Runs in a fixed order: validate, push the bound controls into mytenant, check names, copy
    ''' the combo keys, then insert or update, and only after that refresh and rebind. Any exception
    ''' from the insert or update goes to the outer Catch, so DataChanged stays True and the form
    ''' stays open.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Not ValidateForm(Me) Then Exit Sub

            ' Commits pending edits from the bound controls into mytenant, so the checks and the
            ' insert or update below see what was typed.
            BindingContext(mytenant).EndCurrentEdit()

            ' Both first and last name are required only for a stored residential tenant. Every
            ' other case, including any record not yet inserted, needs only the first-name box,
            ' which the message calls the company name.
            If mytenant.InDatabase And mytenant.tenant_type_code = P3TenantType.Residential Then
                If txtfirst_name.Text.Trim.Length < 1 Or txtlast_name.Text.Trim.Length < 1 Then
                    MsgBox("Tenant Lastname and Tenant Firstname fields are required!", MsgBoxStyle.Critical, Application.ProductName)
                    txtfirst_name.Focus()
                    Exit Sub
                End If
            Else
                If txtfirst_name.Text.Trim.Length < 1 Then
                    MsgBox("The Company Name fields are required!", MsgBoxStyle.Critical, Application.ProductName)
                    txtfirst_name.Focus()
                    Exit Sub
                End If
            End If

            ' Combo selections are not data-bound, so their keys are copied into mytenant by hand
            ' before the record is written.
            mytenant.auto2_color_id = GetComboKey(cmbAuto2Color.SelectedItem)
            mytenant.auto1_color_id = GetComboKey(cmbAuto1Color.SelectedItem)
            mytenant.parking_garage_id = GetComboKey(cmbParkingGarage.SelectedItem)
            mytenant.referral_type_id = GetComboKey(cmbReferralType.SelectedItem)
            mytenant.emergency_contact_id = GetComboKey(cboEmerg.SelectedItem)
            mytenant.emergency_contact_rel_id = GetComboKey(cboEmergRel.SelectedItem)

            ' A tenant counts as new when it has no id or is not yet in the database. Only new
            ' tenants get a type, status and grace period here. Updates keep whatever type and
            ' status are already stored.
            If (mytenant.tenant_id.Length < 1 Or Not mytenant.InDatabase) Then
                ' Index 0, like -1, counts as no choice, so the first combo entry can never be
                ' saved as a type.
                If cmbTenantType.SelectedIndex < 1 Then
                    MsgBox("Invalid Tenant Type selected. Please choose the appropriate type.", MsgBoxStyle.Exclamation, Application.ProductName)
                    cmbTenantType.Focus()
                    Exit Sub
                ElseIf cmbTenantType.Visible = True Then
                    mytenant.tenant_type_code = CLng(GetComboKey(cmbTenantType.SelectedItem))
                    mytenant.tenant_type_id = myBus.GetTenantTypeIDByCode(mytenant.tenant_type_code, SiteID, CoID)
                Else
                    mytenant.tenant_type_code = P3TenantType.Residential
                    mytenant.tenant_type_id = myBus.GetTenantTypeIDByCode(mytenant.tenant_type_code, SiteID, CoID)
                End If
                mytenant.tenant_status_code = P3TenantStatus.statusNew
                mytenant.tenant_status_id = myBus.GetTenantStatusIDByCode(mytenant.tenant_status_code, SiteID, CoID)
                mytenant.grace_period = thisConfig.grace_period
                ' The tenant_id read into KeyValue just after this is what the later add and
                ' remove handlers use, so an inserted record becomes the target of those handlers
                ' without reopening the form.
                mytenant.InsertRecord(CoID, SiteID, thisUser.user_id)
                RecMode = p3RecordMode.modeExisting
                KeyValue = mytenant.tenant_id
            Else
                'Update existing record
                mytenant.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            DataChanged = False

            ' Failures while refreshing the opener's list are swallowed, so a save that already
            ' succeeded is not reported as an error.
            Try
                If frmOpner Is Nothing Then
                Else
                    If frmOpner.text <> "" Then
                        Try
                            frmOpner.LoadMainListView()
                        Catch ex As Exception

                        End Try

                    End If
                End If
            Catch ex As Exception

            End Try

            Try
                ' MdiParent is held as Object so RefreshExplorerNode binds late. If the parent
                ' lacks that method, the exception is swallowed.
                Dim mainForm As Object = MdiParent
                If Not MdiParent Is Nothing Then
                    mainForm.RefreshExplorerNode("tenant")
                End If
            Catch ex As Exception

            End Try
            Bind_Controls()

            ' Rereads the stored record so the form shows the database values, then resumes
            ' binding so the controls pick them up.
            mytenant.GetRecord(CoID, SiteID, thisUser.user_id)
            BindingContext(mytenant).EndCurrentEdit()
            BindingContext(mytenant).ResumeBinding()
            ' Each combo is reselected only when its id is non-empty. An empty id leaves the
            ' current selection as it is.
            If mytenant.auto2_color_id.Length > 0 Then
                SetComboItem(cmbAuto2Color, mytenant.auto2_color_id)
            End If
            If mytenant.auto1_color_id.Length > 0 Then
                SetComboItem(cmbAuto1Color, mytenant.auto1_color_id)
            End If
            If mytenant.parking_garage_id.Length > 0 Then
                SetComboItem(cmbParkingGarage, mytenant.parking_garage_id)
            End If

            StatusMessage("Record updated/saved.", Me)

            'reset necessary controls
            cmbTenantType.Visible = False
            lblTenantType.Visible = True
            tabInner.Visible = True

            If CloseOnSave Then
                Me.Close()
            End If


        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_cmdSave_Click", "")
        Finally
            ' Runs on the early Exit Sub paths as well, so the cursor is always restored.
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    Private Sub tenant_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Form_KeyPress_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Has no body and no Handles clause.
    ''' </summary>
    Private Sub tbpLease_Enter(ByVal sender As Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' Opens the transaction form keyed by the first selected ledger row's Tag and does not check
    ''' whether any row is selected.
    ''' </summary>
    Private Sub cmdLedgerDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim trans As New trans
        trans.MdiParent = MdiParent
        trans.KeyValue = lvwTenantLedger.SelectedItems(0).Tag
        trans.Show()

    End Sub


    ''' <summary>
    ''' Validates in order: the amount is non-empty, numeric and non-zero, then the type, frequency
    ''' and duration combos are each past index 0. The first failure focuses its control and stops.
    ''' On success, inserts a charge for KeyValue, reloads the list and clears the inputs.
    ''' </summary>
    Private Sub cmdReccChargeAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdReccChargeAdd.Click
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If Len(txtRAmount.Text) < 1 Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            ElseIf Not IsNumeric(txtRAmount.Text) Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            ElseIf CDec(txtRAmount.Text) = 0 Then
                MsgBox("The recurring charge amount was not specified!", MsgBoxStyle.Critical)
                txtRAmount.Focus()
                Exit Sub
            ElseIf cboRTranType.SelectedIndex < 1 Then
                MsgBox("The Transaction Type was not selected!", MsgBoxStyle.Critical)
                cboRTranType.Focus()
                Exit Sub
            ElseIf cboRFrequency.SelectedIndex < 1 Then
                MsgBox("The Frequency was not selected!", MsgBoxStyle.Critical)
                cboRFrequency.Focus()
                Exit Sub
            ElseIf cboRUntil.SelectedIndex < 1 Then
                MsgBox("The Duration was not selected!", MsgBoxStyle.Critical)
                cboRUntil.Focus()
                Exit Sub
            End If
            Dim cRecurr As New P3Logic.clsrecurring_charge
            Dim Frequency As Integer
            Dim strFrequency As String
            Dim tmpDate As DateTime
            Dim tmpExpDate As Date

            ' Frequency is stored as a count of days. "Every Month" becomes 30 and "Once a Year"
            ' becomes 365. Any other text leaves Frequency at 0.
            Select Case cboRFrequency.SelectedItem
                Case "Every Month"
                    Frequency = 30
                Case "Every Quarter"
                    Frequency = 90
                Case "Twice Per Year"
                    Frequency = 180
                Case "Once a Year"
                    Frequency = 365
            End Select

            ' Proper-casing makes the match ignore the list text's case, so "THREE MONTHS" becomes
            ' "Three Months" and still matches.
            strFrequency = StrConv(cboRUntil.SelectedItem, vbProperCase)

            If strFrequency = "Three Months" Then
                tmpDate = Now()
                ' The ToShortDateString and CDate round trip drops the time of day, so the charge
                ' expires at midnight 90 days from today.
                tmpExpDate = CDate(tmpDate.AddDays(90).ToShortDateString)
            ElseIf strFrequency = "Six Months" Then
                tmpDate = Now()
                tmpExpDate = CDate(tmpDate.AddDays(180).ToShortDateString)
            ElseIf strFrequency = "One Year" Then
                tmpDate = Now()
                tmpExpDate = CDate(tmpDate.AddYears(1).ToShortDateString)
            ElseIf strFrequency = "Two Years" Then
                tmpDate = Now()
                tmpExpDate = CDate(tmpDate.AddYears(2).ToShortDateString)
            ElseIf strFrequency = "Forever" Then
                tmpDate = Now()
                tmpExpDate = CDate(tmpDate.AddYears(100).ToShortDateString)
            End If
            cRecurr.tenant_id = KeyValue
            cRecurr.billing_frequency = Frequency
            cRecurr.expiration_date = tmpExpDate
            cRecurr.last_trans_date = "1/1/1900"
            cRecurr.amount = CDec(txtRAmount.Text)
            cRecurr.trans_code = GetComboKey(cboRTranType.SelectedItem)
            'Get trans type id 
            cRecurr.trans_type_id = myBus.GetTranTypeIDByTranCode(GetComboKey(cboRTranType.SelectedItem), SiteID, CoID)
            cRecurr.InsertRecord(CoID, SiteID, thisUser.user_id)
            LoadRecurringCharges()
            cboRUntil.SelectedIndex = 0
            cboRTranType.SelectedIndex = 0
            cboRFrequency.SelectedIndex = 0
            ' The box is reset to the text "0", not cleared. Saving again without editing it is
            ' stopped by the zero-amount check.
            txtRAmount.Text = 0


        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Opens a new job form with tenant_id preset to the current tenant and returns without waiting
    ''' for it.
    ''' </summary>
    Private Sub cmdServiceCallsAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdServiceCallsAdd.Click
        Try
            Dim svc As New job
            svc.tenant_id = mytenant.tenant_id
            svc.MdiParent = MdiParent
            svc.Show()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdPostTrans_Click", "")

        End Try


    End Sub

    ''' <summary>
    ''' Requires a selection and opens the notes form keyed by the first selected row's Tag, as a
    ''' sibling MDI child.
    ''' </summary>
    Private Sub cmdNotesDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNotesDetails.Click
        Try
            If lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to view!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            Dim notes As New p3_gui.notes
            notes.MdiParent = MdiParent
            notes.KeyValue = lvwNotes.SelectedItems(0).Tag
            notes.Show()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesDetails_Click", "")
        End Try
    End Sub

    Private Sub cmdOccupantsDetails_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOccupantsDetails.Click
        Try
            If lvwOccupants.SelectedItems.Count < 1 Then
                MsgBox("Please select an occupant to view details!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' Opens the first selected occupant's details, using the occupant_id column against
            ' the tenant form.
            View_Entity_Details(lvwOccupants, Me, "occupant_id", "tenant", Me.MdiParent, "")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdOccupantsDetails_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
    ''' <summary>
    ''' Fills the read-only summary boxes from a clsTBalance loaded for the given id. Money values
    ''' are formatted as currency. The type and status labels come from mytenant's own ids, not from
    ''' the parameter.
    ''' </summary>
    Function LoadTSummary(ByVal tenant_id As String)
        Try
            ' An empty id loads nothing and leaves the summary labels as
            ' they were.
            If Len(tenant_id) > 0 Then
                Dim tBalance As New P3Logic.clsTBalance
                ' The cursor is reset inside this block and again in Finally, so it is restored on
                ' an exception too.
                Me.Cursor = Cursors.WaitCursor
                tBalance.tenant_id = tenant_id
                tBalance.GetData(CoID, SiteID, tenant_id)
                txtBalance1.Text = Format(tBalance.balance, "Currency")
                txtOverdue.Text = Format(tBalance.over_due, "Currency")
                txtNSF.Text = tBalance.nsfs
                txtDeposit.Text = Format(tBalance.total_deposit, "Currency")
                ' Each side shows only when it is a date, so a tenant without a move-out date
                ' shows the move-in date followed by " - " and nothing.
                txtMoveIn.Text = IIf(P3_UI_Module.isDate(tBalance.move_in), tBalance.move_in, "") & " - " & IIf(P3_UI_Module.isDate(tBalance.move_out), tBalance.move_out, "")
                txtPropID.Text = tBalance.property_id
                txtRent.Text = Format(tBalance.rent, "Currency")
                txtUnitCode.Text = tBalance.unit_code
                lblTenantType.Text = myBus.GetTenantTypeNameByID(mytenant.tenant_type_id, SiteID, CoID)
                lblTenantStatus.Text = myBus.GetTenantStatusNameByID(mytenant.tenant_status_id, SiteID, CoID)
                Me.Cursor = Cursors.Default
            End If
        Catch ex As Exception
            ErrorMessage(ex, "LoadTSummary", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Private Sub cmdLedgerDetails_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLedgerDetails.Click
        View_Entity_Details(lvwTenantLedger, Me, "trans_id", "trans", Me.MdiParent, "")

    End Sub

    ''' <summary>
    ''' Double-clicking a ledger row has the same effect as pressing the details button.
    ''' </summary>
    Private Sub lvwTenantLedger_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwTenantLedger.DoubleClick
        cmdLedgerDetails.PerformClick()
    End Sub

    ''' <summary>
    ''' Occupants are themselves tenant records. The link row is inserted first, then the chosen
    ''' occupant's own tenant record is reloaded and its status set to Occupant. If the status
    ''' update fails, the link row is already inserted and stays.
    ''' </summary>
    Private Sub cmdOccupantsAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOccupantsAdd.Click
        Dim occupant As P3Logic.clsoccupant
        Dim tenant As P3Logic.clstenant
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            ' Index 0 counts as no selection in both combos, the same rule used by the other add
            ' buttons.
            If cboNewOccupant.SelectedIndex < 1 Then
                MsgBox("The occupant was not selected!", MsgBoxStyle.Critical)
                cboNewOccupant.Focus()
                Exit Sub
            ElseIf cboORelationship.SelectedIndex < 1 Then
                MsgBox("The occupant relationship was not selected!", MsgBoxStyle.Critical)
                cboORelationship.Focus()
                Exit Sub
            End If
            occupant = New P3Logic.clsoccupant
            occupant.occupant_id = GetComboKey(cboNewOccupant.SelectedItem)
            occupant.tenant_id = KeyValue
            occupant.relationship_id = GetComboKey(cboORelationship.SelectedItem)
            occupant.InsertRecord(CoID, SiteID, thisUser.user_id)

            tenant = New P3Logic.clstenant
            ' Reuses the occupant combo key as a tenant id, so the status change lands on the
            ' person just linked.
            tenant.tenant_id = GetComboKey(cboNewOccupant.SelectedItem)
            tenant.GetRecord(CoID, SiteID, thisUser.user_id)
            tenant.tenant_status_code = P3TenantStatus.statusOccupant  '*** id for occupant
            tenant.tenant_status_id = myBus.GetTenantStatusIDByCode(tenant.tenant_status_code, SiteID, CoID)
            tenant.UpdateRecord(CoID, SiteID, thisUser.user_id)
            LoadOccupants()
            cboNewOccupant.SelectedIndex = 0
            cboORelationship.SelectedIndex = 0

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdOccupantsAdd_Click", "")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Skips loading while the tenant has no id, so an unsaved tenant shows no occupants. Single
    ''' quotes in CoID and the tenant id are doubled inside the quoted arguments, and SiteID is
    ''' inserted unquoted as a number.
    ''' </summary>
    Sub LoadOccupants()
        If mytenant.tenant_id.Length > 0 Then
            Dim strSQL As String
            strSQL = "exec p3_ui_get_tenant_occupants '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(mytenant.tenant_id, "'", "''") & "'"
            LoadListView(lvwOccupants, strSQL, P3ImageList, 22, 0, False, "id", "", "", False)
        End If
    End Sub

    ''' <summary>
    ''' Deletes only the link row for this tenant and the first selected occupant, limited to the
    ''' current site and company. The occupant's own tenant record and status are left as they are.
    ''' </summary>
    Private Sub cmdOccupantsRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdOccupantsRemove.Click
        Try
            Dim myAccess As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            If lvwOccupants.SelectedItems.Count < 1 Then
                MsgBox("Please select the occupant to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' Reads the first selected row.
            strSQL = "DELETE FROM occupant " & _
                       " where tenant_id ='" & Replace(KeyValue, "'", "''") & "' and occupant_id = '" & Replace(CStr(lvwOccupants.SelectedItems(0).Tag), "'", "''") & "' "
            ' The site and company conditions limit the delete to rows of the current site and
            ' company.
            strSQL += " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"
            myAccess.ExecuteSQL(strSQL)
            LoadOccupants()
            ' Both add combos are reset to index 0 after a removal, matching the state after an
            ' add.
            cboNewOccupant.SelectedIndex = 0
            cboORelationship.SelectedIndex = 0
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdOccupantsDetails_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking goes through the details button, so its selection check applies.
    ''' </summary>
    Private Sub lvwOccupants_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwOccupants.DoubleClick
        cmdOccupantsDetails.PerformClick()
    End Sub

    ''' <summary>
    ''' Requires note text and saves it against KeyValue. Len counts spaces, so a note made only of
    ''' blanks passes the check.
    ''' </summary>
    Private Sub cmdNotesAdd_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNotesAdd.Click
        Dim cNote As P3Logic.clsnotes
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If Len(txtNotes.Text) < 1 Then
                MsgBox("The notes was not specified!", MsgBoxStyle.Critical)
                txtNotes.Focus()
                Exit Sub
            End If
            cNote = New P3Logic.clsnotes
            cNote.tenant_id = KeyValue
            cNote.notes = txtNotes.Text
            cNote.InsertRecord(CoID, SiteID, thisUser.user_id)
            LoadNotes()
            ' The box is cleared only after a successful insert. On an exception, the typed text
            ' remains for another try.
            txtNotes.Text = ""


        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesAdd_Click", "")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Builds the notes query the same way LoadOccupants does, with quotes doubled, and does
    ''' nothing while the tenant id is empty.
    ''' </summary>
    Sub LoadNotes()
        If mytenant.tenant_id.Length > 0 Then
            Dim strSQL As String
            strSQL = "exec p3_ui_get_tenant_notes '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(mytenant.tenant_id, "'", "''") & "'"
            LoadListView(lvwNotes, strSQL, P3ImageList, P3Icons.iconNotes, 0, False, "id", "", "", False)
        End If
    End Sub

    Private Sub cmdNotesRemove_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNotesRemove.Click
        Try
            Dim myAccess As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            If lvwNotes.SelectedItems.Count < 1 Then
                MsgBox("Please select the note to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            ' Matches the note by its id and by this tenant, site and company, so it removes at
            ' most the selected note's rows for this tenant.
            strSQL = "DELETE FROM notes" & _
                       " where notes_id ='" & Replace(CStr(lvwNotes.SelectedItems(0).Tag), "'", "''") & "' and tenant_id = '" & Replace(KeyValue, "'", "''") & "' "
            strSQL += " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"
            myAccess.ExecuteSQL(strSQL)
            LoadNotes()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdNotesRemove_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Double-clicking a note goes through the details button, so its selection check applies.
    ''' </summary>
    Private Sub lvwNotes_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwNotes.DoubleClick
        cmdNotesDetails.PerformClick()

    End Sub

End Class
