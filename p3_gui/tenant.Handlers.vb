Partial Public Class tenant
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Deletes the first selected recurring charge and then reloads the list. The DELETE matches
    ''' the charge ID held in the item's Tag, and also this tenant, site and company, so a charge
    ''' can only be removed from the record this form shows. Single quotes in each text value are
    ''' doubled before they go into the SQL. For example, tenant ID O'Neil becomes 'O''Neil'.
    ''' </summary>
    Private Sub cmdReccChargeRemove_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReccChargeRemove.Click
        Try
            Dim squery As String
            Dim myData As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            ' With nothing selected the user gets a message and nothing runs. The Finally block
            ' still restores the default cursor.
            If lvwRecurringCharges.SelectedItems.Count < 1 Then
                MsgBox("Please select the recurring charge to remove!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If

            squery = "DELETE FROM recurring_charge where recurring_charge_id ='" & Replace(CStr(lvwRecurringCharges.SelectedItems(0).Tag), "'", "''") & "' and tenant_id = '" & Replace(KeyValue, "'", "''") & "' "
            ' SiteID is joined without quotes, so it goes into the SQL as a number. CoID is quoted
            ' like the other text keys.
            squery &= " and site_id = " & SiteID & " and co_id ='" & Replace(CoID, "'", "''") & "'"

            myData.ExecuteSQL(squery)
            ' The list is rebuilt from the database, so the removed row drops out only if the
            ' delete worked. An exception skips this reload.
            LoadRecurringCharges()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdReccChargeRemove_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Fills the recurring charges list from a stored procedure that takes company, site and
    ''' tenant. The call passes image index 23 and key column "id". It passes False in the place
    ''' where siteList passes its blnBuildHeaders flag.
    ''' </summary>
    Public Sub LoadRecurringCharges()

        ' A tenant with an empty ID has no stored record yet, so the list is left as it is.
        If Me.mytenant.tenant_id.Length > 0 Then
            Dim sSQL As String = "exec p3_ui_get_tenant_recurring_charges '" & Replace(CoID, "'", "''") & "'," & SiteID & ",'" & Replace(mytenant.tenant_id, "'", "''") & "'"
            LoadListView(lvwRecurringCharges, sSQL, P3ImageList, 23, 0, False, "id", "", "", False)
        End If

    End Sub

    ''' <summary>
    ''' Double-clicking a row behaves like the Detail button. PerformClick has no effect while that
    ''' button is disabled or hidden.
    ''' </summary>
    Private Sub lvwRecurringCharges_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRecurringCharges.DoubleClick
        Me.cmdRDetail.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the recurring_charge form for the first selected row. Its Tag is used as the key, and
    ''' any other selected rows are ignored. The form is shown without blocking, as a child of the
    ''' same MDI parent.
    ''' </summary>
    Private Sub cmdRDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRDetail.Click
        Try
            If Me.lvwRecurringCharges.SelectedItems.Count < 1 Then
                MsgBox("Please select the recurring charge to view!", MsgBoxStyle.Information, Application.ProductName)
                Exit Sub
            End If
            'Launch Here:
            Dim myRForm As New recurring_charge

            myRForm.MdiParent = Me.MdiParent
            myRForm.KeyValue = CStr(Me.lvwRecurringCharges.SelectedItems(0).Tag)

            myRForm.Show()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdRDetail_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' Starts the lease wizard for this tenant. It gets the tenant's key and a display name built
    ''' as first name, a space, then last name. For example, Ann and Lee become "Ann Lee".
    ''' </summary>
    Private Sub cmdLeaseNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewLease2.Click
        Try
            Dim myLeaseFormWiz As New frmLeaseWiz

            myLeaseFormWiz.MdiParent = Me.MdiParent

            ' use this to identify a cosigner or a tenant:
            myLeaseFormWiz.tenant_id = KeyValue

            myLeaseFormWiz.tenant_name = mytenant.first_name & " " & mytenant.last_name

            myLeaseFormWiz.Show()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdLeaseNew_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' Opens the lease form, looking up the lease ID by this tenant's status. Tenants on a lease
    ''' and cosigners each use their own lookup. Any other status leaves KeyValue unset, but the
    ''' form still opens. LeaseStatusFields enables this button only for those two statuses.
    ''' </summary>
    Private Sub cmdLeaseDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLeaseDetails2.Click
        Try
            Dim myform As New lease

            If mytenant.tenant_status_code = P3TenantStatus.statusOnLease Then
                myform.KeyValue = myBus.GetTenantLeaseIDByTenantID(mytenant.tenant_id, P3_UI_Module.SiteID, P3_UI_Module.CoID)
            ElseIf mytenant.tenant_status_code = P3TenantStatus.statusCosigner Then
                myform.KeyValue = myBus.GetCosignerLeaseIDByCosignerID(mytenant.tenant_id, P3_UI_Module.SiteID, P3_UI_Module.CoID)
            End If

            myform.MdiParent = Me.MdiParent
            myform.Show()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdLeaseDetails_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' Rebuilds the whole form each time it is activated. In order, it either commits unsaved edits
    ''' or rereads the record, then fills every combo, then binds the controls, loads each tab's
    ''' lists and sets up the screening controls. Last, it applies the default tenant type to a new
    ''' tenant. Every exit, early or late, passes through the outer Finally, which clears iLoading.
    ''' </summary>
    Private Sub tenant_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' iLoading keeps a second activation from starting a rebuild while one is running.
            ' Message boxes shown during loading could cause such an activation.
            If iLoading Then Exit Sub
            iLoading = True

            Dim sSQL As String

            Try

                If DataChanged Then
                    ' Edits not yet saved are put on the record, as Save does, so the lists and
                    ' bindings rebuilt below show them again. The record is read afresh on the
                    ' first return after they are saved.
                    BindingContext(mytenant).EndCurrentEdit()
                    mytenant.auto2_color_id = GetComboKey(cmbAuto2Color.SelectedItem)
                    mytenant.auto1_color_id = GetComboKey(cmbAuto1Color.SelectedItem)
                    mytenant.parking_garage_id = GetComboKey(cmbParkingGarage.SelectedItem)
                    mytenant.referral_type_id = GetComboKey(cmbReferralType.SelectedItem)
                    mytenant.emergency_contact_id = GetComboKey(cboEmerg.SelectedItem)
                    mytenant.emergency_contact_rel_id = GetComboKey(cboEmergRel.SelectedItem)
                ElseIf mytenant.tenant_id.Length > 0 Then
                    ' With no unsaved edits, an existing tenant is read afresh from the database.
                    ' Changes made elsewhere, such as from the lease or posting forms, then show
                    ' on return.
                    mytenant.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                End If
            Catch ex As Exception
                P3_UI_Module.UIErrorMessage(Me, ex, "tenant_Activated", "")
                ' If the record can't be committed or read, the error is reported and the form
                ' closes instead of showing stale or partial data.
                Me.Close()
                Exit Sub
            End Try

            ' Lists the site's tenants, leaving out those whose status code is 105, sorted by last
            ' name. Each label is first name, last name and ID in parentheses. For example, Ann,
            ' Lee and T1 give "Ann Lee (T1)".
            sSQL = "select tenant_id,(first_name + ' ' + last_name + ' (' + tenant_id + ')') as t_name from tenant where tenant_status_code <> 105 and site_id = " & P3_UI_Module.SiteID & " and co_id = '" & Replace(P3_UI_Module.CoID, "'", "''") & "' order by tenant.last_name"
            P3_UI_Module.PopulateCombo(cboNewOccupant, "tenant_id", "t_name", "tenant", sSQL, P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")

            P3_UI_Module.PopulateCombo(cmbTenantType, "tenant_type_code", "description", "tenant_type", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")
            P3_UI_Module.PopulateCombo(cmbReferralType, "referral_type_id", "description", "referral_type", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")
            P3_UI_Module.PopulateCombo(cmbParkingGarage, "Parking_Garage_id", "description", "Parking_Garage", "", P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")
            P3_UI_Module.PopulateCombo(cmbAuto1Color, "color_id", "description", "color", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")
            P3_UI_Module.PopulateCombo(cmbAuto2Color, "color_id", "description", "color", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")

            ' The emergency contact list comes from a stored procedure that takes the company and
            ' site.
            sSQL = "exec p3_ui_get_tenant_all '" & Replace(P3_UI_Module.CoID, "'", "''") & "'," & SiteID
            P3_UI_Module.PopulateCombo(cboEmerg, "tenant_id", "t_name", "tenant", sSQL, P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")
            P3_UI_Module.PopulateCombo(cboEmergRel, "relationship_id", "description", "relationship", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")

            ' cboNewOccupant is populated a second time here, this time from the procedure for
            ' tenants with no lease.
            sSQL = "exec p3_ui_get_tenant_with_no_lease '" & Replace(P3_UI_Module.CoID, "'", "''") & "'," & SiteID
            P3_UI_Module.PopulateCombo(cboNewOccupant, "tenant_id", "t_name", "tenant", sSQL, P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")
            P3_UI_Module.PopulateCombo(cboORelationship, "relationship_id", "description", "relationship", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")

            ' The last argument adds conditions to the trans_type query. Only tenant-related types
            ' whose effect is not 'N' are kept, and the listed trans codes are left out.
            P3_UI_Module.PopulateCombo(cboRTranType, "trans_code", "description", "trans_type", "", P3_UI_Module.comboBlankEntries.sNoneString, "", " and tenant_related = 1 and trans_code not in (9000,9001,9007,9008,9010,9011,9023,9022) and effect <>'N'")

            ' Runs after the record has been read or its edits committed, and after every combo is
            ' filled. The bound controls then show the current record's values.
            Bind_Controls()

            LoadTSummary(Me.mytenant.tenant_id)
            LeaseStatusFields()
            fillTenantLedger(Me.mytenant.tenant_id)
            fillServiceCalls(Me.mytenant.tenant_id)

            fillTenantLedger(Me.mytenant.tenant_id)
            fillServiceCalls(Me.mytenant.tenant_id)
            LoadOccupants()
            LoadNotes()
            LoadRecurringCharges()
            LoadCreditReports()

            ' The screening controls work only when a screening provider ID is set. If reading it
            ' throws, for example because the value is Nothing, the error is swallowed. The
            ' controls then keep their previous state and activation goes on.
            Try

                Dim iTSID As String = thisConfig.ts_provider_id
                If iTSID.Trim.Length < 1 Then
                    cmdRequestReport.Enabled = False
                    lnkViewReport.Enabled = False
                    lnkDeleteReport.Enabled = False
                    cboReportType.Enabled = False
                Else
                    cmdRequestReport.Enabled = True
                    lnkViewReport.Enabled = True
                    lnkDeleteReport.Enabled = True
                    cboReportType.Enabled = True
                End If
            Catch ex As Exception

            End Try

            ' An existing tenant stops here. Only a new tenant, one with an empty ID, gets the
            ' configured default tenant type below.
            If mytenant.tenant_id.Length > 0 Then Exit Sub

            ' A default code of zero or less means none is set, so the type combo is left as it
            ' is.
            If thisConfig.def_tenant_type_code > 0 Then
                SetComboItem(cmbTenantType, CStr(thisConfig.def_tenant_type_code))
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_Activated", "")
        Finally
            iLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' Enables the lease buttons to match the tenant's status. A tenant on a lease or a cosigner
    ''' can open the lease and property but can't start a new lease. Any other status is the
    ''' reverse. Activation and transaction reversal both call this after loading the summary.
    ''' </summary>
    Public Sub LeaseStatusFields()
        Try
            If mytenant.tenant_status_code = P3TenantStatus.statusOnLease Or mytenant.tenant_status_code = P3TenantStatus.statusCosigner Then
                cmdNewLease2.Enabled = False
                cmdLeaseDetails2.Enabled = True
                cmdProperty2.Enabled = True
            Else
                cmdNewLease2.Enabled = True
                cmdLeaseDetails2.Enabled = False
                cmdProperty2.Enabled = False
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "LeaseStatusFields", "")
        End Try
    End Sub

    ''' <summary>
    ''' Changes the name fields to fit the tenant type. A commercial tenant gets one wide field, 448
    ''' wide, labelled "Company:", and the last name and middle initial are hidden. Any other type
    ''' gets back the 160-wide first name and the hidden fields.
    ''' </summary>
    Private Sub cmbTenantType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbTenantType.SelectedIndexChanged
        txtfirst_name.Focus()
        ' Focus moves to the first name field first, on every change. Index 0, the first entry, or
        ' -1, no selection, then leaves the layout unchanged.
        If cmbTenantType.SelectedIndex <= 0 Then Exit Sub

        If CDbl(GetComboKey(CStr(cmbTenantType.SelectedItem))) = P3TenantType.Commercial Then
            lblfirst_name.Text = "Company:"
            txtfirst_name.Width = 448
            lbllast_name.Visible = False
            lblmi.Visible = False
            txtmi.Visible = False
            txtlast_name.Visible = False
        Else
            lblfirst_name.Text = "First Name:"
            txtfirst_name.Width = 160
            lbllast_name.Visible = True
            lblmi.Visible = True
            txtmi.Visible = True
            txtlast_name.Visible = True
        End If
    End Sub

    Private Sub cmdLedgerPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLedgerPrint.Click
        P3_UI_Module.PrintTenantStatement(Me.MdiParent, mytenant)
    End Sub

    ''' <summary>
    ''' Opens the property linked to this tenant. If the property ID box holds four or fewer
    ''' characters after trimming, nothing happens.
    ''' </summary>
    Private Sub cmdProperty_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdProperty2.Click
        Try
            If txtPropID.Text.Trim.Length <= 4 Then Exit Sub

            ' A cosigner's property is looked up through the cosigner. Other tenants use the ID
            ' shown in txtPropID. No list view is passed, so the ID given as the last argument
            ' picks the record. cmdServiceCallsDetail does the opposite: it passes a list and an
            ' empty ID.
            If mytenant.tenant_status_code = P3TenantStatus.statusCosigner Then

                Dim sPropID2 As String
                sPropID2 = myBus.GetPropertyIDByCosignerID(mytenant.tenant_id, P3_UI_Module.SiteID, P3_UI_Module.CoID)
                P3_UI_Module.View_Entity_Details(Nothing, Me, strKeyName, "property", Me.MdiParent, sPropID2)
            Else
                P3_UI_Module.View_Entity_Details(Nothing, Me, strKeyName, "property", Me.MdiParent, txtPropID.Text)
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdProperty_Click", "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens the transaction posting form for this tenant, as a child of the same MDI parent.
    ''' </summary>
    Private Sub cmdPostTrans_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPostTrans.Click
        Try

            Dim myform As New frmPostTrans

            myform.tenant_id = Me.mytenant.tenant_id
            myform.MdiParent = Me.MdiParent
            myform.Show()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdPostTrans_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' One handler serves KeyPress for the tenant field controls. The handlers below do the same
    ''' for the Enter, Leave, Validated, Invalidated, GotFocus, LostFocus and TextChanged events,
    ''' and each passes the event to the shared module. When a field is added, it should be added to
    ''' every one of these Handles lists, or it will miss some of the shared behaviour.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfirst_name.KeyPress, txtmi.KeyPress, txtlast_name.KeyPress, cmbTenantType.KeyPress, txtdl_number.KeyPress, txtdll_state.KeyPress, cmbAuto2Color.KeyPress, cmbAuto1Color.KeyPress, cmbParkingGarage.KeyPress, txtlicense_plate.KeyPress, txtauto1_make.KeyPress, txtauto1_year.KeyPress, txtauto1_license.KeyPress, txtauto2_make.KeyPress, txtauto2_year.KeyPress, txtauto2_license.KeyPress, txtpets_owned.KeyPress, cmbReferralType.KeyPress, txtaddress.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtphone.KeyPress, txtfax_number.KeyPress, txtssn.KeyPress, txtwork_phone.KeyPress, txtcellphone.KeyPress, txtgrace_period.KeyPress, cboNewOccupant.KeyPress, cboORelationship.KeyPress, cboRTranType.KeyPress, cboRFrequency.KeyPress, cboRUntil.KeyPress, txtdob.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Enter, txtmi.Enter, txtlast_name.Enter, cmbTenantType.Enter, txtdl_number.Enter, txtdll_state.Enter, cmbAuto2Color.Enter, cmbAuto1Color.Enter, cmbParkingGarage.Enter, txtlicense_plate.Enter, txtauto1_make.Enter, txtauto1_year.Enter, txtauto1_license.Enter, txtauto2_make.Enter, txtauto2_year.Enter, txtauto2_license.Enter, txtpets_owned.Enter, cmbReferralType.Enter, txtaddress.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtphone.Enter, txtfax_number.Enter, txtssn.Enter, txtwork_phone.Enter, txtcellphone.Enter, txtgrace_period.Enter, cboNewOccupant.Enter, cboORelationship.Enter, cboRTranType.Enter, cboRFrequency.Enter, cboRUntil.Enter, txtdob.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Leave, txtmi.Leave, txtlast_name.Leave, cmbTenantType.Leave, txtdl_number.Leave, txtdll_state.Leave, cmbAuto2Color.Leave, cmbAuto1Color.Leave, cmbParkingGarage.Leave, txtlicense_plate.Leave, txtauto1_make.Leave, txtauto1_year.Leave, txtauto1_license.Leave, txtauto2_make.Leave, txtauto2_year.Leave, txtauto2_license.Leave, txtpets_owned.Leave, cmbReferralType.Leave, txtaddress.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtphone.Leave, txtfax_number.Leave, txtssn.Leave, txtwork_phone.Leave, txtcellphone.Leave, txtgrace_period.Leave, cboNewOccupant.Leave, cboORelationship.Leave, cboRTranType.Leave, cboRFrequency.Leave, cboRUntil.Leave, txtdob.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.Validated, txtmi.Validated, txtlast_name.Validated, cmbTenantType.Validated, txtdl_number.Validated, txtdll_state.Validated, cmbAuto2Color.Validated, cmbAuto1Color.Validated, cmbParkingGarage.Validated, txtlicense_plate.Validated, txtauto1_make.Validated, txtauto1_year.Validated, txtauto1_license.Validated, txtauto2_make.Validated, txtauto2_year.Validated, txtauto2_license.Validated, txtpets_owned.Validated, cmbReferralType.Validated, txtaddress.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtphone.Validated, txtfax_number.Validated, txtssn.Validated, txtwork_phone.Validated, txtcellphone.Validated, txtgrace_period.Validated, cboNewOccupant.Validated, cboORelationship.Validated, cboRTranType.Validated, cboRFrequency.Validated, cboRUntil.Validated, txtdob.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtfirst_name.Invalidated, txtmi.Invalidated, txtlast_name.Invalidated, cmbTenantType.Invalidated, txtdl_number.Invalidated, txtdll_state.Invalidated, cmbAuto2Color.Invalidated, cmbAuto1Color.Invalidated, cmbParkingGarage.Invalidated, txtlicense_plate.Invalidated, txtauto1_make.Invalidated, txtauto1_year.Invalidated, txtauto1_license.Invalidated, txtauto2_make.Invalidated, txtauto2_year.Invalidated, txtauto2_license.Invalidated, txtpets_owned.Invalidated, cmbReferralType.Invalidated, txtaddress.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtphone.Invalidated, txtfax_number.Invalidated, txtssn.Invalidated, txtwork_phone.Invalidated, txtcellphone.Invalidated, txtgrace_period.Invalidated, cboNewOccupant.Invalidated, cboORelationship.Invalidated, cboRTranType.Invalidated, cboRFrequency.Invalidated, cboRUntil.Invalidated, txtdob.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.GotFocus, txtmi.GotFocus, txtlast_name.GotFocus, cmbTenantType.GotFocus, txtdl_number.GotFocus, txtdll_state.GotFocus, cmbAuto2Color.GotFocus, cmbAuto1Color.GotFocus, cmbParkingGarage.GotFocus, txtlicense_plate.GotFocus, txtauto1_make.GotFocus, txtauto1_year.GotFocus, txtauto1_license.GotFocus, txtauto2_make.GotFocus, txtauto2_year.GotFocus, txtauto2_license.GotFocus, txtpets_owned.GotFocus, cmbReferralType.GotFocus, txtaddress.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtphone.GotFocus, txtfax_number.GotFocus, txtssn.GotFocus, txtwork_phone.GotFocus, txtcellphone.GotFocus, txtgrace_period.GotFocus, cboNewOccupant.GotFocus, cboORelationship.GotFocus, cboRTranType.GotFocus, cboRFrequency.GotFocus, cboRUntil.GotFocus, txtdob.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.LostFocus, txtmi.LostFocus, txtlast_name.LostFocus, cmbTenantType.LostFocus, txtdl_number.LostFocus, txtdll_state.LostFocus, cmbAuto2Color.LostFocus, cmbAuto1Color.LostFocus, cmbParkingGarage.LostFocus, txtlicense_plate.LostFocus, txtauto1_make.LostFocus, txtauto1_year.LostFocus, txtauto1_license.LostFocus, txtauto2_make.LostFocus, txtauto2_year.LostFocus, txtauto2_license.LostFocus, txtpets_owned.LostFocus, cmbReferralType.LostFocus, txtaddress.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtphone.LostFocus, txtfax_number.LostFocus, txtssn.LostFocus, txtwork_phone.LostFocus, txtcellphone.LostFocus, txtgrace_period.LostFocus, cboNewOccupant.LostFocus, cboORelationship.LostFocus, cboRTranType.LostFocus, cboRFrequency.LostFocus, cboRUntil.LostFocus, txtdob.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.TextChanged, txtmi.TextChanged, txtlast_name.TextChanged, cmbTenantType.TextChanged, txtdl_number.TextChanged, txtdll_state.TextChanged, cmbAuto2Color.TextChanged, cmbAuto1Color.TextChanged, cmbParkingGarage.TextChanged, txtlicense_plate.TextChanged, txtauto1_make.TextChanged, txtauto1_year.TextChanged, txtauto1_license.TextChanged, txtauto2_make.TextChanged, txtauto2_year.TextChanged, txtauto2_license.TextChanged, txtpets_owned.TextChanged, cmbReferralType.TextChanged, txtaddress.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtphone.TextChanged, txtfax_number.TextChanged, txtssn.TextChanged, txtwork_phone.TextChanged, txtcellphone.TextChanged, txtgrace_period.TextChanged, cboNewOccupant.TextChanged, cboORelationship.TextChanged, cboRTranType.TextChanged, cboRFrequency.TextChanged, cboRUntil.TextChanged, txtdob.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Reverses the selected ledger transaction, which needs an Admin user and a confirmation. The
    ''' transaction is read from its Tag. One that is marked deposited is refused. The reversal runs
    ''' only if the record exists in the database. Afterwards the summary, lease buttons and ledger
    ''' are refreshed.
    ''' </summary>
    Private Sub cmdReverse_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReverse.Click
        Try
            ' The wait cursor is set before the permission check. The Finally block restores it on
            ' every path, including each early Exit Sub.
            Cursor.Current = Cursors.WaitCursor

            If thisUser.GetUserType() <> P3UserType.Admin Then
                MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If


            If Me.lvwTenantLedger.SelectedItems.Count > 0 Then
                If MsgBox("Permanently reverse this [" & lvwTenantLedger.SelectedItems(0).Tag & "] transaction, are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Critical, Application.ProductName) = MsgBoxResult.Yes Then


                    Dim t As New P3Logic.clstrans

                    t.trans_id = CStr(Me.lvwTenantLedger.SelectedItems(0).Tag)
                    t.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)

                    ' A deposited transaction can't be reversed here. Payments are the case the
                    ' message names.
                    If t.deposited = True Then
                        MsgBox("This transaction cannot be reversed at this time. If this is a payment, it might have already been deposited.", MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If

                    ' If the ID read from the Tag matches no stored transaction, nothing happens
                    ' and no message is shown.
                    If t.InDatabase Then
                        myBus.TransReversalCredit(CStr(Me.lvwTenantLedger.SelectedItems(0).Tag), SiteID, CoID, P3_UI_Module.thisUser.user_id)
                        LoadTSummary(Me.mytenant.tenant_id)
                        LeaseStatusFields()

                        fillTenantLedger(Me.mytenant.tenant_id)
                    End If
                End If
            Else
                MsgBox("Please select the transaction to reverse!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdReverse_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cboRFrequency_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboRFrequency.SelectedIndexChanged

    End Sub
    ''' <summary>
    ''' Rebuilds the service call list's seven columns, clearing the old ones first so that repeat
    ''' calls don't add duplicates. The first column, "job_id", matches the key name
    ''' cmdServiceCallsDetail passes when it opens a job.
    ''' </summary>
    Public Sub BuildServiceCallHeaders()
        Me.lvwServiceCalls.Columns.Clear()
        lvwServiceCalls.Columns.Add("job_id", 81, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Date", 83, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Job Type", 186, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Status", 73, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Vendor", 130, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Technician", 186, HorizontalAlignment.Left)
        lvwServiceCalls.Columns.Add("Comment", 186, HorizontalAlignment.Left)
    End Sub

    Private Sub lvwServiceCalls_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwServiceCalls.SelectedIndexChanged

    End Sub

    ''' <summary>
    ''' Double-clicking a service call behaves like its Detail button.
    ''' </summary>
    Private Sub lvwServiceCalls_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwServiceCalls.DoubleClick
        Me.cmdServiceCallsDetail.PerformClick()
    End Sub

    ''' <summary>
    ''' Opens the job for the selected service call, using "job_id" as the key column.
    ''' </summary>
    Private Sub cmdServiceCallsDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdServiceCallsDetail.Click
        Try
            P3_UI_Module.View_Entity_Details(Me.lvwServiceCalls, Me, "job_id", "job", Me.MdiParent, "")
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdServiceCallsDetail_Click", "")
        End Try
    End Sub

    ''' <summary>
    ''' Choosing the "&lt; Add New &gt;" entry opens a new tenant screen. The combo is filled with
    ''' the add-new and none entries during activation.
    ''' </summary>
    Private Sub cboNewOccupant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboNewOccupant.SelectedIndexChanged
        Try


            If cboNewOccupant.SelectedItem = "< Add New >" Then P3_UI_Module.NewEntityScreen(Me, "tenant", True)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cboNewOccupant_SelectedIndexChanged", "")
        End Try
    End Sub

    Private Sub cmbParkingGarage_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParkingGarage.Click

    End Sub

    ''' <summary>
    ''' Choosing "&lt; Add New &gt;" opens a new parking garage screen. The next activation refills
    ''' this combo, so the new garage can then be picked.
    ''' </summary>
    Private Sub cmbParkingGarage_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmbParkingGarage.SelectedIndexChanged
        Try

            If cmbParkingGarage.SelectedItem = "< Add New >" Then P3_UI_Module.NewEntityScreen(Me, "parking_garage", True)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmbParkingGarage_Click", "")
        End Try
    End Sub

    Private Sub TabControl1_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles TabControl1.SelectionChanged

    End Sub

    ''' <summary>
    ''' Choosing "&lt; Add New &gt;" opens a new tenant screen, so an emergency contact can be added
    ''' as a tenant.
    ''' </summary>
    Private Sub cboEmerg_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboEmerg.SelectedIndexChanged
        Try


            If cboEmerg.SelectedItem = "< Add New >" Then P3_UI_Module.NewEntityScreen(Me, "tenant", True)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cboEmerg_SelectedIndexChanged", "")
        End Try
    End Sub

    ''' <summary>
    ''' Passes the closing arguments to the shared check for unsaved changes, which can cancel the
    ''' close through them. Any exception is swallowed, and the form then closes.
    ''' </summary>
    Private Sub tenant_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles Me.Closing
        Try
            P3_UI_Module.FormCheckDataChanged(Me, e)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Report types are fetched only when the screening tab is selected. The service is then called
    ''' on each visit to the tab, not on every activation.
    ''' </summary>
    Private Sub tabInner_SelectionChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabInner.SelectionChanged
        Try
            If tabInner.SelectedTab Is tbpScreening Then
                LoadReportTypes()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Refills the report type combo from the provider service. The "&lt; None &gt;" entry is added
    ''' and selected first, so the combo always has a selection, even when the call fails or returns
    ''' no rows. Each entry is the description, 100 spaces, the "--COLUMN1--" marker, then the
    ''' report type ID. The "&lt; None &gt;" entry has nothing after its marker.
    ''' </summary>
    Public Sub LoadReportTypes()
        Try
            Dim mysets As DataSet
            Dim myRows As DataRow

            Me.cboReportType.Items.Clear()

            Me.cboReportType.Items.Add("< None >" & Space(100) & "--COLUMN1--")

            Me.cboReportType.SelectedIndex = 0

            Try
                ' The service object is held as Object, so GetProviderReportTypes is bound at run
                ' time.
                Dim myTSI As Object = New P3SystemWS2.P3System
                mysets = myTSI.GetProviderReportTypes(thisConfig.ts_provider_id)

                If mysets.Tables(0).Rows.Count < 1 Then
                    Exit Sub
                End If

                For Each myRows In (mysets.Tables(0).Rows)
                    Me.cboReportType.Items.Add(myRows("description") & Space(100) & "--COLUMN1--" & myRows("ts_report_type_id"))
                Next

            Catch ex As Exception
                ' When the service fails, the user is told, and the combo keeps only "< None >".
                MsgBox("Error [" & ex.Message & "] retrieving list of  Provider Report Types from Property3 Servers.", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Does the same check as tabInner_SelectionChanged, but on the TabIndexChanged event.
    ''' </summary>
    Private Sub tabInner_TabIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles tabInner.TabIndexChanged
        Try
            If tabInner.SelectedTab Is tbpScreening Then
                LoadReportTypes()
            End If

        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Lets the user fetch the report types again, for example after the service was unreachable.
    ''' Errors are swallowed.
    ''' </summary>
    Private Sub cmdReloadReportTypes_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdReloadReportTypes.Click
        Try
            LoadReportTypes()
        Catch ex As Exception

        End Try
    End Sub
End Class
