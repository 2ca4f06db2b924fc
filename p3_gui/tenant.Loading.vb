' Loads and binds the tenant detail form: the KeyValue setter fetches a clstenant record for the
' current company, site and user, and tenant_Load then fills the lookup combos, sets icons, calls
' Bind_Controls to tie the fields to that record, and fills the ledger, service call, note, credit
' report and recurring charge views. Both tenant_Load and Bind_Controls read mytenant, and the
' KeyValue setter is the only place shown that creates it, so assigning KeyValue before the form
' loads keeps mytenant from being Nothing there. An empty tenant_id is treated throughout as a new
' record: binding still happens, but the secondary views are skipped and the inner tabs are
' hidden. The fill methods build SQL text by concatenation, doubling single quotes in string
' values and placing SiteID unquoted as a number. The toolbar handlers hand off to shared form
' helpers and reset the cursor in their Finally blocks.
Imports P3Logic
Imports p3_gui.P3_UI_Module
Imports p3_gui.P3_UI_Module_Enums
Imports System.Data.SqlClient
Imports Microsoft.ApplicationBlocks.ApplicationUpdater
Imports P3DataLib.BusinessLogicLayer
Imports System.Web.Services
Imports System.Web.Services.Protocols

Partial Public Class tenant
    Inherits clsP3DetailForm


