Imports p3_gui

''' <summary>
''' Import Data: a workbook (tests/GuiTests/Import.xls, made from the shipped template's columns)
''' named in frmImportData, previewed through the Jet provider's stand-in and written to the database.
''' </summary>
Public Class ImportTests

    ''' <summary>The import window showing the workbook's preview, as Preview leaves it.</summary>
    Private Shared Function Previewed(ByVal workbook As String) As frmImportData
        Dim f As New frmImportData
        f.Show()
        Dialogs.Pump()
        f.txtFilename.Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, workbook)
        f.cmdPreview.PerformClick()
        Dialogs.Pump()
        Return f
    End Function

    Private Shared Function Cells(ByVal item As ListViewItem) As String()
        Return item.SubItems.Cast(Of ListViewItem.ListViewSubItem)().Skip(1).Select(Function(s) s.Text).ToArray()
    End Function

    <Fact>
    Public Sub PreviewedWorkbookImportsItsPropertiesAndTenantsOnLeases()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim f As frmImportData = Previewed("Import.xls")

        Assert.Equal({"Loaded 2 properties and 1 tenant leases. To import click on the Import Now! button."}, Dialogs.Seen)
        Assert.True(f.cmdStartImport.Enabled)
        ' Every property row is listed; the one without a unit code is marked refused (icon 31).
        Dim props = f.lvwProperty.Items.Cast(Of ListViewItem)()
        Assert.Equal({"OAK-1", "OAK-2", ""}, props.Select(Function(i) Cells(i)(2)))
        Assert.Equal({16, 16, 31}, props.Select(Function(i) i.ImageIndex))
        Assert.Equal({"Ivy", "K", "Imported", #1/2/1980#.ToShortDateString, "123-45-6789", "555-0199", "OAK-2", #1/1/2024#.ToShortDateString, #12/31/2030#.ToShortDateString, "950", "0", "500"}, Cells(f.lvwTenant.Items(0)).Take(12))

        Dialogs.Seen.Clear()
        f.cmdStartImport.PerformClick()
        Dialogs.Pump()

        Assert.Equal({"Import 2 properties and 1 tenant leases are you sure?", "Import complete...successfully inserted 2 properties, and 1 tenants, and 1 leases...!"}, Dialogs.Seen)
        Assert.True(f.IsDisposed)
        Dim units = Registered.Sql("SELECT unit_code, rent, city FROM property WHERE co_id = '" & P3_UI_Module.CoID & "' ORDER BY unit_code").Rows.Cast(Of DataRow).Select(Function(r) r(0) & "|" & CInt(r(1)) & "|" & r(2))
        Assert.Equal({"OAK-1|850|Springfield", "OAK-2|950|Springfield"}, units)
        Dim lease As DataRow = Registered.Sql("SELECT t.first_name, t.last_name, p.unit_code, l.rent, l.deposit, l.move_in FROM tenant t JOIN lease l ON l.tenant_id = t.tenant_id JOIN property p ON p.property_id = l.property_id WHERE t.co_id = '" & P3_UI_Module.CoID & "' AND l.lease_status_code = 100").Rows(0)
        Assert.Equal({"Ivy", "Imported", "OAK-2"}, {lease(0), lease(1), lease(2)})
        Assert.Equal({950D, 500D}, {CDec(lease(3)), CDec(lease(4))})
        Assert.Equal(#1/1/2024#, CDate(lease(5)))
    End Sub

    <Fact>
    Public Sub WorkbookWithoutTenantSheetShowsTheErrorAndLeavesImportDisabled()
        Registered.Install()
        Dialogs.Watch()
        Dim f As frmImportData = Previewed("ImportNoTenant.xls")
        ' What the connection leaves to be finalized must not end the program.
        GC.Collect()
        GC.WaitForPendingFinalizers()

        Assert.Single(Dialogs.Seen)
        Assert.Contains("P3Tenant", Dialogs.Seen(0))
        Assert.False(f.cmdStartImport.Enabled)
        Assert.Empty(f.lvwProperty.Items)
        ' The window goes on: the next workbook previews.
        f.txtFilename.Text = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "Import.xls")
        f.cmdPreview.PerformClick()
        Dialogs.Pump()
        Assert.True(f.cmdStartImport.Enabled)
        f.Close()
    End Sub

End Class
