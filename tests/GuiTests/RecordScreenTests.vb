Imports p3_gui

''' <summary>
''' The record screens: a list form (New, Detail, Delete, Refresh) inside the main
''' window and the detail form it opens, saving through its cls class.
''' </summary>
Public Class RecordScreenTests

    ''' <summary>The simple lookups: entity, its list form, the text field typed in and a value.</summary>
    Public Shared ReadOnly Property Lookups As IEnumerable(Of Object())
        Get
            ' Each row is one theory case: the table, the list form's type name, the detail form's
            ' text box for the changed value, and the value typed into it.
            Return {
                New Object() {"address_type", "address_typeList", "txtdescription", "Mailing"},
                New Object() {"amenity", "amenityList", "txtdescription", "Pool"},
                New Object() {"appliance_type", "appliance_typeList", "txtdescription", "Stove"},
                New Object() {"brand", "brandList", "txtmanufacturer", "Acme"},
                New Object() {"color", "colorList", "txtdescription", "Teal"},
                New Object() {"job_status", "job_statusList", "txtDescription", "Waiting"},
                New Object() {"job_type", "job_typeList", "txtdescription", "Painting"},
                New Object() {"lease_status", "lease_statusList", "txtdescription", "Pending"},
                New Object() {"lease_type", "lease_typeList", "txtdescription", "Yearly"},
                New Object() {"payment_type", "payment_typeList", "txtdescription", "Money order"},
                New Object() {"priority_type", "priority_typeList", "txtDescription", "Urgent"},
                New Object() {"property_status", "property_statusList", "txtdescription", "Renovating"},
                New Object() {"property_type", "property_typeList", "txtdescription", "Duplex"},
                New Object() {"referral_type", "referral_typeList", "txtdescription", "Newspaper"},
                New Object() {"relationship", "relationshipList", "txtdescription", "Cousin"},
                New Object() {"tenant_activity_type", "tenant_activity_typeList", "txtdescription", "Phone call"},
                New Object() {"tenant_status", "tenant_statusList", "txtdescription", "Evicted"},
                New Object() {"tenant_type", "tenant_typeList", "txtdescription", "Student"},
                New Object() {"termination_type", "termination_typeList", "txtDescription", "Moved away"},
                New Object() {"trans_status", "trans_statusList", "txtdescription", "Held"},
                New Object() {"vendor_type", "vendor_typeList", "txtvendor_type", "Plumber"}
            }
        End Get
    End Property

    <Theory, MemberData(NameOf(Lookups))>
    Public Sub LookupIsListedAddedOpenedChangedGuardedAndDeleted(ByVal entity As String, ByVal listForm As String, ByVal field As String, ByVal value As String)
        ' Each case gets a fresh install and then Walk with no fills, required field, key column
        ' or kept message. The key column is therefore entity_id and the record must be deletable.
        Registered.Install()
        Screens.Walk(entity, listForm, "", field, value)
    End Sub

    <Fact>
    Public Sub AddressTypeListIsSortedByTheColumnClicked()
        Registered.Install()
        ' Two rows with fixed ids, inserted out of order, for the current company and site 1.
        For Each row As String() In {New String() {"AT1", "Zeta"}, New String() {"AT2", "Alpha"}}
            Registered.Sql("INSERT INTO address_type (address_type_id, co_id, site_id, description) VALUES ('" & row(0) & "', '" & P3_UI_Module.CoID & "', 1, '" & row(1) & "')")
        Next
        Dialogs.Watch()
        ' The list is shown without an MDI parent, because only its sorting is tested.
        Dim list As New address_typeList
        list.Show()
        Dialogs.Pump()
        Dim lvw As ListView = list.lvwaddress_type
        ' The column is found in the first row's subitems as the one holding either test value, so
        ' the test does not depend on column order.
        Dim col As Integer = lvw.Items(0).SubItems.Cast(Of ListViewItem.ListViewSubItem).ToList().FindIndex(Function(s) s.Text = "Zeta" OrElse s.Text = "Alpha")
        ' Reads that column top to bottom and keeps only the two test values, so seeded rows are
        ' ignored.
        Dim shown As Func(Of String()) = Function() lvw.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(col).Text).Where(Function(s) s = "Zeta" OrElse s = "Alpha").ToArray()
        ' OnColumnClick is protected on ListView, so it is invoked by reflection to raise
        ' ColumnClick as a header click would.
        Dim click As Reflection.MethodInfo = GetType(ListView).GetMethod("OnColumnClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        click.Invoke(lvw, {New ColumnClickEventArgs(col)})
        ' The first click sorts ascending, and a second click on the same column reverses the
        ' order.
        Assert.Equal({"Alpha", "Zeta"}, shown())
        click.Invoke(lvw, {New ColumnClickEventArgs(col)})
        Assert.Equal({"Zeta", "Alpha"}, shown())
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        list.Close()
    End Sub

    ''' <summary>
    ''' The records of people, accounts and things: entity, list form, rows they refer to (SQL, {co}
    ''' for the company), what else the new record is given, the text field changed and a value,
    ''' the field the form requires with its message, and the key column when it is not entity_id.
    ''' </summary>
    Public Shared ReadOnly Property Records As IEnumerable(Of Object())
        Get
            ' Each row holds: entity, list form, SQL for rows it refers to, fills as
            ' semicolon-separated "control=text" pairs ("#n" picks item n), the changed field and
            ' value, the required control and its message, the key column when it is not
            ' entity_id, and the message shown when delete is refused.
            Return {
                New Object() {"technician", "technicianList", "", "txtfirst_name=Ann", "txtlast_name", "Smith", "", "", "", ""},
                New Object() {"p_manager", "p_managerList", "", "txtfirst_name=Ann", "txtlast_name", "Smith", "", "", "", ""},
                New Object() {"parking_garage", "parking_garageList", "", "", "txtdescription", "Lot B", "", "", "", ""},
                New Object() {"subsidy", "subsidyList", "", "", "txtsubsidy_type", "Section 8", "", "", "", ""},
                New Object() {"appliance", "applianceList",
                    "INSERT INTO brand (brand_id, co_id, manufacturer) VALUES ('BR1', '{co}', 'Acme'); INSERT INTO appliance_type (appliance_type_id, co_id, site_id, description) VALUES ('AE1', '{co}', 1, 'Stove')",
                    "cboApplianceType=Stove;cboBrand=Acme", "txtmodel", "X100", "cboBrand", "Please specify the Appliance Brand!", "", ""},
                New Object() {"bank_account", "bank_accountList", "",
                    "cboAccType=Checking;cboCheckType=Voucher;txtaccount_name=Operating;txtaccount_number=123;txtaddress=1 Main St;txtcity=Town;txtzip=12345;txtrouting_number=011000015",
                    "txtbank_name", "First Bank", "txtaccount_name", "Account Name was not specified!", "", "Cannot delete Transaction Types! Action may render the system inoperative."},
                New Object() {"account", "accountList", "", "cboAccountType=Expense;txtaccount_code=6123", "txtdescription", "Repairs", "cboAccountType", "Please specify the Account Type!", "", ""},
                New Object() {"co_user", "co_userList", "", "txtuser_id=ann;txtpassword=secret;cboUserType=Standard", "txtlast_name", "Smith", "txtpassword", "Please enter a user Password! Has to be at least four (4) characters.", "user_id", ""},
                New Object() {"address_history", "address_historyList", "", "", "txtcity", "Salem", "", "", "address_id", ""},
                New Object() {"tenant_activity", "tenant_activityList", "", "", "txtcomment", "Called", "", "", "", ""},
                New Object() {"owner", "ownerList", "", "cboOwnerType=#1;txtfirst_name=Ann", "txtlast_name", "Smith", "cboOwnerType", "Please select the Owner Type!", "", ""},
                New Object() {"vendor", "VendorList", "", "txtaddress=1 Main St;txtcity=Town;txtstate=NY;txtzip=12345", "txtcompany_name", "Pipes Inc", "txtcity", "City is required!", "", ""},
                New Object() {"trans_type", "trans_typeList", "", "txtaccount_code=#2;txttrans_code=11050;optCredit=True", "txtdescription", "Pet fee", "txttrans_code", "The Transaction Code is required and has to above 11000 for user defined items!", "", "Cannot delete Transaction Types! Action may render the system inoperative."},
                New Object() {"tenant", "tenantList", "", "cmbTenantType=Residential;txtfirst_name=Ann", "txtlast_name", "Smith", "txtfirst_name", "The Company Name fields are required!", "", ""},
                New Object() {"job_activity", "job_activityList", "", "", "txtcomment", "Fixed the sink", "", "", "", ""},
                New Object() {"recurring_charge", "recurring_chargeList", "", "txtamount=50", "txttenant_id", "TN1S20001", "", "", "", ""},
                New Object() {"job", "jobList", "", "cboTaskType=#1;cboPriority=#1;cboStatus=#1", "txtdescription", "Leak", "cboStatus", "Invalid Status selected!", "", ""}
            }
        End Get
    End Property

    <Theory, MemberData(NameOf(Records))>
    Public Sub RecordIsListedAddedOpenedChangedGuardedAndDeleted(ByVal entity As String, ByVal listForm As String, ByVal refers As String, ByVal fills As String, ByVal field As String, ByVal value As String, ByVal required As String, ByVal message As String, ByVal keyColumn As String, ByVal keptWith As String)
        Registered.Install()
        ' {co} is replaced with the current company id so the referred rows belong to it. Both
        ' statements go in a single call.
        If refers <> "" Then Registered.Sql(refers.Replace("{co}", P3_UI_Module.CoID))
        ' Empty strings for required, key column and kept message take Walk's defaults.
        Screens.Walk(entity, listForm, fills, field, value, required, message, keyColumn, keptWith)
    End Sub

    ''' <summary>
    ''' The records that link two others, made where the property and lease screens make them:
    ''' entity, list form, the key column the list and form share, the linked columns and values,
    ''' the linked field the detail form shows, and whether the list's New adds one.
    ''' </summary>
    Public Shared ReadOnly Property Links As IEnumerable(Of Object())
        Get
            ' Values are SQL literals in column order. The first is the key shared by list and
            ' form, and the second is the value the detail form shows.
            Return {
                New Object() {"property_amenity", "property_amenityList", "property_id", "property_id, amenity_id", "'PR1S20001', 'AM0S20001'", "txtamenity_id", False},
                New Object() {"property_owner", "property_ownerList", "owner_id", "owner_id, property_id", "'ON20001', 'PR1S20001'", "txtproperty_id", False},
                New Object() {"lease_tenant", "lease_tenantList", "lease_id", "lease_id, tenant_id", "'LS1S20001', 'TN1S20001'", "txttenant_id", True}
            }
        End Get
    End Property

    <Theory, MemberData(NameOf(Links))>
    Public Sub LinkIsListedOpenedAndDeleted(ByVal entity As String, ByVal listForm As String, ByVal keyColumn As String, ByVal columns As String, ByVal values As String, ByVal field As String, ByVal added As Boolean)
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        ' When the list's New adds the link, only a site-2 row is inserted, and the list must not
        ' show it. Otherwise a site-1 row to list and a site-2 row to hide are both inserted.
        For Each site As Integer In If(added, {2}, {1, 2})
            Registered.Sql("INSERT INTO " & entity & " (" & columns & ", co_id, site_id) VALUES (" & values & ", '" & P3_UI_Module.CoID & "', " & site & ")")
        Next
        ' For "'PR1S20001', 'AM0S20001'" the first piece is "'PR1S20001'", and trimming quotes and
        ' spaces gives PR1S20001.
        Dim key As String = values.Split(","c)(0).Trim("'"c, " "c)
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, listForm)
        If added Then
            ' New, both linked ids typed, Save.
            Dim made As Form = Screens.Click(mdi, list, "cmdNew")
            For i As Integer = 0 To 1
                ' Each text box is named "txt" plus the column name, such as txtlease_id, and gets
                ' the matching value with its quotes and spaces trimmed.
                Screens.Type(made, "txt" & columns.Split(","c)(i).Trim(), values.Split(","c)(i).Trim("'"c, " "c))
            Next
            Screens.Click(mdi, made, "cmdSave")
            Screens.NoMessage()
            made.Close()
        End If
        ' Exactly one row is expected: the site-1 link or the one just added, never the site-2
        ' row.
        Assert.Equal({key}, Screens.Rows(list, entity).Keys)

        Screens.Select(list, entity, key)
        Dim detail As Form = Screens.Click(mdi, list, "cmdDetail")
        Screens.NoMessage()
        ' The detail form shows the second linked value.
        Assert.Equal(values.Split(","c)(1).Trim("'"c, " "c), Screens.Text(detail, field))
        detail.Close()

        ' The watch answers the confirmation Yes. The list and the current site's rows are then
        ' both empty, and the site-2 row does not count.
        Screens.Click(mdi, list, "cmdDelete")
        Assert.Empty(Screens.Rows(list, entity))
        Assert.Empty(Screens.Keys(entity, keyColumn))
        mdi.Close()
    End Sub

    ''' <summary>A vendor saved with a type from those a new install is seeded with shows it when reopened from the list.</summary>
    <Fact>
    Public Sub VendorTypeChosenIsKeptAfterSaveAndReopen()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, "VendorList")
        Dim made As Form = Screens.Click(mdi, list, "cmdNew")
        ' The vendor type is one the install seeds, picked by prefix in its combo.
        For Each fill As String In {"txtcompany_name=Drip Fix", "txtaddress=1 Main St", "txtcity=Town", "txtstate=NY", "txtzip=12345", "cboVendorType=Landscaping"}
            Screens.Type(made, fill.Split("="c)(0), fill.Split("="c)(1))
        Next
        Screens.Click(mdi, made, "cmdSave")
        Screens.NoMessage()
        made.Close()

        ' Refresh reloads the list so that the new vendor is its only row.
        Screens.Click(mdi, list, "cmdRefresh")
        Screens.Select(list, "vendor", Screens.Rows(list, "vendor").Keys.Single())
        Dim detail As Form = Screens.Click(mdi, list, "cmdDetail")
        ' The combo's text carries the key as well, so it is stripped before the comparison.
        Assert.Equal("Landscaping", GetComboBoxTextWithoutKey(Screens.Text(detail, "cboVendorType")))
        Screens.NoMessage()
        mdi.Close()
    End Sub

    ''' <summary>A new user may use the site he was made on; ticking a site in his form allows another, unticking takes it away.</summary>
    <Fact>
    Public Sub UserIsAllowedOnTheSitesTickedInHisForm()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Registered.Sql("INSERT INTO site (site_id, co_id, description) VALUES (2, '" & P3_UI_Module.CoID & "', 'North')")
        ' Reads the user's allowed sites, sorted, each time it is called.
        Dim allowed = Function() Registered.Sql("SELECT site_id FROM site_permission WHERE user_id = 'ann' AND co_id = '" & P3_UI_Module.CoID & "' ORDER BY site_id").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0))).ToList()
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, "co_userList")
        Dim user As Form = Screens.Click(mdi, list, "cmdNew")
        For Each fill As String In {"txtuser_id=ann", "txtpassword=secret", "txtlast_name=Smith", "cboUserType=Standard"}
            Screens.Type(user, fill.Split("="c)(0), fill.Split("="c)(1))
        Next
        Screens.Click(mdi, user, "cmdSave")
        Screens.NoMessage()
        ' Saving a new user allows only the site it was made on.
        Assert.Equal({1}, allowed())
        user.Close()

        Screens.Click(mdi, list, "cmdRefresh")
        Screens.Select(list, "co_user", "ann")
        user = Screens.Click(mdi, list, "cmdDetail")
        ' The form lists both sites, and only the first starts ticked.
        Dim sites As CheckedListBox = CType(Screens.Find(user, "lstSites"), CheckedListBox)
        Assert.Equal({True, False}, {sites.GetItemChecked(0), sites.GetItemChecked(1)})
        ' The item is selected before it is ticked, as a click would do.
        sites.SelectedIndex = 1
        sites.SetItemChecked(1, True)
        ' Ticking and unticking write the permission at once, with no Save.
        Assert.Equal({1, 2}, allowed())
        sites.SetItemChecked(1, False)
        Assert.Equal({1}, allowed())
        Screens.NoMessage()
        mdi.Close()
    End Sub

    ''' <summary>
    ''' The records other screens make and show (a ledger's transaction, a note, a lease): their
    ''' forms open by key with the record's values.
    ''' </summary>
    <Theory>
    <InlineData("trans", "trans_id, tenant_id, reference", "'TX1S20001', 'TN1S20001', 'R77'", "txtreference", "R77")>
    <InlineData("notes", "notes_id, tenant_id, notes", "'NT1S20001', 'TN1S20001', 'Called twice'", "txtnotes", "Called twice")>
    <InlineData("lease", "lease_id, tenant_id, property_id", "'LS1S20001', 'TN1S20001', 'PR1S20001'", "txtproperty_id", "PR1S20001")>
    Public Sub ViewedRecordOpensWithItsValues(ByVal entity As String, ByVal columns As String, ByVal values As String, ByVal field As String, ByVal value As String)
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        ' The tenant is inserted first because each of the three records refers to it.
        Registered.Sql("INSERT INTO tenant (tenant_id, co_id, site_id, first_name, last_name, tenant_status_code) VALUES ('TN1S20001', '" & P3_UI_Module.CoID & "', 1, 'Ann', 'Smith', 100)")
        Registered.Sql("INSERT INTO " & entity & " (" & columns & ", co_id, site_id) VALUES (" & values & ", '" & P3_UI_Module.CoID & "', 1)")
        Dim mdi As New P3Mdi
        mdi.Show()
        ' Opens the detail form by entity name and key, as other screens do. The key is the first
        ' value with its quotes trimmed.
        DisplayDetailsScreen(mdi, mdi, values.Split(","c)(0).Trim("'"c), entity)
        Dialogs.Pump()
        Screens.NoMessage()
        ' The form is read as the only MDI child.
        Assert.Equal(value, Screens.Text(mdi.MdiChildren.Single(), field))
        mdi.Close()
    End Sub

    ''' <summary>
    ''' A detail window opened from another detail window saves without an error window: an
    ''' account's own New, whose save reloads the chart of accounts it came from, and a work
    ''' order's activity, whose list's reload takes a filter.
    ''' </summary>
    <Fact>
    Public Sub DetailOpenedFromADetailWindowSaves()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, "accountList")
        ' The row count is taken from the open list before anything is added.
        Dim before As Integer = Screens.Rows(list, "account").Count
        Screens.Select(list, "account", Screens.Rows(list, "account").Keys.First())
        ' Detail opens an account's window, and that window's own New opens a blank account.
        Dim made As Form = Screens.Click(mdi, Screens.Click(mdi, list, "cmdDetail"), "cmdNew")
        Screens.Type(made, "cboAccountType", "Expense")
        Screens.Type(made, "txtdescription", "Repairs")
        Screens.Click(mdi, made, "cmdSave")
        Screens.NoMessage()
        ' The save reloads the list the account came from, so the count grows by one without
        ' Refresh.
        Assert.Equal(before + 1, Screens.Rows(list, "account").Count)

        list = Screens.OpenList(mdi, "jobList")
        made = Screens.Click(mdi, list, "cmdNew")
        Screens.Type(made, "cboTaskType", "#1")
        Screens.Type(made, "txtdescription", "Leak")
        Screens.Click(mdi, made, "cmdSave")
        ' No message check here; only the activity save below is asserted to show none.
        made.Close()
        Screens.Click(mdi, list, "cmdRefresh")
        Screens.Select(list, "job", Screens.Rows(list, "job").Keys.Single())
        Dim wo As Form = Screens.Click(mdi, list, "cmdDetail")
        ' The work order's Notes list must hold a single row, which is selected before the
        ' activity form is opened with the button named as it stands.
        Screens.Select(wo, "Notes", Screens.Rows(wo, "Notes").Keys.Single())
        made = Screens.Click(mdi, wo, "cmdDetals")
        Screens.Type(made, "txtcomment", "Fixed the sink")
        Screens.Click(mdi, made, "cmdSave")
        Screens.NoMessage()
        Assert.Equal("Fixed the sink", Registered.Scalar("SELECT comment FROM job_activity WHERE co_id = '" & P3_UI_Module.CoID & "'"))
        mdi.Close()
    End Sub

    ''' <summary>
    ''' The company's preferences window (m_company's detail form) keeps the company record and its
    ''' sites; the site list opens a site's form.
    ''' </summary>
    <Fact>
    Public Sub CompanyAndItsSitesAreKeptFromThePreferencesWindow()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim mdi As New P3Mdi
        mdi.Show()
        ' The company's detail form is the preferences window, opened with the company id as its
        ' key.
        DisplayDetailsScreen(mdi, mdi, P3_UI_Module.CoID, "m_company")
        Dialogs.Pump()
        Dim pref As Form = mdi.MdiChildren.Single(Function(c) TypeOf c Is frmSystemPref)
        ' A fresh install has site 1 only.
        Assert.Equal({"1"}, Screens.Rows(pref, "Sites").Keys)

        ' A new site must be modelled on an existing one; then the window lists it.
        Dim site As Form = Screens.Click(mdi, pref, "cmdNewSite")
        For Each fill As String In {"txtdescription=North", "txtaddress1=1 Main St", "txtcity=Town", "txtstate=NY", "txtzip=12345", "txtphone=555-1234"}
            Screens.Type(site, fill.Split("="c)(0), fill.Split("="c)(1))
        Next
        Screens.Click(mdi, site, "cmdSave")
        ' Without a model site, the save is refused with that message and no site row is added.
        Assert.Equal({"You are required to select an existing location/site to model system settings from!"}, Dialogs.Seen)
        Assert.Equal(1, Screens.Keys("site", "site_id").Count)
        ' Watch is called again before the retry, as after each expected message in this file.
        Dialogs.Watch(DialogResult.Yes)
        Screens.Type(site, "cboSite", "#1")
        Screens.Click(mdi, site, "cmdSave")
        Screens.NoMessage()
        ' Where adds the company filter to the site id.
        Assert.Equal("North", Registered.Sql("SELECT description FROM site" & Screens.Where("site_id", "2")).Rows(0)(0))
        pref.Close()
        ' The preferences window is reopened so that it loads the new site into its list.
        DisplayDetailsScreen(mdi, mdi, P3_UI_Module.CoID, "m_company")
        Dialogs.Pump()
        pref = mdi.MdiChildren.Single(Function(c) TypeOf c Is frmSystemPref)
        Assert.Equal({"1", "2"}, Screens.Rows(pref, "Sites").Keys.OrderBy(Function(k) k))

        ' The site list opens it with its values; a change saves; another user's change is refused.
        Dim list As Form = Screens.OpenList(mdi, "siteList")
        ' The keys are sorted because the list's own order is not asserted.
        Assert.Equal({"1", "2"}, Screens.Rows(list, "site").Keys.OrderBy(Function(k) k))
        Screens.Select(list, "site", "2")
        site = Screens.Click(mdi, list, "cmdDetail")
        Assert.Equal("North", Screens.Text(site, "txtdescription"))
        Screens.Type(site, "txtdescription", "North 2")
        Screens.Click(mdi, site, "cmdSave")
        Screens.NoMessage()
        Assert.Equal("North 2", Registered.Sql("SELECT description FROM site" & Screens.Where("site_id", "2")).Rows(0)(0))
        ' The stored row now looks changed a day later by another user, so the still-open form's
        ' next save is refused with a message naming that user.
        Registered.Sql("UPDATE site SET lastupdated = DATEADD(day, 1, GETDATE()), lastuser_id = 'other'" & Screens.Where("site_id", "2"))
        Screens.Click(mdi, site, "cmdSave")
        Assert.Contains(Dialogs.Seen, Function(m) m.Contains("This record has been changed by [other]"))
        site.Close()

        ' The company record saves from the window, and is guarded the same way.
        Dialogs.Watch(DialogResult.Yes)
        Screens.Type(pref, "txtdescription", "Renamed Co")
        Screens.Click(mdi, pref, "cmdSave")
        Screens.NoMessage()
        Assert.Equal("Renamed Co", Registered.Sql("SELECT description FROM m_company WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)(0))
        ' The company record is guarded the same way as the site.
        Registered.Sql("UPDATE m_company SET lastupdated = DATEADD(day, 1, GETDATE()), lastuser_id = 'other' WHERE co_id = '" & P3_UI_Module.CoID & "'")
        Screens.Click(mdi, pref, "cmdSave")
        Assert.Contains(Dialogs.Seen, Function(m) m.Contains("This record has been changed by [other]"))

        ' Delete Site removes it; the first site stays.
        Dialogs.Watch(DialogResult.Yes)
        Screens.Select(pref, "Sites", "2")
        ' Delete Site removes the selected site from the window and the table, and site 1 stays.
        Screens.Click(mdi, pref, "cmdDeleteSite")
        Assert.Equal({"1"}, Screens.Rows(pref, "Sites").Keys)
        Assert.Equal({"1"}, Screens.Keys("site", "site_id"))
        mdi.Close()
    End Sub

    ''' <summary>
    ''' A lookup stored under an id of one character opens from its list as that record, and a
    ''' change saves onto it: no second record is added.
    ''' </summary>
    <Theory>
    <InlineData("lease_type", "lease_typeList", "txtdescription")>
    <InlineData("payment_type", "payment_typeList", "txtdescription")>
    <InlineData("property_status", "property_statusList", "txtdescription")>
    <InlineData("tenant_activity_type", "tenant_activity_typeList", "txtdescription")>
    <InlineData("tenant_type", "tenant_typeList", "txtdescription")>
    <InlineData("termination_type", "termination_typeList", "txtDescription")>
    <InlineData("job_status", "job_statusList", "txtDescription")>
    <InlineData("job_type", "job_typeList", "txtdescription")>
    <InlineData("lease_status", "lease_statusList", "txtdescription")>
    <InlineData("referral_type", "referral_typeList", "txtdescription")>
    <InlineData("vendor_type", "vendor_typeList", "txtvendor_type")>
    Public Sub LookupWithAOneCharacterIdIsChangedNotAddedAgain(ByVal entity As String, ByVal listForm As String, ByVal field As String)
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim keyColumn As String = entity & "_id"
        ' field.Substring(3) drops the "txt" prefix to give the column name, so "txtvendor_type"
        ' gives vendor_type. The key 'A' is one character long.
        Registered.Sql("INSERT INTO " & entity & " (" & keyColumn & ", co_id, site_id, " & field.Substring(3) & ") VALUES ('A', '" & P3_UI_Module.CoID & "', 1, 'Old')")
        ' Counts the current company's keys, limited to the current site where the table is kept
        ' by site.
        Dim before As Integer = Screens.Keys(entity, keyColumn).Count
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = Screens.OpenList(mdi, listForm)
        Screens.Select(list, entity, "A")
        Dim detail As Form = Screens.Click(mdi, list, "cmdDetail")
        Assert.Equal("Old", Screens.Text(detail, field))
        Screens.Type(detail, field, "New")
        Screens.Click(mdi, detail, "cmdSave")
        Screens.NoMessage()
        ' The same count after the save shows that record A was updated rather than a new one
        ' added, and its column now holds the new text.
        Assert.Equal(before, Screens.Keys(entity, keyColumn).Count)
        Assert.Equal("New", CStr(Registered.Sql("SELECT " & field.Substring(3) & " FROM " & entity & Screens.Where(keyColumn, "A")).Rows(0)(0)))
        mdi.Close()
    End Sub

End Class

''' <summary>Drives the program's list and detail forms as a user does.</summary>
Public Module Screens

    ''' <summary>
    ''' Opens the entity's list in the main window and takes one record through it: New gives an
    ''' empty detail form, saving it adds a record the list shows, the record opens again from the
    ''' list with its values, a change saves and shows, a save after another user's change is
    ''' refused, and Delete removes it. fills are "control=text" (or "control=#n" for a list's
    ''' item n) given to the new record besides field.
    ''' </summary>
    Public Sub Walk(ByVal entity As String, ByVal listForm As String, ByVal fills As String, ByVal field As String, ByVal value As String,
                    Optional ByVal required As String = "", Optional ByVal message As String = "", Optional ByVal keyColumn As String = "",
                    Optional ByVal keptWith As String = "")
        ' The default key column is the entity name plus "_id", so amenity gives amenity_id.
        If keyColumn = "" Then keyColumn = entity & "_id"
        Dialogs.Watch(DialogResult.Yes)
        ' A record the list must hide is inserted before the list opens, so the key comparison
        ' below shows that the list filters it out.
        AddElsewhere(entity, keyColumn)
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim list As Form = OpenList(mdi, listForm)
        ' Both sides are sorted, so the list's own order does not matter. A shown ELSEWHERE row or
        ' a missing row fails the check.
        Assert.Equal(Keys(entity, keyColumn), Rows(list, entity).Keys.OrderBy(Function(k) k))
        Dim before As Integer = Rows(list, entity).Count

        Dim detail As Form = Click(mdi, list, "cmdNew")
        Assert.Equal("", Text(detail, field))
        Dim filled As String = ""
        ' Each fill is "control=text". The required control's value is held in filled instead of
        ' being typed, so that field stays empty for the guard below.
        For Each fill As String In fills.Split({";"c}, StringSplitOptions.RemoveEmptyEntries)
            If fill.Split("="c)(0) = required Then filled = fill.Split("="c)(1) Else Type(detail, fill.Split("="c)(0), fill.Split("="c)(1))
        Next
        Type(detail, field, value)
        ' Only cases naming a required control test the guard; the others save at once.
        If required <> "" Then
            ' Saving with the required field empty shows the form's message and saves nothing.
            Type(detail, required, "")
            Click(mdi, detail, "cmdSave")
            ' Exactly the form's message is expected, with nothing else.
            Assert.True(Dialogs.Seen.SequenceEqual({message}), String.Join(" / ", Dialogs.Seen))
            Assert.Equal(before, Keys(entity, keyColumn).Count)
            ' The watch is restarted, and the held value is then typed so the next save passes.
            Dialogs.Watch(DialogResult.Yes)
            Type(detail, required, filled)
        End If
        Click(mdi, detail, "cmdSave")
        NoMessage()
        ' detail is typed as Form, so KeyValue is read by reflection. After the save it holds the
        ' new record's key.
        Dim key As String = CStr(detail.GetType().GetProperty("KeyValue").GetValue(detail))
        ' Substring(3) turns the control name into the column, so "txtlast_name" gives last_name.
        Assert.Equal(value, CStr(Registered.Sql("SELECT " & field.Substring(3) & " FROM " & entity & Where(keyColumn, key)).Rows(0)(0)))
        detail.Close()
        Click(mdi, list, "cmdRefresh")
        ' Refresh must show exactly one row more than before.
        Assert.Equal(before + 1, Rows(list, entity).Count)

        [Select](list, entity, key)
        detail = Click(mdi, list, "cmdDetail")
        Assert.Equal(value, Text(detail, field))
        Type(detail, field, value & " 2")
        Click(mdi, detail, "cmdSave")
        NoMessage()
        Click(mdi, list, "cmdRefresh")
        ' Each Rows value is the row's column texts joined by "|", so Contains checks that some
        ' column shows the changed text.
        Assert.Contains(value & " 2", Rows(list, entity)(key))

        ' lastupdated is set a day ahead under another user, so the still-open detail's save meets
        ' a later change.
        Registered.Sql("UPDATE " & entity & " SET lastupdated = DATEADD(day, 1, GETDATE()), lastuser_id = 'other'" & Where(keyColumn, key))
        Type(detail, field, value & " 3")
        Click(mdi, detail, "cmdSave")
        ' The refusal must name the user who made the later change.
        Assert.Contains(Dialogs.Seen, Function(m) m.Contains("This record has been changed by [other]"))
        detail.Close()

        ' The watch is restarted, and the delete confirmation is answered Yes.
        Dialogs.Watch(DialogResult.Yes)
        [Select](list, entity, key)
        Click(mdi, list, "cmdDelete")
        If keptWith <> "" Then
            ' A record the program never deletes stays, with the form's message.
            Assert.Contains(keptWith, Dialogs.Seen)
            ' The refused record is still in the table.
            Assert.Equal(1, Registered.Sql("SELECT * FROM " & entity & Where(keyColumn, key)).Rows.Count)
        Else
            ' The list no longer has the key and the table has no row for it.
            Assert.False(Rows(list, entity).ContainsKey(key))
            Assert.Equal(0, Registered.Sql("SELECT * FROM " & entity & Where(keyColumn, key)).Rows.Count)
        End If
        mdi.Close()
    End Sub

    Public Function Where(ByVal keyColumn As String, ByVal key As String) As String
        ' Appends the company filter, so a row with the same key under another company, as
        ' AddElsewhere makes, does not match.
        Return " WHERE " & keyColumn & " = '" & key & "' AND co_id = '" & P3_UI_Module.CoID & "'"
    End Function

    ''' <summary>The program showed no message (or shows them in the failure).</summary>
    Public Sub NoMessage()
        Assert.True(Dialogs.Seen.Count = 0, String.Join(" / ", Dialogs.Seen))
    End Sub

    Public Function OpenList(ByVal mdi As Form, ByVal listForm As String) As Form
        ' Looks up the type "p3_gui." plus the list form name. The search ignores case and throws
        ' when no such type exists, so "VendorList" and "vendorList" find the same form.
        Dim list As Form = CType(Activator.CreateInstance(GetType(P3Mdi).Assembly.GetType("p3_gui." & listForm, True, True)), Form)
        ' The list becomes an MDI child of the given window, and it is shown and pumped before
        ' being returned.
        list.MdiParent = mdi
        list.Show()
        Dialogs.Pump()
        Return list
    End Function

    Public Function Find(ByVal f As Form, ByVal name As String) As Control
        ' Searches nested controls too. Controls.Find matches names case-insensitively, so an
        ' exact-case match is preferred and otherwise the first found is used. With no match at
        ' all, found(0) throws.
        Dim found As Control() = f.Controls.Find(name, True)
        Return If(found.FirstOrDefault(Function(c) c.Name = name), found(0))
    End Function

    ''' <summary>Clicks a button; returns the MDI child the click opened, if any.</summary>
    Public Function Click(ByVal mdi As Form, ByVal f As Form, ByVal button As String) As Form
        ' Snapshot of the open children before the click, to tell which window the click opens.
        Dim open As New List(Of Form)(mdi.MdiChildren)
        CType(Find(f, button), Button).PerformClick()
        Dialogs.Pump()
        ' Returns the first child not in the snapshot, or Nothing when the click opened none, as
        ' with Save or Delete.
        Return mdi.MdiChildren.FirstOrDefault(Function(c) Not open.Contains(c))
    End Function

    Public Function Text(ByVal f As Form, ByVal field As String) As String
        Return Find(f, field).Text
    End Function

    Public Sub Type(ByVal f As Form, ByVal field As String, ByVal value As String)
        Dim c As Control = Find(f, field)
        ' "#n" is checked first, so any control given that value is treated as a combo and item n
        ' is selected; "#1" selects index 1.
        If value.StartsWith("#") Then
            CType(c, ComboBox).SelectedIndex = CInt(value.Substring(1))
        ElseIf TypeOf c Is RadioButton Then
            ' The value is converted with CBool, so "True" checks the button.
            CType(c, RadioButton).Checked = CBool(value)
        ElseIf TypeOf c Is ComboBox Then
            ' A prefix match; when no item matches, -1 clears the selection.
            CType(c, ComboBox).SelectedIndex = CType(c, ComboBox).FindString(value)
        Else
            c.Text = value
        End If
    End Sub

    ''' <summary>The list's rows by key, with the text of their columns.</summary>
    Public Function Rows(ByVal list As Form, ByVal entity As String) As Dictionary(Of String, String)
        Dim lvw As ListView = CType(Find(list, "lvw" & entity), ListView)
        ' Keys are the row tags and values are the joined column texts. Two rows with the same tag
        ' make ToDictionary throw.
        Return lvw.Items.Cast(Of ListViewItem).ToDictionary(Function(i) CStr(i.Tag), Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text)))
    End Function

    ''' <summary>The records are the site's: the table has site_id and the company's rows all carry one.</summary>
    Private Function BySite(ByVal entity As String) As Boolean
        ' Reads all of the current company's rows, ignoring site.
        Dim rows As DataTable = Registered.Sql("SELECT * FROM " & entity & " WHERE co_id = '" & P3_UI_Module.CoID & "'")
        ' A table with no site_id column, or with any of the company's rows lacking one, counts as
        ' company-wide. A table with the column and no rows counts as kept by site.
        Return rows.Columns.Contains("site_id") AndAlso Not rows.Rows.Cast(Of DataRow).Any(Function(r) IsDBNull(r("site_id")))
    End Function

    ''' <summary>A record the list must not show: of site 2, or of another company where records are the company's.</summary>
    Public Sub AddElsewhere(ByVal entity As String, ByVal keyColumn As String)
        If BySite(entity) Then
            ' For a table kept by site, the hidden row goes to site 2 of the current company.
            Registered.Sql("INSERT INTO " & entity & " (" & keyColumn & ", co_id, site_id) VALUES ('ELSEWHERE', '" & P3_UI_Module.CoID & "', 2)")
        Else
            ' For a company-wide table, Substring(1) drops the first character of the company id,
            ' so "ABC" becomes "BC". The shorter id always differs from the current one.
            Registered.Sql("INSERT INTO " & entity & " (" & keyColumn & ", co_id) VALUES ('ELSEWHERE', '" & P3_UI_Module.CoID.Substring(1) & "')")
        End If
    End Sub

    ''' <summary>The keys of the entity's records of the current company and site.</summary>
    Public Function Keys(ByVal entity As String, ByVal keyColumn As String) As IList(Of String)
        ' Filters by the current company, and also by the current site when the table is kept by
        ' site. Keys are sorted to compare with the list.
        Return Registered.Sql("SELECT " & keyColumn & " FROM " & entity & " WHERE co_id = '" & P3_UI_Module.CoID & "'" & If(BySite(entity), " AND site_id = " & P3_UI_Module.SiteID, "")).Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).OrderBy(Function(k) k).ToList()
    End Function

    Public Sub [Select](ByVal list As Form, ByVal entity As String, ByVal key As String)
        Dim lvw As ListView = CType(Find(list, "lvw" & entity), ListView)
        For Each i As ListViewItem In lvw.Items
            ' Every row's selection is set, so only the matching row stays selected. When nothing
            ' matches, no row is selected and nothing is thrown.
            i.Selected = (CStr(i.Tag) = key)
        Next
    End Sub

End Module
