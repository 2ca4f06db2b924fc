' Drives a multi-page wizard that creates a lease by linking a tenant to a property, with optional
' cosigner, lease type, dates, rent, subsidy, deposit, balance forward and a prorated first
' amount. A tenant or property passed in through the public fields hides the matching picker.
' Otherwise the combos are filled from stored procedures and refilled on each activation. The
' iLoading flag silences the event handlers while code changes controls, and CheckButtonStates
' recomputes Next/Finish for the current page after most edits. FinishClick repeats the checks,
' shows a summary to confirm, calls CreateLease, then opens the rr list and closes.
Option Strict Off
Option Explicit On 
Public Class frmLeaseWiz

    ''' <summary>
    ''' Set True while code fills combos or moves pages so that SelectedIndexChanged, TextChanged
    ''' and CheckButtonStates return at once instead of reacting to programmatic changes.
    ''' </summary>
    Dim iLoading As Boolean = False
    ''' <summary>
    ''' When non-empty before the form loads, the tenant picker is hidden and this id is used for
    ''' the lease in place of cboTenant.
    ''' </summary>
    Public tenant_id As String
    ''' <summary>
    ''' Only used to build the window title when tenant_id was supplied.
    ''' </summary>
    Public tenant_name As String
    ''' <summary>
    ''' When non-empty before the form loads, the property picker is hidden and this id drives rent
    ''' lookup, validation and CreateLease in place of cboProperty.
    ''' </summary>
    Public property_id As String
    ''' <summary>
    ''' Business-logic object shared by all lookups and by the final CreateLease call.
    ''' </summary>
    Dim myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' Sets up both pickers depending on which ids were passed in, loads lease types, and defaults
    ''' to a 12-month term starting today, all with iLoading raised.
    ''' </summary>
    Private Sub frmLeaseWiz_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            P3_UI_Module.Standard_Form_Load_Formatting(Me, "")

            ' Raised before any combo is filled so the SelectedIndexChanged handlers do not open
            ' the add-new screen or auto-advance during setup.
            iLoading = True

            ' Both buttons start disabled; CheckButtonStates at the end of load decides what the
            ' first page allows.
            WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.No
            WizardControl1.EnableFinishButton = Crownwood.Magic.Controls.WizardControl.Status.No


            Me.Cursor = Cursors.WaitCursor

            Dim sSQL As String

            ' Quotes in the company id are doubled to keep the literal intact; SiteID is appended
            ' unquoted as a number.
            sSQL = "exec p3_ui_get_tenant_with_no_lease  '" & Replace(CoID, "'", "''") & "'," & SiteID
            Me.txtPAmount.Enabled = False
            Me.lblProrate.Enabled = False
            txtRent.Enabled = True
            ' Starting with rent editable; the lease-type handler later checks this box again
            ' unless the user unchecked it and rent is already positive.
            chkChangeRent.Checked = True

            If Len(tenant_id) > 0 Then
                'did we come from tenant directly on a tenant page to create a lease? if so load with tenant but
                ' no property
                cboTenant.Visible = False
                lblTenant.Visible = False
                cmdTenantDetails.Visible = False

                Me.Text = "New Lease for " & tenant_name

            Else


                Me.Text = "New Lease Wizard"
                ' Only tenants with no lease are offered as the lease holder, while the cosigner
                ' list below is built from all tenants.
                Call PopulateCombo(cboTenant, "tenant_id", "t_name", "tenant", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")

                sSQL = "exec p3_ui_get_tenant_all  '" & Replace(CoID, "'", "''") & "'," & SiteID
                Call PopulateCombo(cboCosigner, "tenant_id", "t_name", "tenant", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            End If

            If Len(property_id) > 0 Then
                'came from property child page to create new lease; don't fill property target, but do tenant

                cboProperty.Visible = False
                lblProperty.Visible = False
                chkAllProp.Visible = False
                cmdPropertydetails.Visible = False

                ' With a fixed property the rent can be computed now; the combo path does it later
                ' when a property is picked.
                Call SetRentAmount()
                Try
                    ' CDec fails on non-numeric text and that failure is swallowed, so rent simply
                    ' stays as set.
                    If CDec(txtRent.Text) < 1 Then
                        txtRent.Enabled = True
                    End If
                Catch ex As Exception

                End Try
            Else

                sSQL = "exec p3_ui_get_properties_with_no_lease '" & Replace(CoID, "'", "''") & "'," & SiteID
                Call PopulateCombo(cboProperty, "property_id", "p_name", "property", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            End If

            ' Lease types get an extra manual move-out entry instead of the add-new pair, so their
            ' real entries start at a different index than the tenant and property combos.
            Call PopulateCombo(cboLeaseType, "lease_type_id", "description", "lease_type", "", comboBlankEntries.sManuallySetMoveout, "number_of_months", "")
            ' Preselects whichever lease type the business layer maps to a 12-month duration,
            ' matching the default move-out set two lines below.
            Call SetComboItem(cboLeaseType, myBus.GetLeaseTypeIDByDuration(12, SiteID, CoID))
            txtMoveIn.Value = Now.ToShortDateString
            ' Example: loaded on 15 March, move-out defaults to 15 March of the next year.
            txtMoveOut.Value = Now.AddMonths(12).ToShortDateString

            ' Still runs with iLoading True, so it returns at once; the button states set above
            ' stay until a later event runs it.
            CheckButtonStates()
            iLoading = False

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmLeaseWiz_Load", "")
        Finally
            ' Repeated in Finally so an exception during load cannot leave every handler
            ' permanently disabled.
            iLoading = False
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Picking the add-new entry opens a tenant creation screen instead of selecting; the new
    ''' tenant appears when Activated refills the list.
    ''' </summary>
    Private Sub cboTenant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTenant.SelectedIndexChanged
        If iLoading Then Exit Sub
        If cboTenant.SelectedItem = "< Add New >" Then
            NewEntityScreen(Me, "tenant", True)
            Exit Sub
        End If

        SetStatePage1()
    End Sub

    ''' <summary>
    ''' Auto-advances from the first page by clicking the custom Next button once both a tenant and
    ''' a property are known, either picked from a combo or passed in.
    ''' </summary>
    Sub SetStatePage1()
        Try
            ' Index 0 and 1 are the add-new and none entries, so a real record starts at index 2.
            If (cboTenant.SelectedIndex > 1 Or Len(tenant_id) > 0) And (cboProperty.SelectedIndex > 1 Or Len(property_id) > 0) Then
                cmdCustomNext.PerformClick()
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On a real property choice it recalculates rent and deposit for that property, then tries to
    ''' move to the next page.
    ''' </summary>
    Private Sub cboProperty_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboProperty.SelectedIndexChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            ' Returns inside the Try so the Finally still restores the cursor.
            If iLoading Then Exit Sub
            If cboProperty.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "property", True)
                Exit Sub
            End If

            If cboProperty.SelectedIndex > 1 Then
                Try
                    SetRentAmount()
                Catch ex As Exception

                End Try

                SetStatePage1()

            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboProperty_SelectedIndexChanged", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shared by lease type and both date pickers: switches move-out between manual and derived,
    ''' recomputes move-out and rent, then rechecks the buttons.
    ''' </summary>
    Private Sub cboLeaseType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboLeaseType.SelectedIndexChanged, txtMoveIn.ValueChanged, txtMoveOut.ValueChanged
        Try
            Me.Cursor = Cursors.WaitCursor
            If iLoading Then Exit Sub
            Dim dMO As Date

            ' Manual mode lets the user edit both the move-out date and the rent, and skips all
            ' recalculation.
            If cboLeaseType.SelectedItem = "< Manually set Move-out Date >" Then
                txtMoveOut.Enabled = True
                txtRent.Enabled = True
            Else

                txtMoveOut.Enabled = False

                ' Rent stays locked only if the user unchecked the change-rent box and rent is
                ' already positive; in every other case the box is forced back on.
                If Not (Not chkChangeRent.Checked And Val(Me.txtRent.Text) > 0) Then
                    Me.chkChangeRent.Checked = True
                End If

                ' Index 0 is the manual entry, so only real lease types give a duration. Example:
                ' move-in 31 January with a 1-month type gives 28 or 29 February because AddMonths
                ' clamps to month end.
                If cboLeaseType.SelectedIndex > 0 Then
                    dMO = txtMoveIn.Text
                    txtMoveOut.Value = dMO.AddMonths(myBus.GetLeaseTypeDurationByID(GetComboKey(cboLeaseType.SelectedItem), SiteID, CoID)).ToShortDateString
                End If
                ' Rent is recomputed because the lease type can carry an incentive that
                ' SetRentAmount adds to the total.
                SetRentAmount()
                CheckButtonStates()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Mirrors the prorate checkbox into the enabled state of the prorated amount box;
    ''' chkProrate_CheckedChanged also handles the label and the amount.
    ''' </summary>
    Private Sub chkProrate_CheckStateChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProrate.CheckStateChanged

        If Me.chkProrate.Checked Then
            Me.txtPAmount.Enabled = True
        Else
            Me.txtPAmount.Enabled = False
        End If

    End Sub

    Private Sub WizardControl1_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardControl1.Load

    End Sub

    ''' <summary>
    ''' Runs every check again in order (selection, numbers, dates, cosigner), builds a summary
    ''' text, and creates the lease only after the user confirms it.
    ''' </summary>
    Private Sub WizardControl1_FinishClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardControl1.FinishClick
        Try
            Me.Cursor = Cursors.WaitCursor
            If iLoading Then Exit Sub
            Dim sPropertyID As String
            Dim sTenantID As String
            Dim sSubject As String
            Dim dProrate As Decimal

            ' Uses the same rule as the pickers: an index below 2 with no passed-in id means
            ' nothing real was chosen.
            If Me.cboProperty.SelectedIndex < 2 And Len(Me.property_id) < 1 Then
                MsgBox("Valid property was not selected!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Me.cboTenant.SelectedIndex < 2 And Len(Me.tenant_id) < 1 Then
                MsgBox("Valid tenant was not selected!", MsgBoxStyle.Critical)
                Exit Sub
            End If


            txtRent.Text.Replace("$", "")
            txtDeposit.Text.Replace("$", "")
            txtBF.Text.Replace("$", "")

            Try
                ' This try catches text that CDec cannot convert, so the non-numeric message can
                ' come from either this catch or the IsNumeric test below.
                If CDec(Me.txtRent.Text) < 1 Then
                    MsgBox("Rent amount cannot be zero!", MsgBoxStyle.Critical)
                    Exit Sub

                End If

            Catch ex As Exception
                MsgBox("Rent amount has to be a number!", MsgBoxStyle.Critical)
                Exit Sub
            End Try

            If Not IsNumeric(Me.txtRent.Text) Then
                MsgBox("Rent amount has to be a number!", MsgBoxStyle.Critical)
                Exit Sub
            End If


            If Not IsNumeric(Me.txtBF.Text) Then
                MsgBox("Balance Forward or Beginning balance amount has to be a number!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Not IsNumeric(Me.txtDeposit.Text) Then
                MsgBox("Deposit amount has to be a number!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If CDec(Me.txtRent.Text) < 1 Then
                MsgBox("Rent amount cannot be zero!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Not isDate(Me.txtMoveIn.Text) Then
                MsgBox("Move-in Date is not valid!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Not isDate(Me.txtMoveOut.Text) Then
                MsgBox("Move-out Date is not valid!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            ' Compares against today's date string with the time dropped, so a move-out of today
            ' passes and only earlier dates are refused.
            If CDate(Me.txtMoveOut.Text) < Now.ToShortDateString Then
                MsgBox("Move-out Date cannot be less than today!", MsgBoxStyle.Critical)
                Exit Sub
            End If


            If CDate(Me.txtMoveOut.Text) < CDate(Me.txtMoveIn.Text) Then
                MsgBox("Move-out Date cannot be less than the Move-In date!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Len(Me.tenant_id) > 0 Then
                sTenantID = Me.tenant_id
            Else
                sTenantID = GetComboKey(Me.cboTenant.SelectedItem)
            End If

            ' Compared by key, so the same person chosen in both combos is refused.
            If GetComboKey(Me.cboCosigner.SelectedItem) = sTenantID Then
                MsgBox("The Lease Cosigner cannot be the same as the tenant!", MsgBoxStyle.Critical)
                Exit Sub
            End If

            If Len(Me.property_id) > 0 Then
                sPropertyID = Me.property_id
            Else
                sPropertyID = GetComboKey(Me.cboProperty.SelectedItem)
            End If


            ' A prorated amount is sent only when move-in falls in the current calendar month and
            ' year and the prorate box is checked; in every other case zero is passed to
            ' CreateLease.
            dProrate = 0

            If Me.txtMoveIn.Value.Month = CDate(Now.ToShortDateString).Month And Me.txtMoveIn.Value.Year = CDate(Now.ToShortDateString).Year Then

                Try
                    If Me.chkProrate.Checked Then

                        ' An unreadable prorate amount is ignored and leaves zero instead of
                        ' stopping the save.
                        dProrate = CDec(Me.txtPAmount.Text)
                    End If
                Catch ex As Exception

                End Try


            Else
                dProrate = 0
            End If

            Dim propObject As New P3Logic.clsproperty, dPALT As Decimal = 0

            propObject.property_id = sPropertyID
            ' Loads the property record only to show its code and address in the confirmation
            ' text.
            propObject.GetRecord(CoID, SiteID, thisUser.user_id)

            ' An empty subsidy becomes 0 so the CDec calls in the summary and in CreateLease do
            ' not fail.
            If Me.txtSubsidy.Text.Length < 1 Then Me.txtSubsidy.Text = 0


            sSubject = "Tenant Name: " & sTenantID & " - " & myBus.GetTenantNameByTenantID(sTenantID, SiteID, CoID) & vbCrLf
            sSubject = sSubject & "Property ID: " & sPropertyID & vbCrLf
            sSubject = sSubject & "Property Code: " & propObject.property_code & vbCrLf
            sSubject = sSubject & "Property Address: " & propObject.address & vbCrLf
            sSubject = sSubject & "Move-in: " & Me.txtMoveIn.Text & " to " & Me.txtMoveOut.Value & vbCrLf & vbCrLf

            ' Shown rent is the tenant's share. Example: rent 1000 with subsidy 300 shows 700 here
            ' and 300 as subsidized, while CreateLease still gets 1000 and 300 separately.
            sSubject = sSubject & "Tenant Monthly Rent: " & Format(CDec(Me.txtRent.Text) - CDec(txtSubsidy.Text), "currency") & vbCrLf
            sSubject = sSubject & "Subsidized Rent: " & Format(CDec(txtSubsidy.Text), "currency") & vbCrLf
            sSubject = sSubject & "Deposit Received: " & Format(CDec(Me.txtDeposit.Text), "currency") & vbCrLf & vbCrLf

            sSubject = sSubject & "Previous/Forward Balance: " & Format(CDec(Me.txtBF.Text), "currency") & vbCrLf & vbCrLf

            If dProrate > 0 Then
                sSubject = sSubject & "Rent (or Prorated)  Due: " & Format(dProrate, "currency") & vbCrLf
            End If


            ' The cosigner line is added only for a real cosigner entry, index 2 or higher.
            If Me.cboCosigner.SelectedIndex > 1 Then

                sSubject = sSubject & "Cosigner: " & GetComboKey(Me.cboCosigner.SelectedItem) & " - " & myBus.GetTenantNameByTenantID(GetComboKey(Me.cboCosigner.SelectedItem), SiteID, CoID) & vbCrLf

            End If

            ' Anything other than Yes leaves the form open with all values kept.
            If MsgBox("Create tenant lease with the following properties:" & vbCrLf & vbCrLf & sSubject & vbCrLf & vbCrLf & "Are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Application.ProductName) <> MsgBoxResult.Yes Then Exit Sub

            ' The lease type and cosigner keys come straight from the combos, so the business
            ' layer receives whatever key the selected entry carries, including a blank or none
            ' entry.
            myBus.CreateLease(CoID, SiteID, sTenantID, sPropertyID, GetComboKey(Me.cboLeaseType.SelectedItem), _
                CDec(Me.txtRent.Text), CDec(txtSubsidy.Text), CDec(Me.txtDeposit.Text), CDec(Me.txtBF.Text), _
                CDate(Me.txtMoveIn.Text), CDate(Me.txtMoveOut.Text), thisUser.user_id, dProrate, GetComboKey(Me.cboCosigner.SelectedItem))

            MsgBox("Lease was created successfully!", MsgBoxStyle.Information, Application.ProductName)
            Dim rr As New frmRR
            ' Opens the rr list view in the parent MDI window before this wizard closes.
            ViewEntityListManager(MdiParent, "rr", rr)
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LeaseWiz_Finish", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    Private Sub WizardControl1_CancelClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles WizardControl1.CancelClick
        Me.Close()
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    ''' <summary>
    ''' Swaps the property list between unleased properties and all rentable ones while keeping the
    ''' current choice when it still exists in the new list.
    ''' </summary>
    Private Sub chkAllProp_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkAllProp.CheckedChanged

        Dim sSQL As String
        Dim sKey As String = ""

        ' The key is captured before repopulating because PopulateCombo replaces every item and
        ' the old index would no longer match.
        If cboProperty.SelectedIndex > 1 Then sKey = GetComboKey(cboProperty.SelectedItem)

        ' Switches between the unleased-only list and all rentable properties.
        If chkAllProp.Checked Then
            sSQL = "exec p3_ui_get_rentable_properties '" & Replace(CoID, "'", "''") & "'," & SiteID
        Else
            sSQL = "exec p3_ui_get_properties_with_no_lease '" & Replace(CoID, "'", "''") & "'," & SiteID
        End If
        Call PopulateCombo(cboProperty, "property_id", "p_name", "property", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
        If Len(sKey) > 0 Then
            ' Raised while reselecting so the property SelectedIndexChanged handler does not
            ' recompute rent or auto-advance.
            iLoading = True
            Try
                ' A property missing from the new list makes SetComboItem throw; the error is
                ' swallowed and the combo keeps whatever PopulateCombo left selected.
                SetComboItem(cboProperty, sKey)
            Catch ex As Exception

            End Try
            iLoading = False
        End If

    End Sub

    ''' <summary>
    ''' Fills the prorated amount from the move-in date to month end based on the current rent, or
    ''' sets it to 0 when proration is off.
    ''' </summary>
    Sub SetProperProrate()

        Try
            If iLoading Then Exit Sub
            If Me.chkProrate.Checked And Me.txtMoveIn.Text.Length > 0 Then
                If Me.txtRent.Text.Length > 0 And isDate(Me.txtMoveIn.Text) Then

                    ' The business layer does the day count. Rent text is already
                    ' currency-formatted by SetRentAmount, so CDec must read that format in the
                    ' current culture.
                    Me.txtPAmount.Text = Format(myBus.GetProrateAmountToEOM(CDate(Me.txtMoveIn.Text), CDec(Me.txtRent.Text)), "currency")
                End If
            Else

                Me.txtPAmount.Text = 0

            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "SetProperProrate", "")
        End Try


    End Sub

    ''' <summary>
    ''' Checking starts the amount at 0, enables it and recalculates it from rent and move-in;
    ''' unchecking only disables the box and leaves the last amount shown.
    ''' </summary>
    Private Sub chkProrate_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkProrate.CheckedChanged

        Try
            If Me.chkProrate.Checked Then
                Me.txtPAmount.Text = 0
                Me.txtPAmount.Enabled = True
                Me.lblProrate.Enabled = True
                SetProperProrate()
                Me.txtPAmount.Focus()
            Else
                Me.txtPAmount.Enabled = False
                Me.lblProrate.Enabled = False
                Me.txtPAmount.Focus()
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "chkProrate_CheckedChanged", "")
        End Try

    End Sub

    ''' <summary>
    ''' Opens a details view for the selected tenant. Unlike the other checks, index 1 also passes
    ''' here, so the none entry is handed to View_Entity_Details as well.
    ''' </summary>
    Private Sub cmdTenantDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenantDetails.Click

        Try

            If cboTenant.SelectedIndex > 0 Then
                View_Entity_Details(Nothing, Me, "tenant_id", "tenant", Me.MdiParent, GetComboKey(cboTenant.SelectedItem))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPropertydetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPropertydetails.Click

        Try

            If cboProperty.SelectedIndex > 0 Then
                View_Entity_Details(Nothing, Me, "property_id", "property", Me.MdiParent, GetComboKey(cboProperty.SelectedItem))
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub WizardControl1_WizardPageLeave(ByVal wp As Crownwood.Magic.Controls.WizardPage, ByVal wc As Crownwood.Magic.Controls.WizardControl) Handles WizardControl1.WizardPageLeave

    End Sub

    ''' <summary>
    ''' Recomputes Next and Finish for the page that is showing, found by its Tag: both are disabled
    ''' first and enabled only when every check for that page passes.
    ''' </summary>
    Public Function CheckButtonStates()
        Static bInLoop As Boolean = False
        Try
            ' Skipped while iLoading is set, so button state changes made by load or page moves
            ' are not overwritten.
            If iLoading Then Exit Function
            WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.No
            WizardControl1.EnableFinishButton = Crownwood.Magic.Controls.WizardControl.Status.No

            ' Pages are tagged "1" to "4" in order; a page with another tag leaves both buttons
            ' disabled.
            Select Case WizardControl1.WizardPages(WizardControl1.SelectedIndex).Tag

                Case "1"        ' tenant property page
                    ' Page 1 never enables Next, even when both records are valid; it is left
                    ' through SetStatePage1 or the custom Next button.
                    If cboProperty.SelectedIndex < 2 And Len(Me.property_id) < 1 Then Exit Function
                    If cboTenant.SelectedIndex < 2 And Len(Me.tenant_id) < 1 Then Exit Function

                Case "2"

                    If cboProperty.SelectedIndex < 2 And Len(Me.property_id) < 1 Then
                        MsgBox("Please specify or select the Property!", MsgBoxStyle.Exclamation, Application.ProductName)
                        ' Arriving on the dates page without a tenant or property sends the wizard
                        ' back to the first page, index 0.
                        WizardControl1.SelectedIndex = 0
                        Exit Function
                    End If

                    If cboTenant.SelectedIndex < 2 And Len(Me.tenant_id) < 1 Then
                        MsgBox("Please specify or select the Tenant!", MsgBoxStyle.Exclamation, Application.ProductName)
                        WizardControl1.SelectedIndex = 0
                        Exit Function
                    End If


                    If Not isDate(Me.txtMoveIn.Text) Then Exit Function
                    If Not isDate(Me.txtMoveOut.Text) Then Exit Function
                    ' A move-out earlier than today or before the move-in keeps Next disabled
                    ' without any message; FinishClick reports the same cases with messages.
                    If CDate(Me.txtMoveOut.Text) < Now.ToShortDateString Then Exit Function
                    If CDate(Me.txtMoveOut.Text) < CDate(Me.txtMoveIn.Text) Then Exit Function

                    WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.Yes


                Case "3"
                    If Not IsNumeric(Me.txtRent.Text) Then Exit Function

                    ' Rent below 1, including zero, sends the wizard back to page index 1 and
                    ' focuses the rent box.
                    If CDec(Me.txtRent.Text) < 1 Then
                        WizardControl1.SelectedIndex = 1
                        Try
                            Me.txtRent.Focus()
                        Catch ex As Exception

                        End Try
                        Exit Function
                    End If

                    If CDec(Me.txtRent.Text) < 1 Then
                        Exit Function
                    End If

                    WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.Yes
                Case "4"

                    txtDeposit.Text.Replace("$", "")
                    txtBF.Text.Replace("$", "")

                    If Not IsNumeric(Me.txtBF.Text) Then Exit Function
                    If Not IsNumeric(Me.txtDeposit.Text) Then Exit Function
                    ' The last page turns Finish on only when balance forward and deposit both
                    ' read as numbers.
                    WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.No
                    WizardControl1.EnableFinishButton = Crownwood.Magic.Controls.WizardControl.Status.Yes
            End Select

            WizardControl1.Update()

            ' When Next is enabled, focus moves to it so pressing Enter advances.
            If WizardControl1.EnableNextButton Then
                Me.WizardControl1.NextButton.Focus()
                Me.WizardControl1.ActiveControl = WizardControl1.NextButton
                Me.WizardControl1.NextButton.Refresh()
            End If
            WizardControl1.ResumeLayout(True)

            Me.WizardControl1.Refresh()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "WizardControl1_WizardPageLeave", "")
        End Try

    End Function


    ''' <summary>
    ''' Form-level key presses go to the shared handler in the UI module.
    ''' </summary>
    Private Sub trans_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        cboTenant.KeyPress, cboProperty.KeyPress, cboLeaseType.KeyPress, txtPAmount.KeyPress, txtDeposit.KeyPress, _
        txtBF.KeyPress, txtSubsidy.KeyPress, txtRent.KeyPress, txtMoveIn.KeyPress, txtMoveOut.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.Enter, cboProperty.Enter, cboLeaseType.Enter, txtPAmount.Enter, txtDeposit.Enter, _
        txtBF.Enter, txtSubsidy.Enter, txtRent.Enter, txtMoveIn.Enter, txtMoveOut.Enter

        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.Leave, cboProperty.Leave, cboLeaseType.Leave, txtPAmount.Leave, txtDeposit.Leave, _
        txtBF.Leave, txtSubsidy.Leave, txtRent.Leave, txtMoveIn.Leave, txtMoveOut.Leave
        ' Leaving the control tagged Movein reruns the lease-type logic so move-out and rent
        ' follow the new move-in date.
        If sender.Tag = "Movein" Then cboLeaseType_SelectedIndexChanged(cboLeaseType, New System.EventArgs)
        CheckButtonStates()
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.Validated, cboProperty.Validated, cboLeaseType.Validated, txtPAmount.Validated, txtDeposit.Validated, _
        txtBF.Validated, txtSubsidy.Validated, txtRent.Validated, txtMoveIn.Validated, txtMoveOut.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
        cboTenant.Invalidated, cboProperty.Invalidated, cboLeaseType.Invalidated, txtPAmount.Invalidated, txtDeposit.Invalidated, _
        txtBF.Invalidated, txtSubsidy.Invalidated, txtRent.Invalidated, txtMoveIn.Invalidated, txtMoveOut.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.GotFocus, cboProperty.GotFocus, cboLeaseType.GotFocus, txtPAmount.GotFocus, txtDeposit.GotFocus, _
        txtBF.GotFocus, txtSubsidy.GotFocus, txtRent.GotFocus, txtMoveIn.GotFocus, txtMoveOut.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.LostFocus, cboProperty.LostFocus, cboLeaseType.LostFocus, txtPAmount.LostFocus, txtDeposit.LostFocus, _
        txtBF.LostFocus, txtSubsidy.LostFocus, txtRent.LostFocus, txtMoveIn.LostFocus, txtMoveOut.LostFocus
        If sender.Tag = "Movein" Then cboLeaseType_SelectedIndexChanged(cboLeaseType, New System.EventArgs)
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' After any edit it rechecks the buttons, then shows or hides proration depending on whether
    ''' move-in falls in the current month, recomputing the prorated amount except when the edit was
    ''' to that amount itself.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        cboTenant.TextChanged, cboProperty.TextChanged, cboLeaseType.TextChanged, txtPAmount.TextChanged, txtDeposit.TextChanged, _
        txtBF.TextChanged, txtSubsidy.TextChanged, txtRent.TextChanged, txtMoveIn.ValueChanged, txtMoveIn.TextChanged, _
        txtMoveOut.ValueChanged, txtMoveOut.TextChanged
        Try
            If iLoading Then Exit Sub

            CheckButtonStates()
            Control_TextChanged_Handler(Me, sender, e)
            If sender.Tag <> "MoveIn" Then

                ' Example: on 20 May, a move-in of 3 May shows the prorate controls; a move-in of
                ' 3 June hides them, sets the amount to 0 and clears the box.
                If Me.txtMoveIn.Value.Month = CDate(Now.ToShortDateString).Month And Me.txtMoveIn.Value.Year = CDate(Now.ToShortDateString).Year Then
                    Me.lblProrate.Visible = True
                    Me.txtPAmount.Visible = True
                    Me.chkProrate.Enabled = True
                    ' Skipped for the amount box so a value the user types is not replaced by the
                    ' computed one.
                    If sender IsNot Me.txtPAmount Then SetProperProrate()
                Else
                    Me.txtPAmount.Text = 0
                    Me.lblProrate.Visible = False
                    Me.txtPAmount.Visible = False
                    Me.chkProrate.Checked = False
                    Me.chkProrate.Enabled = False

                End If
            End If
            cboLeaseType.SelectedIndex = cboLeaseType.SelectedIndex
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Every page entry recomputes the buttons, so moving back to an earlier page cannot leave a
    ''' later page's Finish enabled.
    ''' </summary>
    Private Sub WizardControl1_WizardPageEnter(ByVal wp As Crownwood.Magic.Controls.WizardPage, ByVal wc As Crownwood.Magic.Controls.WizardControl) Handles WizardControl1.WizardPageEnter
        Try
            CheckButtonStates()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Checking always allows rent editing. Unchecking locks rent only when rent is positive and
    ''' the lease type is not the manual entry, so a zero or unreadable rent stays editable.
    ''' </summary>
    Private Sub chkChangeRent_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkChangeRent.CheckedChanged
        If Me.chkChangeRent.Checked Then
            Me.txtRent.Enabled = True
        Else
            If cboLeaseType.SelectedItem = "< Manually set Move-out Date >" Then Exit Sub

            Try
                If Val(Me.txtRent.Text) <= 0 Then
                    Me.txtRent.Enabled = True
                Else
                    Me.txtRent.Enabled = False
                End If
            Catch ex As Exception
                Me.txtRent.Enabled = True
            End Try
        End If

    End Sub

    Private Sub chkProrate_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles chkProrate.Enter

        SetProperProrate()

    End Sub

    ''' <summary>
    ''' Refills the tenant, cosigner and property lists each time the form is activated, so records
    ''' added through NewEntityScreen can be picked, and restores the earlier choices.
    ''' </summary>
    Private Sub frmLeaseWiz_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            iLoading = True

            Dim sSQL As String
            Dim lIndex As Long

            sSQL = "exec p3_ui_get_tenant_with_no_lease  '" & Replace(CoID, "'", "''") & "'," & SiteID

            lIndex = 0

            If Me.cboTenant.Visible Then
                ' The earlier selection is put back by its key.
                lIndex = cboTenant.SelectedIndex
                Dim sTenKey As String = ""
                ' The tenant is restored by key, so it stays the same record even if the new list
                ' orders things differently.
                If lIndex > 1 Then sTenKey = GetComboKey(cboTenant.SelectedItem)
                Call PopulateCombo(cboTenant, "tenant_id", "t_name", "tenant", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
                Try
                    If Len(sTenKey) > 0 Then
                        SetComboItem(cboTenant, sTenKey)
                    End If
                Catch ex As Exception

                End Try

            End If

            lIndex = cboCosigner.SelectedIndex
            Dim sCosKey As String = ""
            If lIndex > 1 Then sCosKey = GetComboKey(cboCosigner.SelectedItem)
            sSQL = "exec p3_ui_get_tenant_all  '" & Replace(CoID, "'", "''") & "'," & SiteID
            Call PopulateCombo(cboCosigner, "tenant_id", "t_name", "tenant", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Try
                If Len(sCosKey) > 0 Then
                    SetComboItem(cboCosigner, sCosKey)
                End If
            Catch ex As Exception

            End Try


            sSQL = "exec p3_ui_get_properties_with_no_lease '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' The property list is refilled only in unleased mode; with all properties shown the
            ' list is left as it is.
            If Me.cboProperty.Visible And Me.chkAllProp.Checked = False Then
                lIndex = cboProperty.SelectedIndex
                Call PopulateCombo(cboProperty, "property_id", "p_name", "property", sSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
                Try
                    If lIndex > 1 And cboProperty.SelectedItem <> "< Add New >" Then
                        ' The property is restored by its earlier position rather than by key.
                        cboProperty.SelectedIndex = lIndex
                    End If
                Catch ex As Exception

                End Try

            End If
        Catch ex As Exception

        Finally
            iLoading = False
        End Try

    End Sub

    ''' <summary>
    ''' Custom Next for the first page: checks that a tenant and a property are known, warns if the
    ''' property is already on lease, then moves one page forward.
    ''' </summary>
    Private Sub cmdCustomNext_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCustomNext.Click
        Try
            If Me.cboTenant.SelectedIndex < 2 And Len(Me.tenant_id) < 1 Then
                MsgBox("Please specify or select the Tenant!", MsgBoxStyle.Exclamation, Application.ProductName)

                Exit Sub
            End If

            If cboProperty.SelectedIndex < 2 And Len(Me.property_id) < 1 Then
                MsgBox("Please specify or select the Property!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub

            End If

            Dim sPropertyID As String

            If Len(Me.property_id) > 0 Then
                sPropertyID = Me.property_id
            Else
                sPropertyID = GetComboKey(Me.cboProperty.SelectedItem)
            End If

            Dim propObject As New P3Logic.clsproperty

            propObject.property_id = sPropertyID
            propObject.GetRecord(CoID, SiteID, thisUser.user_id)

            If propObject.property_status_code = P3PropertyStatus.statusOnLease Then
                ' Answering Yes stays on this page to pick another property; No goes on, so a
                ' property can hold several tenants' leases.
                If MsgBox("This property is already on lease! You can still setup many tenants to the same property in roommate situations. Would you like to select a different property? ", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.Yes Then Exit Sub
            End If

            ' Raised across the page change so the page-enter and text handlers do not reset the
            ' buttons; the Finally lowers it again even on the early exit below.
            iLoading = True
            WizardControl1.SelectedIndex = WizardControl1.SelectedIndex + 1

            Try
                ' With rent at least 1, Next is enabled straight away. Otherwise it stays as the
                ' page change left it, and the Exit Sub still runs the Finally.
                If CDec(Me.txtRent.Text) < 1 Then

                    Exit Sub

                Else
                    WizardControl1.EnableNextButton = Crownwood.Magic.Controls.WizardControl.Status.Yes

                End If
            Catch ex As Exception

            End Try

        Catch ex As Exception

        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    Private Sub cboCosigner_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCosigner.Click

    End Sub

    ''' <summary>
    ''' Like the tenant combo, the add-new entry opens the tenant creation screen; other choices are
    ''' only read when the wizard finishes.
    ''' </summary>
    Private Sub cboCosigner_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboCosigner.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub
            If cboCosigner.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "tenant", True)
                Exit Sub
            End If


        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Sets rent to the property's monthly rent plus its amenity charges plus the lease type's
    ''' incentive, and shows the property's deposit in lblDep.
    ''' </summary>
    Sub SetRentAmount()

        Try
            Dim dPM As Decimal = 0
            Dim dPA As Decimal = 0
            Dim dinc As Decimal = 0
            Dim dTM As Decimal

            ' Each lookup has its own try, so a failed lookup leaves that part at 0 and the others
            ' still count.
            Try
                dPM = myBus.GetPropertyMonthlyRent(RentPropertyKey(), CoID, SiteID)
            Catch ex As Exception

            End Try

            Try
                dPA = myBus.GetPropertyAmenityCharges(RentPropertyKey(), CoID, SiteID)
            Catch ex As Exception

            End Try

            Try
                dinc = myBus.GetPropertyTypeIncentive(GetComboKey(Me.cboLeaseType.SelectedItem), CoID, SiteID)
            Catch ex As Exception

            End Try

            dTM = 0

            Try
                ' Example: rent 900, amenities 50 and an incentive of -25 give 925, written as
                ' currency text.
                dTM = dPM + dPA + dinc
            Catch ex As Exception

            End Try
            txtRent.Text = Format(dTM, "CURRENCY")


        Catch ex As Exception

        End Try

        Try
            ' Only the deposit label is updated; the deposit text box the user fills in is not
            ' changed here.
            lblDep.Text = Format(myBus.GetPropertyDepositAmt(RentPropertyKey(), CoID, SiteID), "CURRENCY")
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Prefers the property id passed into the form and falls back to the key of the selected
    ''' property entry.
    ''' </summary>
    Private Function RentPropertyKey() As String
        If Len(property_id) > 0 Then Return property_id
        Return GetComboKey(Me.cboProperty.SelectedItem)
    End Function
End Class
