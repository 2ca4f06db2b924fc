Imports System.Data
Imports System.Data.SqlClient
Imports P3DataLib
Imports P3Logic

' classDataLib and clstenant_type as the program calls them, against the SQL Server stand-in
' (stubs/SqlServer) loaded with p3_gui/Database/p3_schema.sql; port from P3_SQL_PORT
' (default 14330). Each test works in its own company.
Public Class DataLibTests

    ''' <summary>
    ''' Tests the data library and a few logic classes against the live database reached through the
    ''' connection string built in the constructor. Each test writes its rows under its own random
    ''' company id, so tests don't see each other's data. Results are read back through
    ''' GetDataTable, FillDataset, GetSQLCommand or the logic classes. The constructor has to run
    ''' before any logic class is used, because it gives clstenant_type, clsBusinessLogic and
    ''' GLLogic, which get no connection here, the same string. Expected failures are asserted as a
    ''' plain Exception, with the SqlException further down the InnerException chain.
    ''' </summary>
    Private ReadOnly conn As String
    ''' <summary>
    ''' This is "D" followed by the first three hex digits of a new GUID in upper case, for example
    ''' D0A7. xUnit builds the class anew for each test, so every test gets its own id.
    ''' </summary>
    Private ReadOnly co As String = "D" & Guid.NewGuid().ToString("N").Substring(0, 3).ToUpper()

    Public Sub New()
        Dim port As String = Environment.GetEnvironmentVariable("P3_SQL_PORT")
        If String.IsNullOrEmpty(port) Then port = "14330"
        conn = "server=127.0.0.1," & port & ";initial catalog=p3;user id=sa;password=p3;"
        ' Both logic layers keep their own connection string, so both are set. The record classes
        ' below are called with no connection and rely on these two calls.
        Call New clsLogicStartUp().SetConnectionString(conn)
        Call New GLLogic.GLLogic().SetConnectionString(conn)
    End Sub

    <Fact>
    Public Sub RowRoundTripsWithEachColumnType()
        Dim db As New classDataLib(conn)
        ' ExecuteSQL returns the affected row count as a Long. The values cover a fractional
        ' bedrooms value, a money-like rent, a bit set from 1 and a date written month first.
        Assert.Equal(1L, db.ExecuteSQL("INSERT INTO property (property_id, co_id, site_id, unit_code, bedrooms, rent, custom_bit, fiscal_year_start, notes) " &
                                       "VALUES ('P1', '" & co & "', 1, 'U-1', 2.5, 950.25, 1, '7/4/2024', NULL)"))

        ' Text compares without case, and an M/D/YYYY literal compares as a date.
        Dim dt As DataTable = db.GetDataTable("SELECT property_id, site_id, unit_code, bedrooms, rent, custom_bit, fiscal_year_start, notes, " &
                                              "unit_code + '/' + CONVERT(varchar(10), site_id) AS label FROM property " &
                                              "WHERE co_id = '" & co.ToLower() & "' AND fiscal_year_start > '12/31/2023'")
        Assert.Equal(1, dt.Rows.Count)
        Dim row As DataRow = dt.Rows(0)
        Assert.Equal(1, CType(row("site_id"), Integer))
        Assert.Equal("U-1", CType(row("unit_code"), String))
        Assert.Equal(2.5D, CType(row("bedrooms"), Decimal))
        Assert.Equal(950.25D, CType(row("rent"), Decimal))
        Assert.True(CType(row("custom_bit"), Boolean))
        ' '7/4/2024' is read month first, so it is July 4 and not April 7.
        Assert.Equal(New DateTime(2024, 7, 4), CType(row("fiscal_year_start"), DateTime))
        ' The NULL inserted for notes comes back as DBNull, not as Nothing or an empty string.
        Assert.True(IsDBNull(row("notes")))
        ' The computed label joins unit_code and the site_id converted to varchar: 'U-1' + '/' +
        ' '1' gives 'U-1/1'.
        Assert.Equal("U-1/1", CType(row("label"), String))

        ' Rent goes from 950.25 + 50 to 1000.25, and custom_bit becomes False. Both are checked on
        ' the refilled DataSet below.
        Assert.Equal(1L, db.ExecuteSQL("UPDATE property SET rent = rent + 50, custom_bit = 0 WHERE property_id = 'P1' AND co_id = '" & co & "'"))
        ' An UPDATE that matches no row returns 0 rather than throwing.
        Assert.Equal(0L, db.ExecuteSQL("UPDATE property SET rent = 0 WHERE property_id = 'none' AND co_id = '" & co & "'"))

        ' FillDataset adds the primary key, so filling the same table again merges by key.
        Dim ds As New DataSet
        db.FillDataset("SELECT * FROM property WHERE co_id = '" & co & "'", ds, "property")
        db.FillDataset("SELECT * FROM property WHERE co_id = '" & co & "'", ds, "property")
        Assert.Equal(1, ds.Tables("property").Rows.Count)
        ' The key has three columns, so the second fill finds the same row by key and the count
        ' stays at 1.
        Assert.Equal(3, ds.Tables("property").PrimaryKey.Length)
        Assert.Equal(1000.25D, CType(ds.Tables("property").Rows(0)("rent"), Decimal))
        Assert.False(CType(ds.Tables("property").Rows(0)("custom_bit"), Boolean))

        ' Deleting by company removes the single row, so the query after it returns an empty
        ' table.
        Assert.Equal(1L, db.ExecuteSQL("DELETE FROM property WHERE co_id = '" & co & "'"))
        Assert.Equal(0, db.GetDataTable("SELECT * FROM property WHERE co_id = '" & co & "'").Rows.Count)
    End Sub

    <Fact>
    Public Sub ParameterizedCommandReadsByItsParameters()
        Dim db As New classDataLib(conn)
        db.ExecuteSQL("INSERT INTO job (job_id, co_id, site_id, reference, target_date) VALUES ('J1', '" & co & "', 1, 'Leak', '3/1/2024')")
        db.ExecuteSQL("INSERT INTO job (job_id, co_id, site_id, reference, target_date) VALUES ('J2', '" & co & "', 1, 'Paint', '3/9/2024')")

        ' ExecuteReader is called on this command with no Open, so GetSQLCommand must return it
        ' with an open connection.
        Dim cmd As SqlCommand = db.GetSQLCommand("select job_id from job where co_id = @co_id and site_id = 1 and target_date < @before and reference = @reference")
        cmd.Parameters.AddWithValue("@co_id", co)
        cmd.Parameters.AddWithValue("@before", New DateTime(2024, 3, 5))
        ' 'LEAK' finds 'Leak' only under case-insensitive comparison. J2 drops out because 3/9 is
        ' not before 3/5.
        cmd.Parameters.AddWithValue("@reference", "LEAK")
        Dim dt As New DataTable
        ' DataTable.Load reads to the end and closes the reader, and CloseConnection then closes
        ' the command's connection.
        dt.Load(cmd.ExecuteReader(CommandBehavior.CloseConnection))
        Assert.Equal(1, dt.Rows.Count)
        Assert.Equal("J1", CType(dt.Rows(0)("job_id"), String))
    End Sub

    <Fact>
    Public Sub StoredProceduresRunWithTheirArguments()
        Dim db As New classDataLib(conn)
        db.ExecuteSQL("INSERT INTO m_company (co_id, description) VALUES ('" & co & "', 'Proc Co')")
        ' The licensee procedure needs the m_company row inserted just above. The trans type list
        ' below has rows only after it has run.
        db.GetDataTable("exec P3_system_new_licensee '" & co & "'")

        Dim list As DataTable = db.GetDataTable("exec p3_ui_get_trans_type_all '" & co & "', 1")
        Assert.True(list.Rows.Count > 0)
        Assert.Contains(" - ", CType(list.Rows(0)("name"), String))

        ' The same procedure, called by name with named parameters, returns nothing for site 2.
        ' The licensee setup filled site 1 only.
        Dim cmd As SqlCommand = db.GetSQLCommand("p3_ui_get_trans_type_all")
        cmd.CommandType = CommandType.StoredProcedure
        cmd.Parameters.AddWithValue("@co_id", co)
        cmd.Parameters.AddWithValue("@site_id", 2)
        Dim dt As New DataTable
        dt.Load(cmd.ExecuteReader(CommandBehavior.CloseConnection))
        Assert.Equal(0, dt.Rows.Count)
    End Sub

    <Fact>
    Public Sub TenantTypeIsAddedReadChangedAndRemoved()
        Dim tt As New clstenant_type
        tt.tenant_type_code = 300
        tt.description = "Student housing"
        ' InsertRecord assigns tenant_type_id itself, and the first one in a fresh company is
        ' expected to equal the literal in the next assert.
        tt.InsertRecord(co, 1, "ann")
        Assert.Equal("TY1S20001", tt.tenant_type_id)

        Dim read As New clstenant_type
        read.tenant_type_id = tt.tenant_type_id
        ' GetRecord loads by the tenant_type_id set on the object beforehand.
        read.GetRecord(co, 1, "ann")
        Assert.Equal(300L, read.tenant_type_code)
        Assert.Equal("Student housing", read.description)
        Assert.Equal("ann", read.enteredby)
        Assert.True(IsDate(read.creationdate))

        read.description = "Senior"
        ' UpdateRecord stores the passing user as lastuser_id, as the read after it shows.
        read.UpdateRecord(co, 1, "bob")
        read.GetRecord(co, 1, "bob")
        Assert.Equal("Senior", read.description)
        Assert.Equal("bob", read.lastuser_id)

        read.DeleteRecord(co, 1, "bob")
        ' Once the row is deleted, GetRecord throws a plain Exception instead of returning an
        ' empty object.
        Assert.Throws(Of Exception)(Sub() read.GetRecord(co, 1, "bob"))
    End Sub

    ' A bank account's register as GLLogic reads it: the opening balance (a journal with no
    ' register row, kept by the old outer join *= of GetRegisterDT) and a check to print (to_print
    ' stored from VB's True as -1); balances summed in a procedure or by the function
    ' GLAccount_balance come back as money, which the lists format as currency.
    <Fact>
    Public Sub BankRegisterChecksToPrintAndListBalancesAsMoney()
        Dim db As New classDataLib(conn)
        db.ExecuteSQL("INSERT INTO m_company (co_id, description) VALUES ('" & co & "', 'GL Co')")
        db.GetDataTable("exec P3_system_new_licensee '" & co & "'")
        Dim gl As New GLLogic.GLLogic
        ' The returned Long is the new account's code, used as bank in every GLLogic call below.
        Dim bank As Long = gl.NewBankAccountGLAccount(co, "Checking", "Operating", "ann")
        ' The opening balance of 500 is dated Jan 2, before the Jan 5 check, so it is the first
        ' register row.
        gl.AddBankOpeningBalance(co, bank, "BA1", 500D, #1/2/2024#, "ann")
        Dim line As New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 120.5D}
        ' The check for 120.5 has one line item of the same amount on account 6031. It is expected
        ' on the to-print list below.
        gl.SubmitCheck(co, "BA1", bank, 101, #1/5/2024#, 120.5D, "", "Bob", "", "V1", 1, "vendor", "repairs", "ann", True, False, New Collection From {line})

        Dim register As DataTable = gl.GetRegisterDT(co, bank, #1/1/2024#, #1/31/2024#)
        Assert.Equal(2, register.Rows.Count)
        ' The opening balance has no check number, so its Check # is DBNull.
        Assert.True(IsDBNull(register.Rows(0)("Check #")))
        Assert.Equal(500D, CDec(register.Rows(0)("Balance")))
        Assert.Equal("101", CStr(register.Rows(1)("Check #")))
        ' The running balance is 500 − 120.5 = 379.5.
        Assert.Equal(379.5D, CDec(register.Rows(1)("Balance")))
        Assert.Equal(1, gl.GetChecksToPrintDT(co, bank).Rows.Count)

        Dim t As New clstenant With {.first_name = "Ann", .last_name = "Lee"}
        t.InsertRecord(co, 1, "ann")
        Call New clsBusinessLogic().ProcessTrans(co, 1, t.tenant_id, CStr(clsBusinessLogic.P3TransType.Parking_Charge), "", 45.25D, Now, "", "parking", "", "", "ann", "", "", "")
        ' The one tenant in this company is row 0. Its 45.25 parking charge comes back typed as
        ' Decimal, the .NET type SQL money maps to.
        Assert.Equal(45.25D, Assert.IsType(Of Decimal)(db.GetDataTable("EXEC p3_ui_get_tenant_list '" & co & "',1").Rows(0)("Balance")))
        ' The function is named with a database and schema (property3.dbo), so that name has to
        ' resolve on the server this connects to.
        Dim accounts As DataTable = db.GetDataTable("select account_id, account_type, account_code as [Account Code], Description, property3.dbo.GLAccount_balance(co_id,account_code) as [Balance] from account where co_id ='" & co & "' and account_code = " & bank)
        ' The function's balance agrees with the register: 379.5.
        Assert.Equal(379.5D, Assert.IsType(Of Decimal)(accounts.Rows(0)("Balance")))

        ' Where the decimal separator is a comma, a check's amounts still reach the ledger.
        Dim before As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        ' A clone is edited because the thread's current culture may be read-only.
        Dim comma As Globalization.CultureInfo = CType(before.Clone(), Globalization.CultureInfo)
        comma.NumberFormat.NumberDecimalSeparator = ","
        comma.NumberFormat.NumberGroupSeparator = "."
        Threading.Thread.CurrentThread.CurrentCulture = comma
        Try
            gl.SubmitCheck(co, "BA1", bank, 102, #1/6/2024#, 10.25D, "", "Bob", "", "V1", 1, "vendor", "paint", "ann", True, False, New Collection From {New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 10.25D}})
        Finally
            ' Restoring the culture in Finally means a failing SubmitCheck can't leave the thread
            ' on the comma culture for later tests.
            Threading.Thread.CurrentThread.CurrentCulture = before
        End Try
        ' 379.5 − 10.25 = 369.25. An amount misread under the comma culture would give a different
        ' balance.
        Assert.Equal(369.25D, gl.GLAccountBalance(co, bank))
    End Sub

    <Fact>
    Public Sub ServerErrorsReachTheCallerWithTheirMessage()
        Dim db As New classDataLib(conn)
        ' GetDataTable wraps the server error in a plain Exception, and the server's own message
        ' is on its InnerException.
        Dim missing As Exception = Assert.Throws(Of Exception)(Function() db.GetDataTable("SELECT * FROM no_such_table"))
        Assert.IsType(Of SqlException)(missing.InnerException)
        Assert.Contains("Invalid object name 'no_such_table'", missing.InnerException.Message)

        db.ExecuteSQL("INSERT INTO tenant_type (tenant_type_id, co_id, site_id) VALUES ('X1', '" & co & "', 1)")
        Dim twice As Exception = Assert.Throws(Of Exception)(Function() db.ExecuteSQL("INSERT INTO tenant_type (tenant_type_id, co_id, site_id) VALUES ('X1', '" & co & "', 1)"))
        ' The second insert repeats tenant_type_id, co_id and site_id, and the inner SqlException
        ' carries number 2627.
        Assert.Equal(2627, CType(twice.InnerException, SqlException).Number)
    End Sub

    ' Each call gives its connection back, so instances dropped after a call hold none from a pool
    ' of one, and an instance serves again after a reader closed its connection.
    <Fact>
    Public Sub EachCallGivesItsConnectionBack()
        ' conn ends in ';', so these settings append cleanly. With a pool of one, a connection
        ' left open makes the next open wait and fail after one second.
        Dim one As String = conn & "Max Pool Size=1;Connect Timeout=1;"
        ' Each instance is dropped after one call. The next instance can open only if the previous
        ' one gave the single pooled connection back.
        Assert.Equal(0L, New classDataLib(one).ExecuteSQL("UPDATE property SET rent = 0 WHERE co_id = '" & co & "'"))
        Assert.True(New classDataLib(one).FillDataset("SELECT * FROM property WHERE co_id = '" & co & "'", New DataSet, "property"))
        ' Fill returns the number of rows loaded: 0, since this test's company has no property
        ' rows.
        Assert.Equal(0, New classDataLib(one).GetSQLAdapter("SELECT * FROM property WHERE co_id = '" & co & "'").Fill(New DataTable))
        Dim db As New classDataLib(one)
        Dim cmd As SqlCommand = db.GetSQLCommand("SELECT * FROM property WHERE co_id = @co_id")
        cmd.Parameters.AddWithValue("@co_id", co)
        ' Closing the reader closes its connection through CloseConnection, which frees the one
        ' pool slot for the same instance's ExecuteSQL.
        cmd.ExecuteReader(CommandBehavior.CloseConnection).Close()
        Assert.Equal(0L, db.ExecuteSQL("UPDATE property SET rent = 0 WHERE co_id = '" & co & "'"))
    End Sub

    ' No server listens on the port: after its tries the open error itself reaches the caller,
    ' not a later complaint about an unopened connection.
    <Fact>
    Public Sub UnreachableServerReachesTheCallerAsTheOpenError()
        ' Port 1 with a two-second timeout makes the open fail quickly.
        Dim db As New classDataLib("server=127.0.0.1,1;initial catalog=p3;user id=sa;password=p3;Connect Timeout=2;")
        Dim failed As Exception = Assert.Throws(Of Exception)(Function() db.ExecuteSQL("UPDATE property SET rent = 0 WHERE co_id = '" & co & "'"))
        ' The SqlException from the open sits two levels below the Exception that reaches the
        ' caller.
        Assert.IsType(Of SqlException)(failed.InnerException.InnerException)
    End Sub

End Class