#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' Each assignment replaces mytenant with a freshly fetched record. The setter does not rebind
    ''' the controls; tenant_Load calls Bind_Controls afterwards to show the record.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            'set global value to variable
            strKeyValue = Value
            'load record to respective form
            mytenant = New clstenant
            mytenant.tenant_id = strKeyValue
            ' The record is fetched within the current company and site and with the current
            ' user's id, so the same tenant_id is scoped to the active company and site.
            mytenant.GetRecord(p3_gui.P3_UI_Module.CoID, SiteID, p3_gui.P3_UI_Module.thisUser.user_id)
        End Set
    End Property

    Public Property RecMode() As Int32
        Get
            Return mMode
        End Get
        Set(ByVal Value As Int32)
            mMode = Value
        End Set
    End Property


#End Region

    Private Sub tenant_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Dim strSQLString As String
        Dim ex As Exception

        Try
            ' Raised before any control is filled and lowered only in the Finally block, so it is
            ' True for exactly the span of this load, even when an error is reported.
            iLoading = True

            Standard_Form_Load_Formatting(Me, strEntity)

            'This is used to correctly determine the Tenant Status, based on the presence of data.
            Try
                ' Runs before binding so the status labels set in Bind_Controls reflect the
                ' corrected status. Any failure is swallowed, and the load continues with the
                ' status as fetched.
                myBus.FixTenantStatusAccordingly(mytenant, SiteID, CoID)
            Catch ex
                'Do nothing.
            End Try

            'populate tenant type combo no blank lines
            PopulateCombo(Me.cmbTenantType, "tenant_type_code", "description", "tenant_type", "", comboBlankEntries.sNoneString, "", "")
            'populate referral type combo no blank lines
            PopulateCombo(Me.cmbReferralType, "referral_type_id", "description", "referral_type", "", comboBlankEntries.sNoneString, "", "")
            'populate parking garage combo with blank lines and one to add
            PopulateCombo(Me.cmbParkingGarage, "Parking_Garage_id", "description", "Parking_Garage", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            'populate color 1 combo with blank lines no one to add
            PopulateCombo(Me.cmbAuto1Color, "color_id", "description", "color", "", comboBlankEntries.sNoneString, "", "")
            'populate color 2 combo with blank lines no one to add
            PopulateCombo(Me.cmbAuto2Color, "color_id", "description", "color", "", comboBlankEntries.sNoneString, "", "")

            ' The company id is wrapped in quotes with embedded quotes doubled, e.g. A'B becomes
            ' 'A''B', while SiteID follows the comma as a bare number.
            strSQLString = "exec p3_ui_get_tenant_all '" & CoID.Replace("'", "''") & "'," & SiteID
            'populate emergency contact combo with blanklines and one to add
            PopulateCombo(Me.cboEmerg, "tenant_id", "t_name", "tenant", strSQLString, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            'populate the emergency contact relation combo
            PopulateCombo(Me.cboEmergRel, "relationship_id", "description", "relationship", "", comboBlankEntries.sNoneString, "", "")

            ' Same quoting as the emergency contact query, but this list feeds the new occupant
            ' combo.
            strSQLString = "exec p3_ui_get_tenant_with_no_lease '" & CoID.Replace("'", "''") & "'," & SiteID
            'populate the new occupant combo
            PopulateCombo(Me.cboNewOccupant, "tenant_id", "t_name", "tenant", strSQLString, comboBlankEntries.sAddNewAndNoneStrings, "", "")

            'populate the Occupant Relationship Combo
            PopulateCombo(Me.cboORelationship, "relationship_id", "description", "relationship", "", comboBlankEntries.sNoneString, "", "")

            'Added so that Recurring Charge options are populated correctly in the tenant record.
            PopulateCombo(Me.cboRTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "", " and tenant_related = 1 and trans_code not in (9000,9001,9007,9008,9010,9011,9023,9022) and effect <>'N'")

            Try
                ' Trim means a provider id of only spaces counts as empty: "  " trims to "" with
                ' length 0, so every report control is disabled. If reading the config throws, the
                ' controls keep their designer state.
                If thisConfig.ts_provider_id.Trim.Length < 1 Then
                    Me.cmdRequestReport.Enabled = False
                    Me.lnkViewReport.Enabled = False
                    Me.lnkDeleteReport.Enabled = False
                    Me.cboReportType.Enabled = False
                Else
                    Me.cmdRequestReport.Enabled = True
                    Me.lnkViewReport.Enabled = True
                    Me.lnkDeleteReport.Enabled = True
                    Me.cboReportType.Enabled = True
                End If
            Catch ex
                'Do Nothing.
            End Try

            ' These run after cboRTranType has been populated, so index 0 selects its first entry.
            ' An empty list would make the assignment throw and send the load to the outer Catch.
            Me.cboRTranType.SelectedIndex = 0
            Me.cboRFrequency.SelectedIndex = 0
            Me.cboRUntil.SelectedIndex = 0

            Me.cmdLedgerPrint.ImageList = P3ImageList
            Me.cmdLedgerPrint.ImageIndex = P3Icons.iconPrint

            SetButtonIcon(Me.cmdSave, P3Icons.iconSave)

            Me.tbpLedger.ImageList = P3ImageList
            Me.tbpLedger.ImageIndex = P3Icons.iconLedger

            Me.tbpNotes.ImageList = P3ImageList
            Me.tbpNotes.ImageIndex = P3Icons.iconNotes

            Me.tbpOccupants.ImageList = P3ImageList
            Me.tbpOccupants.ImageIndex = 22

            Me.tbpRecurringCharges.ImageList = P3ImageList
            Me.tbpRecurringCharges.ImageIndex = 23

            Me.tbpServiceCalls.ImageList = P3ImageList
            Me.tbpServiceCalls.ImageIndex = P3Icons.iconWorkOrder

            ' Binding happens after every combo is populated, so the SetComboItem calls inside
            ' Bind_Controls find the items they select.
            Bind_Controls()

            Me.tabInner.Select()
            Me.tabInner.Show()

            ' Forces the first inner tab to be the active, visible and repainted page after
            ' binding.
            Me.tabInner.TabPages(0).Selected = True
            Me.tabInner.TabPages(0).Select()
            Me.tabInner.TabPages(0).Show()
            Me.tabInner.TabPages(0).Refresh()

            ' An empty id takes the new-record branch, matching the fill methods, which only
            ' require a length above 0.
            If Len(mytenant.tenant_id) > 0 Then
                ' Each view is filled only for an existing record. The ledger, service call and
                ' recurring charge fill methods repeat this same length check on
                ' mytenant.tenant_id.
                fillTenantLedger(mytenant.tenant_id)
                fillServiceCalls(mytenant.tenant_id)
                ' For a commercial tenant the company name is held in first_name, so the title
                ' shows it followed by whatever last_name holds.
                Me.Text = "Tenant Details (" & mytenant.first_name & " " & mytenant.last_name & ")"
                'Call Load Occupants 
                LoadOccupants()
                LoadNotes()
                'Load credit reports
                LoadCreditReports()
                'Load recurring charges
                LoadRecurringCharges()
                LeaseStatusFields()

                ' strKeyValue is the key passed to KeyValue, so the status line shows the key the
                ' form was opened with.
                StatusMessage("Viewing " & strEntity & " record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
                Me.cmbTenantType.Visible = True
                ' Overrides Bind_Controls, which made the label visible for a new record, so only
                ' the type combo is shown.
                Me.lblTenantType.Visible = False
                ' The inner tabs hold per-tenant history, which a new record does not have yet.
                Me.tabInner.Visible = False
                ' The new record starts with the configured grace period. This assignment happens
                ' after binding.
                mytenant.grace_period = thisConfig.grace_period
                ' A default type code of 0 or below leaves the tenant type combo at its populated
                ' state.
                If thisConfig.def_tenant_type_code > 0 Then
                    SetComboItem(Me.cmbTenantType, CStr(thisConfig.def_tenant_type_code))
                End If

                Me.txtfirst_name.Focus()
                Me.ActiveControl = Me.txtfirst_name
            End If
        Catch ex
            ' Any exception escaping the load is reported under the name tenant_Load instead of
            ' stopping the form from opening.
            UIErrorMessage(Me, ex, "tenant_Load", "")
        Finally
            iLoading = False
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

    ''' <summary>
    ''' The guard checks the current record's id, while the query uses the argument. tenant_Load
    ''' passes that same id.
    ''' </summary>
    Private Sub fillTenantLedger(ByVal pStrTenantID As String)
        If mytenant.tenant_id.Length > 0 Then
            Dim strSQLString As String
            strSQLString = "exec p3_ui_get_tenant_ledger '" & pStrTenantID.Replace("'", "''") & "','" & CoID.Replace("'", "''") & "'," & SiteID
            ' Rows are keyed by trans_id.
            LoadListView(Me.lvwTenantLedger, strSQLString, P3ImageList, P3Icons.iconLedger, 6, False, "trans_id", "", "trans", False)

        End If
    End Sub

    Private Sub fillRecurringCharges(ByVal pStrTenantID As String)
        If mytenant.tenant_id.Length > 0 Then
            Dim strSQLString As String
            strSQLString = "SELECT rc.recurring_charge_id,t.Description as [Trans Desc], rc.trans_code as [Code]"
            strSQLString &= ",tt.Description,rc.billing_frequency as [Frequency]"
            ' DATEDIFF with MM counts month boundaries crossed, not whole months. For example, a
            ' move_in on the 31st of one month and a move_out on the 1st of the next give 1.
            strSQLString &= ",DATEDIFF(MM,move_in,move_out) as Duration"
            strSQLString &= " from lease l,recurring_charge rc,trans t, trans_type tt"
            ' Inner joins through lease, trans and trans_type, so a recurring charge with no
            ' matching lease or transaction code is left out of the list.
            strSQLString &= " where l.lease_id = rc.lease_id And t.trans_code = rc.trans_code And tt.trans_code = rc.trans_code"
            ' Filtering by site, company and tenant keeps charges of other sites or companies that
            ' share the tenant id out of the view.
            strSQLString &= " and rc.site_id = " & SiteID & " and rc.co_id = '" & CoID.Replace("'", "''") & "'"
            strSQLString &= " and rc.tenant_id = '" & pStrTenantID.Replace("'", "''") & "'"
            LoadListView(Me.lvwRecurringCharges, strSQLString, P3ImageList, 23, 5, False, "recurring_charge_id", "", "", False)

        End If
    End Sub

    ''' <summary>
    ''' The service call headers are rebuilt before each load, and the query reads
    ''' mytenant.tenant_id directly, so the argument is not used.
    ''' </summary>
    Private Sub fillServiceCalls(ByVal pStrTenantID As String)
        If mytenant.tenant_id.Length > 0 Then
            BuildServiceCallHeaders()
            Dim strSQLString As String
            ' Parameter order for this procedure is company, site, then tenant.
            strSQLString = "exec p3_ui_get_open_workorders_by_tenant '" & CoID.Replace("'", "''") & "'," & SiteID & ",'" & mytenant.tenant_id.Replace("'", "''") & "'"
            LoadListView(Me.lvwServiceCalls, strSQLString, P3ImageList, P3Icons.iconWorkOrder, 0, False, "job_id", "", "", False)

        End If
    End Sub

    Private Sub fillNotes(ByVal pStrTenantID As String)
        If mytenant.tenant_id.Length > 0 Then
            ' Column aliases become the list view headers, with notes_id used as the row key.
            Dim strSQLString As String = "select notes_id, date_entered as [Date],notes as [Description],lastuser_id as [User ID] from notes"
            strSQLString = strSQLString & " where tenant_id='" & pStrTenantID.Replace("'", "''") & "'"
            strSQLString = strSQLString & " and site_id = " & SiteID & " and co_id = '" & CoID.Replace("'", "''") & "'"
            LoadListView(Me.lvwNotes, strSQLString, P3ImageList, P3Icons.iconNotes, 3, False, "notes_id", "", "", False)
        End If
    End Sub

 
    Private Sub fillTenantAccountListView(ByVal pStrTenantID As String)
        If mytenant.tenant_id.Length > 0 Then
            Dim strSQLString As String = "select t.trans_date, t.trans_code as [Account Code],t.Description as [Trans. Desc.]"
            ' A correlated subquery yields the type description, so a transaction whose
            ' trans_type_id matches no row shows an empty type rather than dropping out.
            strSQLString = strSQLString & ", (select tt.Description from trans_type tt where tt.trans_type_id = t.trans_type_id) as [Trans. Type]"
            strSQLString = strSQLString & ", t.Balance as [Account Balance], t.Notes as [Comment]"
            strSQLString = strSQLString & " from trans t"
            strSQLString = strSQLString & " where t.site_id = " & SiteID & " and t.co_id = '" & CoID & "'"
            strSQLString = strSQLString & " and t.tenant_id = '" & pStrTenantID & "'"

        End If
    End Sub

    ''' <summary>
    ''' Bindings are cleared before they are set again, so this can be called repeatedly. WinForms
    ''' throws when a second binding is added to the same control property.
    ''' </summary>
    Public Sub Bind_Controls()


        Try

            Dim ctl As Control
            ' Only controls directly inside these six group boxes are cleared; controls nested
            ' deeper keep their bindings.
            For Each ctl In GroupBox13.Controls
                ctl.DataBindings.Clear()

            Next

            For Each ctl In GroupBox2.Controls
                ctl.DataBindings.Clear()

            Next

            For Each ctl In GroupBox14.Controls
                ctl.DataBindings.Clear()

            Next

            For Each ctl In GroupBox11.Controls
                ctl.DataBindings.Clear()

            Next

            For Each ctl In GroupBox10.Controls
                ctl.DataBindings.Clear()

            Next

            For Each ctl In GroupBox3.Controls
                ctl.DataBindings.Clear()

            Next
            ' A new record shows the editable type combo together with its label. An existing
            ' record hides both here, and the label is shown again after binding.
            If Len(mytenant.tenant_id) < 1 Then
                Me.cmbTenantType.Visible = True
                Me.lblTenantType.Visible = True
            Else
                Me.cmbTenantType.Visible = False
                Me.lblTenantType.Visible = False
            End If
            'setup the data bindings between the form objects
            SetFieldBindings(Me.lblTenantID, mytenant, "tenant_id", "tenant_id", "text")

            ' The combo binding type is passed separately from the text bindings, so the helper
            ' can bind the selected value instead of the text.
            SetFieldBindings(Me.cmbTenantType, mytenant, "tenant_type_code", "tenant_type_code", "combo")

            SetFieldBindings(Me.txtfirst_name, mytenant, "first_name", "first_name", "text")
            SetFieldBindings(Me.txtmi, mytenant, "mi", "mi", "text")
            SetFieldBindings(Me.txtlast_name, mytenant, "last_name", "last_name", "text")

            SetFieldBindings(Me.txtaddress, mytenant, "address", "address", "text")
            SetFieldBindings(Me.txtcity, mytenant, "city", "city", "text")
            SetFieldBindings(Me.txtstate, mytenant, "state", "state", "text")
            SetFieldBindings(Me.txtzip, mytenant, "zip", "zip", "text")

            SetFieldBindings(Me.txtphone, mytenant, "phone", "phone", "text")
            SetFieldBindings(Me.txtwork_phone, mytenant, "work_phone", "work_phone", "text")
            SetFieldBindings(Me.txtcellphone, mytenant, "cellphone", "cellphone", "text")
            SetFieldBindings(Me.txtfax_number, mytenant, "fax_number", "fax_number", "text")
            SetFieldBindings(Me.txtemail, mytenant, "email", "email", "text")

            SetFieldBindings(Me.txtssn, mytenant, "ssn", "ssn", "text")
            SetFieldBindings(Me.txtdl_number, mytenant, "dl_number", "dl_number", "text")
            SetFieldBindings(Me.txtdll_state, mytenant, "dll_state", "dll_state", "text")
            SetFieldBindings(Me.txtdob, mytenant, "dob", "dob", "text")

            SetFieldBindings(Me.txtlicense_plate, mytenant, "license_plate", "license_plate", "text")

            SetFieldBindings(Me.txtoccupation, mytenant, "occupation", "occupation", "text")
            SetFieldBindings(Me.txtemployer, mytenant, "employer", "employer", "text")
            ' Annual income, grace period and pets owned are bound with the long type rather than
            ' as text.
            SetFieldBindings(Me.txtannual_income, mytenant, "annual_income", "annual_income", "long")

            SetFieldBindings(Me.txtwork_address1, mytenant, "work_address1", "work_address1", "text")
            SetFieldBindings(Me.txtwork_city, mytenant, "work_city", "work_city", "text")
            SetFieldBindings(Me.txtwork_state, mytenant, "work_state", "work_state", "text")
            SetFieldBindings(Me.txtwork_zip, mytenant, "work_zip", "work_zip", "text")
            SetFieldBindings(Me.txtgrace_period, mytenant, "grace_period", "grace_period", "long")

            SetFieldBindings(Me.txtauto1_make, mytenant, "auto1_make", "auto1_make", "text")
            SetFieldBindings(Me.txtauto1_year, mytenant, "auto1_year", "auto1_year", "text")
            SetFieldBindings(Me.txtauto1_license, mytenant, "auto1_license", "auto1_license", "text")

            SetFieldBindings(Me.txtauto2_make, mytenant, "auto2_make", "auto2_make", "text")
            SetFieldBindings(Me.txtauto2_year, mytenant, "auto2_year", "auto2_year", "text")
            SetFieldBindings(Me.txtauto2_license, mytenant, "auto2_license", "auto2_license", "text")

            SetFieldBindings(Me.txtpets_owned, mytenant, "pets_owned", "pets_owned", "long")

            SetFieldBindings(Me.txtcreationdate, mytenant, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mytenant, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mytenant, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mytenant, "lastuser_id", "lastuser_id", "text")

            'this is needed, if a tenant is selected populate, the following
            If Len(mytenant.tenant_id) < 1 Then
                Exit Sub
            End If

            ' For an existing record the type is fixed: the read-only label replaces the combo.
            Me.lblTenantType.Visible = True
            Me.cmbTenantType.Visible = False

            'load combo
            LoadTSummary(Me.KeyValue)

            'populate the labels
            Me.lblTenantType.Text = myBus.GetTenantTypeNameByID(mytenant.tenant_type_id, SiteID, CoID)
            ' Both labels show names looked up by id within the current site and company.
            Me.lblTenantStatus.Text = myBus.GetTenantStatusNameByID(mytenant.tenant_status_id, SiteID, CoID)
            ' Service call and recurring charge tabs only apply to a tenant on a lease. For any
            ' other status they are removed, and a failure while removing is ignored so binding
            ' continues.
            If mytenant.tenant_status_code <> P3TenantStatus.statusOnLease Then
                Try
                    Me.tabInner.TabPages.Remove(Me.tbpServiceCalls)
                    Me.tabInner.TabPages.Remove(Me.tbpRecurringCharges)
                Catch ex As Exception
                End Try
            End If

            ' Each lookup combo is set only when the record holds an id. A blank id leaves the
            ' combo as it was populated.
            If mytenant.auto2_color_id.Length > 0 Then
                SetComboItem(Me.cmbAuto2Color, mytenant.auto2_color_id)
            End If
            If mytenant.auto1_color_id.Length > 0 Then
                SetComboItem(Me.cmbAuto1Color, mytenant.auto1_color_id)
            End If
            If mytenant.parking_garage_id.Length > 0 Then
                SetComboItem(Me.cmbParkingGarage, mytenant.parking_garage_id)
            End If
            If mytenant.referral_type_id.Length > 0 Then
                SetComboItem(Me.cmbReferralType, mytenant.referral_type_id)
            End If
            If mytenant.emergency_contact_id.Length > 0 Then
                SetComboItem(Me.cboEmerg, mytenant.emergency_contact_id)
            End If

            If mytenant.emergency_contact_rel_id.Length > 0 Then
                SetComboItem(Me.cboEmergRel, mytenant.emergency_contact_rel_id)
            End If

            ' A commercial tenant uses first_name as a single company field widened to 448, with
            ' middle initial and last name hidden. The else branch restores the 160 width and
            ' shows those fields again, since this method can run more than once.
            If mytenant.tenant_type_code = P3TenantType.Commercial Then
                Me.lblfirst_name.Text = "Company:"
                Me.txtfirst_name.Width = 448
                Me.lbllast_name.Visible = False
                Me.lblmi.Visible = False
                Me.txtmi.Visible = False
                Me.txtlast_name.Visible = False
            Else
                Me.lblfirst_name.Text = "First Name:"
                Me.txtfirst_name.Width = 160
                Me.lbllast_name.Visible = True
                Me.lblmi.Visible = True
                Me.txtmi.Visible = True
                Me.txtlast_name.Visible = True
            End If

        Catch ex As Exception
            ' Any failure is reported, and the Finally block still restores the cursor.
            UIErrorMessage(Me, ex, "tenant_Bind_Controls_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub

#Region " Close, Delete, Search, New, All, Print, MoveFirst, MoveNext, MovePrev MoveLast "


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Dim ex As Exception

        Try
            Me.Close()

        Catch ex
            UIErrorMessage(Me, ex, "tenant_cmdClose_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Dim ex As Exception

        Try
            ' The entity is identified by its name, key column and key value. The status line is
            ' updated only if the call returns without throwing.
            FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
            StatusMessage("Record was deleted.", Me)

        Catch ex
            UIErrorMessage(Me, ex, "tenant_cmdDelete_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Dim ex As Exception

        Try
            ' Opens a new entity screen for this entity type through the shared helper.
            NewEntityScreen(Me, strEntity, False)

        Catch ex
            UIErrorMessage(Me, ex, "tenant_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Dim ex As Exception

        Try
            ' Shows the list of all records for this entity type.
            ShowEntityList(Me, strEntity)

        Catch ex
            UIErrorMessage(Me, ex, "tenant_cmdAll_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Dim ex As Exception

        Try
            ' Opens the search screen for this entity type. Errors are reported like those of the
            ' other toolbar actions.
            ShowEntitySearch(Me, strEntity)

        Catch ex
            UIErrorMessage(Me, ex, "tenant_cmdSearch_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region
End Class
