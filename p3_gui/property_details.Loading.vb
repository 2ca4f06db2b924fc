' Loads one property record into a detail form, lets the user view or start one, and shows the
' property's related lists. Setting KeyValue builds a new myProperty and loads its record; in this
' file that setter is the only place myProperty is created. The Load handler then runs in a fixed
' order: it fills the lookup combos, binds the text boxes to myProperty through Bind_Controls, and
' branches on InDatabase. A saved property gets its units, owners, notes, service calls,
' amenities, ledger, leases and appliances. A new one gets config defaults and focus on the
' property code. Queries are built as strings, and QuoteSql escapes each quoted value.
Partial Public Class property_details
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The getter returns only the stored string, while the setter replaces myProperty and reloads
    ''' it, so every assignment drops unsaved edits and leaves existing bindings pointing at the old
    ''' object until Bind_Controls runs again.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            myProperty = New P3Logic.clsproperty
            myProperty.property_id = strKeyValue
            ' The record is fetched for the current company, site and user, using the id just
            ' stored, before any control is bound.
            myProperty.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    ''' <summary>
    ''' A plain wrapper over mMode with no side effects; setting it does not reload or rebind
    ''' anything.
    ''' </summary>
    Public Property RecMode() As Integer
        Get
            Return mMode
        End Get
        Set(ByVal Value As Integer)
            mMode = Value
        End Set
    End Property

    ''' <summary>
    ''' Doubles each single quote so a value can sit inside a '...' literal in the SQL strings
    ''' below, e.g. O'Neil becomes O''Neil. Numeric values such as SiteID are added unquoted.
    ''' </summary>
    Private Shared Function QuoteSql(ByVal value As String) As String
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Errors from closing go to UIErrorMessage, and the Finally resets the cursor whether or not
    ''' Close throws.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch myException As Exception
            UIErrorMessage(Me, myException, "Propert_Details_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch myException As Exception
            UIErrorMessage(Me, myException, "Property_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: combos are filled before Bind_Controls so that it can select the manager
    ''' and unit type items, and the related lists are loaded only after the record is known to
    ''' exist.
    ''' </summary>
    Private Sub property_details_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            Dim strSQL As String
            Cursor.Current = Cursors.WaitCursor
            ' iLoading stays True for the whole load and is cleared in the Finally even when a
            ' step throws.
            iLoading = True
            Standard_Form_Load_Formatting(Me, strEntity)
            SetButtonIcon(cmdSave, P3Icons.iconSave)

            'load managers
            strSQL = "exec p3_ui_get_managers '" & QuoteSql(CoID) & "'," & CStr(SiteID)
            ' The manager list gets both the add-new and the none entries, unlike the type combos
            ' below, which get only none.
            Call PopulateCombo(cmbManager, "[Name]", "p_manager_id", "p_manager", strSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ' property type
            strSQL = "select Property_type_code,description from Property_type where Property_type_code <> " & CStr(P3PropertyType.Unit) & " and co_id ='" & QuoteSql(CoID) & "' and site_id = " & CStr(SiteID)
            ' The Unit type code is filtered out, so this combo never offers Unit as the type of a
            ' property entered here.
            Call PopulateCombo(cboPropertyType, "Description", "Property_type_code", "Property_type", strSQL, comboBlankEntries.sNoneString, "", "")
            ' The amenity query built here is consumed by LoadListView two statements down; the
            ' unit type call in between passes its own empty query and does not use strSQL, so
            ' keep the three together.
            strSQL = "exec p3_ui_get_amenities '" & QuoteSql(CoID) & "'," & CStr(SiteID)
            Call PopulateCombo(cboUnitType, "unit_type_id", "Description", "unit_type", "", comboBlankEntries.sNoneString, "", "")
            Call LoadListView(lvwAmenity, strSQL, P3ImageList, P3Icons.iconAmenity, 0, False, "amenity_id", "", "", False)
            'owners
            strSQL = "exec p3_ui_get_owner_all '" & QuoteSql(CoID) & "'," & CStr(SiteID)
            Call PopulateCombo(cboOwner, "[Name]", "owner_id", "owner", strSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")

            ' Bind_Controls may remove tab pages from TabControl2 by property type, so the
            ' first-tab selection that follows acts on whatever pages remain.
            Bind_Controls()
            TabControl1.TabPages(0).Selected = True
            TabControl2.TabPages(0).Selected = True
            TabControl2.Show()
            TabControl2.TabPages(0).Select()
            TabControl2.TabPages(0).Show()
            TabControl2.TabPages(0).Refresh()

            'set tab image and text
            tbpLedger.ImageList = P3ImageList
            tbpLedger.ImageIndex = P3Icons.iconLedger
            tbpNotes.ImageList = P3ImageList
            tbpNotes.ImageIndex = P3Icons.iconNotes
            tbpLeases.ImageList = P3ImageList
            tbpLeases.ImageIndex = P3Icons.iconLease
            tbpUnits.ImageList = P3ImageList
            tbpUnits.ImageIndex = P3Icons.iconProperty
            tdpOwners.ImageList = P3ImageList
            tdpOwners.ImageIndex = P3Icons.iconOwner
            tbpServiceCalls.ImageList = P3ImageList
            tbpServiceCalls.ImageIndex = P3Icons.iconWorkOrder
            tbpAmenities.ImageList = P3ImageList
            tbpAmenities.ImageIndex = P3Icons.iconAmenity
            tbpappliances.ImageList = P3ImageList
            tbpappliances.ImageIndex = 5

            ' Only a saved record has a property_id to key the related lists on; a new record
            ' skips them.
            If myProperty.InDatabase Then
                Me.Text = "Property Details (" & myProperty.property_code & " - " & myProperty.property_id & ")"
                fillUnits()
                LoadOwners()
                LoadNotes()
                fillServiceCalls()
                ' SiteID is concatenated unquoted as a number, while the company and property ids
                ' are quoted and escaped.
                strSQL = "exec p3_ui_get_property_amenities '" & QuoteSql(CoID) & "'," & SiteID & ",'" & QuoteSql(myProperty.property_id) & "'"
                Call LoadListView(lvwPAmenity, strSQL, P3ImageList, P3Icons.iconAmenity, 0, False, "amenity_id", "", "", False)
                'loeads the ledger list view based on the property id
                fillPropertyLedger()
                'loeads the lease list view based on the POID
                fillLeaseListView(myProperty.property_id)
                'load appliances liestview
                fillApplianceListView(myProperty.property_id)
                ' The type of a saved property is shown read-only as text; the combo is offered
                ' only when creating a record.
                cboPropertyType.Visible = False
                txtPropertyType.Visible = True
                Call StatusMessage("Viewing " & Me.strEntity & " record with reference [" & strKeyValue & "]", Me)
            Else
                Call StatusMessage("Please enter the new record.", Me)
                ' The related-list tabs are hidden for a new record because none of them has been
                ' loaded.
                TabControl2.Visible = False
                cboPropertyType.Visible = True
                txtPropertyType.Visible = False
                ' A default type is applied only when the config holds a positive code; zero or
                ' less leaves the combo as filled.
                If thisConfig.def_property_type_code > 0 Then
                    Call SetComboItem(cboPropertyType, CStr(thisConfig.def_property_type_code))
                End If

                ' The grace period default is written to the object after Bind_Controls has run,
                ' not to the text box.
                myProperty.grace_days = thisConfig.grace_period

                cboUnitType.SelectedIndex = 1
                Call StatusMessage("Please enter the new Property Information!", Me)
                txtPropertyCode.Focus()
                Me.ActiveControl = txtPropertyCode

            End If
        Catch myException As Exception
            UIErrorMessage(Me, myException, "amenity_Load", "")
        Finally
            ' Cleared here, not in the Try, so a failed load cannot leave iLoading stuck at True.
            iLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Exits at once when property_id is empty; any exception is swallowed without a message, so
    ''' the units list is simply not loaded.
    ''' </summary>
    Private Sub fillUnits()

        Try
            Dim strSQL As String
            If myProperty.property_id.Length = 0 Then
                Exit Sub
            End If
            strSQL = "exec p3_ui_get_property_units '" & QuoteSql(CoID) & "'," & SiteID & ",'" & QuoteSql(myProperty.property_id) & "','" & QuoteSql(myProperty.property_code) & "'"
            Call LoadListView(Me.lvwUnits, strSQL, P3ImageList, P3Icons.iconProperty, 5, False, "property_id", "", "", False)
        Catch myException As Exception
        End Try

    End Sub
    ''' <summary>
    ''' This procedure takes the property id first and the company and site after it, unlike the
    ''' other list queries here, which take company and site first.
    ''' </summary>
    Private Sub fillPropertyLedger()
        Try
            Dim strSQL As String
            If myProperty.property_id.Length = 0 Then
                Exit Sub
            End If
            strSQL = "exec p3_ui_get_property_ledger '" & QuoteSql(myProperty.property_id) & "','" & QuoteSql(CoID) & "'," & SiteID

            Call LoadListView(Me.lvwLedger, strSQL, P3ImageList, P3Icons.iconTransaction, 0, False, "trans_id", "", "trans", False)
        Catch myException As Exception
        End Try

    End Sub
    ''' <summary>
    ''' After loading the leases, each list item's Tag is passed as the lease key to look up a
    ''' tenant, and that tenant's balance figures are summed across all leases. For example, two
    ''' leases with balances 100.00 and 250.50 and overdue amounts 0 and 50 give a balance of 350.50
    ''' and an overdue total of 50, each formatted as currency.
    ''' </summary>
    Private Sub fillLeaseListView(ByVal pStrPropertyID As String)
        Try
            If myProperty.property_id.Length = 0 Then
                Exit Sub
            End If
            Dim strSQL As String
            Dim t_balance As P3Logic.clsTBalance
            Dim Item As ListViewItem
            Dim balance As Decimal = 0
            Dim over_due As Decimal = 0
            Dim dep_amt As Decimal
            ' nsfs and dep_amt start at their type defaults of zero, so a property with no leases
            ' shows zero in all four totals.
            Dim nsfs As Long
            'Display the already saved leases with this property if this form is shown to view the sub details
            strSQL = "exec p3_ui_get_property_leases '" & QuoteSql(CoID) & "'," & SiteID & ",'" & QuoteSql(myProperty.property_id) & "'"

            Call LoadListView(Me.lvwLease, strSQL, P3ImageList, P3Icons.iconLease, 0, False, "lease_id", "", "", False)
            'get the summation of balances
            For Each Item In Me.lvwLease.Items
                t_balance = New P3Logic.clsTBalance
                t_balance.tenant_id = Me.myBus.GetTenantIDByLeaseID(Item.Tag, SiteID, CoID)
                t_balance.GetData(CoID, SiteID, Me.myBus.GetTenantIDByLeaseID(Item.Tag, SiteID, CoID))
                balance += t_balance.balance
                over_due += t_balance.over_due
                nsfs += t_balance.nsfs
                dep_amt += t_balance.total_deposit
            Next
            ' The totals are written only after the loop ends, so an exception on any lease leaves
            ' all four boxes with their previous text, and the Catch hides the error.
            txtOverDue.Text = Format(over_due, "Currency")
            txtBalance.Text = Format(balance, "Currency")
            txtNSFs.Text = CStr(nsfs)
            txtDeposits.Text = Format(dep_amt, "Currency")

        Catch myException As Exception

        End Try

    End Sub
    ''' <summary>
    ''' Uses the same empty-id guard and silent Catch as the other fill methods; the query is keyed
    ''' on myProperty.property_id.
    ''' </summary>
    Private Sub fillApplianceListView(ByVal pStrPropertyID As String)
        Try
            If myProperty.property_id.Length = 0 Then
                Exit Sub
            End If

            Dim strSQL As String
            strSQL = "exec p3_ui_get_property_appliances '" & QuoteSql(CoID) & "'," & SiteID & ",'" & QuoteSql(myProperty.property_id) & "'"
            Call LoadListView(Me.lvwAppliances, strSQL, P3ImageList, 25, 0, False, "appliance_id", "", "", False)

        Catch myException As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds every field control to the current myProperty and adjusts the visible tabs and
    ''' fields to its type. Existing bindings are cleared first because WinForms throws when a
    ''' second binding targets the same control property, which would happen when this runs again
    ''' after KeyValue replaces the object. Only the direct children of the four group boxes are
    ''' cleared; controls nested deeper or outside them keep their bindings.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim ctrl As Control
            ' clear any exisitng bindings
            For Each ctrl In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next
            For Each ctrl In GroupBox8.Controls
                ctrl.DataBindings.Clear()
            Next
            For Each ctrl In GroupBox9.Controls
                ctrl.DataBindings.Clear()
            Next

            For Each ctrl In grpPhotos.Controls
                ctrl.DataBindings.Clear()
            Next

            ' Each call names the same field twice plus a type tag; bathrooms is tagged decimal,
            ' while the money fields such as rent, late_fee and deposit_amount are tagged long.
            SetFieldBindings(txtPropertyID, myProperty, "property_id", "property_id", "text")
            SetFieldBindings(txtPropertyCode, myProperty, "property_code", "property_code", "text")
            SetFieldBindings(txtUnitCode, myProperty, "unit_code", "unit_code", "text")

            SetFieldBindings(txtAddress, myProperty, "address", "address", "text")
            SetFieldBindings(txtCity, myProperty, "city", "city", "text")
            SetFieldBindings(txtState, myProperty, "state", "state", "text")
            SetFieldBindings(txtZip, myProperty, "zip", "zip", "text")

            SetFieldBindings(txtBedroom, myProperty, "bedrooms", "bedrooms", "long")
            SetFieldBindings(txtBathroom, myProperty, "bathrooms", "bathrooms", "decimal")
            SetFieldBindings(txtSqFoot, myProperty, "square_footage", "square_footage", "long")
            SetFieldBindings(txtFiscalYearSt, myProperty, "fiscal_year_start", "fiscal_year_start", "text")
            SetFieldBindings(txtYearBuilt, myProperty, "year_built", "year_built", "long")
            SetFieldBindings(txtGraceDays, myProperty, "grace_days", "grace_days", "long")
            SetFieldBindings(txtLateFeeBasis, myProperty, "late_fee_basis", "late_fee_basis", "long")
            SetFieldBindings(txtLateFee, myProperty, "late_fee", "late_fee", "long")
            SetFieldBindings(txtdepAmt, myProperty, "deposit_amount", "deposit_amount", "long")
            SetFieldBindings(txtRent, myProperty, "rent", "rent", "long")

            SetFieldBindings(txtNotes, myProperty, "notes", "notes", "text")
            SetFieldBindings(txtField1, myProperty, "field1", "field1", "text")
            SetFieldBindings(txtField2, myProperty, "field2", "field2", "text")
            SetFieldBindings(txtField3, myProperty, "field3", "field3", "text")
            SetFieldBindings(txtField4, myProperty, "field4", "field4", "text")

            SetFieldBindings(txtPhoto1, myProperty, "photo1", "photo1", "text")
            SetFieldBindings(txtPhoto2, myProperty, "photo2", "photo2", "text")
            SetFieldBindings(txtPhoto3, myProperty, "photo3", "photo3", "text")
            SetFieldBindings(txtPhoto4, myProperty, "photo4", "photo4", "text")

            SetFieldBindings(txtcreationdate, myProperty, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myProperty, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myProperty, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myProperty, "lastuser_id", "lastuser_id", "text")

            ' For a saved record the code is locked, and the type and status ids are turned into
            ' names for display.
            If myProperty.InDatabase Then
                txtPropertyCode.Enabled = False
                txtPropertyType.Visible = True
                cboPropertyType.Visible = False
                txtPropertyType.Text = myBus.GetPropertyTypeNameByID(myProperty.property_type_id, SiteID, CoID)
                txtStatus.Text = myBus.GetPropertyStatusNameByID(myProperty.property_status_id, SiteID, CoID)
                ' One Try wraps all four photos, so a failure loading one image stops the later
                ' ones without a message; blank paths are skipped.
                Try
                    If myProperty.photo1.Trim.Length > 0 Then DisplayImage(Me.PictureBox1, myProperty.photo1.Trim, PictureBox1.Width, PictureBox1.Height)
                    If myProperty.photo2.Trim.Length > 0 Then DisplayImage(Me.PictureBox2, myProperty.photo2.Trim, PictureBox2.Width, PictureBox2.Height)
                    If myProperty.photo3.Trim.Length > 0 Then DisplayImage(Me.PictureBox3, myProperty.photo3.Trim, PictureBox3.Width, PictureBox3.Height)
                    If myProperty.photo4.Trim.Length > 0 Then DisplayImage(Me.PictureBox4, myProperty.photo4.Trim, PictureBox4.Width, PictureBox4.Height)
                Catch New_ex As Exception

                End Try

                Try
                    ' Building and Commercial keep only the units-style tabs and drop the leases,
                    ' ledger, service calls, appliances and amenities tabs; a Building also hides
                    ' rent. Every other type keeps those tabs and loses the units tab instead.
                    If myProperty.property_type_code = P3PropertyType.Building Or myProperty.property_type_code = P3PropertyType.Commercial Then

                        If myProperty.property_type_code = P3PropertyType.Building Then
                            txtRent.Visible = False
                            lblRent.Visible = False
                        End If
                        ' Removed pages are not added back anywhere in this file, so calling
                        ' Bind_Controls again on the same form cannot restore them.
                        Me.TabControl2.TabPages.Remove(tbpLeases)
                        Me.TabControl2.TabPages.Remove(tbpLedger)
                        Me.TabControl2.TabPages.Remove(tbpServiceCalls)
                        Me.TabControl2.TabPages.Remove(tbpappliances)
                        Me.TabControl2.TabPages.Remove(tbpAmenities)
                        TabControl2.Refresh()
                    Else
                        txtRent.Visible = True
                        lblRent.Visible = True
                        Me.TabControl2.TabPages.Remove(tbpUnits)
                        txtPropertyCode.Enabled = False
                        txtPropertyCode.TabStop = False
                    End If
                Catch New_ex As Exception

                End Try

            End If

            ' The manager is selected only when its id is longer than three characters; an id of
            ' three or fewer characters leaves the combo unselected.
            If myProperty.p_manager_id.Length > 3 Then
                SetComboItem(cmbManager, myProperty.p_manager_id)
            End If

            ' An empty unit type id leaves the combo at its current selection.
            If myProperty.unit_type_id.Length > 0 Then SetComboItem(cboUnitType, myProperty.unit_type_id)
            Call ResetUnitFields()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "amenity_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

End Class
