Imports p3_gui

''' <summary>
''' Tenant screening (issue 25): the provider that the vendor service lists, chosen in System
''' Settings, and reports requested from the tenant window's screening tab.
''' </summary>
Public Class ScreeningTests

    ''' <summary>The main window's place: the forms open as its MDI children, as in the program.</summary>
    Private ReadOnly host As New Form With {.IsMdiContainer = True, .WindowState = FormWindowState.Maximized}

    Public Sub New()
        For Each leftOver As Form In Application.OpenForms.Cast(Of Form).ToList()
            leftOver.Dispose()
        Next
        Registered.Install()
        Dialogs.Watch(DialogResult.Yes)
        host.Show()
        P3_UI_Module.TS_FOLDER = IO.Path.Combine(IO.Path.GetTempPath(), Guid.NewGuid().ToString("N")) & "/"
    End Sub

    ''' <summary>System Settings, IXTS Screening tab: the listed provider chosen with the account's user ID and password, and saved.</summary>
    Private Sub ChooseProvider(ByVal userID As String, ByVal password As String)
        Dim pref As New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        pref.TabControl1.SelectedTab = pref.tbpAdvanced
        Dialogs.Pump()
        pref.cboTSProviders.SelectedIndex = pref.cboTSProviders.Items.Count - 1
        pref.txtTSID.Text = userID
        pref.txtTSPWD.Text = password
        pref.cmdSave.PerformClick()
        Dialogs.Pump()
        pref.Close()
    End Sub

    ''' <summary>A tenant with what a request needs, typed into the tenant window and saved, its screening tab shown.</summary>
    Private Function ScreeningTab(ByVal first As String, ByVal last As String) As tenant
        Dim f As New tenant
        f.MdiParent = host
        f.Show()
        Dialogs.Pump()
        SetComboItem(f.cmbTenantType, "100")
        f.txtfirst_name.Text = first
        f.txtlast_name.Text = last
        f.txtaddress.Text = "9 Elm Rd"
        f.txtcity.Text = "Shelbyville"
        f.txtstate.Text = "IL"
        f.txtzip.Text = "62565"
        f.txtssn.Text = "123-45-6789"
        f.txtdob.Value = New Date(1985, 3, 14)
        f.cmdSave.PerformClick()
        Dialogs.Pump()
        f.tabInner.SelectedTab = f.tbpScreening
        Dialogs.Pump()
        Return f
    End Function

    Private Shared Sub Request(ByVal f As tenant, ByVal reportType As String, ByVal password As String)
        f.cboReportType.SelectedItem = f.cboReportType.Items.Cast(Of String).Single(Function(i) i.StartsWith(reportType))
        f.txtTSPassword.Text = password
        Dialogs.Seen.Clear()
        f.cmdRequestReport.PerformClick()
        Dialogs.Pump()
    End Sub

    <Fact>
    Public Sub ReportRequestedWithTheSavedPasswordIsListedWithItsFileAndDeleted()
        ChooseProvider("acct7", "s3cret")
        Assert.Empty(Dialogs.Seen)
        Dim pref As New frmSystemPref
        pref.Show()
        Dialogs.Pump()
        pref.TabControl1.SelectedTab = pref.tbpAdvanced
        Dialogs.Pump()
        Assert.Equal({"LOCALTS", "acct7"}, {GetComboKey(CStr(pref.cboTSProviders.SelectedItem)), pref.txtTSID.Text})
        pref.Close()

        Dim f As tenant = ScreeningTab("Nora", "Quinn")
        Assert.True(f.cmdRequestReport.Enabled)
        Assert.Equal(4, f.cboReportType.Items.Count)
        Request(f, "Credit report", "guess")
        Assert.Equal({"Tenant Screening password does not match the password defined in the Tenant Screening settings!"}, Dialogs.Seen)
        Assert.Empty(f.lvwCredit.Items)

        Request(f, "Credit report", "s3cret")
        Assert.Equal({"Request a new credit report, per report fees may apply with your Tenant Provider. Are you sure?"}, Dialogs.Seen)
        Dim row As DataRow = Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows.Cast(Of DataRow).Single()
        Assert.Equal({"CREDIT", "LOCALTS"}, {row("ts_report_type_id"), row("ts_provider_id")})
        Dim listed As ListViewItem = f.lvwCredit.Items.Cast(Of ListViewItem).Single()
        Assert.Equal({CStr(row("ts_report_id")), "CREDIT", CStr(row("file_name"))}, {listed.Text, listed.SubItems(2).Text, listed.SubItems(3).Text})
        Dim report As String = IO.File.ReadAllText(listed.SubItems(3).Text)
        Assert.Contains("Nora", report)
        Assert.Contains("Quinn", report)
        Assert.Contains("Credit report", report)

        listed.Selected = True
        GetType(LinkLabel).GetMethod("OnLinkClicked", Reflection.BindingFlags.NonPublic Or Reflection.BindingFlags.Instance).Invoke(f.lnkDeleteReport, {New LinkLabelLinkClickedEventArgs(f.lnkDeleteReport.Links(0))})
        Dialogs.Pump()
        Assert.Empty(Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows)
        Assert.Empty(f.lvwCredit.Items)
        Assert.False(IO.File.Exists(CStr(row("file_name"))))
    End Sub

    <Fact>
    Public Sub RequestWithNoScreeningUserIDShowsTheProvidersInvalidLogin()
        ChooseProvider("", "s3cret")
        Dim f As tenant = ScreeningTab("Omar", "Reyes")
        Request(f, "Eviction search", "s3cret")
        Assert.Equal(2, Dialogs.Seen.Count)
        Assert.StartsWith("Error condition was returned for your request as follows: " & vbCrLf & vbCrLf & "1003 - ", Dialogs.Seen(1))
        Assert.Empty(Registered.Sql("SELECT * FROM ts_report WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows)
        Assert.Empty(f.lvwCredit.Items)
    End Sub

End Class
