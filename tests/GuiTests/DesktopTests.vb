Imports p3_gui

''' <summary>The desktop panel (explorer, occupancy, rental income) and the shortcut links.</summary>
Public Class DesktopTests

    ''' <summary>
    ''' Raises the link's protected OnLinkClicked through reflection with the link's first entry, so
    ''' the control's own LinkClicked handler runs as it would on a click; Dialogs.Pump is called
    ''' before the caller looks at the windows it opened.
    ''' </summary>
    Private Shared Sub Follow(ByVal link As LinkLabel)
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(link, {New LinkLabelLinkClickedEventArgs(link.Links(0))})
        Dialogs.Pump()
    End Sub

    <Fact>
    Public Sub DesktopShowsTheExplorerAndShortcutsOpenTheirWindows()
        Registered.Install()
        Dialogs.Watch()
        Dim t As P3Logic.clstenant = WorkOrderTests.LetUnit("Dora", "Desk")
        Dim main As New Form With {.IsMdiContainer = True}
        Dim desk As New ctlP3Desktop With {.Dock = DockStyle.Left}
        main.Controls.Add(desk)
        main.Show()
        ' The tree is filled with the MDI container as its owner; the test then expects a
        ' "Tenants" root node whose child nodes carry tenant ids in Tag, including the one just
        ' let.
        P3_UI_Module.LoadManagementTree(main, desk.lvwTree)
        Dialogs.Pump()
        Assert.Equal({"P3 Data Explorer", "Occupancy", "Rental Income"}, {desk.XPander1.CaptionText, desk.XPander2.CaptionText, desk.XPander3.CaptionText})
        Dim tenants As TreeNode = desk.lvwTree.Nodes.Cast(Of TreeNode).Single(Function(n) n.Text = "Tenants")
        Assert.Contains(tenants.Nodes.Cast(Of TreeNode), Function(n) CStr(n.Tag) = t.tenant_id)

        ' The shortcuts (on the search window) open their windows in the same workspace.
        Dim f As New frmSearch
        f.MdiParent = main
        f.Show()
        Dialogs.Pump()
        Dim links As ctlSmartShortcut = f.CtlSmartShortcut1
        Assert.True(links.lnkGL.Enabled)
        Follow(links.lnkNewTenant)
        ' Exactly one tenant window must open, and following the search link must add a second
        ' frmSearch beside the one already shown.
        Assert.Single(main.MdiChildren.OfType(Of tenant))
        Follow(links.lnkSearch)
        Assert.Equal(2, main.MdiChildren.OfType(Of frmSearch).Count)
        Assert.Empty(Dialogs.Seen)
        main.Close()

        ' The ledger's links are an administrator's only.
        Registered.Install(P3Logic.clsco_user.P3UserType.StandardUser)
        ' A new control is created after the install as a standard user, so its enabled states
        ' come from that user type and not from the administrator install the first window used.
        Dim other As New ctlSmartShortcut
        Dim host As New Form
        host.Controls.Add(other)
        host.Show()
        Dialogs.Pump()
        Assert.False(other.lnkGL.Enabled)
        Assert.True(other.lnkNewTenant.Enabled)
        host.Close()
    End Sub

End Class
