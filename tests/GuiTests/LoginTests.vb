Imports p3_gui

Public Class LoginTests

    <Fact>
    Public Sub UserLogsInOnHisSiteAndWrongPasswordIsRefused()
        Registered.Install()
        P3_UI_Module.thisUser = Nothing
        P3_UI_Module.SiteID = 0
        Dialogs.Watch()

        Dim dlg As New Login
        dlg.Show()
        Dialogs.Pump()
        dlg.txtUserID.Text = Registered.UserID
        dlg.txtPassword.Text = "wrong"
        dlg.cmdOK.PerformClick()
        Dialogs.Pump()
        Assert.Contains("Invalid User ID or Password!", Dialogs.Seen)
        Assert.False(dlg.LoginSuccess)

        dlg.txtPassword.Text = Registered.Password
        dlg.cmdOK.PerformClick()
        Assert.True(dlg.LoginSuccess)
        Assert.Equal(1L, P3_UI_Module.SiteID)
        Assert.Equal(1L, P3_UI_Module.thisUser.login_count)
        dlg.Close()
    End Sub

End Class
