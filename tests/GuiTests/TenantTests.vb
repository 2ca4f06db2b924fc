Imports P3Logic
Imports p3_gui

''' <summary>
''' Tenants, leases and rent, on a property with two units made through the program's
''' own property logic; each job driven through its form as a user does.
''' </summary>
Public Class TenantTests

    ''' <summary>
    ''' The business logic builds buildings, units, leases and postings directly, without going
    ''' through their forms.
    ''' </summary>
    Private ReadOnly bus As New clsBusinessLogic
    ''' <summary>The main window's place: the forms open as its MDI children, as in the program.</summary>
    Private ReadOnly host As New Form With {.IsMdiContainer = True, .WindowState = FormWindowState.Maximized}

    ''' <summary>
    ''' xUnit makes a new instance for each fact, so this runs before every test.
    ''' </summary>
    Public Sub New()
        ' ToList copies OpenForms before disposing, because disposing a form removes it from the
        ' collection being walked. Leftover forms would otherwise break the Single calls that look
        ' forms up by type.
        For Each leftOver As Form In Application.OpenForms.Cast(Of Form).ToList()
            leftOver.Dispose()
        Next
        Registered.Install()
        ' Yes answers every confirmation, so lease, rent and deposit questions go ahead.
        Dialogs.Watch(DialogResult.Yes)
        InputBoxes.Watch()
        ' The host is shown first, so the child forms have a visible MDI parent when they open.
        host.Show()
    End Sub

    ''' <summary>A building with two units; returns the units' property ids.</summary>
    Private Function TwoUnits() As String()
        Dim building As New clsproperty
        building.property_code = "OAK"
        building.unit_code = "OAK"
        building.address = "1 Oak St"
        building.city = "Springfield"
        building.state = "IL"
        building.zip = "62701"
        building.property_status_code = clsBusinessLogic.P3PropertyStatus.Building
        ' The status id is looked up from its code for site 1 and company CoID, which is the site
        ' every record in these tests uses.
        building.property_status_id = bus.GetPropertyStatusIDByCode(building.property_status_code, 1, P3_UI_Module.CoID)
        ' Inserting the building gives it the id that AddUnitToProperty attaches the units to.
        building.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        ' The 950 given for OAK-1 is the rent the lease wizard later offers for units(0). OAK-2
        ' gets 800 in the same position.
        bus.AddUnitToProperty(building, "OAK", "OAK-1", "1 Oak St #1", "2", "1", 700D, 950D, 500D, P3_UI_Module.CoID, 1, Registered.UserID)
        bus.AddUnitToProperty(building, "OAK", "OAK-2", "1 Oak St #2", "1", "1", 500D, 800D, 400D, P3_UI_Module.CoID, 1, Registered.UserID)
        ' LIKE 'OAK-%' leaves out the building, whose unit_code is plain "OAK". Ordering by
        ' unit_code makes units(0) OAK-1 and units(1) OAK-2.
        Dim units As DataTable = Registered.Sql("SELECT property_id FROM property WHERE unit_code LIKE 'OAK-%' ORDER BY unit_code")
        Return New String() {CStr(units.Rows(0)(0)), CStr(units.Rows(1)(0))}
    End Function

    ''' <summary>A new tenant typed into the tenant window and saved.</summary>
    Private Function NewTenant(ByVal first As String, ByVal last As String) As tenant
        Dim f As New tenant
        f.MdiParent = host
        f.Show()
        Dialogs.Pump()
        ' The tenant type is chosen by its key "100", not by display text.
        SetComboItem(f.cmbTenantType, "100")
        f.txtfirst_name.Text = first
        f.txtlast_name.Text = last
        f.txtaddress.Text = "9 Elm Rd"
        f.txtcity.Text = "Shelbyville"
        f.txtstate.Text = "IL"
        f.txtzip.Text = "62565"
        ' Saving gives the form its KeyValue, the new tenant's id. The form is returned still
        ' open, for the caller to use or close.
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        Return f
    End Function

    ''' <summary>A tenant on a lease of the unit, made through the program's lease logic.</summary>
    Private Function LeasedTenant(ByVal unit As String, ByVal first As String, ByVal last As String, ByVal rent As Decimal, Optional ByVal deposit As Decimal = 0D) As String
        Dim t As New clstenant
        t.first_name = first
        t.last_name = last
        t.tenant_type_code = 100
        ' The type and status ids are looked up for site 1, as TwoUnits does, so the tenant
        ' matches the units' site.
        t.tenant_type_id = bus.GetTenantTypeIDByCode(100, 1, P3_UI_Module.CoID)
        t.tenant_status_code = clsBusinessLogic.P3TenantStatus.statusNew
        t.tenant_status_id = bus.GetTenantStatusIDByCode(t.tenant_status_code, 1, P3_UI_Module.CoID)
        t.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        ' The lease runs from a month ago to eleven months ahead, so today and the current month
        ' fall inside it. Only rent and deposit vary, and the other amounts are zero.
        bus.CreateLease(P3_UI_Module.CoID, 1, t.tenant_id, unit, "", rent, 0D, deposit, 0D, Today.AddMonths(-1), Today.AddMonths(11), Registered.UserID, 0D, "")
        Return t.tenant_id
    End Function

    ''' <summary>The tenant window of a saved tenant, opened in the main window.</summary>
    Private Function TenantWindow(ByVal id As String) As tenant
        Dim f As New tenant
        ' KeyValue is set before Show, so the form loads this tenant when it opens.
        f.KeyValue = id
        f.MdiParent = host
        f.Show()
        Dialogs.Pump()
        Return f
    End Function

    ''' <summary>The program said only this: its message boxes and error windows, each beginning so.</summary>
    Private Sub Said(ByVal ParamArray starts() As String)
        ' The counts must match, and Zip pairs each message with the expected start in order.
        ' Said() with no arguments therefore asserts that nothing was shown.
        Assert.True(Dialogs.Seen.Count = starts.Length AndAlso Dialogs.Seen.Zip(starts, Function(s, b) s.StartsWith(b)).All(Function(ok) ok), String.Join(vbLf, Dialogs.Seen))
    End Sub

    <Fact>
    Public Sub RentChargeAndPaymentPostedShowInTheLedgerAndBalance()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(0), "Ben", "Cole", 950D)

        Dim post As New frmPostTrans
        post.tenant_id = id
        post.Show()
        Dialogs.Pump()
        post.txtAmount.Text = "100"
        ' Without a transaction type the post is refused before anything is written.
        post.cmdPost.PerformClick()
        Assert.Equal("Transaction Type was not selected!", Dialogs.Seen.Single())

        SetComboItem(post.cboTranType, "9001")
        ' Choosing the code fills the amount with the lease's 950 rent.
        Assert.Equal(950D, CDec(post.txtAmount.Text))
        post.txtAmount.Text = "0"
        post.cmdPost.PerformClick()
        ' The zero amount is refused with the second message, and nothing is written.
        Assert.Equal("Amount cannot be zero", Dialogs.Seen(1))
        post.txtAmount.Text = "950"
        ' This post succeeds, and no new message is shown.
        post.cmdPost.PerformClick()

        SetComboItem(post.cboTranType, "9000")
        SetComboItem(post.cboTender, "CH")
        post.txtCheck.Text = "1001"
        post.txtAmount.Text = "600"
        post.cmdPost.PerformClick()
        ' The two refusals are the only messages, so both later posts went through without a word.
        ' That gives the two trans rows counted next.
        Said("Transaction Type was not selected!", "Amount cannot be zero")
        Assert.Equal(2, Registered.Sql("SELECT trans_id FROM trans WHERE tenant_id = '" & id & "'").Rows.Count)
        post.Close()

        Dim f As tenant = TenantWindow(id)
        Assert.Equal({"Rent Charge", "Tenant Payment"}, f.lvwTenantLedger.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems(3).Text))
        f.tabInner.SelectedTab = f.tbpLedger
        ' Any selection left over is cleared first, so Details opens the second ledger row and no
        ' other.
        f.lvwTenantLedger.SelectedItems.Clear()
        f.lvwTenantLedger.Items(1).Selected = True
        f.cmdLedgerDetails.PerformClick()
        Dialogs.Pump()
        ' The trans window that opens is keyed by the selected ledger row's Tag.
        Assert.Equal(CStr(f.lvwTenantLedger.Items(1).Tag), Application.OpenForms.OfType(Of trans).Single().KeyValue)
        ' The balance is 950 charged minus 600 paid, which is 350.
        Assert.Equal(350D, CDec(f.txtBalance1.Text.Replace("$", "")))
        Said("Transaction Type was not selected!", "Amount cannot be zero")
    End Sub

    <Fact>
    Public Sub RentRollShowsTheTenantWithRentAndBalance()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(1), "Cy", "Moss", 800D)
        ' The charge is dated today and tied to the tenant's lease. Its due date is built as the
        ' first of the current month in month/day/year form.
        bus.ProcessTrans(P3_UI_Module.CoID, 1, id, "9001", "", 800D, Today, "", "rent", units(1), bus.GetTenantLeaseIDByTenantID(id, 1, P3_UI_Module.CoID), Registered.UserID, "", "", Today.Month & "/1/" & Today.Year)

        Dim rr As New frmRR
        rr.Show()
        Dialogs.Pump()
        Said()
        ' Single holds because only the leased unit's tenant is listed here.
        Dim row As ListViewItem = rr.lvwRR.Items.Cast(Of ListViewItem).Single()
        Assert.Equal(id, CStr(row.Tag))
        Assert.Equal("OAK-2", row.Text)
        Assert.Equal("Cy Moss", row.SubItems(1).Text)
        Assert.Equal(800D, CDec(row.SubItems(4).Text.Replace("$", "")))
        ' The balance column equals the rent because nothing has been paid against the 800 charge.
        Assert.Equal(800D, CDec(row.SubItems(6).Text.Replace("$", "")))
        row.Selected = True
        Assert.Equal(800D, CDec(rr.txtBalance.Text.Replace("$", "")))
        ' Refresh rebuilds the list, so the row is selected again before the balance is read.
        rr.cmdRefresh.PerformClick()
        rr.lvwRR.Items(0).Selected = True
        Assert.Equal(800D, CDec(rr.txtBalance.Text.Replace("$", "")))
    End Sub

    ''' <summary>The values are drawn, not only held: a label shorter than its font's line shows nothing under Mono.</summary>
    <Fact>
    Public Sub TenantGlanceDrawsTheTenantsValues()
        Dim post As New frmPostTrans
        post.tenant_id = LeasedTenant(TwoUnits()(0), "Di", "Roe", 950D, 500D)
        post.Show()
        Dialogs.Pump()
        For Each value As Label In New Label() {post.txtUnitCode, post.txtRent, post.txtDeposit, post.txtBalance}
            Dim shot As New Drawing.Bitmap(value.Width, value.Height)
            value.DrawToBitmap(shot, value.ClientRectangle)
            ' The first pixel is taken as the background. Any pixel of a different colour means
            ' something was drawn.
            Dim back As Integer = shot.GetPixel(0, 0).ToArgb()
            ' Index i maps to column i Mod width and row i \ width. For a label 80 pixels wide, i
            ' = 165 gives pixel (5, 2).
            Assert.True(Enumerable.Range(0, shot.Width * shot.Height).Any(Function(i) shot.GetPixel(i Mod shot.Width, i \ shot.Width).ToArgb() <> back), value.Name & " """ & value.Text & """ is not drawn")
        Next
        Said()
    End Sub

    <Fact>
    Public Sub MonthlyRecurringChargePostsOncePerPeriod()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(1), "Dee", "Hart", 800D)
        Dim f As tenant = TenantWindow(id)
        f.tabInner.SelectedTab = f.tbpRecurringCharges
        SetComboItem(f.cboRTranType, "9003")
        f.cboRFrequency.SelectedItem = "Every Month"
        f.cboRUntil.SelectedItem = "One year"
        f.txtRAmount.Text = "75"
        ' Adding writes the charge at once and lists it on the tenant's recurring tab. Its Tag is
        ' the charge's id.
        f.cmdReccChargeAdd.PerformClick()
        Said()
        Assert.Equal(1, f.lvwRecurringCharges.Items.Count)
        Dim charge As String = CStr(f.lvwRecurringCharges.Items(0).Tag)

        Dim manager As New frmRecurManager
        manager.Show()
        Dialogs.Pump()
        ' The manager lists every recurring charge of the company, and here that is only this one.
        Assert.Equal(charge, CStr(manager.lvwRecurringCharges.Items.Cast(Of ListViewItem).Single().Tag))

        ' Forty days on, two monthly periods are due.
        Registered.Sql("UPDATE recurring_charge SET creationdate = DATEADD(day, -40, GETDATE())")
        bus.RunAllRecurringItems(P3_UI_Module.CoID, 1)
        ' A second run straight after the first must post nothing more, so each period is posted
        ' only once.
        bus.RunAllRecurringItems(P3_UI_Module.CoID, 1)
        Dim posted As DataTable = Registered.Sql("exec p3_ui_get_recurring_offsprings '" & charge & "','" & P3_UI_Module.CoID & "',1")
        Assert.Equal(2, posted.Rows.Count)
        Assert.Equal(75D, CDec(posted.Rows(0)("Debit")))
        ' The periods are 30 days apart. From creation 40 days ago, the second posting falls at
        ' -40 + 30 = -10 days.
        Assert.Equal(Today.AddDays(-10), CDate(posted.Rows(1)("Date")))

        manager.lvwRecurringCharges.Items(0).Selected = True
        manager.cmdDetails.PerformClick()
        Dialogs.Pump()
        ' The charge's window lists the same two postings.
        Assert.Equal(2, Application.OpenForms.OfType(Of recurring_charge).Single().lvwPayments.Items.Count)

        ' Removing one charge in the manager expires that one only.
        Dim other As New clsrecurring_charge With {.tenant_id = id, .trans_code = 9004, .amount = 20D, .billing_frequency = 30, .expiration_date = Today.AddYears(1).ToShortDateString, .last_trans_date = "1/1/1900"}
        other.trans_type_id = bus.GetTranTypeIDByTranCode("9004", 1, P3_UI_Module.CoID)
        other.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        ' The list is reloaded to include it, and any selection is cleared, so Remove acts on the
        ' first charge only.
        manager.LoadMainListView()
        manager.lvwRecurringCharges.SelectedItems.Clear()
        manager.lvwRecurringCharges.Items.Cast(Of ListViewItem).Single(Function(i) CStr(i.Tag) = charge).Selected = True
        manager.cmdRemove.PerformClick()
        ' Removing sets the charge's expiration to a date in 1900, and the other charge keeps next
        ' year's date.
        Assert.Equal(1900, CDate(Registered.Sql("SELECT expiration_date FROM recurring_charge WHERE recurring_charge_id = '" & charge & "'").Rows(0)(0)).Year)
        Assert.Equal(Today.Year + 1, CDate(Registered.Sql("SELECT expiration_date FROM recurring_charge WHERE recurring_charge_id = '" & other.recurring_charge_id & "'").Rows(0)(0)).Year)
        Said()
    End Sub

    <Fact>
    Public Sub RecurringChargeKeepsTheDateOfTheLastChargeItPosted()
        ' A charge last posted 65 days ago is two 30-day periods behind; one never posted (1900) was made today.
        Dim behind As New clsrecurring_charge With {.tenant_id = "T1", .trans_code = 9003, .amount = 40D, .billing_frequency = 30, .expiration_date = Today.AddYears(1).ToShortDateString, .last_trans_date = Today.AddDays(-65).ToShortDateString}
        Dim fresh As New clsrecurring_charge With {.tenant_id = "T1", .trans_code = 9004, .amount = 20D, .billing_frequency = 30, .expiration_date = Today.AddYears(1).ToShortDateString, .last_trans_date = "1/1/1900"}
        behind.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        fresh.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        ' From -65 days, the postings fall at -35 and -5, and the next would be +25. The second
        ' run therefore posts nothing, and both dates stay as the first run left them.
        For run As Integer = 1 To 2
            bus.RunAllRecurringItems(P3_UI_Module.CoID, 1)
            Assert.Equal(2, Registered.Sql("exec p3_ui_get_recurring_offsprings '" & behind.recurring_charge_id & "','" & P3_UI_Module.CoID & "',1").Rows.Count)
            Assert.Equal(Today.AddDays(-5), CDate(Registered.Scalar("SELECT last_trans_date FROM recurring_charge WHERE recurring_charge_id = '" & behind.recurring_charge_id & "'")))
            Assert.Equal(1900, CDate(Registered.Scalar("SELECT last_trans_date FROM recurring_charge WHERE recurring_charge_id = '" & fresh.recurring_charge_id & "'")).Year)
        Next
    End Sub

    <Fact>
    Public Sub LateFeeIsPostedForTheTenantWhoHasNotPaidTheMonth()
        Dim units() As String = TwoUnits()
        Dim late As String = LeasedTenant(units(0), "Eve", "Long", 950D)
        Dim paid As String = LeasedTenant(units(1), "Fay", "Park", 800D)

        Dim manager As New frmRentLateMan
        manager.Show()
        Dialogs.Pump()
        ' Both leases start checked, and Post Now posts rent for both. The confirmation is
        ' answered Yes and leaves the list empty.
        Assert.Equal(2, manager.lvwRent.CheckedItems.Count)
        manager.cmdPostNow.PerformClick()
        Assert.Equal(0, manager.lvwRent.Items.Count)
        manager.Close()

        Dim rr As New frmRR
        rr.Show()
        Dialogs.Pump()
        rr.SetSelectedIndex(paid)
        SetComboItem(rr.cboTender, "CH")
        rr.txtCheck.Text = "2002"
        ' The payment is posted for the tenant who pays, so that tenant's rent is no longer owed.
        rr.cmdPost.PerformClick()
        Said("Post rent for the selected 2 leases.")

        ' The month's rent is past due.
        Registered.Sql("UPDATE trans SET due_date = DATEADD(day, -1, GETDATE()) WHERE trans_code = 9001")
        ' The delinquent view lists only the tenant with rent past due, which is the one who did
        ' not pay.
        rr.optDelinq.Checked = True
        Assert.Equal(late, CStr(rr.lvwRR.Items.Cast(Of ListViewItem).Single().Tag))
        rr.SetSelectedIndex(late)
        ' The post window opens for the tenant selected in the rent roll, and the fee is posted
        ' there.
        rr.cmdPostTRX.PerformClick()
        Dialogs.Pump()
        Dim post As frmPostTrans = Application.OpenForms.OfType(Of frmPostTrans).Single()
        SetComboItem(post.cboTranType, "9007")
        post.txtAmount.Text = "25"
        post.cmdPost.PerformClick()

        Said("Post rent for the selected 2 leases.")
        ' The fee is posted for the late tenant only. The tenant who paid gets none.
        Assert.Equal(1, Registered.Sql("SELECT trans_id FROM trans WHERE trans_code = 9007 AND debit = 25 AND tenant_id = '" & late & "'").Rows.Count)
        Assert.Equal(0, Registered.Sql("SELECT trans_id FROM trans WHERE trans_code = 9007 AND tenant_id = '" & paid & "'").Rows.Count)
    End Sub

    ''' <summary>A bank account with its GL account, as the bank account window makes it.</summary>
    Private Function NewBankAccount() As String
        Dim bank As New GLLogic.clsbank_account
        bank.account_name = "Operating"
        bank.account_type = "Checking"
        ' The GL account is made first because the bank account stores its code.
        bank.account_code = New GLLogic.GLLogic().NewBankAccountGLAccount(P3_UI_Module.CoID, "Checking", "Operating", Registered.UserID)
        bank.InsertRecord(P3_UI_Module.CoID, Registered.UserID)
        Return bank.bank_account_id
    End Function

    ''' <summary>The report the report viewer shows, and the value of one of its parameters.</summary>
    Private Function Shown(ByVal parameter As String) As String
        ' The newest viewer is read, because earlier viewers may still be open in the same test.
        Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = Application.OpenForms.OfType(Of frmReportViewer).Last().cViewer.ReportSource
        ' Backslashes become slashes so that GetFileName finds the name under Mono, where only "/"
        ' separates folders. The result is the file name followed by the parameter's first current
        ' value.
        Return IO.Path.GetFileName(report.FileName.Replace("\", "/")) & " " & CStr(report.DataDefinition.ParameterFields(parameter).CurrentValues(0).Value)
    End Function

    <Fact>
    Public Sub UndepositedPaymentIsDepositedAndLeavesTheList()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(0), "Gus", "Reed", 950D)
        Dim bank As String = NewBankAccount()
        ' A check payment of 950 into the new bank account, not yet deposited, is what the deposit
        ' window lists.
        bus.ProcessTrans(P3_UI_Module.CoID, 1, id, "9000", "CH", 950D, Today, "3003", "payment", units(0), "", Registered.UserID, bank, "", "")

        Dim f As New frmGDeposit
        f.Show()
        Dialogs.Pump()
        Assert.Equal(1, f.lvwPayments.Items.Count)
        ' The bank is chosen by its key, the bank_account_id.
        SetComboItem(f.cboBank, bank)
        ' All selects every listed payment, so the total is the single 950 payment.
        f.cmdAll.PerformClick()
        Assert.Equal(950D, CDec(f.txtTotal.Text.Replace("$", "")))
        f.cmdMakeDeposit.PerformClick()
        Dialogs.Pump()

        Said("The deposit batch totalling")
        ' The undeposited list is empty after the deposit.
        Assert.Equal(0, Registered.Sql("exec p3_ui_get_undeposited_trans '" & P3_UI_Module.CoID & "',1").Rows.Count)
        Dim payment As DataRow = Registered.Sql("SELECT deposited, bank_account_id, journal_id FROM trans WHERE trans_code = 9000").Rows(0)
        Assert.True(CBool(payment("deposited")))
        Assert.Equal(bank, CStr(payment("bank_account_id")))
        ' The deposit ticket printed on the deposit carries the journal_id that the deposit set on
        ' the payment.
        Assert.Equal("Deposit_Tickets.rpt " & CStr(payment("journal_id")), Shown("@journal_id"))
    End Sub

    <Fact>
    Public Sub StatementAndReceiptReachTheReportViewerForTheTenant()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(0), "Hal", "Snow", 950D)
        Dim f As tenant = TenantWindow(id)
        f.tabInner.SelectedTab = f.tbpLedger
        ' Printing from the ledger opens the single-tenant statement with this tenant's id.
        f.cmdLedgerPrint.PerformClick()
        Dialogs.Pump()
        Assert.Equal("single_tenant_statement.rpt " & id, Shown("@tenant_id"))

        f.cmdPostTrans.PerformClick()
        Dialogs.Pump()
        ' The post window opened from the tenant prints the receipt for the same tenant.
        Application.OpenForms.OfType(Of frmPostTrans).Single().cmdPrintStatement.PerformClick()
        Dialogs.Pump()
        Assert.Equal("Tenant_Receipt.rpt " & id, Shown("@tenant_id"))
        Assert.Equal(P3_UI_Module.CoID, CStr(Application.OpenForms.OfType(Of frmReportViewer).Last().cViewer.ReportSource.DataDefinition.ParameterFields("@co_id").CurrentValues(0).Value))
        Said()
    End Sub

    <Fact>
    Public Sub LetterIsWrittenSavedAndMergedForTheTenant()
        Dim units() As String = TwoUnits()
        Dim id As String = LeasedTenant(units(0), "Ida", "Vale", 950D)
        ' A new temporary folder keeps this test's letter files apart. The trailing "/" is there
        ' because the path is used as a prefix.
        P3_UI_Module.LTR_FOLDER = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"

        Dim letters As New frmManageLetters
        letters.Show()
        Dialogs.Pump()
        ' The answer is set before New is clicked, so the input box asking for the letter's name
        ' gets it.
        InputBoxes.InputAnswer = "Welcome"
        letters.cmdNew.PerformClick()
        Dialogs.Pump()
        Assert.Equal(1, letters.lvwLetter.Items.Count)
        Dim editor As frmP3Editor = Application.OpenForms.OfType(Of frmP3Editor).Single()
        editor.rtbLetter.Text = "Dear <% FIRST_NAME %> <% LAST_NAME %>, of <% ADDRESS %>, <% CITY %> <% STATE %> <% ZIP %>: welcome."
        editor.rtbLetter.Select(0, 4)
        ' The first four characters, "Dear", are made bold so the merge can be checked for keeping
        ' formatting.
        editor.rtbLetter.SelectionFont = New Drawing.Font(editor.rtbLetter.Font, Drawing.FontStyle.Bold)
        editor.cmdSave.PerformClick()
        editor.Close()

        Dim merge As New frmMailMerge
        merge.Show()
        Dialogs.Pump()
        ' Index 1 is the one letter saved above.
        merge.cboLetter.SelectedIndex = 1
        ' The tenant owes rent past its due date, so All Late picks the tenant.
        bus.ProcessTrans(P3_UI_Module.CoID, 1, id, "9001", "", 950D, Today, "", "rent", units(0), bus.GetTenantLeaseIDByTenantID(id, 1, P3_UI_Module.CoID), Registered.UserID, "", "", Today.Month & "/1/" & Today.Year)
        Registered.Sql("UPDATE trans SET due_date = DATEADD(day, -1, GETDATE()) WHERE trans_code = 9001")
        ' All Late checks the tenant whose charge was made past due just before.
        merge.cmdAllLate.PerformClick()
        Assert.True(merge.lvwTenant.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = id).Checked)
        merge.cmdMailmerge.PerformClick()
        Dialogs.Pump()

        Said()
        Dim merged As frmP3Editor = Application.OpenForms.OfType(Of frmP3Editor).Single()
        ' The address, city, state and zip come from the leased unit and the building. The tenant
        ' record made by LeasedTenant has no address of its own.
        Assert.Contains("Dear Ida Vale, of 1 Oak St #1, Springfield IL 62701: welcome.", merged.rtbLetter.Text)
        ' An RTF file: the greeting keeps its bold, and the page break is no text.
        Assert.StartsWith("{\rtf", IO.File.ReadAllText(merged.Filename))
        ' The plain Text of the box holds no RTF control words.
        Assert.DoesNotContain("\page", merged.rtbLetter.Text)
        merged.rtbLetter.Select(0, 4)
        ' The bold set on the first four characters survives the merge.
        Assert.True(merged.rtbLetter.SelectionFont.Bold)

        ' A date of birth exactly 30 years ago falls in the current month.
        Registered.Sql("UPDATE tenant SET dob = DATEADD(year, -30, GETDATE()) WHERE tenant_id = '" & id & "'")
        ' Deselecting first makes sure the check comes from the birthday button and not from the
        ' earlier All Late.
        merge.cmdDeSelectAll.PerformClick()
        merge.cmdBirthdaysThisMonth.PerformClick()
        Assert.True(merge.lvwTenant.Items.Cast(Of ListViewItem).Single(Function(i) i.Text = id).Checked)
    End Sub

    ''' <summary>Both vehicles' colours, chosen from those a new install is seeded with, stay after Save and reopen.</summary>
    <Fact>
    Public Sub VehicleColoursChosenAreKeptAfterSaveAndReopen()
        Dim f As tenant = NewTenant("Vi", "Lane")
        Screens.Type(f, "cmbAuto1Color", "Silver")
        Screens.Type(f, "cmbAuto2Color", "Red")
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        Dim id As String = f.KeyValue
        f.Close()

        f = TenantWindow(id)
        ' GetComboBoxTextWithoutKey strips the key from the combo text, leaving the colour's name.
        Assert.Equal({"Silver", "Red"}, {f.cmbAuto1Color, f.cmbAuto2Color}.Select(Function(c) GetComboBoxTextWithoutKey(c.Text)))
        Said()
    End Sub

    ''' <summary>
    ''' A phone number typed and a colour chosen in a saved tenant's window are still there when
    ''' the user returns to the window from another one, and they are saved.
    ''' </summary>
    <Fact>
    Public Sub EditsAreKeptWhenTheUserReturnsToTheWindow()
        Dim f As tenant = NewTenant("Ann", "Lee")
        f.txtphone.Text = "555-0101"
        ' The key handler is called as a keystroke in the phone box would call it.
        f.KeyPressHandler(f.txtphone, New KeyPressEventArgs("1"c))
        Screens.Type(f, "cmbAuto1Color", "Silver")
        ' Activating the window again is what returning to it does. The typed phone number and
        ' colour must survive that reload.
        WorkOrderTests.Activated(f)
        Assert.Equal({"555-0101", "Silver"}, {f.txtphone.Text, GetComboBoxTextWithoutKey(f.cmbAuto1Color.Text)})
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Equal("555-0101", Registered.Scalar("SELECT phone FROM tenant WHERE tenant_id = '" & f.KeyValue & "'"))
        Said()
    End Sub

    ''' <summary>The button of the wizard that shows this text.</summary>
    Private Function WizardButton(ByVal wiz As Crownwood.Magic.Controls.WizardControl, ByVal text As String) As Button
        ' The buttons sit two levels down, inside the wizard's own child controls. The first one
        ' with the given text is returned.
        Return wiz.Controls.Cast(Of Control).SelectMany(Function(p) p.Controls.Cast(Of Control)).OfType(Of Button).First(Function(b) b.Text = text)
    End Function

    <Fact>
    Public Sub TenantWithOccupantAndNoteIsLeasedAUnitByTheWizard()
        Dim units() As String = TwoUnits()
        Dim occupant As tenant = NewTenant("Olive", "Stone")
        Dim occupantID As String = occupant.KeyValue
        occupant.Close()

        Dim f As tenant = NewTenant("Amy", "Stone")
        Dim id As String = f.KeyValue
        Assert.Equal("Amy", CStr(Registered.Sql("SELECT first_name FROM tenant WHERE tenant_id = '" & id & "'").Rows(0)(0)))

        f.tabInner.SelectedTab = f.tbpOccupants
        ' The occupant is chosen by its tenant id.
        SetComboItem(f.cboNewOccupant, occupantID)
        ' The first relationship type a new install is seeded with.
        f.cboORelationship.SelectedIndex = 1
        f.cmdOccupantsAdd.PerformClick()
        ' Adding points the occupant's row at this tenant at once, with no Save.
        Assert.Equal(id, CStr(Registered.Sql("SELECT tenant_id FROM occupant WHERE occupant_id = '" & occupantID & "'").Rows(0)(0)))
        Assert.Equal(1, f.lvwOccupants.Items.Count)

        f.tabInner.SelectedTab = f.tbpNotes
        f.txtNotes.Text = "Prefers a ground floor"
        f.cmdNotesAdd.PerformClick()
        ' Adding a note writes it straight to the notes table.
        Assert.Equal(1, Registered.Sql("SELECT notes_id FROM notes WHERE tenant_id = '" & id & "' AND notes = 'Prefers a ground floor'").Rows.Count)
        Assert.Equal(1, f.lvwNotes.Items.Count)

        f.cmdNewLease2.PerformClick()
        Dialogs.Pump()
        Dim wiz As frmLeaseWiz = Application.OpenForms.OfType(Of frmLeaseWiz).Single()
        SetComboItem(wiz.cboProperty, units(0))
        Dialogs.Pump()
        ' Choosing the unit moves the wizard on to its second page.
        Assert.Equal(1, wiz.WizardControl1.SelectedIndex)
        wiz.txtMoveIn.Value = Today.AddDays(-3)
        WizardButton(wiz.WizardControl1, "Next >").PerformClick()
        ' The rent is filled from the unit, which is 950 for OAK-1.
        Assert.Equal(950D, CDec(wiz.txtRent.Text))
        WizardButton(wiz.WizardControl1, "Next >").PerformClick()
        wiz.txtDeposit.Text = "500"
        ' The 120 typed here is posted as a separate charge, the trans row checked below.
        wiz.txtBF.Text = "120"
        ' The cosigner stays the one chosen after Add New makes a tenant whose name sorts first.
        SetComboItem(wiz.cboCosigner, occupantID)
        NewTenant("Al", "Abbot").Close()
        ' Activating the wizard again reloads its lists after the new tenant was added. The
        ' cosigner chosen before must still be selected after that reload.
        WorkOrderTests.Activated(wiz)
        WizardButton(wiz.WizardControl1, "Finish").PerformClick()
        Dialogs.Pump()

        ' The confirmation is answered Yes by Dialogs.Watch, and the lease is then created.
        Said("Create tenant lease with the following properties:", "Lease was created successfully!")
        Dim lease As DataRow = Registered.Sql("SELECT * FROM lease WHERE tenant_id = '" & id & "'").Rows(0)
        Assert.Equal(units(0), CStr(lease("property_id")))
        Assert.Equal(occupantID, CStr(lease("cosigner_id")))
        Assert.Equal(950D, CDec(lease("rent")))
        Assert.Equal(500D, CDec(lease("deposit")))
        Assert.Equal(Today.AddDays(-3), CDate(lease("move_in")))
        Assert.Equal(120D, CDec(Registered.Sql("SELECT debit FROM trans WHERE trans_code = 9002 AND tenant_id = '" & id & "'").Rows(0)(0)))
        ' Creating the lease changes the tenant's status code, which is checked as the number the
        ' program sets.
        Assert.Equal(105L, CLng(Registered.Sql("SELECT tenant_status_code FROM tenant WHERE tenant_id = '" & id & "'").Rows(0)(0)))

        TenantWindow(id).cmdLeaseDetails2.PerformClick()
        Dialogs.Pump()
        ' Lease details on the tenant's window open the lease just created.
        Assert.Equal(CStr(lease("lease_id")), Application.OpenForms.OfType(Of p3_gui.lease).Single().txtlease_id.Text)
        Said("Create tenant lease with the following properties:", "Lease was created successfully!")
    End Sub

    ' Tenant screening: the provider that the vendor service lists, chosen in System
    ' Settings, and reports requested from the tenant window's screening tab.

    ''' <summary>System Settings, IXTS Screening tab: the listed provider chosen with the account's user ID and password, and saved;
    ''' the reports go to a folder of the test's own.</summary>
    Private Sub ChooseProvider(ByVal userID As String, ByVal password As String)
        ' A new temporary folder keeps this test's report files apart.
        P3_UI_Module.TS_FOLDER = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
        Dim pref As New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        pref.TabControl1.SelectedTab = pref.tbpAdvanced
        ' The loop is pumped after the tab is shown so the provider list is filled before an item
        ' is chosen.
        Dialogs.Pump()
        ' The last listed provider is chosen. That is the LOCALTS key checked when the settings
        ' are read back.
        pref.cboTSProviders.SelectedIndex = pref.cboTSProviders.Items.Count - 1
        pref.txtTSID.Text = userID
        pref.txtTSPWD.Text = password
        pref.cmdSave.PerformClick()
        Dialogs.Pump()
        pref.Close()
    End Sub

    ''' <summary>A tenant with what a request needs, typed into the tenant window and saved, its screening tab shown.</summary>
    Private Function ScreeningTab(ByVal first As String, ByVal last As String) As tenant
        Dim f As tenant = NewTenant(first, last)
        ' The SSN and date of birth are typed before a second Save, so the request finds them
        ' stored.
        f.txtssn.Text = "123-45-6789"
        f.txtdob.Value = New Date(1985, 3, 14)
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        f.tabInner.SelectedTab = f.tbpScreening
        Dialogs.Pump()
        Return f
    End Function

    Private Shared Sub Request(ByVal f As tenant, ByVal reportType As String, ByVal password As String)
        ' The report type is picked by the start of its text, and Single requires exactly one such
        ' item.
        f.cboReportType.SelectedItem = f.cboReportType.Items.Cast(Of String).Single(Function(i) i.StartsWith(reportType))
        f.txtTSPassword.Text = password
        ' Seen is cleared so each request's assertions see only its own messages.
        Dialogs.Seen.Clear()
        f.cmdRequestReport.PerformClick()
        Dialogs.Pump()
    End Sub

    <Fact>
    Public Sub ReportRequestedWithTheSavedPasswordIsListedWithItsFileAndDeleted()
        ChooseProvider("acct7", "s3cret")
        Assert.Empty(Dialogs.Seen)
        Dim pref As New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        pref.TabControl1.SelectedTab = pref.tbpAdvanced
        Dialogs.Pump()
        ' A new window reads back the saved provider key and user ID.
        Assert.Equal({"LOCALTS", "acct7"}, {GetComboKey(CStr(pref.cboTSProviders.SelectedItem)), pref.txtTSID.Text})
        pref.Close()

        Dim f As tenant = ScreeningTab("Nora", "Quinn")
        Assert.True(f.cmdRequestReport.Enabled)
        Assert.Equal(4, f.cboReportType.Items.Count)
        Request(f, "Credit report", "guess")
        ' A wrong password is refused before any request is made, and nothing is listed.
        Assert.Equal({"Tenant Screening password does not match the password defined in the Tenant Screening settings!"}, Dialogs.Seen)
        Assert.Empty(f.lvwCredit.Items)

        Request(f, "Credit report", "s3cret")
        ' With the right password the only message is the fee question, answered Yes. One
        ' ts_report row follows.
        Assert.Equal({"Request a new credit report, per report fees may apply with your Tenant Provider. Are you sure?"}, Dialogs.Seen)
        Dim row As DataRow = Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"CREDIT", "LOCALTS"}, {row("ts_report_type_id"), row("ts_provider_id")})
        Dim listed As ListViewItem = f.lvwCredit.Items.Cast(Of ListViewItem).Single()
        ' The list shows the report's id first, its type in column 2 and its file in column 3.
        Assert.Equal({CStr(row("ts_report_id")), "CREDIT", CStr(row("file_name"))}, {listed.Text, listed.SubItems(2).Text, listed.SubItems(3).Text})
        Dim report As String = IO.File.ReadAllText(listed.SubItems(3).Text)
        Assert.Contains("Nora", report)
        Assert.Contains("Quinn", report)
        Assert.Contains("Credit report", report)

        listed.Selected = True
        ' OnLinkClicked is protected, so it is invoked by reflection with the label's first link,
        ' as a click would.
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lnkDeleteReport, {New LinkLabelLinkClickedEventArgs(f.lnkDeleteReport.Links(0))})
        Dialogs.Pump()
        Assert.Empty(Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows)
        Assert.Empty(f.lvwCredit.Items)
        ' Deleting removes the row, the list item and the report file.
        Assert.False(IO.File.Exists(CStr(row("file_name"))))
    End Sub

    <Fact>
    Public Sub RequestWithNoScreeningUserIDShowsTheProvidersInvalidLogin()
        ChooseProvider("", "s3cret")
        Dim f As tenant = ScreeningTab("Omar", "Reyes")
        Request(f, "Eviction search", "s3cret")
        ' The first message is the fee question and the second is the provider's error for the
        ' missing user ID. No report is stored.
        Assert.Equal(2, Dialogs.Seen.Count)
        Assert.StartsWith("Error condition was returned for your request as follows: " & vbCrLf & vbCrLf & "1003 - ", Dialogs.Seen(1))
        Assert.Empty(Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows)
        Assert.Empty(f.lvwCredit.Items)
    End Sub

End Class

''' <summary>
''' Answers an input box (InputBox's plain modal form) with InputAnswer while a test drives a form.
''' </summary>
Public Module InputBoxes

    ''' <summary>
    ''' Each test that expects an input box sets this answer before clicking.
    ''' </summary>
    Public InputAnswer As String = ""
    Private WithEvents Watcher As Timer

    ''' <summary>
    ''' The timer is created only once, so the tests that call Watch share one timer instead of
    ''' stacking them.
    ''' </summary>
    Public Sub Watch()
        If Watcher Is Nothing Then
            Watcher = New Timer With {.Interval = 50}
            Watcher.Start()
        End If
    End Sub

    Private Sub Watcher_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Watcher.Tick
        ' Only modal forms of exactly type Form are answered, not derived forms, so the program's
        ' own dialogs are left alone. ToList copies the list because answering closes forms.
        For Each f As Form In Application.OpenForms.Cast(Of Form).Where(Function(w) w.GetType() Is GetType(Form) AndAlso w.Modal).ToList()
            f.Controls.OfType(Of TextBox).Single().Text = InputAnswer
            ' Setting DialogResult on a modal form closes it, and ShowDialog returns OK with the
            ' text set just before.
            f.DialogResult = DialogResult.OK
        Next
    End Sub

End Module
