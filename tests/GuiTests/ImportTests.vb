Imports p3_gui

''' <summary>Import: the workbook's property and tenant sheets, as ImportFromExcel leaves them, written to the database.</summary>
Public Class ImportTests

    ''' <summary>A sheet as the Jet provider reads it: one text column a heading, one row a line.</summary>
    Private Shared Function Sheet(ByVal headings As String, ByVal ParamArray rows()() As Object) As DataSet
        Dim ds As New DataSet
        Dim t As DataTable = ds.Tables.Add()
        For Each h As String In headings.Split(","c)
            t.Columns.Add(h)
        Next
        For Each r As Object() In rows
            t.Rows.Add(r)
        Next
        Return ds
    End Function

    <Fact>
    Public Sub ImportWritesThePropertiesAndTenantsOnLeases()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim f As New frmImportData
        f.Show()
        Dialogs.Pump()
        f.dsProperties = Sheet("Rent,PropertyCode,UnitCode,Bedrooms,Bathrooms,SquareFeet,Address,City,State,Zip",
            New Object() {"850", "OAK", "OAK-1", "2", "1", "900", "1 Oak St", "Springfield", "IL", "62701"},
            New Object() {"950", "OAK", "OAK-2", "3", "2", "1100", "1 Oak St", "Springfield", "IL", "62701"})
        f.dsTenant = Sheet("FirstName,MI,LastName,DOB,SSN,Phone,UnitCode,MoveIn,MoveOut,Rent,BalanceForward,Deposit",
            New Object() {"Ivy", "K", "Imported", "1/2/1980", "123-45-6789", "555-0199", "OAK-2", Today.AddMonths(-1).ToShortDateString, Today.AddMonths(11).ToShortDateString, "950", "0", "500"})
        f.cmdStartImport.Enabled = True
        f.cmdStartImport.PerformClick()
        Dialogs.Pump()

        Assert.Equal({"Import 2 properties and 1 tenant leases are you sure?", "Import complete...successfully inserted 2 properties, and 1 tenants, and 1 leases...!"}, Dialogs.Seen)
        Assert.True(f.IsDisposed)
        Dim units = Registered.Sql("SELECT unit_code, rent, city FROM property WHERE co_id = '" & P3_UI_Module.CoID & "' ORDER BY unit_code").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & CInt(r(1)) & "|" & r(2))
        Assert.Equal({"OAK-1|850|Springfield", "OAK-2|950|Springfield"}, units)
        Dim lease As DataRow = Registered.Sql("SELECT t.first_name, t.last_name, p.unit_code, l.rent, l.deposit FROM tenant t JOIN lease l ON l.tenant_id = t.tenant_id JOIN property p ON p.property_id = l.property_id WHERE t.co_id = '" & P3_UI_Module.CoID & "' AND l.lease_status_code = 100").Rows(0)
        Assert.Equal({"Ivy", "Imported", "OAK-2"}, {lease(0), lease(1), lease(2)})
        Assert.Equal({950D, 500D}, {CDec(lease(3)), CDec(lease(4))})
    End Sub

End Class
