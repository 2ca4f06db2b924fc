Imports p3_gui

''' <summary>The vendor service's jobs, against its stand-in, which answers as for an unpaid customer.</summary>
Public Class ServiceTests

    ''' <summary>
    ''' SubItems includes the item's own text at index 0, so each array starts with the first
    ''' column.
    ''' </summary>
    Private Shared Function Rows(ByVal lvw As ListView) As IEnumerable(Of String())
        Return lvw.Items.Cast(Of ListViewItem).Select(Function(i) i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text).ToArray()).ToList()
    End Function

    <Fact>
    Public Sub BackupSendsEveryUserTableAndIsListedAmongTheRecentBackups()
        Registered.Install()
        Dialogs.Watch()
        ' One leased tenant puts rows in the property, tenant and lease tables that the backup row
        ' counts.
        WorkOrderTests.LetUnit("Bea", "Backup")
        Dim f As New frmOffsiteGUARD
        f.Show()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        ' The list shows nothing before the first backup, so the single row below can only come
        ' from Backup Now.
        Assert.Empty(f.ctlListView.Items)

        f.cmdBackupNow.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Dim backup As String() = Rows(f.ctlListView).Single()
        ' properties, tenants, transactions, leases, as the stand-in counts the tables it kept
        Assert.Equal({"1", "1", "0", "1"}, backup.Skip(2).Take(4))
        Dim kept As New DataSet
        ' backup(6) is the name under which the backup's XML is kept in
        ' P3_SVC_STORE/backups/_<CoID>. Single requires exactly one file by that name.
        kept.ReadXml(IO.Directory.GetFiles(IO.Path.Combine(Environment.GetEnvironmentVariable("P3_SVC_STORE"), "backups", "_" & P3_UI_Module.CoID), backup(6) & ".xml").Single())
        ' In sysobjects, type 'u' lists the database's user tables. Both lists are sorted, so only
        ' the set of names has to match, not their order.
        Dim tables = Registered.Sql("SELECT name FROM sysobjects WHERE type = 'u'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToList()
        Assert.Equal(tables.OrderBy(Function(n) n), kept.Tables.Cast(Of DataTable).Select(Function(t) t.TableName).OrderBy(Function(n) n))

        ' Restoring is for subscribers, which an unpaid customer is not.
        f.cmdInstantRestore.PerformClick()
        Dialogs.Pump()
        Assert.Equal({"You are not setup for the OffsiteGUARD(tm) Service. To signup please contact Property3 Support!"}, Dialogs.Seen)
        f.Close()
    End Sub

    <Fact>
    Public Sub UnitCapacityReachedOpensTheShoppingWindowWithTheCatalog()
        Registered.Install()
        ' With a limit of one unit, the first import row fits and the second reaches the capacity.
        P3_UI_Module.MaxUnits = 1
        ' Yes answers every question box, so the capacity question goes on to open the shopping
        ' window.
        Dialogs.Watch(DialogResult.Yes)
        Dim import As New frmImportData
        import.Show()
        import.dsProperties = New DataSet
        ' Ten columns named c0 to c9 are filled by position: code, building, unit, then the
        ' remaining unit and address fields.
        import.dsProperties.Tables.Add().Columns.AddRange(Enumerable.Range(0, 10).Select(Function(i) New DataColumn("c" & i)).ToArray())
        import.dsProperties.Tables(0).Rows.Add("700", "ELM", "ELM-1", "1", "1", "600", "2 Elm St", "Springfield", "IL", "62701")
        import.dsProperties.Tables(0).Rows.Add("700", "ELM", "ELM-2", "1", "1", "600", "2 Elm St", "Springfield", "IL", "62701")
        import.dsTenant = New DataSet
        ' An empty tenant table means the import adds properties only.
        import.dsTenant.Tables.Add()
        ' The button is enabled directly so the click runs the import over the two datasets built
        ' above.
        import.cmdStartImport.Enabled = True
        import.cmdStartImport.PerformClick()
        Dialogs.Pump()
        Assert.Contains(Dialogs.Seen, Function(m) m.StartsWith("Unit Capacity has been reached."))
        ' Only one property row exists, because the import stopped at the second unit.
        Assert.Equal(1, Registered.Sql("SELECT * FROM property WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows.Count)

        Dim f As frmShopping = Application.OpenForms.OfType(Of frmShopping).Last()
        ' Two messages were shown: the capacity notice and whatever the shopping window showed on
        ' opening.
        Assert.Equal(2, Dialogs.Seen.Count)
        Assert.Contains(Rows(f.ctlListView), Function(r) r(0) = "P3-SEAT" AndAlso r(2).StartsWith("Additional network seat"))
        Assert.Equal(3, f.ctlListView.Items.Count)
        f.cmdBuy.PerformClick()
        ' Buy with nothing checked is refused with a message, and nothing else is asserted about
        ' the purchase.
        Assert.Equal("Please select one or more products to purchase!", Dialogs.Seen.Last())
        f.Close()
        import.Close()
    End Sub

    <Fact>
    Public Sub ErrorWindowShowsTheErrorAndSendsItToTheErrorLog()
        Registered.Install()
        Dialogs.Watch()
        Dim log As String = IO.Path.Combine(Environment.GetEnvironmentVariable("P3_SVC_STORE"), "P3SystemService.log")
        ' A fresh GUID makes the mark unique, so an entry left in the log by an earlier run cannot
        ' satisfy the search.
        Dim mark As String = "Disk full " & Guid.NewGuid().ToString("N")
        P3_UI_Module.ErrorMessage(New Exception(mark), "frmTest_Save", "row 7")
        Assert.StartsWith(mark, Dialogs.Seen.Single())
        ' The error goes to the service on its own thread, two seconds later.
        Dim sent As Boolean = False
        ' The log is polled up to 100 times, 100 ms apart, which gives the service about ten
        ' seconds to write the entry.
        For i As Integer = 1 To 100
            sent = IO.File.Exists(log) AndAlso IO.File.ReadAllText(log).Contains(mark)
            If sent Then Exit For
            Threading.Thread.Sleep(100)
        Next
        Assert.True(sent)
        Dim text As String = IO.File.ReadAllText(log)
        ' LastIndexOf with a start index searches backward from the mark. The entry therefore
        ' starts at this error's own "LogError" header, and the fields checked below come from it
        ' and not from an older entry.
        Dim entry As String = text.Substring(text.LastIndexOf("LogError", text.IndexOf(mark)))
        Assert.Contains("co_id: " & P3_UI_Module.CoID, entry)
        Assert.Contains("sSource: frmTest_Save", entry)
        Assert.Contains("sData: row 7", entry)
    End Sub

    <Fact>
    Public Sub UpdateCheckSaysThereIsNone()
        Registered.Install()
        Dialogs.Watch()
        ' The automatic check reports no new version without showing anything. The manual check
        ' then shows exactly one message.
        Assert.False(P3_UI_Module.SystemCheckForNewVersion())
        P3_UI_Module.ManualCheckForNewVersion(True)
        Assert.Equal({"There are currently no updates to be installed!"}, Dialogs.Seen)
    End Sub

End Class
