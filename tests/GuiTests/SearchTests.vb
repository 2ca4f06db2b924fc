Imports P3Logic
Imports p3_gui

''' <summary>The search window over tenants, properties and vendors.</summary>
Public Class SearchTests

    ''' <summary>
    ''' The criteria are typed, Search is clicked and the loop is pumped, so the list is complete
    ''' before it is read.
    ''' </summary>
    Private Shared Function Found(ByVal f As frmSearch, ByVal criteria As String) As IEnumerable(Of String)
        f.txtCriteria.Text = criteria
        f.cmdSearch.PerformClick()
        Dialogs.Pump()
        ' Each row's Tag is the record id. ToList copies the ids, so later searches do not change
        ' a result already returned.
        Return f.lvwSearch.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).ToList()
    End Function

    <Fact>
    Public Sub PartOfANameFindsTheRecordWhichOpensAndNoMatchListsNothing()
        Registered.Install()
        Dialogs.Watch()
        Dim t As clstenant = WorkOrderTests.LetUnit("Annabel", "Quist")
        WorkOrderTests.LetUnit("Bert", "Other")
        Dim v As New GLLogic.clsvendor
        v.company_name = "Drainwise Plumbing"
        v.InsertRecord(P3_UI_Module.CoID, Registered.UserID)
        Dim main As New Form With {.IsMdiContainer = True}
        main.Show()
        Dim f As New frmSearch
        f.MdiParent = main
        f.Show()
        Dialogs.Pump()

        ' The fragment lies inside the first tenant's first name and in none of the other records,
        ' so exactly one id comes back.
        Assert.Equal({t.tenant_id}, Found(f, "nnab"))
        Assert.Equal("1 record(s)", f.lblTotal.Text)
        f.lvwSearch.Items(0).Selected = True
        f.cmdDetails.PerformClick()
        Dialogs.Pump()
        ' Details opens the chosen record's window as an MDI child of main, keyed by that tenant's
        ' id.
        Assert.Equal(t.tenant_id, main.MdiChildren.OfType(Of tenant).Single().KeyValue)

        Assert.Empty(Found(f, "zzqx"))
        Assert.Equal("0 record(s)", f.lblTotal.Text)
        ' With no rows there is nothing to open, so Details is disabled.
        Assert.False(f.cmdDetails.Enabled)

        f.optProperty.Checked = True
        ' The property option searches a different table. Only the count is checked because the
        ' property ids made by LetUnit are not kept here.
        Assert.Equal(2, Found(f, "MAPL").Count)
        f.optVendor.Checked = True
        ' Lower-case "drainw" matches the company name typed with capitals, so the match ignores
        ' case.
        Assert.Equal({v.vendor_id}, Found(f, "drainw"))
        Assert.Empty(Dialogs.Seen)
        main.Close()
    End Sub

End Class
