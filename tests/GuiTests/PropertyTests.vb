Imports P3Logic
Imports p3_gui

''' <summary>
''' The property window (property_details) driven through its own controls inside a main window,
''' as the program opens it, on a registered install. What another area's window does once opened
''' (lease wizard, posting) is made through the logic class that window calls.
''' </summary>
Public Class PropertyTests

    ''' <summary>
    ''' The main MDI window. It stays Nothing until Start runs, and every test ends by closing it,
    ''' either through Shown or directly.
    ''' </summary>
    Private Main As Form
    ''' <summary>
    ''' The logic object the tests call in place of the lease wizard and the posting window, to make
    ''' leases, post transactions and read a lease's tenant.
    ''' </summary>
    Private ReadOnly bus As New clsBusinessLogic

    Private Sub Start()
        ' Install comes first so that every window opened afterwards loads against the installed
        ' data. The watch started next records each message box and answers Yes to it.
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        ' The MDI container that OpenProperty, Child and the list windows opened from a property
        ' all hang off.
        Main = New Form With {.IsMdiContainer = True, .Size = New Drawing.Size(1000, 800)}
        Main.Show()
    End Sub

    ''' <summary>
    ''' A property window in the main window, which holds the forms as P3Mdi does: a new one, or
    ''' the saved property with the given id.
    ''' </summary>
    Private Function OpenProperty(Optional ByVal id As String = "") As property_details
        ' Tests that only open a window start here lazily. A test that called Start itself skips
        ' this, because Main is already set.
        If Main Is Nothing Then Start()
        Dim f As New property_details
        ' An empty id leaves KeyValue unset, which gives a new blank property. Otherwise KeyValue
        ' is set before Show, so the window comes up as that saved property.
        If id <> "" Then f.KeyValue = id
        f.MdiParent = Main
        f.Show()
        ' Pumping lets the window's load events, and any message they raise, finish before the
        ' caller reads its controls.
        Dialogs.Pump()
        Return f
    End Function

    ''' <summary>The other windows are closed and the property is opened again.</summary>
    Private Function Reopen(ByVal f As property_details, ByVal ParamArray others() As Form) As property_details
        ' The windows opened from the property are closed first so none is left behind. The
        ' property window is then closed and opened again, which makes it reload its lists and
        ' combos.
        For Each o As Form In others
            o.Close()
        Next
        f.Close()
        ' KeyValue is read after Close, so the id the window held when it closed, including one it
        ' got from a save, is the one reopened.
        Return OpenProperty(f.KeyValue)
    End Function

    Private Function Child(Of T As Form)() As T
        ' Returns Nothing when no child of type T is open, so a caller that asserts on it sees a
        ' null rather than an exception.
        Return Main.MdiChildren.OfType(Of T)().LastOrDefault()
    End Function

    Private Shared Sub Pick(ByVal combo As ComboBox, ByVal text As String)
        ' FindString matches a case-insensitive prefix and returns -1 when nothing matches. That
        ' value clears the selection rather than failing, so a wrong text shows up as no choice
        ' made.
        combo.SelectedIndex = combo.FindString(text)
    End Sub

    Private Shared Sub SelectRow(ByVal list As ListView, ByVal tag As String)
        list.SelectedItems.Clear()
        ' Any earlier selection is cleared so exactly one row ends up selected. First throws when
        ' no row's tag equals the key, so the test fails at the selection rather than later.
        list.Items.Cast(Of ListViewItem)().First(Function(i) CStr(i.Tag) = tag).Selected = True
    End Sub

    Private Shared Function Tags(ByVal list As ListView) As String()
        ' Row tags hold record ids, so the tests compare lists by id rather than by the text
        ' shown.
        Return list.Items.Cast(Of ListViewItem)().Select(Function(i) CStr(i.Tag)).ToArray()
    End Function

    ''' <summary>The windows showed these messages and no others, no error window among them.</summary>
    Private Sub Shown(ByVal ParamArray messages() As String)
        ' The comparison is exact and ordered: a missing message, an extra one or an error window
        ' all fail it. Main is closed only when the messages match.
        Assert.Equal(messages, Dialogs.Seen.ToArray())
        Main.Close()
    End Sub

    ''' <summary>A single rental saved with the window, as the creation test does.</summary>
    Private Function SavedRental(ByVal code As String) As property_details
        ' Follows the creation test's steps, so the caller gets a saved property whose KeyValue
        ' holds its new id and whose detail tabs are shown.
        Dim f = OpenProperty()
        f.txtPropertyCode.Text = code
        ' For the code "FIR", the address is "7 FIR Rd".
        f.txtAddress.Text = "7 " & code & " Rd"
        Pick(f.cboPropertyType, "Single Rental")
        f.cmdSave.PerformClick()
        Return f
    End Function

    Private Function NewOwner(ByVal last As String) As String
        Dim o As New clsowner
        o.first_name = "Olga"
        o.last_name = last
        ' owner_id is read back after InsertRecord, which fills it in for the new record.
        o.InsertRecord(CoID, Registered.UserID)
        Return o.owner_id
    End Function

    ''' <summary>A tenant on a lease of the property, as the lease wizard's Finish makes them.</summary>
    Private Function Lease(ByVal propertyId As String, ByVal last As String) As String
        Dim t As New clstenant
        t.first_name = "Tia"
        t.last_name = last
        ' Each call makes a new tenant, so the lookup below finds exactly one lease for that
        ' tenant.
        t.InsertRecord(CoID, SiteID, Registered.UserID)
        ' Rent of 900 over twelve months from today. The ledger test later posts the same 900 as a
        ' rent charge.
        bus.CreateLease(CoID, SiteID, t.tenant_id, propertyId, "", 900D, 0D, 0D, 0D, Today, Today.AddMonths(12), Registered.UserID, 0D, "")
        ' The lease id is found through the tenant, because CreateLease's result is not used here.
        Return CStr(Registered.Scalar("SELECT lease_id FROM lease WHERE tenant_id = '" & t.tenant_id & "'"))
    End Function

    <Fact>
    Public Sub PropertyIsCreatedWithItsTypeAndOwner()
        Start()
        Dim ownerId = NewOwner("Ortiz")
        Dim f = OpenProperty()
        ' The detail tabs stay hidden until the property has been saved.
        Assert.False(f.TabControl2.Visible)
        f.txtPropertyCode.Text = "ELM"
        f.txtAddress.Text = "1 Elm St"
        Pick(f.cboPropertyType, "Building")
        f.cmdSave.PerformClick()

        ' The row is read back by its code. The type and status codes asserted next are the ones
        ' the program stores for a new Building.
        Dim row = Registered.Sql("SELECT property_id, address, property_type_code, property_status_code FROM property WHERE property_code = 'ELM'").Rows(0)
        Assert.Equal("1 Elm St", row("address"))
        Assert.Equal(101, CInt(row("property_type_code")))
        Assert.Equal(103, CInt(row("property_status_code")))
        ' After the save, the window shows the id the database gave the record.
        Assert.Equal(CStr(row("property_id")), f.txtPropertyID.Text)
        Assert.Equal("Building", f.txtPropertyType.Text)
        Assert.Equal("", f.txtFiscalYearSt.Text)
        Assert.True(f.TabControl2.Visible)

        f.TabControl2.SelectedTab = f.tdpOwners
        ' The owner was made before the window opened, because the owner combo is filled when the
        ' window loads.
        Pick(f.cboOwner, "Olga Ortiz")
        f.txtOwnerPerc.Text = "100"
        f.cmdOwnerAdd.PerformClick()
        ' A 100 percent share is the whole property, so no limit message appears.
        Assert.Equal(100D, CDec(Registered.Scalar("SELECT ownership_perc FROM property_owner WHERE property_id = '" & CStr(row("property_id")) & "' AND owner_id = '" & ownerId & "'")))
        Assert.Equal({ownerId}, Tags(f.lvwOwner))

        f.txtCity.Text = "Elmira"
        ' A second save updates the same record rather than adding one, which the city read back
        ' confirms.
        f.cmdSave.PerformClick()
        Assert.Equal("Elmira", Registered.Scalar("SELECT city FROM property WHERE property_id = '" & CStr(row("property_id")) & "'"))

        ' All opens the property list as another MDI child, and that list must include the new id.
        f.cmdAll.PerformClick()
        Dialogs.Pump()
        Assert.Contains(CStr(row("property_id")), Tags(Child(Of propertyList)().lvwproperty))
        Shown()
    End Sub

    <Fact>
    Public Sub SavingWithoutCodeOrTypeShowsTheMessageAndSavesNothing()
        ' No Start here, because OpenProperty starts the install itself.
        Dim f = OpenProperty()
        Pick(f.cboPropertyType, "Single Rental")
        ' This first save has a type but no code, which gives the first message.
        f.cmdSave.PerformClick()

        f.txtPropertyCode.Text = "OAK"
        ' Index 0 counts as no type chosen, so the second message appears even though the code is
        ' now filled.
        f.cboPropertyType.SelectedIndex = 0
        f.cmdSave.PerformClick()
        ' Neither attempt may write a row, and the tabs that appear only after a save stay hidden.
        Assert.Equal(0, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))
        Assert.False(f.TabControl2.Visible)
        Shown("The Property Code is required!", "Please select the Property Type!")
    End Sub

    <Fact>
    Public Sub UnitIsAddedToABuildingAndOpened()
        Dim f = OpenProperty()
        f.txtPropertyCode.Text = "ASH"
        Pick(f.cboPropertyType, "Building")
        f.cmdSave.PerformClick()
        f.txtUCode.Text = "1A"
        f.txtURent.Text = "850"
        ' The unit becomes its own property row carrying the building's code, the unit code, its
        ' own type code and the rent typed. The code box is cleared after the add.
        f.cmdUnitAdd.PerformClick()

        Dim unitId = CStr(Registered.Scalar("SELECT property_id FROM property WHERE property_code = 'ASH' AND unit_code = '1A' AND property_type_code = 103 AND rent = 850"))
        Assert.Equal({unitId}, Tags(f.lvwUnits))
        Assert.Equal("", f.txtUCode.Text)

        f.txtUCode.Text = "1A"
        ' Adding the same unit code again is refused with a message. The count of 2 is the
        ' building plus its one unit.
        f.cmdUnitAdd.PerformClick()
        Assert.Equal(2, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))

        SelectRow(f.lvwUnits, unitId)
        ' Details opens the unit in a second property window, separate from the building's, that
        ' holds the unit's id.
        f.cmdUnitDetails.PerformClick()
        Dialogs.Pump()
        Dim unit = Child(Of property_details)()
        Assert.NotSame(f, unit)
        Assert.Equal(unitId, unit.KeyValue)
        Assert.Equal("1A", unit.txtUnitCode.Text)
        unit.Close()

        ' The licensed unit capacity holds: no unit past it.
        MaxUnits = CLng(GetUnitsUsed())
        ' With the limit equal to the units in use, this add goes over it. The shopping window
        ' opens and no third property row is written.
        f.txtUCode.Text = "1B"
        f.cmdUnitAdd.PerformClick()
        Dialogs.Pump()
        Assert.NotNull(Child(Of frmShopping)())
        Assert.Equal(2, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))

        SelectRow(f.lvwUnits, unitId)
        ' Delete asks for confirmation, which the watch answers Yes. It removes the only unit and
        ' leaves the building.
        f.cmdDeleteUnit.PerformClick()
        Assert.Equal(1, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))
        Assert.Empty(f.lvwUnits.Items)
        Shown("This unit already exists for the property!",
              "Unit Capacity has been reached. Cannot add more units without upgrading the capacity! You can quickly order an Upgrade pack within the application. Click okay to launch the Ordering screen.",
              "Delete the selected record(s). Are you sure ?")
    End Sub

    <Fact>
    Public Sub AmenitiesAndAnApplianceAreGivenToTheProperty()
        Start()
        Dim pool As New clsamenity With {.description = "Pool", .monthly_cost = 20D}
        ' The amenity, brand and appliance type exist before SavedRental opens the window, because
        ' its lists and the appliance form's combos are filled at load.
        pool.InsertRecord(CoID, SiteID, Registered.UserID)
        Call New clsbrand With {.manufacturer = "Acme"}.InsertRecord(CoID, Registered.UserID)
        Call New clsappliance_type With {.description = "Fridge"}.InsertRecord(CoID, SiteID, Registered.UserID)
        Dim f = SavedRental("LIME")

        f.TabControl2.SelectedTab = f.tbpAmenities
        ' The amenity is chosen in the list of available amenities. Add copies it into the
        ' property's list and into property_amenity.
        SelectRow(f.lvwAmenity, pool.amenity_id)
        f.cmdAmenAdd.PerformClick()
        Assert.Equal({pool.amenity_id}, Tags(f.lvwPAmenity))
        Assert.Equal(pool.amenity_id, Registered.Scalar("SELECT amenity_id FROM property_amenity WHERE property_id = '" & f.KeyValue & "'"))
        ' Remove All empties the property's amenity list.
        f.cmdAmenRemAll.PerformClick()
        Assert.Empty(f.lvwPAmenity.Items)

        f.TabControl2.SelectedTab = f.tbpappliances
        ' New opens the appliance window already set to this property, which is checked through
        ' the key of the combo's selected item.
        f.cmdAddNew.PerformClick()
        Dialogs.Pump()
        Dim a = Child(Of appliance)()
        Assert.Equal(f.KeyValue, GetComboKey(a.cboProperty.SelectedItem))
        Pick(a.cboBrand, "Acme")
        Pick(a.cboApplianceType, "Fridge")
        a.txtmodel.Text = "FR-9"
        ' Save writes the appliance under the property's id, and its id is then looked up by
        ' model.
        a.cmdSave.PerformClick()
        Dialogs.Pump()
        Dim applianceId = CStr(Registered.Scalar("SELECT appliance_id FROM appliance WHERE model = 'FR-9' AND property_id = '" & f.KeyValue & "'"))

        ' The property window lists appliances when it loads, so it is reopened to show the new
        ' one.
        f = Reopen(f)
        f.TabControl2.SelectedTab = f.tbpappliances
        Assert.Equal({applianceId}, Tags(f.lvwAppliances))
        ' No row is selected here, and the test expects Details to open the only appliance listed.
        f.cmdApplianceDetails.PerformClick()
        Dialogs.Pump()
        Assert.Equal(applianceId, Child(Of appliance)().KeyValue)
        ' The appliance window's All opens the appliance list, which must hold the same id.
        Child(Of appliance)().cmdAll.PerformClick()
        Dialogs.Pump()
        Assert.Equal({applianceId}, Tags(Child(Of applianceList)().lvwappliance))
        Shown()
    End Sub

    <Fact>
    Public Sub OwnerIsAddedOpenedAndRemoved()
        Dim f = SavedRental("PINE")
        f.TabControl2.SelectedTab = f.tdpOwners
        ' Choosing index 1 of the owner combo opens an owner window, which Reopen closes below.
        f.cboOwner.SelectedIndex = 1
        Dialogs.Pump()
        Dim first = NewOwner("First")
        NewOwner("Second")
        ' The owners are made after the window loaded, so it must be reopened for the combo to
        ' list them.
        f = Reopen(f, Child(Of owner)())

        f.TabControl2.SelectedTab = f.tdpOwners
        Pick(f.cboOwner, "Olga First")
        f.txtOwnerPerc.Text = "60"
        f.cmdOwnerAdd.PerformClick()
        Pick(f.cboOwner, "Olga Second")
        f.txtOwnerPerc.Text = "50"
        ' The first owner holds 60 percent, so at most 40 percent remains. The 50 percent share is
        ' therefore refused with that message, and only the first owner is listed.
        f.cmdOwnerAdd.PerformClick()
        Assert.Equal({first}, Tags(f.lvwOwner))

        SelectRow(f.lvwOwner, first)
        ' Details opens the owner window for the selected owner. Remove then deletes that owner's
        ' share from both the table and the list.
        f.cmdOwnerDetail.PerformClick()
        Dialogs.Pump()
        Assert.Equal(first, Child(Of owner)().KeyValue)

        f.cmdOwnerRemove.PerformClick()
        Assert.Equal(0, CInt(Registered.Scalar("SELECT COUNT(*) FROM property_owner")))
        Assert.Empty(f.lvwOwner.Items)
        Shown("The ownership percentage can be at most 40.00%!")
    End Sub

    <Fact>
    Public Sub OwnerAddedFromTheOwnerComboIsInItOnReturn()
        ' Reopened right after the save, so the window starts with the property already loaded.
        Dim f = Reopen(SavedRental("POPLAR"))
        f.TabControl2.SelectedTab = f.tdpOwners
        f.cboOwner.Select() ' clicked by the user, so it keeps the focus while the owner window is in front
        ' Picking this item opens a new owner window instead of choosing an owner.
        Pick(f.cboOwner, "< Add New >")
        Dialogs.Pump()
        Dim o = Child(Of owner)()
        o.cboOwnerType.SelectedIndex = 1
        o.txtfirst_name.Text = "Olga"
        o.txtlast_name.Text = "Poe"
        ' Saving closes the owner window. The property window's combo then holds the new owner
        ' without being reopened.
        o.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(o.IsDisposed)
        Assert.NotEqual(-1, f.cboOwner.FindString("Olga Poe"))
        Shown()
    End Sub

    <Fact>
    Public Sub LeaseIsAddedFromTheUnitAndOpened()
        Dim f = SavedRental("BIRCH")
        ' The rent is set directly in the table so the wizard's rent box can be checked against
        ' it.
        Registered.Sql("UPDATE property SET rent = 850 WHERE property_id = '" & f.KeyValue & "'")
        f.TabControl2.SelectedTab = f.tbpLeases
        ' The wizard opens with this property fixed: its property id is preset and its property
        ' combo is hidden.
        f.cmdAddNewlease.PerformClick()
        Dialogs.Pump()
        Dim wizard = Child(Of frmLeaseWiz)()
        Assert.Equal(f.KeyValue, wizard.property_id)
        Assert.False(wizard.cboProperty.Visible)
        Assert.Equal(850D, CDec(wizard.txtRent.Text))
        ' The lease is made through the logic class the wizard's Finish calls, rather than by
        ' driving the wizard.
        Dim leaseId = Lease(f.KeyValue, "Lane")

        ' The wizard is closed along with the property, and the reopened window lists the new
        ' lease.
        f = Reopen(f, wizard)
        f.TabControl2.SelectedTab = f.tbpLeases
        Assert.Equal({leaseId}, Tags(f.lvwLease))
        SelectRow(f.lvwLease, leaseId)
        f.cmdLeaseDetail.PerformClick()
        Dialogs.Pump()
        ' Details opens the lease window for the selected lease.
        Assert.Equal(leaseId, Child(Of lease)().KeyValue)
        ' The new lease has not been billed yet.
        Assert.Equal("", Child(Of lease)().txtlast_billing_date.Text)
        Assert.Equal("", Child(Of lease)().txtnext_billing_date.Text)
        Shown()
    End Sub

    <Fact>
    Public Sub TransactionIsPostedForTheLeaseTenant()
        Dim f = SavedRental("CEDAR")
        Dim leaseId = Lease(f.KeyValue, "Post")
        ' The tenant is read back through the lease, which is the tenant the posting window is
        ' expected to show.
        Dim tenantId = bus.GetTenantIDByLeaseID(leaseId, SiteID, CoID)
        f = Reopen(f)
        f.TabControl2.SelectedTab = f.tbpLeases
        SelectRow(f.lvwLease, leaseId)
        ' Post Transaction opens the posting window preset to the selected lease's tenant, both in
        ' its field and as the tenant combo's key.
        f.cmdPostTrans.PerformClick()
        Dialogs.Pump()
        Dim post = Child(Of frmPostTrans)()
        Assert.Equal(tenantId, post.tenant_id)
        Assert.Equal(tenantId, GetComboKey(post.cboTenant.SelectedItem))
        ' The charge is posted through the logic class with the property and lease ids, in place
        ' of the posting window's own save.
        Dim t = bus.ProcessTrans(CoID, SiteID, tenantId, CStr(clsBusinessLogic.P3TransType.Rent_Charge), "", 900D, Today, "", "rent", f.KeyValue, leaseId, Registered.UserID, "", "", "")

        f = Reopen(f, post)
        ' The ledger lists the one posted transaction, and the balance is its 900 formatted as
        ' currency.
        Assert.Equal({t.trans_id}, Tags(f.lvwLedger))
        Assert.Equal(Format(900D, "Currency"), f.txtBalance.Text)
        Shown()
    End Sub

    <Fact>
    Public Sub LeaseIsTerminatedAndATenantTransferred()
        ' A second rental is the transfer target. Its window is closed below, but its KeyValue
        ' still gives its id.
        Dim other = SavedRental("WALNUT")
        Dim f = SavedRental("MAPLE")
        ' Two leases on the same property: one is ended and the other is moved.
        Dim ended = Lease(f.KeyValue, "Ends")
        Dim moving = Lease(f.KeyValue, "Moves")
        other.Close()
        f = Reopen(f)
        f.TabControl2.SelectedTab = f.tbpLeases

        SelectRow(f.lvwLease, ended)
        ' Terminate opens the selected lease's window, where a reason is picked before the lease
        ' is ended.
        f.cmdTerminate.PerformClick()
        Dialogs.Pump()
        Dim l = Child(Of lease)()
        Assert.Equal(ended, l.KeyValue)
        Pick(l.cboReason, "End of Lease")
        l.cmdTerminateLease.PerformClick()
        Dialogs.Pump()
        ' After ending, the lease carries the asserted status code. Only the other lease is listed
        ' once the property is reopened.
        Assert.Equal(900, CInt(Registered.Scalar("SELECT lease_status_code FROM lease WHERE lease_id = '" & ended & "'")))
        f = Reopen(f, l)
        f.TabControl2.SelectedTab = f.tbpLeases
        Assert.Equal({moving}, Tags(f.lvwLease))

        SelectRow(f.lvwLease, moving)
        f.cmdTransfer.PerformClick()
        Dialogs.Pump()
        l = Child(Of lease)()
        Assert.Equal(moving, l.KeyValue)
        ' The transfer target is chosen by its key through SetComboItem.
        SetComboItem(l.cboProperty, other.KeyValue)
        l.cmdTransfer.PerformClick()
        Dialogs.Pump()
        ' After the transfer, the moved lease and the old property carry the asserted status
        ' codes. The target has exactly one lease with status code 100, and the reopened old
        ' property lists no leases.
        Assert.Equal(300, CInt(Registered.Scalar("SELECT lease_status_code FROM lease WHERE lease_id = '" & moving & "'")))
        Assert.Equal(100, CInt(Registered.Scalar("SELECT property_status_code FROM property WHERE property_id = '" & f.KeyValue & "'")))
        Assert.Equal(1, CInt(Registered.Scalar("SELECT COUNT(*) FROM lease WHERE property_id = '" & other.KeyValue & "' AND lease_status_code = 100")))
        f = Reopen(f, Child(Of lease)())
        Assert.Empty(f.lvwLease.Items)
        Shown("The Tenant lease was successfully tranfered!")
    End Sub

    <Fact>
    Public Sub RentReminderOfATerminatedLeaseIsCheckedWithoutAnErrorWindow()
        Dim f = SavedRental("ASPEN")
        Dim leaseId = Lease(f.KeyValue, "Gone")
        Dim tenantId = bus.GetTenantIDByLeaseID(leaseId, SiteID, CoID)
        ' Registering reminders makes a job, and that job's reference is used below as the rent
        ' charge's last argument.
        ReminderRegister()
        Dim month = CStr(Registered.Scalar("SELECT reference FROM job WHERE job_type_code = 221"))
        ' The same 900 rent charge as in the ledger test, but carrying the job's reference.
        bus.ProcessTrans(CoID, SiteID, tenantId, CStr(clsBusinessLogic.P3TransType.Rent_Charge), "", 900D, Today, "", "rent", f.KeyValue, leaseId, Registered.UserID, "", "", month)
        f = Reopen(f)
        f.TabControl2.SelectedTab = f.tbpLeases
        SelectRow(f.lvwLease, leaseId)
        ' The lease is ended after the charge, so the reminder check meets rent posted under a
        ' terminated lease.
        f.cmdTerminate.PerformClick()
        Dialogs.Pump()
        Pick(Child(Of lease)().cboReason, "End of Lease")
        Child(Of lease)().cmdTerminateLease.PerformClick()
        Dialogs.Pump()

        ' The main window's reminder check: the rent posted under the ended lease is found.
        CheckAllReminders()
        ' The check adds no task for the tenant, and Shown then confirms that no error window
        ' appeared.
        Assert.Equal(0, CInt(Registered.Scalar("SELECT COUNT(*) FROM task_reference WHERE tenant_id = '" & tenantId & "'")))
        Shown()
    End Sub

    <Fact>
    Public Sub LeaseWindowWithItsSummaryCloses()
        Dim f = SavedRental("ALDER")
        Dim leaseId = Lease(f.KeyValue, "Shut")
        f = Reopen(f)
        f.TabControl2.SelectedTab = f.tbpLeases
        SelectRow(f.lvwLease, leaseId)
        f.cmdLeaseDetail.PerformClick()
        Dialogs.Pump()
        Dim l = Child(Of lease)()
        ' The deposit box shows zero formatted as currency for this lease.
        Assert.Equal(Format(0D, "Currency"), l.txtdeposit.Text)
        ' Close must dispose the window without showing any message.
        l.cmdClose.PerformClick()
        Dialogs.Pump()
        Assert.True(l.IsDisposed)
        Shown()
    End Sub

    <Fact>
    Public Sub PropertyIsDeleted()
        Dim f = SavedRental("FIR")
        Dim id = f.KeyValue
        f = Reopen(f)
        ' The list is opened first so the test can watch the delete take the row out of an already
        ' open list.
        f.cmdAll.PerformClick()
        Dialogs.Pump()
        Dim list = Child(Of propertyList)()
        Assert.Contains(id, Tags(list.lvwproperty))

        ' The confirmation names the id and is answered Yes. The row is deleted, the window is
        ' disposed and the open list loses the row.
        f.cmdDelete.PerformClick()
        Dialogs.Pump()
        Assert.Equal(0, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))
        Assert.True(f.IsDisposed)
        Assert.DoesNotContain(id, Tags(list.lvwproperty))
        Shown("Delete record [" & id & "] are you sure?")
    End Sub

    ''' <summary>A property selected in the property list (a list without check boxes) is deleted by its Delete.</summary>
    <Fact>
    Public Sub PropertySelectedInTheListIsDeleted()
        Dim f = SavedRental("ELM")
        Dim id = f.KeyValue
        f.cmdAll.PerformClick()
        Dialogs.Pump()
        Dim list = Child(Of propertyList)()
        ' One row is selected in the list, which has no check boxes, and the list's own Delete
        ' removes it after its generic confirmation.
        SelectRow(list.lvwproperty, id)
        list.cmdDelete.PerformClick()
        Dialogs.Pump()
        Assert.Equal(0, CInt(Registered.Scalar("SELECT COUNT(*) FROM property")))
        Assert.DoesNotContain(id, Tags(list.lvwproperty))
        Shown("Delete the selected record(s). Are you sure ?")
    End Sub

    ''' <summary>A unit type picked by its name is stored by its key and shown by name when the property is opened again.</summary>
    <Fact>
    Public Sub UnitTypeChosenByNameIsKeptAndShownOnReopen()
        Start()
        Dim f = OpenProperty()
        f.txtPropertyCode.Text = "ASH"
        f.txtAddress.Text = "3 Ash Rd"
        Pick(f.cboPropertyType, "Single Rental")
        ' The unit type is picked by its shown name. The table stores its key, and the reopened
        ' window shows the name again.
        Pick(f.cboUnitType, "House")
        f.cmdSave.PerformClick()
        Dim id As String = CStr(Registered.Scalar("SELECT property_id FROM property WHERE property_code = 'ASH'"))
        Assert.Equal("UT0S20002", Registered.Scalar("SELECT unit_type_id FROM property WHERE property_id = '" & id & "'"))
        f = Reopen(f)
        Assert.StartsWith("House", CStr(f.cboUnitType.SelectedItem))
        Shown()
    End Sub

    <Fact>
    Public Sub SaveOverAnotherUsersLaterSaveOfTheSameDayIsRefused()
        Dim f = SavedRental("PINE")
        Dim id = f.KeyValue
        f.txtCity.Text = "Pineville"
        ' This save is the window's own last save before the other user's change.
        f.cmdSave.PerformClick()
        ' Another user reads the property and saves it a moment later, on the same day.
        Threading.Thread.Sleep(1100)
        ' A separate record object acts as the other user: it reads the saved row and writes a zip
        ' change under a different user id.
        Dim other As New clsproperty With {.property_id = id}
        other.GetRecord(CoID, SiteID, "bob")
        other.zip = "12345"
        other.UpdateRecord(CoID, SiteID, "bob")

        f.txtCity.Text = "Pinetown"
        ' This save is refused with the changed-record message. The city keeps the earlier value
        ' and the other user's zip stays.
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        Dim row = Registered.Sql("SELECT city, zip FROM property WHERE property_id = '" & id & "'").Rows(0)
        Assert.Equal("Pineville", row("city"))
        Assert.Equal("12345", row("zip"))
        ' Shown is not used because only the start of the message is fixed, so Main is closed
        ' directly.
        Assert.StartsWith("The system indicates that the record has already been changed.", Dialogs.Seen.Single())
        Main.Close()
    End Sub

    ''' <summary>
    ''' Cancelling the photo dialog, whose last pick was another photo, leaves the photo empty and
    ''' stores nothing for it.
    ''' </summary>
    <Fact>
    Public Sub CancelledPhotoDialogLeavesThePhotoAsItWas()
        Dim f = SavedRental("BIRCH")
        f.TabControl1.SelectedTab = f.TabPage3
        ' A preset file name stands as the dialog's last pick.
        f.OpenFileDialog1.FileName = IO.Path.Combine(IO.Path.GetTempPath(), "front.bmp")
        Dim cancel As New Timer With {.Interval = 50}
        ' The dialog is modal, so PerformClick blocks until it closes. The timer still ticks
        ' inside the dialog's message loop and cancels every visible form with that type name.
        AddHandler cancel.Tick, Sub() Application.OpenForms.Cast(Of Form)().Where(Function(d) d.GetType().Name = "DialogForm" AndAlso d.Visible).ToList().ForEach(Sub(d) d.DialogResult = DialogResult.Cancel)
        cancel.Start()
        f.cmdPhoto2.PerformClick()
        ' The timer is disposed once the click returns, so it cannot touch a later dialog.
        cancel.Dispose()
        Assert.Equal("", f.txtPhoto2.Text)
        ' Appending an empty string turns a DBNull into "" before the comparison.
        Assert.Equal("", Registered.Scalar("SELECT photo2 FROM property WHERE property_code = 'BIRCH'") & "")
        Shown()
    End Sub

End Class
