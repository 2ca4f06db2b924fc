Imports P3Logic
Imports p3_gui

''' <summary>System settings: the company, its sites and its users with their site permissions.</summary>
Public Class SystemTests

    ''' <summary>
    ''' The tags are sorted, so each assertion compares sets of keys whatever order the list shows
    ''' them in.
    ''' </summary>
    Private Shared Function Keys(ByVal lvw As ListView) As IEnumerable(Of String)
        Return lvw.Items.Cast(Of ListViewItem).Select(Function(i) CStr(i.Tag)).OrderBy(Function(k) k).ToList()
    End Function

    <Fact>
    Public Sub CompanySettingIsSavedAndReadBackWithANewSiteAndUser()
        Registered.Install()
        Dialogs.Watch()
        Dim pref As New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        ' A new install has one site, "1", and one user, the registered one.
        Assert.Equal({"1"}, Keys(pref.lvwSites))
        Assert.Equal({Registered.UserID}, Keys(pref.lvwUser))
        pref.txtdescription.Text = "Maple Estates"
        pref.txtphone.Text = "555-0100"
        ' SelectedItem needs a string equal to one of the combo's items. A value not in the list
        ' would leave the selection unchanged.
        pref.cboGracePeriod.SelectedItem = "10"
        pref.cboWorkOrderDue.SelectedItem = "14"
        pref.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        pref.Close()
        Dim co As DataRow = Registered.Sql("SELECT * FROM m_company WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)
        ' The two numeric columns are converted to strings so that all four values compare against
        ' what was typed.
        Assert.Equal({"Maple Estates", "555-0100", "10", "14"}, {co("description"), co("phone"), CStr(co("grace_period")), CStr(co("workorder_due_days"))})
        ' Saving updates the in-memory company config as well as the row.
        Assert.Equal(10L, P3_UI_Module.thisConfig.grace_period)

        pref = New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        ' A new window reads the saved values back from the database, not from the closed form.
        Assert.Equal({"Maple Estates", "10", "14"}, {pref.txtdescription.Text, pref.cboGracePeriod.Text, pref.cboWorkOrderDue.Text})

        ' A second site, modelled on the first.
        pref.cmdNewSite.PerformClick()
        Dialogs.Pump()
        Dim s As site = Application.OpenForms.OfType(Of site).Last()
        s.txtdescription.Text = "North Side"
        s.txtaddress1.Text = "9 Elm St"
        s.txtcity.Text = "Springfield"
        s.txtstate.Text = "IL"
        s.txtzip.Text = "62701"
        s.txtphone.Text = "555-0101"
        ' Index 1 chooses the site to copy from. The job_status rows checked below for site 2 show
        ' that the copy happened.
        s.cboSite.SelectedIndex = 1
        s.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        ' Activating the window again reloads its lists, which is how the new site appears in it.
        WorkOrderTests.Activated(pref)
        Assert.Equal({"1", "2"}, Keys(pref.lvwSites))
        Assert.NotEmpty(Registered.Sql("SELECT * FROM job_status WHERE co_id = '" & P3_UI_Module.CoID & "' AND site_id = 2").Rows)

        ' A user, allowed on this site when saved and on the new one when it is ticked.
        Dim u As New co_user
        u.Show()
        Dialogs.Pump()
        u.txtuser_id.Text = "maria"
        u.txtfirst_name.Text = "Maria"
        u.txtlast_name.Text = "Lopez"
        u.txtpassword.Text = "secret1"
        u.cboUserType.SelectedItem = "Standard User"
        u.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Assert.Equal("Standard User", Registered.Sql("SELECT user_type FROM co_user WHERE user_id = 'maria'").Rows(0)(0))
        u.lstSites.SelectedIndex = 1
        ' Ticking the new site writes site_permission right away, with no second Save.
        u.lstSites.SetItemChecked(1, True)
        Dim allowed = Registered.Sql("SELECT site_id FROM site_permission WHERE user_id = 'maria' ORDER BY site_id").Rows.Cast(Of DataRow).Select(Function(r) CInt(r(0)))
        Assert.Equal({1, 2}, allowed)
        u.Close()
        WorkOrderTests.Activated(pref)
        ' Closing the user window and activating the preferences window again brings the new user
        ' into its user list.
        Assert.Equal({"maria", Registered.UserID}, Keys(pref.lvwUser))
        pref.Close()
    End Sub

End Class
