Imports P3Logic
Imports p3_gui

''' <summary>Reminders: the program's own (rent posting, lease expiration) and one a user adds.</summary>
Public Class ReminderTests

    Private Shared Function Tasks(ByVal f As frmReminder) As Dictionary(Of String, String)
        Return f.lvwjob.Items.Cast(Of ListViewItem).ToDictionary(Function(i) CStr(i.Tag), Function(i) i.SubItems(3).Text)
    End Function

    Private Shared Sub Pick(ByVal f As frmReminder, ByVal jobType As String)
        For Each i As ListViewItem In f.lvwjob.Items
            i.Selected = (i.SubItems(3).Text = jobType)
        Next
        Dialogs.Pump()
    End Sub

    <Fact>
    Public Sub RemindersAreRegisteredShownWhenDueAndDone()
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        Dim t As clstenant = WorkOrderTests.LetUnit("Rita", "Renew", 0)

        ' Opening the reminders registers the rent not posted this month and the lease ending.
        Dim f As New frmReminder
        f.Show()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.Equal({"Lease Expiration", "Post Monthly Rent Charges"}, Tasks(f).Values.OrderBy(Function(v) v))
        Pick(f, "Lease Expiration")
        Assert.Equal(t.tenant_id, f.lvwTenants.Items(0).Text)

        ' A user's reminder for the tenant, due today.
        f.cmdNew.PerformClick()
        Dialogs.Pump()
        Dim n As frmNewReminder = Application.OpenForms.OfType(Of frmNewReminder).Last()
        n.cboTaskType.SelectedItem = n.cboTaskType.Items.Cast(Of Object).First(Function(i) CStr(i).StartsWith("To Do Reminder"))
        n.txtDate.Value = Today
        n.txtNotes.Text = "Call about the pet"
        n.lvwTenant.Items.Cast(Of ListViewItem).Single(Function(i) CStr(i.Tag) = t.tenant_id).Checked = True
        n.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.True(n.IsDisposed)
        Assert.True(P3_UI_Module.DueReminders())
        Dim main As New P3Mdi
        main.Show()
        Dialogs.Pump()
        Assert.Single(main.MdiChildren.OfType(Of frmReminder))
        main.Close()
        WorkOrderTests.Activated(f)
        Pick(f, "To Do Reminder")
        Assert.Equal("Call about the pet", f.txtDesc.Text)
        Assert.Equal(t.tenant_id, f.lvwTenants.Items(0).Text)

        ' Rent posted from the reminder: the charge is made and the reminder goes.
        Pick(f, "Post Monthly Rent Charges")
        f.lvwTenants.Items(0).Checked = True
        f.cmdPostSelectedRent.PerformClick()
        Dialogs.Pump()
        Assert.Equal(900D, CDec(Registered.Sql("SELECT debit FROM trans WHERE trans_code = 9001 AND tenant_id = '" & t.tenant_id & "'").Rows(0)(0)))
        Assert.Equal({"To Do Reminder"}, Tasks(f).Values)

        ' Done: marked complete, off the list.
        Pick(f, "To Do Reminder")
        f.cmdMarkAsComplete.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Tasks(f))
        Assert.False(P3_UI_Module.DueReminders())
        Assert.Equal(200L, CLng(Registered.Sql("SELECT job_status_code FROM job WHERE description = 'Call about the pet'").Rows(0)(0)))
        ' Open again, but due in three months: not due yet.
        Registered.Sql("UPDATE job SET job_status_code = 100, target_date = '" & Today.AddMonths(3).ToString("M/d/yyyy", Globalization.CultureInfo.InvariantCulture) & "' WHERE description = 'Call about the pet'")
        Assert.False(P3_UI_Module.DueReminders())
        f.Close()
    End Sub

End Class
