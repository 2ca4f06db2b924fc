Imports p3_gui

''' <summary>
''' Reports, behind the licence check: each goes through PrintReport as its command or form calls it
''' and opens the report viewer on its p3_report file, logged on to the install's database.
''' </summary>
Public Class ReportTests

    ''' <summary>
    ''' Every report a command prints. A menu command passes its entity and no parameter; the tenant,
    ''' deposit, work-order and check printing calls each add the one parameter param.
    ''' </summary>
    ''' <summary>
    ''' Every report a command prints, walked on one install. A menu command passes its entity and no
    ''' parameter; the tenant, deposit, work-order and check printing calls each add their one parameter.
    ''' </summary>
    <Fact>
    Public Sub EveryReportOpensInTheViewerWithItsFileAndParameters()
        ' The install supplies the p3_report rows, CoID and SiteID that every case is checked
        ' against. LogOn has to run after it so that the viewer's logon text names this install's
        ' server, database and user.
        Registered.Install()
        LogOn()
        ' Seen is never cleared inside the loop, so the first message box any case raises fails
        ' the assertion for that case and ends the walk at that report.
        Dialogs.Watch()
        ' Each row holds three values: the report id, the entity string PrintReport receives, and
        ' the name of the one parameter a dedicated printing call sets. Deposit_Tickets appears
        ' twice. Its first row runs it from a menu with no parameter, and its second runs it
        ' through PrintDepositTicket with journal_id.
        Dim cases As Object(,) = {
            {CInt(P3Reports.Amenity_Listing), "", ""},
            {CInt(P3Reports.Amenity_Listing_By_Property), "", ""},
            {CInt(P3Reports.appliance), "", ""},
            {CInt(P3Reports.Audit_Users), "", ""},
            {CInt(P3Reports.Audit_Property), "", ""},
            {CInt(P3Reports.Audit_Reversal), "", ""},
            {CInt(P3Reports.Audit_Tenants), "", ""},
            {CInt(P3Reports.Audit_Transaction_Entry), "", ""},
            {CInt(P3Reports.Bank_Deposit), "", ""},
            {CInt(P3Reports.bank_account), "", ""},
            {CInt(P3Reports.Brand), "", ""},
            {CInt(P3Reports.Chart_of_Accounts), "", ""},
            {CInt(P3Reports.Delinquencies), "", ""},
            {CInt(P3Reports.Deposit_Tickets), "", ""},
            {CInt(P3Reports.job_type), "", ""},
            {CInt(P3Reports.lease_type), "", ""},
            {CInt(P3Reports.line_item), "", ""},
            {CInt(P3Reports.Monthly_rent_By_Property), "", ""},
            {CInt(P3Reports.Monthly_rent_by_tenant), "", ""},
            {CInt(P3Reports.Move_In_Move_Out), "", ""},
            {CInt(P3Reports.notes_by_owner), "", ""},
            {CInt(P3Reports.notes_by_property), "", ""},
            {CInt(P3Reports.notes_by_tenant), "", ""},
            {CInt(P3Reports.notes_by_vendor), "", ""},
            {CInt(P3Reports.owner), "", ""},
            {CInt(P3Reports.p_manager), "", ""},
            {CInt(P3Reports.parking_garage_by_assignment), "", ""},
            {CInt(P3Reports.Property_Listing), "", ""},
            {CInt(P3Reports.property_amenity), "", ""},
            {CInt(P3Reports.property_owner), "", ""},
            {CInt(P3Reports.property_type), "", ""},
            {CInt(P3Reports.recurring_charge_by_owner), "", ""},
            {CInt(P3Reports.recurring_charge_by_property), "", ""},
            {CInt(P3Reports.recurring_charge_by_tenant), "", ""},
            {CInt(P3Reports.recurring_charge_by_vendor), "", ""},
            {CInt(P3Reports.referral_type), "", ""},
            {CInt(P3Reports.relationship_type), "", ""},
            {CInt(P3Reports.Rent_Roll), "rentroll", ""},
            {CInt(P3Reports.Security_Deposits), "", ""},
            {CInt(P3Reports.Site), "", ""},
            {CInt(P3Reports.tenant_statement), "tenant", ""},
            {CInt(P3Reports.technician), "", ""},
            {CInt(P3Reports.Tenant_Pet_Listing), "", ""},
            {CInt(P3Reports.Tenant_Birhtdays), "", ""},
            {CInt(P3Reports.Tenant_Listing), "", ""},
            {CInt(P3Reports.tenant_occupant_by_tenant), "", ""},
            {CInt(P3Reports.termination_type), "", ""},
            {CInt(P3Reports.trans_type), "", ""},
            {CInt(P3Reports.transaction_listings), "", ""},
            {CInt(P3Reports.Users), "", ""},
            {CInt(P3Reports.Vendor_Listing), "", ""},
            {CInt(P3Reports.vendor_type), "", ""},
            {CInt(P3Reports.Work_order_by_property), "", ""},
            {CInt(P3Reports.Work_Order_by_Status), "", ""},
            {CInt(P3Reports.Work_order_by_technician), "", ""},
            {CInt(P3Reports.Work_Order_By_Tenant), "", ""},
            {CInt(P3Reports.Work_order_by_vendor), "", ""},
            {CInt(P3Reports.Balance_Sheet), "account", ""},
            {CInt(P3Reports.Income_Statement), "account", ""},
            {CInt(P3Reports.Cash_Flow_Statement), "account", ""},
            {CInt(P3Reports.Trial_Balance), "account", ""},
            {CInt(P3Reports.Owner_Equity_Statement), "account", ""},
            {CInt(P3Reports.Lease_Expiration), "lease", ""},
            {CInt(P3Reports.single_tenant_statement), "", "tenant_id"},
            {CInt(P3Reports.Tenant_Receipt), "", "tenant_id"},
            {CInt(P3Reports.Deposit_Tickets), "", "journal_id"},
            {CInt(P3Reports.Work_Order_Ticket), "", "job_id"},
            {CInt(P3Reports.Standard_Check), "", "register_id"},
            {CInt(P3Reports.Standard_Check_MICR), "", "register_id"},
            {CInt(P3Reports.Voucher_Check), "", "register_id"},
            {CInt(P3Reports.Voucher_Check_MICR), "", "register_id"}
        }
        ' GetUpperBound(0) is the index of the last row, so a row added to the table is walked
        ' with no other change.
        For i As Integer = 0 To cases.GetUpperBound(0)
            ' The Object cells convert implicitly to Integer and String, so column 0 must stay a
            ' CInt of the enum and columns 1 and 2 must stay strings.
            Dim report As Integer = cases(i, 0), entity As String = cases(i, 1), param As String = cases(i, 2)
            ' The value is different for each report id. For a report id of 12 it would be "X12",
            ' so a parameter value read back from the viewer belongs to this case only.
            Dim value As String = "X" & report
            Select Case param
                Case "tenant_id"
                    Dim t As New P3Logic.clstenant With {.tenant_id = value}
                    ' Two rows share tenant_id, and the report id decides which printing call gets
                    ' the tenant.
                    If report = P3Reports.Tenant_Receipt Then PrintTenantReceipt(Nothing, t) Else PrintTenantStatement(Nothing, t)
                Case "journal_id"
                    PrintDepositTicket(Nothing, New GLLogic.clsjournal With {.journal_id = value})
                Case "job_id"
                    PrintWorkOrderTicket(Nothing, New P3Logic.clsjob With {.job_id = value})
                Case "register_id"
                    ' The check's bank account picks the check layout.
                    Dim bank As New GLLogic.clsbank_account With {.account_name = "Operating " & report, .check_type = report}
                    ' Inserting the account gives it a bank_account_id for the register to refer
                    ' to. Because each check layout gets its own account with check_type set to
                    ' that report id, PrintCheck has to pick the layout from the account.
                    bank.InsertRecord(CoID, Registered.UserID)
                    PrintCheck(Nothing, New GLLogic.clsregister With {.register_id = value, .bank_account_id = bank.bank_account_id})
                Case Else
                    ' Every row without a parameter goes through the menu path: its entity, no
                    ' extra values, and the install's company and site.
                    PrintReport(Nothing, report, entity, Nothing, "", CoID, SiteID, "")
            End Select
            ' The viewer opens through the message loop, so the loop is pumped before OpenForms is
            ' searched.
            Dialogs.Pump()

            ' The failure text carries the report id and every message seen, so a failing row can
            ' be identified.
            Assert.True(Dialogs.Seen.Count = 0, report & ": " & String.Join("|", Dialogs.Seen))
            ' Single requires exactly one viewer, and closing it before the next case keeps that
            ' true on every pass.
            Dim viewer As frmReportViewer = Application.OpenForms.OfType(Of frmReportViewer).Single()
            ' The viewer's first child control holds the text the asserts read: the report file,
            ' the logon line and the parameter lines.
            Dim shown As String = viewer.cViewer.Controls(0).Text
            viewer.Close()
            ' The expected file name and site flag come from the database row, not from the enum,
            ' so a changed p3_report row changes what is expected.
            Dim row As DataRow = Registered.Sql("SELECT filename, no_site_id FROM p3_report WHERE report_id = " & report).Rows(0)
            ' The report file is expected directly under the program's startup folder.
            Assert.Contains("Report: " & Application.StartupPath & "\" & CStr(row("filename")), shown)
            Assert.Contains(": server " & sSQLServername & ", database " & sSQLCatalog & ", user " & sSQLLoginID, shown)
            Assert.Contains("@co_id = " & CoID, shown)
            ' The equality holds in two ways only: @site_id = 1 is shown when no_site_id is false,
            ' and it is absent when no_site_id is true. It relies on the install's SiteID being 1.
            Assert.True(Not CBool(row("no_site_id")) = shown.Contains("@site_id = 1"), report & ": " & shown)
            ' Only rows with a parameter check a value, which is the "X"-prefixed value built
            ' above.
            If param <> "" Then Assert.Contains("@" & param & " = " & value, shown)
        Next
    End Sub

    <Fact>
    Public Sub ReportWithoutItsRowShowsTheProgramsErrorMessage()
        Registered.Install()
        LogOn()
        ' With its p3_report row removed, PrintReport has no file to open for Rent_Roll.
        Registered.Sql("DELETE FROM p3_report WHERE report_id = " & CInt(P3Reports.Rent_Roll))
        Dialogs.Watch()
        PrintReport(Nothing, P3Reports.Rent_Roll, "", Nothing, "", CoID, SiteID, "")
        Dialogs.Pump()
        ' No viewer may stay open, and the only message must be the load failure.
        Assert.Empty(Application.OpenForms.OfType(Of frmReportViewer))
        Assert.True(Dialogs.Seen.Count = 1 AndAlso Dialogs.Seen(0).StartsWith("Load report failed"), String.Join("|", Dialogs.Seen))
    End Sub

    ''' <summary>The server, catalog and user that Load_Co_ID reads from the data config, here the install's.</summary>
    Private Shared Sub LogOn()
        ' SqlConnectionStringBuilder parses the install's connection string, so each field below
        ' is read by key rather than by splitting text.
        Dim data As New System.Data.SqlClient.SqlConnectionStringBuilder(Registered.Conn)
        sSQLServername = data.DataSource
        sSQLCatalog = data.InitialCatalog
        sSQLLoginID = data.UserID
        ' The password is not shown in the viewer text, but it is set so that the viewer's logon
        ' gets the whole set of credentials.
        sSQLPassword = data.Password
    End Sub

End Class
