Imports P3Logic
Imports p3_gui

''' <summary>
''' Drives the Login dialog by filling its text boxes and clicking OK, then checks LoginSuccess, the
''' module's SiteID and thisUser, and the saved user record.
''' </summary>
Public Class LoginTests

    <Fact>
    Public Sub UserLogsInOnHisSiteAndWrongPasswordIsRefused()
        Registered.Install()
        Dim site As Long = AddSite("North")
        ' Both globals are emptied so that later checks see values the dialog set, not ones left
        ' by an earlier test.
        P3_UI_Module.thisUser = Nothing
        P3_UI_Module.SiteID = 0
        Dialogs.Watch()

        Dim dlg As New Login
        dlg.Show()
        Dialogs.Pump()
        ' Clicked before any field is filled, this gives the first expected message; the second
        ' comes from the wrong password.
        dlg.cmdOK.PerformClick()
        dlg.txtUserID.Text = Registered.UserID
        dlg.txtPassword.Text = "wrong"
        dlg.cmdOK.PerformClick()
        Dialogs.Pump()
        Assert.Equal({"User ID cannot be blank!", "Invalid User ID or Password!"}, Dialogs.Seen)
        Assert.False(dlg.LoginSuccess)

        ' With two sites allowed, the user picks one.
        dlg.txtPassword.Text = Registered.Password
        dlg.cmdOK.PerformClick()
        ' The right password alone does not log in here, because no site has been chosen yet.
        Assert.False(dlg.LoginSuccess)
        dlg.cboSite.Text = "North"
        dlg.cmdOK.PerformClick()
        Assert.True(dlg.LoginSuccess)
        Assert.Equal(site, P3_UI_Module.SiteID)
        Dim saved As New clsco_user
        saved.user_id = Registered.UserID
        saved.GetRecord(P3_UI_Module.CoID, site, Registered.UserID)
        ' Three clicks were made with a filled user ID, yet the count is 1, so only the accepted
        ' login is counted.
        Assert.Equal(1L, saved.login_count)
        Assert.Equal(Today, CDate(saved.last_login_date).Date)
        dlg.Close()

        ' Main then opens the main window on that site.
        Dim mdi As New P3Mdi
        mdi.Show()
        Dialogs.Pump()
        Assert.Equal("Property3 Management Software - North - tester", mdi.Text)
        mdi.Close()
    End Sub

    <Fact>
    Public Sub DisabledAccountIsRefused()
        Registered.Install(clsco_user.P3UserType.NoAccess)
        P3_UI_Module.thisUser = Nothing
        Dialogs.Watch()
        Dim dlg As New Login
        dlg.Show()
        dlg.txtUserID.Text = Registered.UserID
        dlg.txtPassword.Text = Registered.Password
        dlg.cmdOK.PerformClick()
        Assert.Contains("This account is currently disabled. Please contact your Systems Administrator for assistance.", Dialogs.Seen)
        Assert.False(dlg.LoginSuccess)
        Assert.Null(P3_UI_Module.thisUser)
        dlg.Close()
    End Sub

    ''' <summary>Another site of the company, made through clssite, that the test user may use.</summary>
    Friend Shared Function AddSite(ByVal description As String) As Long
        Dim site As New clssite
        site.description = description
        ' Site 0 is passed because the new site has no id yet; site_id is read only after
        ' InsertRecord.
        site.InsertRecord(P3_UI_Module.CoID, 0, Registered.UserID)
        Dim permission As New clssite_permission
        permission.user_id = Registered.UserID
        permission.site_id = site.site_id
        ' The permission row links the test user to the new site, which is what lets the dialog
        ' accept "North".
        permission.InsertRecord(P3_UI_Module.CoID, site.site_id, Registered.UserID)
        Return site.site_id
    End Function

End Class
