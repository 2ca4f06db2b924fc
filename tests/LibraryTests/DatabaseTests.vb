Imports System.Data
Imports P3DataLib
Imports P3Logic

' The database jobs, against the SQL Server stand-in loaded with
' p3_gui/Database/p3_schema.sql (port from P3_SQL_PORT, default 14330). Each test sets up
' its own company the way a registered install holds one: the company row through clsm_company,
' then the new-licensee procedure P3Register runs, which gives it site 1, the lists and the
' chart of accounts. The rest is made through the logic classes' InsertRecord calls and read
' back with the SQL the forms send.
Public Class DatabaseTests

    ''' <summary>
    ''' Drives tenants, units, leases and transactions through the business logic, then checks the
    ''' results through the stored procedures and SQL the screens use. Each test gets a fresh
    ''' company, set up in the constructor, so its lists contain only what that test inserts.
    ''' NewTenant and NewUnit insert records with their status codes translated to this company's
    ''' status ids. Run and Eligible read back through basLogic.ConnectionString, which is set
    ''' before the company is created.
    ''' </summary>
    Private Const User As String = "tester"
    Private ReadOnly co As String
    ''' <summary>
    ''' xUnit builds a new instance for each test, so each test gets its own business logic object
    ''' and company.
    ''' </summary>
    Private ReadOnly bus As New clsBusinessLogic

    Public Sub New()
        Dim port As String = Environment.GetEnvironmentVariable("P3_SQL_PORT")
        If String.IsNullOrEmpty(port) Then port = "14330"
        Dim conn As String = "server=127.0.0.1," & port & ";initial catalog=p3;user id=sa;password=p3;"
        Call New clsLogicStartUp().SetConnectionString(conn)
        Call New GLLogic.GLLogic().SetConnectionString(conn)

        ' The id is "T" followed by three upper-case hex digits from a GUID, for example T4C0.
        co = "T" & Guid.NewGuid().ToString("N").Substring(0, 3).ToUpper()
        Dim company As New clsm_company
        company.description = "Test Co " & co
        company.billing_cycle = 30
        company.grace_period = 5
        company.ar_method = clsBusinessLogic.ArBalanceForward
        company.InsertRecord(co, User)
        ' This has to follow InsertRecord, because the procedure works on the company row just
        ' added.
        Run("exec P3_system_new_licensee '" & co & "'")
    End Sub

    Private Shared Function Run(ByVal sql As String) As DataTable
        ' Each call opens its own classDataLib, and GetDataTable either returns the result set or
        ' throws.
        Return New classDataLib(P3Logic.basLogic.ConnectionString).GetDataTable(sql)
    End Function

    Private Function NewTenant(ByVal first As String, ByVal last As String) As clstenant
        Dim t As New clstenant
        t.first_name = first
        t.last_name = last
        t.tenant_status_code = clsBusinessLogic.P3TenantStatus.statusNew
        ' Status ids belong to a company, so the id is looked up by code for site 1 of this
        ' company.
        t.tenant_status_id = bus.GetTenantStatusIDByCode(t.tenant_status_code, 1, co)
        t.InsertRecord(co, 1, User)
        Return t
    End Function

    Private Function NewUnit(ByVal propertyCode As String, ByVal unitCode As String, ByVal rent As Decimal) As clsproperty
        Dim p As New clsproperty
        p.property_code = propertyCode
        p.unit_code = unitCode
        p.address = "1 Main St"
        p.rent = rent
        p.property_status_code = clsBusinessLogic.P3PropertyStatus.statusVacant
        p.property_status_id = bus.GetPropertyStatusIDByCode(p.property_status_code, 1, co)
        p.InsertRecord(co, 1, User)
        Return p
    End Function

    <Fact>
    Public Sub TenantLedgerAndBalanceComeFromPostedTransactions()
        Dim t As clstenant = NewTenant("Ann", "Lee")

        ' A charge of 120 is followed by a payment of 50. ApplyTenantCreditByLineItem then applies
        ' the payment against the charge.
        bus.ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Parking_Charge), "", 120D, Now, "", "parking", "", "", User, "", "", "")
        Dim pay As clstrans = bus.ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Tenant_Payment), "CH", 50D, Now, "1001", "payment", "", "", User, "", "", "")
        bus.ApplyTenantCreditByLineItem(t.tenant_id, 1, co, User)

        ' The payment, inserted and then updated by the apply, is not deposited yet: it has no
        ' deposit date, not the 1900 one an empty text would store.
        Dim stored As New clstrans With {.trans_id = pay.trans_id}
        stored.GetRecord(co, 1, User)
        Assert.Equal("", stored.deposit_date)
        Assert.Equal("", stored.last_late_fee_date)

        Dim ledger As DataTable = Run("exec p3_ui_get_tenant_ledger '" & t.tenant_id & "','" & co & "',1")
        Assert.Equal(2, ledger.Rows.Count)
        ' The charge row comes first, and its Line Bal. is 120 − 50 = 70.
        Assert.Equal(9003, CInt(ledger.Rows(0)("Code")))
        Assert.Equal(120D, CDec(ledger.Rows(0)("Debit")))
        Assert.Equal(70D, CDec(ledger.Rows(0)("Line Bal.")))
        ' The payment of 50 shows as a credit of -50, and its row's Line Bal. is 0.
        Assert.Equal(-50D, CDec(ledger.Rows(1)("Credit")))
        Assert.Equal(0D, CDec(ledger.Rows(1)("Line Bal.")))

        Dim tb As New clsTBalance
        tb.tenant_id = t.tenant_id
        tb.GetData(co, 1, t.tenant_id)
        ' The balance object agrees with the ledger: 120 − 50 = 70.
        Assert.Equal(70D, tb.balance)
        Assert.Equal(0D, tb.over_due)

        Dim list As DataTable = Run("EXEC p3_ui_get_tenant_list '" & co & "',1")
        ' The first column is the tenant id, and this company has only one tenant.
        Assert.Equal(t.tenant_id, CStr(list.Rows(0)(0)))
        Assert.Equal("Ann Lee", CStr(list.Rows(0)("Tenant Name")))
        Assert.Equal(70D, CDec(list.Rows(0)("Balance")))
    End Sub

    <Fact>
    Public Sub ReversedPaymentLeavesTheBalance()
        Dim t As clstenant = NewTenant("Bo", "Ray")
        bus.ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Parking_Charge), "", 80D, Now, "", "", "", "", User, "", "", "")
        Dim pay As clstrans = bus.ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Tenant_Payment), "CH", 80D, Now, "7", "", "", "", User, "", "", "")
        bus.ApplyTenantCreditByLineItem(t.tenant_id, 1, co, User)

        ' Reversing the 80 payment brings the balance back to the full 80 charge.
        bus.TransReversalCredit(pay.trans_id, 1, co, User)

        Dim row As DataRow = Run("EXEC p3_ui_get_tenant_balances '" & co & "',1,'" & t.tenant_id & "'").Rows(0)
        Assert.Equal(80D, CDec(row("balance")))
    End Sub

    <Fact>
    Public Sub RentRollListsActiveLeasesAndTheRentStillToPost()
        Dim p As clsproperty = NewUnit("R1", "R1-101", 900D)
        Dim t As clstenant = NewTenant("Cy", "Moss")
        Dim l As New clslease
        l.tenant_id = t.tenant_id
        l.property_id = p.property_id
        l.property_code = p.property_code
        l.unit_code = p.unit_code
        l.rent = 900D
        ' Move-in and move-out are set as M/D/YYYY text.
        l.move_in = "1/1/2024"
        l.move_out = "12/31/2030"
        l.lease_status_code = clsBusinessLogic.P3LeaseStatus.leaseActive
        l.lease_status_id = bus.GetLeaseStatusIDByCode(l.lease_status_code, 1, co)
        l.InsertRecord(co, 1, User)

        ' The January rent is posted with the property and lease ids, and '1/1/2024' is passed as
        ' the last argument.
        bus.ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Rent_Charge), "", 900D, Now, "", "rent", p.property_id, l.lease_id, User, "", "", "1/1/2024")

        Dim rr As DataTable = Run(" exec P3_ui_get_rentroll '" & co & "',1")
        Assert.Equal(1, rr.Rows.Count)
        Assert.Equal("R1-101", CStr(rr.Rows(0)(0)))
        Assert.Equal("Cy Moss", CStr(rr.Rows(0)("Name")))
        Assert.Equal(t.tenant_id, CStr(rr.Rows(0)("tenant_id")))
        ' Balance 900 is the rent charge posted with nothing paid against it.
        Assert.Equal(900D, CDec(rr.Rows(0)("Balance")))
        Assert.Equal(l.lease_id, CStr(rr.Rows(0)("lease_id")))

        ' January, already posted, returns no lease, while February returns this one.
        Assert.Equal(0, Eligible("1/1/2024").Rows.Count)
        Assert.Equal(l.lease_id, CStr(Eligible("2/1/2024").Rows(0)("lease_id")))
    End Sub

    ' The call LoadAllTenantsWithNoRentByMonth makes.
    Private Function Eligible(ByVal month As String) As DataTable
        ' co goes in as a parameter, while the month is joined into the SQL text.
        Dim cmd As SqlClient.SqlCommand = New classDataLib(P3Logic.basLogic.ConnectionString).GetSQLCommand("exec P3_ui_eligible_for_rent_lease_by_month @co_id,1,'" & month & "'")
        cmd.Parameters.AddWithValue("@co_id", co)
        Dim dt As New DataTable
        dt.Load(cmd.ExecuteReader(CommandBehavior.CloseConnection))
        Return dt
    End Function

    <Fact>
    Public Sub PropertyShowsItsUnitsAndTheLeaseOnAUnit()
        ' The building is a property row of its own with rent 0, and the units are added under it
        ' by code BLD.
        Dim building As clsproperty = NewUnit("BLD", "BLD", 0D)
        Assert.True(bus.AddUnitToProperty(building, "BLD", "BLD-1", "1 Main St #1", "2", "1", 700D, 950D, 950D, co, 1, User))
        Assert.True(bus.AddUnitToProperty(building, "BLD", "BLD-2", "1 Main St #2", "1", "1", 500D, 800D, 800D, co, 1, User))

        Dim units As DataTable = Run("exec p3_ui_get_property_units '" & co & "',1,'" & building.property_id & "','BLD'")
        Assert.Equal(2, units.Rows.Count)
        ' Row 0 is expected to be BLD-1, and its property_id is the unit that gets leased.
        Assert.Equal("BLD-1", CStr(units.Rows(0)("Unit Code")))
        Dim unit1 As String = CStr(units.Rows(0)("property_id"))

        Dim t As clstenant = NewTenant("Di", "North")
        ' The lease on BLD-1 runs from Jan 1 2024 to Dec 31 2030 at a rent of 950.
        bus.CreateLease(co, 1, t.tenant_id, unit1, "", 950D, 0D, 0D, 0D, #1/1/2024#, #12/31/2030#, User, 0D, "")

        Dim leases As DataTable = Run("exec p3_ui_get_property_leases '" & co & "',1,'" & unit1 & "'")
        Assert.Equal(1, leases.Rows.Count)
        Assert.Equal("Di North", CStr(leases.Rows(0)("Tenant")))
        Dim free As DataTable = Run("exec p3_ui_get_properties_with_no_lease '" & co & "',1")
        ' The leased unit drops out of the no-lease list, while the unleased BLD-2 stays in it.
        Assert.Equal(0, free.Select("property_id = '" & unit1 & "'").Length)
        Assert.Equal(1, free.Select("property_id = '" & CStr(units.Rows(1)("property_id")) & "'").Length)

        bus.Terminate_Lease(CStr(leases.Rows(0)("lease_id")), t.tenant_id, "", 100, co, 1, User, False)
        ' After termination the unit lists no leases.
        Assert.Equal(0, Run("exec p3_ui_get_property_leases '" & co & "',1,'" & unit1 & "'").Rows.Count)
    End Sub

    ' Two users have the same lease open. The other saves a new rent a moment later the same day;
    ' this user's save is then refused, and the other's rent stays.
    <Fact>
    Public Sub ChangeSavedByAnotherUserLaterTheSameDayIsNotOverwritten()
        Dim p As clsproperty = NewUnit("S1", "S1-101", 900D)
        Dim t As clstenant = NewTenant("Gil", "Hart")
        bus.CreateLease(co, 1, t.tenant_id, p.property_id, "", 900D, 0D, 0D, 0D, #1/1/2024#, #12/31/2030#, User, 0D, "")
        Dim leaseID As String = bus.GetTenantLeaseIDByTenantID(t.tenant_id, 1, co)
        Dim mine As New clslease With {.lease_id = leaseID}
        mine.GetRecord(co, 1, User)
        Dim theirs As New clslease With {.lease_id = leaseID}
        theirs.GetRecord(co, 1, "other")

        ' Waiting just over a second gives the other user's save a later time than this user's
        ' read, and the refusal below depends on that gap.
        Threading.Thread.Sleep(1100)
        theirs.rent = 950D
        theirs.UpdateRecord(co, 1, "other")
        mine.rent = 925D
        ' UpdateRecord throws instead of writing 925 over the other user's 950.
        Assert.Throws(Of Exception)(Sub() mine.UpdateRecord(co, 1, User))
        Assert.Equal(950D, CDec(Run("SELECT rent FROM lease WHERE lease_id = '" & leaseID & "'").Rows(0)(0)))
    End Sub

    <Fact>
    Public Sub UnitRentWithCentsIsSavedUnderACommaDecimalCulture()
        Dim was As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Dim unit As clsproperty
        Try
            ' de-DE writes decimals with a comma, so 850.5 formats there as 850,5.
            Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("de-DE")
            unit = NewUnit("ELM", "ELM-1", 850.5D)
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = was
        End Try
        ' The rent is read back after the culture is restored, and the cents must still be there.
        Assert.Equal(850.5D, CDec(Run("SELECT rent FROM property WHERE property_id = '" & unit.property_id & "' AND co_id = '" & co & "'").Rows(0)(0)))
    End Sub

End Class
