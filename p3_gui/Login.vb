''' <summary>
''' The login dialog that Main, ChangeSites and the log-off loop show. The user ID and password
''' are checked by P3_Login, which sets thisUser; the user then picks one of the sites that
''' p3_ui_get_all_sites_by_user allows him, which sets SiteID and sSiteName. LoginSuccess tells
''' Main whether to open the main window.
''' </summary>
Public Class Login
    Public LoginSuccess As Boolean = False

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' For a user already logged in: the ID and password are skipped and only a site is chosen.
    ''' </summary>
    Public Sub ChangeSiteOnly()
        txtUserID.Text = thisUser.user_id
        LoadSites()
    End Sub

    Private Sub LoadSites()
        Dim dt As DataTable = GetParamDataTable("exec p3_ui_get_all_sites_by_user @p0, @p1, @p2", CoID, SiteID, thisUser.user_id)
        dt.DefaultView.RowFilter = "Allowed = 1"
        cboSite.DisplayMember = "description"
        cboSite.ValueMember = "site_id"
        cboSite.DataSource = dt.DefaultView
        txtUserID.Enabled = False
        txtPassword.Enabled = False
        cboSite.Enabled = True
        Me.ActiveControl = cboSite
    End Sub

    Private Sub cmdOK_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdOK.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            If Not cboSite.Enabled Then
                Try
                    P3_Login(txtUserID.Text.Trim, txtPassword.Text, thisUser)
                Catch ex As Exception
                    ' P3_Login wraps the readable reason (blank ID, wrong password, disabled
                    ' account) in its InnerException.
                    MsgBox(ex.InnerException.Message, MsgBoxStyle.Critical, Application.ProductName)
                    txtPassword.Focus()
                    Exit Sub
                End Try
                LoadSites()
                ' With a single site there is nothing to choose.
                If cboSite.Items.Count <> 1 Then Exit Sub
            End If
            If cboSite.SelectedIndex < 0 Then
                MsgBox("There is no site you may use. Please contact your Systems Administrator for assistance.", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            SiteID = cboSite.SelectedValue
            sSiteName = cboSite.Text
            thisConfig.GetRecord(CoID, thisUser.user_id)
            LoginSuccess = True
            Me.DialogResult = DialogResult.OK
        Catch ex As Exception
            UIErrorMessage(Me, ex, "Login_cmdOK_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

End Class
