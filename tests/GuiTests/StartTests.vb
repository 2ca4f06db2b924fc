Imports P3Logic
Imports p3_gui

Public Class StartTests

    ''' <summary>
    ''' On a database without a serial, CheckLicense sends the user to the registration dialog; the
    ''' serial typed there goes to the vendor-service stand-in, whose refusal is shown before the
    ''' program ends, and Cancel ends it too. The program ends itself (End), so this runs in a child
    ''' process: this assembly started on its own (LicenceCheck.Main).
    ''' </summary>
    <Fact>
    Public Sub SerialIsRefusedByTheServiceAndCancelEnds()
        Registered.Install()
        Assert.Contains("MESSAGE: The serial number 'P3-TEST-7' cannot be registered", RunUnregistered("P3-TEST-7"))
        Assert.Equal("", RunUnregistered())
        Assert.Empty(Registered.Sql("SELECT co_id FROM m_company WHERE serial_number <> ''").Rows)
    End Sub

    Private Function RunUnregistered(ByVal ParamArray serial() As String) As String
        Dim exe As String = IO.Path.Combine(AppDomain.CurrentDomain.BaseDirectory, "GuiTests.exe")
        Dim child As Process = Process.Start(New ProcessStartInfo("mono", """" & exe & """ """ & Registered.Conn & """ " & String.Join(" ", serial)) With {.UseShellExecute = False, .RedirectStandardOutput = True})
        Dim ended As Boolean = child.WaitForExit(60000)
        If Not ended Then child.Kill()
        Assert.True(ended, "the program did not end")
        Return child.StandardOutput.ReadToEnd()
    End Function

    <Fact>
    Public Sub PasswordChangedFromTheMainWindowLogsIn()
        Registered.Install()
        Dialogs.Watch()
        Dim mdi As New P3Mdi
        mdi.Show()
        Dim typist As New Timer With {.Interval = 50}
        AddHandler typist.Tick, Sub()
                                    For Each frm As frmChangePassword In Application.OpenForms.OfType(Of frmChangePassword)().Where(Function(f) f.Visible).ToList()
                                        typist.Stop()
                                        frm.txtOld.Text = "wrong"
                                        frm.txtNew.Text = "o'hara2"
                                        frm.txtConfirm.Text = "o'hara2"
                                        frm.cmdChange.PerformClick()
                                        frm.txtOld.Text = Registered.Password
                                        frm.cmdChange.PerformClick()
                                    Next
                                End Sub
        typist.Start()
        Dialogs.Pump()
        DirectCast(mdi.MainMenu1.Items(0), ToolStripMenuItem).DropDownItems.OfType(Of ToolStripMenuItem)().First(Function(i) i.Text = "Change Password").PerformClick()
        Assert.Equal({"A valid old password is required!", "Your password has been changed successfully!"}, Dialogs.Seen)
        mdi.Close()

        P3_UI_Module.thisUser = Nothing
        Dim dlg As New Login
        dlg.Show()
        dlg.txtUserID.Text = Registered.UserID
        dlg.txtPassword.Text = "o'hara2"
        dlg.cmdOK.PerformClick()
        Assert.True(dlg.LoginSuccess)
        dlg.Close()
    End Sub

    ''' <summary>
    ''' Log-off brings Main's loop back to Load_Co_ID, after the first pass has called the service
    ''' (UpdateClientInfo): the data config named in the program's settings is read again.
    ''' </summary>
    <Fact>
    Public Sub LogOffReadsTheDataConfigAgain()
        Registered.Install()
        Dialogs.Watch()
        UpdateClientInfo()
        Load_Co_ID()
        Assert.Empty(Dialogs.Seen)
        Assert.Equal("server=127.0.0.1,14330;initial catalog=p3;user id=sa;password=p3;", P3_UI_Module.ConnectionString)
    End Sub

    ''' <summary>
    ''' After the main window closes for a site change, Main's ChangeSites asks the Login only for
    ''' the site, and the one chosen becomes the site the program works on.
    ''' </summary>
    <Fact>
    Public Sub ChangeSitesAsksOnlyForTheSite()
        Registered.Install()
        Dim site As Long = LoginTests.AddSite("North")
        Dialogs.Watch()
        Dim passwordAsked As Boolean = True
        Dim pick As New Timer With {.Interval = 50}
        AddHandler pick.Tick, Sub()
                                  If myLogin.Visible Then
                                      pick.Stop()
                                      passwordAsked = myLogin.txtPassword.Enabled
                                      myLogin.cboSite.Text = "North"
                                      myLogin.cmdOK.PerformClick()
                                      myLogin.Close()
                                  End If
                              End Sub
        pick.Start()
        ChangeSites()
        Assert.False(passwordAsked)
        Assert.True(myLogin.LoginSuccess)
        Assert.Equal(site, P3_UI_Module.SiteID)
        Assert.Equal("North", P3_UI_Module.sSiteName)
    End Sub

    ''' <summary>
    ''' A P3SQLPack.xml beside the program, with a pack above the database's version, is run by Main's
    ''' RunDBSQLPacks: its batches split on the GO lines, run as written, and the version raised to it.
    ''' </summary>
    <Fact>
    Public Sub SqlPackBesideTheProgramIsRunAndRaisesTheVersion()
        Registered.Install()
        Dialogs.Watch()
        Dim pack As New DataSet("P3SQLPack")
        pack.Tables.Add("sql_pack").Columns.AddRange({New DataColumn("sql_pack_id", GetType(Long)), New DataColumn("sql_text")})
        pack.Tables(0).Rows.Add(7, "CREATE TABLE pack_tier (name varchar(20))" & vbCrLf & "GO" & vbCrLf & "INSERT INTO pack_tier (name) VALUES ('GOLD')")
        Dim file As String = IO.Path.Combine(Application.StartupPath, "P3SQLPack.xml")
        pack.WriteXml(file)
        Try
            RunDBSQLPacks()
        Finally
            IO.File.Delete(file)
        End Try
        Assert.Empty(Dialogs.Seen)
        Assert.Equal("GOLD", Registered.Scalar("SELECT name FROM pack_tier"))
        Assert.Equal(7L, GetP3DBversion())

        ' A version query that fails gives no version at all, not 0, which would run every pack again.
        P3_UI_Module.ConnectionString = "server=127.0.0.1,1;initial catalog=p3;user id=sa;password=p3;Connect Timeout=1;"
        Try
            Assert.ThrowsAny(Of Exception)(Function() GetP3DBversion())
        Finally
            P3_UI_Module.ConnectionString = Registered.Conn
        End Try
    End Sub

End Class

''' <summary>
''' Run as `mono GuiTests.exe connection [serial]` by SerialIsRefusedByTheServiceAndCancelEnds: the
''' program's licence check on that database, answering the registration dialog with the serial, or
''' Cancel without one. Writes the texts of the message boxes shown, when the program ends.
''' </summary>
Public Module LicenceCheck

    Public Sub Main(ByVal args() As String)
        AddHandler AppDomain.CurrentDomain.ProcessExit, Sub() Console.Write(String.Join(vbLf, Dialogs.Seen))
        P3_UI_Module.ConnectionString = args(0)
        Dialogs.Watch()
        Dim typist As New Timer With {.Interval = 50}
        AddHandler typist.Tick, Sub()
                                    For Each reg As frmReg In Application.OpenForms.OfType(Of frmReg)().Where(Function(f) f.Visible).ToList()
                                        If args.Length = 1 Then
                                            reg.cmdCancel.PerformClick()
                                        Else
                                            reg.txtSerialNumber.Text = args(1)
                                            reg.cmdRegister.PerformClick()
                                        End If
                                    Next
                                End Sub
        typist.Start()
        CheckLicense()
        Console.Write("licence passed")
    End Sub

End Module
