Imports P3Logic
Imports p3_gui

''' <summary>Work orders: a job for a tenant's unit with a technician, its activity, its ticket, closing it.</summary>
Public Class WorkOrderTests

    ''' <summary>A unit let to a tenant on an active lease; returns the tenant.</summary>
    Friend Shared Function LetUnit(ByVal first As String, ByVal last As String, Optional ByVal months As Integer = 10) As clstenant
        Dim unit As New clsproperty
        unit.property_code = "MAPLE"
        unit.unit_code = "2B"
        unit.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Dim t As New clstenant
        t.first_name = first
        t.last_name = last
        t.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Dim l As New clslease
        l.tenant_id = t.tenant_id
        l.property_id = unit.property_id
        l.lease_status_code = 100
        l.move_in = Now.AddMonths(-2).ToShortDateString
        l.move_out = Now.AddMonths(months).ToShortDateString
        l.rent = 900
        l.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Return t
    End Function

    ''' <summary>What the window manager does when the user returns to a form (Xvfb has none).</summary>
    Friend Shared Sub Activated(ByVal f As Form)
        GetType(Form).GetMethod("OnActivated", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f, {EventArgs.Empty})
        Dialogs.Pump()
    End Sub

    Private Shared Function OpenOrders(ByVal by As String, ByVal id As String) As IEnumerable(Of String)
        Return Registered.Sql("exec p3_ui_get_open_workorders_by_" & by & " '" & P3_UI_Module.CoID & "',1,'" & id & "'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r("job_id"))).ToList()
    End Function

    Private Shared Function Listed(ByVal lvw As ListView) As IEnumerable(Of String)
        Return lvw.Items.Cast(Of ListViewItem).Select(Function(i) String.Join("|", i.SubItems.Cast(Of ListViewItem.ListViewSubItem).Select(Function(s) s.Text))).ToList()
    End Function

    <Fact>
    Public Sub WorkOrderForTenantGetsActivityPrintsAndClosesOutOfOpenOrders()
        Registered.Install()
        Dialogs.Watch()
        Dim t As clstenant = LetUnit("Wanda", "Leak")
        Dim unit As String = New clsBusinessLogic().GetPropertyIDByTenantID(t.tenant_id, 1, P3_UI_Module.CoID)

        Dim tech As New technician
        tech.Show()
        Dialogs.Pump()
        tech.txtfirst_name.Text = "Pat"
        tech.txtlast_name.Text = "Wrench"
        tech.cmdSave.PerformClick()
        Dim techID As String = tech.KeyValue
        tech.Close()

        ' A new work order for the tenant: the tenant's unit comes with the tenant.
        Dim wo As New job
        wo.Show()
        Dialogs.Pump()
        wo.cboTaskType.SelectedIndex = 1
        P3_UI_Module.SetComboItem(wo.cboTenant, t.tenant_id)
        P3_UI_Module.SetComboItem(wo.cboTechnician, techID)
        wo.txtdescription.Text = "Kitchen tap drips"
        wo.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Dim jobID As String = wo.myjob.job_id
        Dim row As DataRow = Registered.Sql("SELECT * FROM job WHERE job_id = '" & jobID & "'").Rows(0)
        Assert.Equal({techID, t.tenant_id, unit, "100"}, {row("technician_id"), row("tenant_id"), row("property_id"), CStr(row("job_status_code"))})
        ' Not resolved while it is new; the save that completes it gives today's date.
        Assert.Equal(DBNull.Value, row("date_resolved"))
        Assert.Equal({jobID}, OpenOrders("tenant", t.tenant_id))
        Assert.Equal({jobID}, OpenOrders("property", unit))
        ' The tenant's window and the unit's window list it among their service calls.
        Dim tw As New tenant
        tw.KeyValue = t.tenant_id
        tw.Show()
        Dim pw As New property_details
        pw.KeyValue = unit
        pw.Show()
        Dialogs.Pump()
        Assert.Equal({jobID}, tw.lvwServiceCalls.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
        Assert.Equal({jobID}, pw.lvwServiceCalls.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
        Dim list As New jobList
        list.Show()
        Dialogs.Pump()
        Assert.Contains(Listed(list.lvwjob), Function(r) r.StartsWith(jobID & "|") AndAlso r.Contains("|New|") AndAlso r.Contains("|Pat Wrench|"))

        ' An activity with its cost, by the technician.
        wo.cmdAddActivity.PerformClick()
        Dialogs.Pump()
        Dim act As frmNewJobActivity = Application.OpenForms.OfType(Of frmNewJobActivity).Last()
        P3_UI_Module.SetComboItem(act.cboSubmittedBy, techID)
        act.txtNote.Text = "Washer replaced"
        act.txtAddedCost.Text = "12.50"
        act.cmdAddActivity.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.Equal(techID, Registered.Sql("SELECT technician_id FROM job_activity WHERE comment = 'Washer replaced'").Rows(0)(0))
        Activated(wo)
        Assert.Contains(Listed(wo.lvwNotes), Function(r) r.Contains("Washer replaced"))
        Assert.Contains("12.50", wo.txtTotalCost.Text)

        ' The ticket goes to the report viewer with the job.
        wo.cmdPrint.PerformClick()
        Dialogs.Pump()
        Dim viewer As frmReportViewer = Application.OpenForms.OfType(Of frmReportViewer).Last()
        Dim ticket As CrystalDecisions.CrystalReports.Engine.ReportDocument = viewer.cViewer.ReportSource
        Assert.EndsWith("Work_Order_Ticket.rpt", ticket.FileName)
        Assert.Equal(jobID, ticket.DataDefinition.ParameterFields("@job_id").CurrentValues(0).Value)
        viewer.Close()

        ' Closed: the form closes and the job leaves the open work orders and the list.
        P3_UI_Module.SetComboItem(wo.cboStatus, 200)
        wo.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.True(wo.IsDisposed)
        Assert.Equal(Today, Registered.Scalar("SELECT date_resolved FROM job WHERE job_id = '" & jobID & "'"))
        Assert.Empty(OpenOrders("tenant", t.tenant_id))
        Assert.Empty(OpenOrders("property", unit))
        Activated(tw)
        Activated(pw)
        Assert.Empty(tw.lvwServiceCalls.Items)
        Assert.Empty(pw.lvwServiceCalls.Items)
        tw.Close()
        pw.Close()
        Assert.Contains("Status Changed to: Complete", Registered.Sql("SELECT comment FROM job_activity WHERE job_id = '" & jobID & "'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))))
        list.cmdRefresh.PerformClick()
        Assert.DoesNotContain(Listed(list.lvwjob), Function(r) r.StartsWith(jobID & "|"))
        list.Close()
    End Sub

    <Fact>
    Public Sub WorkOrderForFirstTenantAndPropertyKeepsThemWhenActivatedAndSaved()
        Registered.Install()
        Dialogs.Watch()
        Dim t As clstenant = LetUnit("Fay", "First")
        Dim unit As String = New clsBusinessLogic().GetPropertyIDByTenantID(t.tenant_id, 1, P3_UI_Module.CoID)
        Dim wo As New job
        wo.Show()
        Dialogs.Pump()
        ' Normal and Urgent, each once, after < none >.
        Assert.Equal(3, wo.cboPriority.Items.Count)
        wo.cboTaskType.SelectedIndex = 1
        wo.cboTenant.SelectedIndex = 1
        Assert.Equal(1, wo.cboproperty.SelectedIndex)
        wo.txtdescription.Text = "Door sticks"
        Activated(wo)
        wo.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Dim row As DataRow = Registered.Sql("SELECT * FROM job WHERE job_id = '" & wo.myjob.job_id & "'").Rows(0)
        Assert.Equal({t.tenant_id, unit}, {row("tenant_id"), row("property_id")})
        wo.Close()
    End Sub

    ''' <summary>
    ''' A technician added while a work order is open, whose name sorts before the one picked,
    ''' leaves the pick as it was when the user returns to the order and saves it.
    ''' </summary>
    <Fact>
    Public Sub WorkOrderKeepsItsTechnicianWhenOneSortingBeforeIsAdded()
        Registered.Install()
        Dialogs.Watch()
        Dim zed As New clstechnician
        zed.first_name = "Zed"
        zed.last_name = "Zulu"
        zed.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Dim wo As New job
        wo.Show()
        Dialogs.Pump()
        wo.cboTaskType.SelectedIndex = 1
        P3_UI_Module.SetComboItem(wo.cboTechnician, zed.technician_id)
        wo.txtdescription.Text = "Gutter blocked"
        Dim abe As New clstechnician
        abe.first_name = "Abe"
        abe.last_name = "Able"
        abe.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Activated(wo)
        wo.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.Equal(zed.technician_id, Registered.Sql("SELECT technician_id FROM job WHERE job_id = '" & wo.myjob.job_id & "'").Rows(0)(0))
        wo.Close()
    End Sub

    ''' <summary>
    ''' On a workstation whose dates read day first, the work order list finds a job made between
    ''' the chosen dates.
    ''' </summary>
    <Fact>
    Public Sub JobListFindsAJobBetweenTheChosenDatesOnADayFirstWorkstation()
        Registered.Install()
        Dialogs.Watch()
        Dim wo As New job
        wo.Show()
        Dialogs.Pump()
        wo.cboTaskType.SelectedIndex = 1
        wo.txtdescription.Text = "Broken step"
        wo.cmdSave.PerformClick()
        Dialogs.Pump()
        Dim jobID As String = wo.myjob.job_id
        wo.Close()
        ' Made on 5 March; the list is asked for 4 to 6 March, which read month first would be
        ' 3 April to 3 June.
        Registered.Sql("UPDATE job SET creationdate = '2026-03-05 10:00:00.000' WHERE job_id = '" & jobID & "'")
        Dim culture As Globalization.CultureInfo = Threading.Thread.CurrentThread.CurrentCulture
        Threading.Thread.CurrentThread.CurrentCulture = New Globalization.CultureInfo("en-GB")
        Try
            Dim list As New jobList
            list.Show()
            Dialogs.Pump()
            list.dtStart.Value = New Date(2026, 3, 4)
            list.txtTo.Value = New Date(2026, 3, 6)
            list.cmdRefresh.PerformClick()
            Dialogs.Pump()
            Assert.Empty(Dialogs.Seen)
            Assert.Equal({jobID}, list.lvwjob.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)))
            list.Close()
        Finally
            Threading.Thread.CurrentThread.CurrentCulture = culture
        End Try
    End Sub

End Class
