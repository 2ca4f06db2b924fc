Imports C1.Win.C1Command
Imports p3_gui

''' <summary>
''' The main window P3Mdi: each menu command chosen from the menu bar, the toolbar, the explorer
''' tree, the background-tasks timer and the log-off / site-change / exit flags that Main reads.
''' </summary>
Public Class MdiTests
    Implements IDisposable

    ''' <summary>
    ''' Set by the constructor; xUnit builds a new instance for each test and disposes it
    ''' afterwards, so each test starts with its own main window.
    ''' </summary>
    Private ReadOnly Mdi As P3Mdi
    ''' <summary>Modal windows that opened and were closed (Dialogs answers message boxes and the error window).</summary>
    Private ReadOnly Modals As New List(Of Form)
    ''' <summary>
    ''' A WinForms timer ticks on the UI thread, including inside the nested message loop of a
    ''' ShowDialog call, so it can close a modal window that would otherwise block PerformClick
    ''' forever.
    ''' </summary>
    Private WithEvents Closer As New Timer With {.Interval = 100}

    ''' <summary>
    ''' Order matters: install and watch dialogs first, add the reminder row, start Closer, and only
    ''' then open the window, so that any modal window raised while it opens gets closed.
    ''' </summary>
    Public Sub New()
        Registered.Install()
        Dialogs.Watch()
        ' An open to-do reminder, made as frmNewReminder makes one: the reminder window closes
        ' itself when there is none.
        Dim bus As New P3Logic.clsBusinessLogic
        Dim todo As New P3Logic.clsjob
        todo.job_status_code = 100
        ' The status and type ids are looked up from their codes for site 1 of the company, so the
        ' row carries the same ids the program would find.
        todo.job_status_id = bus.GetJobStatusIDByCode(100, 1, P3_UI_Module.CoID)
        todo.job_type_code = 200
        todo.job_type_id = bus.GetJobTypeIDByCode(200, 1, P3_UI_Module.CoID)
        todo.target_date = Today
        todo.description = "Call the plumber"
        todo.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        ' Closer is started before Open because showing the main window may itself raise a modal
        ' window.
        Closer.Start()
        Mdi = Open()
    End Sub

    ''' <summary>
    ''' Closer is stopped first so it stops recording windows; CloseAllBut with no keep then closes
    ''' the main window too.
    ''' </summary>
    Public Sub Dispose() Implements IDisposable.Dispose
        Closer.Stop()
        CloseAllBut()
    End Sub

    ''' <summary>The main window as Main opens it behind the licence check, shown without blocking.</summary>
    Private Shared Function Open() As P3Mdi
        Dim window As New P3Mdi
        ' The module globals are filled before Show because other windows reach the main window
        ' and its image lists through them.
        P3_UI_Module.myMDI = window
        P3_UI_Module.P3ImageList = window.P3Image16x16
        P3_UI_Module.P3ImageList32 = window.P3Image32x32
        ' The designer disables or hides a few commands (mail merge, form letters, some reports
        ' and lists); they are let into the menu here so that their joins are walked too.
        For Each c As C1Command In window.CommandHolder.Commands
            c.Enabled = True
            c.Visible = True
        Next
        ' Show rather than ShowDialog keeps control with the test; Pump then runs the queued
        ' messages so the window finishes loading.
        window.Show()
        Dialogs.Pump()
        Return window
    End Function

    Private Sub Closer_Tick(ByVal sender As Object, ByVal e As EventArgs) Handles Closer.Tick
        ' The snapshot is needed because closing a form removes it from OpenForms while the loop
        ' runs.
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            ' Message boxes and frmMessage are left for Dialogs to answer; any other visible modal
            ' window is closed and kept in Modals so Opened can still report it.
            If f.Modal AndAlso f.Visible AndAlso f.GetType().Name <> "MessageBoxForm" AndAlso Not TypeOf f Is frmMessage Then
                Modals.Add(f)
                f.Close()
            End If
        Next
    End Sub

    ''' <summary>
    ''' Closes every open form except keep and message boxes, then empties Modals and Dialogs.Seen,
    ''' so the next command is judged only by the windows and messages it produces itself.
    ''' </summary>
    Private Sub CloseAllBut(Optional ByVal keep As Form = Nothing)
        For Each f As Form In Application.OpenForms.Cast(Of Form).ToList()
            If f IsNot keep AndAlso f.GetType().Name <> "MessageBoxForm" Then f.Close()
        Next
        Modals.Clear()
        Dialogs.Seen.Clear()
        Dialogs.Pump()
    End Sub

    ''' <summary>Chooses the menu entry at that path of texts, as a user does.</summary>
    Private Shared Sub Choose(ByVal window As P3Mdi, ByVal path As String)
        ' The map is rebuilt on every call from the menu as it is now; a path missing from it
        ' makes the indexer throw KeyNotFoundException and fails the test.
        Dim menu As New Dictionary(Of String, ToolStripMenuItem)
        Entries(window.MainMenu1.Items, "", menu)
        menu(path).PerformClick()
        Dialogs.Pump()
    End Sub

    ''' <summary>Every entry of the menu bar by its path of texts, as the C1 stand-in shows the links.</summary>
    Private Shared Sub Entries(ByVal items As ToolStripItemCollection, ByVal path As String, ByVal found As Dictionary(Of String, ToolStripMenuItem))
        ' Only menu items are walked, so separators and other strips are skipped; an entry with
        ' drop-downs adds its text and "/" to the path and recurses, e.g. "&Setup", "Other Lists",
        ' "Owners" gives "&Setup/Other Lists/Owners". A leaf whose path repeats an earlier one
        ' replaces it.
        For Each entry As ToolStripMenuItem In items.OfType(Of ToolStripMenuItem)()
            If entry.DropDownItems.Count > 0 Then
                Entries(entry.DropDownItems, path & entry.Text & "/", found)
            Else
                found(path & entry.Text) = entry
            End If
        Next
    End Sub

    ''' <summary>The windows open now, with the modal ones that opened and were closed.</summary>
    Private Function Opened() As List(Of Form)
        ' Modal windows are already closed by the time a test checks, so they are added back from
        ' Modals.
        Return Application.OpenForms.Cast(Of Form).Concat(Modals).ToList()
    End Function

    ' What each menu entry brings: the window of that type, or the report with that p3_report id in
    ' the report viewer. Log-off, site change and exit close the window and are tested below.
    Private Shared ReadOnly Expected As New Dictionary(Of String, Object) From {
        {"&File/Change Password", GetType(frmChangePassword)},
        {"&File/Import Data from Excel Template..", GetType(frmImportData)},
        {"&File/Upgrade Unit Capacity or Modules..", GetType(frmShopping)},
        {"&File/OffsiteGUARD  Backup Status...", GetType(frmOffsiteGUARD)},
        {"&File/Purchase Additional Services or Units..", GetType(frmShopping)},
        {"&Manage/Task Reminder", GetType(frmReminder)},
        {"&Manage/Search Records..", GetType(frmSearch)},
        {"&Manage/Manage Properties", GetType(propertyList)},
        {"&Manage/Manage Tenants", GetType(tenantList)},
        {"&Manage/Manage Rent-roll", GetType(frmRR)},
        {"&Manage/Work Orders", GetType(jobList)},
        {"&Manage/Post Tenant Transactions", GetType(frmPostTrans)},
        {"&Manage/Rent Billing Manager", GetType(frmRentLateMan)},
        {"&Manage/Manage Recurring Trans.", GetType(frmRecurManager)},
        {"&Manage/Manage Correspondence", GetType(frmMailMerge)},
        {"&Manage/Create New Lease Wizard", GetType(frmLeaseWiz)},
        {"&Accounting/Post Tenant Transactions", GetType(frmPostTrans)},
        {"&Accounting/Undeposited Tenant Payments", GetType(frmGDeposit)},
        {"&Accounting/Bank Accounts", GetType(bank_accountList)},
        {"&Accounting/Checkbook (Write Checks)", GetType(frmCheckbook)},
        {"&Accounting/Check Register", GetType(frmRegister)},
        {"&Accounting/Print Checks", GetType(frmPrintChecks)},
        {"&Accounting/Bank Reconciliation", GetType(frmBankRecon)},
        {"&Accounting/Enter Bills", GetType(frmEnterBills)},
        {"&Accounting/Pay Bills", GetType(frmPayBills)},
        {"&Accounting/Chart of Accounts", GetType(accountList)},
        {"&Accounting/Journal Entry", GetType(frmJournalEntry)},
        {"&Accounting/General Ledger Register", GetType(frmGL)},
        {"&Setup/Manage Properties", GetType(propertyList)},
        {"&Setup/Manage Tenants", GetType(tenantList)},
        {"&Setup/Vendors", GetType(VendorList)},
        {"&Setup/Tenant Transaction Types", GetType(trans_typeList)},
        {"&Setup/Locations/Sites", GetType(siteList)},
        {"&Setup/System Settings", GetType(frmSystemPref)},
        {"&Setup/Customize Form Letters", GetType(frmManageLetters)},
        {"&Setup/User Logins", GetType(co_userList)},
        {"&Setup/Other Lists/Payment Types", GetType(payment_typeList)},
        {"&Setup/Other Lists/Lease Types", GetType(lease_typeList)},
        {"&Setup/Other Lists/Property Managers", GetType(p_managerList)},
        {"&Setup/Other Lists/Owners", GetType(ownerList)},
        {"&Setup/Other Lists/Amenities", GetType(amenityList)},
        {"&Setup/Other Lists/Tenant Types", GetType(tenant_typeList)},
        {"&Setup/Other Lists/Parking Ports/Garages", GetType(parking_garageList)},
        {"&Setup/Other Lists/Tenant Referrals", GetType(referral_typeList)},
        {"&Setup/Other Lists/Technicians", GetType(technicianList)},
        {"&Setup/Other Lists/Appliances", GetType(applianceList)},
        {"&Setup/Other Lists/Appliance Types", GetType(appliance_typeList)},
        {"&Setup/Other Lists/Appliance Brands", GetType(brandList)},
        {"&Setup/Other Lists/Job Types", GetType(job_typeList)},
        {"Reports/Tenant Statements", 1065},
        {"Reports/Rent-roll Report", 1061},
        {"Reports/Delinquent Rent-roll", 1022},
        {"Reports/Tenant Listing", 1069},
        {"Reports/Property Listing", 1046},
        {"Reports/Locations/Sites Listing", 1064},
        {"Reports/User Logins", 1081},
        {"Reports/Lease Related/Occupants by Tenant Lease", 1070},
        {"Reports/Lease Related/Move-in / Move-out Report", 1034},
        {"Reports/Tenant Related/Tenant Pet Listing", 1067},
        {"Reports/Tenant Related/Lease Expirations", 1027},
        {"Reports/Tenant Related/Monthly Rent By Tenant", 1033},
        {"Reports/Tenant Related/Parking Garage Assignment", 1041},
        {"Reports/Tenant Related/Tenant Birthdays", 1068},
        {"Reports/Financial Reports/Balance Sheet", 1104},
        {"Reports/Financial Reports/Income Statement", 1105},
        {"Reports/Financial Reports/Trial Balance", 1107},
        {"Reports/Financial Reports/Statement of Owners Equity", 1106},
        {"Reports/Financial Reports/Cashflow Statement", 1017},
        {"Reports/Financial Reports/Transaction Listings", 1077},
        {"Reports/Financial Reports/Bank Accounts", 1014},
        {"Reports/Financial Reports/Deposit Tickets", 1023},
        {"Reports/Financial Reports/Transaction Line-items", 1031},
        {"Reports/Financial Reports/Security Deposits", 1063},
        {"Reports/Property Reports/Property Manager Listing", 1040},
        {"Reports/Property Reports/Monthly Rent by Property", 1032},
        {"Reports/Property Reports/Property by Owner", 1049},
        {"Reports/Property Reports/Property Amenities", 1048},
        {"Reports/Work Orders/Work Order by Status", 1086},
        {"Reports/Work Orders/Work Order by Tenant", 1088},
        {"Reports/Work Orders/Work Order by Property", 1085},
        {"Reports/Work Orders/Work Order by Technician", 1087},
        {"Reports/Work Orders/Work Order by Vendor", 1089},
        {"Reports/Recurring Charge Reports/Recurring Charge by Tenant", 1055},
        {"Reports/Recurring Charge Reports/Recurring Charge by Property", 1054},
        {"Reports/Recurring Charge Reports/Recurring Charge by Vendor", 1056},
        {"Reports/Recurring Charge Reports/Recurring Charge by Owner", 1053},
        {"Reports/Other Lists/Appliance Brands", 1015},
        {"Reports/Other Lists/Amenity Listing", 1003},
        {"Reports/Other Lists/Appliance Listing", 1005},
        {"Reports/Other Lists/Technician Listing", 1066},
        {"Reports/Other Lists/Property Types", 1050},
        {"Reports/Other Lists/Owner Listing", 1039},
        {"Reports/Other Lists/Vendor Listing", 1083},
        {"Reports/Other Lists/Lease Termination Reason", 1074},
        {"Reports/Other Lists/Chart of Accounts Listing", 1021},
        {"Reports/Other Lists/Transaction Type Listing", 1076},
        {"Reports/Other Lists/Vendor Type Listing", 1084},
        {"Reports/Other Lists/Job Type Listing", 1025},
        {"Reports/Other Lists/Lease Types", 1030},
        {"Reports/Other Lists/Referral Type", 1057},
        {"Reports/Other Lists/Relationship Types", 1058},
        {"Reports/Note Reports/Notes by Tenant", 1037},
        {"Reports/Note Reports/Notes by Property", 1036},
        {"Reports/Note Reports/Notes by Owner", 1035},
        {"Reports/Note Reports/Notes by Vendor", 1038},
        {"Reports/Audit Trail Reports/Tenant Audit Trail", 1009},
        {"Reports/Audit Trail Reports/Property Audit Trail", 1007},
        {"Reports/Audit Trail Reports/Transaction Audit Trail", 1010},
        {"Reports/Audit Trail Reports/User Logins Audit Trail", 1006},
        {"Reports/Audit Trail Reports/Reversals Audit Trail", 1008}}

    <Fact>
    Public Sub EachMenuCommandOpensItsWindowOrReport()
        ' Failures are collected instead of asserted row by row, so a single run reports every
        ' wrong entry at once.
        Dim failed As New List(Of String)
        For Each row In Expected
            CloseAllBut(Mdi)
            Choose(Mdi, row.Key)
            ' A Type value is looked for among the open and closed modal windows; an Integer value
            ' is a report id checked through the report viewer.
            If TypeOf row.Value Is Type Then
                If Not Opened().Any(Function(f) f.GetType() Is row.Value) Then failed.Add(row.Key & ": no " & row.Value.Name & " " & String.Join(" | ", Dialogs.Seen))
            Else
                ' The expected file name comes from the p3_report table for that id.
                Dim file As String = Registered.Sql("SELECT filename FROM p3_report WHERE report_id = " & row.Value).Rows(0)(0)
                Dim viewer As frmReportViewer = Mdi.MdiChildren.OfType(Of frmReportViewer).FirstOrDefault()
                ' The If guards the case of no viewer being open, so cViewer is never read from
                ' Nothing.
                Dim report As CrystalDecisions.CrystalReports.Engine.ReportDocument = If(viewer Is Nothing, Nothing, viewer.cViewer.ReportSource)
                ' OrElse stops at the first failing test, so FileName and the parameters are never
                ' read from a missing report; the @co_id check shows the report was filtered to
                ' this company.
                If report Is Nothing OrElse Not report.FileName.EndsWith(file) OrElse
                   report.DataDefinition.ParameterFields("@co_id").CurrentValues(0).Value <> P3_UI_Module.CoID Then
                    failed.Add(row.Key & ": not report " & file & " " & String.Join(" | ", Dialogs.Seen))
                End If
            End If
        Next
        ' The message lists each failing path with the dialog texts seen for it.
        Assert.True(failed.Count = 0, String.Join(vbLf, failed))
    End Sub

    <Fact>
    Public Sub ToolbarButtonsDoWhatTheirMenuTwinsDo()
        ' Each button is paired with the menu path of its twin; the expected window type is then
        ' read from Expected.
        Dim twins As New Dictionary(Of ToolBarButton, String) From {
            {Mdi.tlRentRoll, "&Manage/Manage Rent-roll"}, {Mdi.tlTenants, "&Manage/Manage Tenants"},
            {Mdi.tlProperty, "&Manage/Manage Properties"}, {Mdi.tlPost, "&Manage/Post Tenant Transactions"},
            {Mdi.tlCheckbook, "&Accounting/Checkbook (Write Checks)"}, {Mdi.tlSearch, "&Manage/Search Records.."},
            {Mdi.tlWorkOrder, "&Manage/Work Orders"}, {Mdi.tlLeaseWiz, "&Manage/Create New Lease Wizard"},
            {Mdi.tlTodo, "&Manage/Task Reminder"}}
        ' OnButtonClick is protected, so it is reached by reflection; invoking it raises
        ' ButtonClick just as a real click does.
        Dim buttonClick As Reflection.MethodInfo = GetType(ToolBar).GetMethod("OnButtonClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        For Each twin In twins
            CloseAllBut(Mdi)
            buttonClick.Invoke(Mdi.tlbrMain, {New ToolBarButtonClickEventArgs(twin.Key)})
            Dialogs.Pump()
            ' Only MDI children are searched here, so each twin's window has to open inside the
            ' main window.
            Assert.True(Mdi.MdiChildren.Any(Function(f) f.GetType() Is Expected(twin.Value)), twin.Value)
        Next
    End Sub

    <Fact>
    Public Sub LogOffChangeSiteAndExitCloseTheWindowWithMainsFlags()
        ' Each tuple holds the menu path, the expected bLogOff and the expected bChangeSiteMode;
        ' Exit leaves both flags False.
        For Each row In {("&File/Logoff and Login as Different User", True, False),
                         ("&File/Manage Different Location", False, True), ("&File/E&xit", False, False)}
            ' A fresh window is opened for each row because the command closes it; Open also
            ' points myMDI at this window.
            Dim window As P3Mdi = Open()
            Choose(window, row.Item1)
            Assert.False(window.Visible)
            Assert.Equal(row.Item2, window.bLogOff)
            Assert.Equal(row.Item3, window.bChangeSiteMode)
        Next
    End Sub

    <Fact>
    Public Sub ExplorerTreeOpensTheRecordOfADoubleClickedNode()
        ' The vendor is written straight to the table after the window opened, so the explorer
        ' shows it only after the reload command.
        Registered.Sql("INSERT INTO vendor (vendor_id, co_id, company_name) VALUES ('V1', '" & P3_UI_Module.CoID & "', 'Acme Plumbing')")
        Choose(Mdi, "Window/Reload P3 Explorer")
        Dim vendors As TreeNode = Mdi.ManagementTree.Nodes.Cast(Of TreeNode).First(Function(n) n.Tag = "vendors")
        ' OnDoubleClick is protected and reached by reflection, raising DoubleClick on the tree as
        ' a mouse would.
        Dim doubleClick As Reflection.MethodInfo = GetType(Control).GetMethod("OnDoubleClick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance)
        ' The named vendor node should open the vendor window on key V1, and the CHAR_NEW node a
        ' new, keyless one; appending "" turns a Nothing key into "" for the comparison.
        For Each row In {("Acme Plumbing", "V1"), (P3_UI_Module.CHAR_NEW, "")}
            CloseAllBut(Mdi)
            Mdi.ManagementTree.SelectedNode = vendors.Nodes.Cast(Of TreeNode).First(Function(n) n.Text = row.Item1)
            doubleClick.Invoke(Mdi.ManagementTree, {EventArgs.Empty})
            Dialogs.Pump()
            ' Single also fails if the double-click opened more than one vendor window.
            Assert.Equal(row.Item2, Mdi.MdiChildren.OfType(Of vendor).Single().KeyValue & "")
        Next
        CloseAllBut(Mdi)
        ' Double-clicking the branch node itself is expected to open no window.
        Mdi.ManagementTree.SelectedNode = vendors
        doubleClick.Invoke(Mdi.ManagementTree, {EventArgs.Empty})
        Assert.Empty(Mdi.MdiChildren)
    End Sub

    <Fact>
    Public Sub PostingReloadsTheRentRollBranchOfTheExplorer()
        ' A lease made after the main window opened; frmPostTrans's posting asks for the "rr" branch.
        Dim cy As New P3Logic.clstenant With {.tenant_id = "T1", .first_name = "Cy", .last_name = "Moss"}
        ' Tenant, unit and lease are created after the main window opened, so the rent-roll branch
        ' has no T1 node until something reloads it.
        cy.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Dim unit As New P3Logic.clsproperty With {.property_code = "ELM", .unit_code = "ELM-1", .address = "1 Elm St", .rent = 500D}
        unit.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Call New P3Logic.clsBusinessLogic().CreateLease(P3_UI_Module.CoID, 1, "T1", unit.property_id, "", 500D, 0D, 0D, 0D, Today.AddMonths(-1), Today.AddMonths(11), Registered.UserID, 0D, "")
        Dim post As New frmPostTrans With {.tenant_id = "T1", .MdiParent = Mdi}
        post.Show()
        Dialogs.Pump()
        ' The combo is set to transaction code 9003 through the module's own helper, as the window
        ' would show it.
        P3_UI_Module.SetComboItem(post.cboTranType, "9003")
        post.txtAmount.Text = "40"
        post.cmdPost.PerformClick()
        Dim rentRoll As TreeNode = Mdi.ManagementTree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Tag = "rentroll")
        ' The node text joins unit, tenant name and amount, e.g. "ELM-1 - Cy Moss - $40.00" under
        ' US currency formatting; Single also fails if the reload left two T1 nodes.
        Assert.Equal("ELM-1 - Cy Moss - " & Format(40D, "currency"), rentRoll.Nodes.Cast(Of TreeNode).Single(Function(n) n.Tag = "T1").Text)
    End Sub

    <Fact>
    Public Sub StandardUserOpeningSystemSettingsSeesThePermissionMessageAndNoError()
        ' Installs again as a standard user while the main window from the constructor stays open.
        Registered.Install(P3Logic.clsco_user.P3UserType.StandardUser)
        CloseAllBut(Mdi)
        ' The program sets no handler, so an error raised while a window is shown opens Mono's error
        ' window; here it is recorded instead.
        Dim errorWindow As Threading.ThreadExceptionEventHandler = Sub(s, e) Dialogs.Seen.Add(e.Exception.Message)
        ' The handler is attached only around the one command and removed right after, so other
        ' tests keep the default behavior; an error's message would land in Seen and break the
        ' equality below.
        AddHandler Application.ThreadException, errorWindow
        Choose(Mdi, "&Setup/System Settings")
        RemoveHandler Application.ThreadException, errorWindow
        ' Exactly one message is expected: the permission text, with no error message beside it.
        Assert.Equal({"You do not have enough permissions to perform this operation!"}, Dialogs.Seen)
        Assert.Empty(Mdi.MdiChildren)
    End Sub

    <Fact>
    Public Sub WindowAndHelpCommandsDoTheirActions()
        Assert.Contains(P3_UI_Module.sSiteName, Mdi.Text)
        Assert.Contains(Registered.UserID, Mdi.Text)

        Choose(Mdi, "&Manage/Manage Properties")
        Choose(Mdi, "&Manage/Manage Tenants")
        Choose(Mdi, "Window/Tile")
        ' After Tile the first two children do not overlap; after Cascade they do.
        Assert.False(Mdi.MdiChildren(0).Bounds.IntersectsWith(Mdi.MdiChildren(1).Bounds))
        Choose(Mdi, "Window/Cascade")
        Assert.True(Mdi.MdiChildren(0).Bounds.IntersectsWith(Mdi.MdiChildren(1).Bounds))

        ' The desktop is hidden first so that its being visible afterwards proves the command
        ' showed it.
        Mdi.myDesktop.Hide()
        Choose(Mdi, "&Help/Show Welcome Screen")
        Assert.True(Mdi.myDesktop.Visible)

        Choose(Mdi, "&Help/About Property3")
        ' The About message is expected to include the units-used text from the module.
        Assert.Contains(Dialogs.Seen, Function(s) s.Contains(P3_UI_Module.UnitsUsedText()))
    End Sub

    <Fact>
    Public Sub TimerRunsTheBackgroundTasks()
        ' A monthly parking charge (9003) last posted 40 days ago: RunAllRecurringItems posts the one now due.
        Dim last As Date = Today.AddDays(-40)
        ' Billing every 30 days with the last posting 40 days ago: last + 30 is 10 days ago and
        ' due, while last + 60 is 20 days ahead, so exactly one posting falls due. Dates are
        ' written as M/d/yyyy text.
        Registered.Sql("INSERT INTO recurring_charge (recurring_charge_id, co_id, site_id, trans_code, billing_frequency, amount, expiration_date, last_trans_date, tenant_id, creationdate) VALUES ('R1', '" &
                       P3_UI_Module.CoID & "', 1, 9003, 30, 50, '" & Today.AddYears(1).ToString("M/d/yyyy") & "', '" & last.ToString("M/d/yyyy") & "', 'T1', '" & last.ToString("M/d/yyyy") & "')")
        ' Timer.OnTick is protected; invoking it raises Tick at once instead of waiting for the
        ' interval.
        GetType(Timer).GetMethod("OnTick", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(Mdi.tmrBackGroundTasks, {EventArgs.Empty})
        ' The tick runs its tasks on myBackGroundTasksThread; Join waits up to 20000 ms and
        ' returns False on timeout, which fails the assert.
        Assert.True(Mdi.myBackGroundTasksThread.Join(20000))
        ' One posting moves last_trans_date forward by a single period, to 10 days ago.
        Assert.Equal(last.AddDays(30), CDate(Registered.Sql("SELECT last_trans_date FROM recurring_charge WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)(0)))
    End Sub

End Class
