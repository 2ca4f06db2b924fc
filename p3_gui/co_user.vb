''' <summary>
''' Lets an administrator view, create and edit one company user record. Setting KeyValue loads the
''' record into myco_user, and Bind_Controls then ties its fields to the text boxes and fills the
''' site list. cmdSave_Click inserts the record when no key has been set and updates it otherwise.
''' Site access is held as site_permission rows: LoadSites shows the sites returned for the user
''' with a check for each allowed one, and each check the user toggles inserts or deletes one row at
''' once. The iLoading flag keeps the filling of that list from being taken as user toggles, and the
''' shared control events are passed on to P3_UI_Module routines.
''' </summary>
Public Class co_user
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' The KeyValue setter replaces this object, so any binding made against the old instance must
    ''' be rebuilt afterwards, which is why Bind_Controls is called again after a save.
    ''' </summary>
    Public myco_user As New P3Logic.clsco_user()
    ''' <summary>
    ''' Stays Nothing until KeyValue is set, and cmdSave_Click reads Nothing as "insert a new
    ''' record" rather than "update".
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Key column name handed to FormDetail_DeleteEntity together with strKeyValue.
    ''' </summary>
    Public strKeyName As String = "co_user_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "co_user"
    ''' <summary>
    ''' True only while LoadSites is filling lstSites, so lstSites_ItemCheck ignores checks raised
    ''' by items being added.
    ''' </summary>
    Private iLoading As Boolean
    Public myBus As New P3Logic.clsBusinessLogic()

    Property KeyValue() As String
        Get
            Return strKeyValue
        End Get

        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh object is built so no field of a previously loaded user carries over;
            ' GetRecord then fills it by the user_id set just before.
            myco_user = New P3Logic.clsco_user()
            myco_user.user_id = strKeyValue
            ' The same three module values (CoID, SiteID, current user id) are passed to every
            ' record call in this form.
            myco_user.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub co_user_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Any user whose GetUserType is not 1000 is refused with no data bound, and the form
            ' closes once Load has returned (Mono cannot close an MDI child while it is shown).
            If P3_UI_Module.thisUser.GetUserType <> P3UserType.Admin Then
                MsgBox("You do not have enough permissions to perform this operation!", MsgBoxStyle.Critical, Application.ProductName)
                Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                Exit Sub
            End If
            ' Standard formatting runs before binding so the bound values are not overwritten by
            ' the shared layout step.
            P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)
            ' Index 0 is the placeholder that cmdSave_Click rejects; Bind_Controls replaces it
            ' with the stored type when the record has one.
            cboUserType.SelectedIndex = 0
            Bind_Controls()
            ' An id of length 0 or 1 takes the new-record branch; for example an id of "a" has Len
            ' 1 and is treated as new.
            If Len(myco_user.user_id) > 1 Then
                P3_UI_Module.StatusMessage("Viewing co_user record with reference [" & strKeyValue & "]", Me)
            Else
                Me.ActiveControl = txtuser_id
                ' The site list stays disabled for a new record because permission rows need a
                ' user id, which exists only after the first save.
                lstSites.Enabled = False
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Sub Bind_Controls()
        Try
            Dim myControl As Control
            ' Earlier bindings are cleared first because binding the same property of a control
            ' twice raises an error, and this method runs again after every insert.
            For Each myControl In GroupBox1.Controls
                myControl.DataBindings.Clear()
            Next

            P3_UI_Module.SetFieldBindings(txtuser_id, myco_user, "user_id", "user_id", "text")
            P3_UI_Module.SetFieldBindings(txtfirst_name, myco_user, "first_name", "first_name", "text")
            P3_UI_Module.SetFieldBindings(txtlast_name, myco_user, "last_name", "last_name", "text")
            ' For the P3Emergency and P3Guest accounts the password box is left unbound, so the
            ' stored password is not shown or written back from the form.
            If myco_user.user_id = "P3Emergency" Or myco_user.user_id = "P3Guest" Then
            Else
                P3_UI_Module.SetFieldBindings(txtpassword, myco_user, "password", "password", "text")
            End If
            P3_UI_Module.SetFieldBindings(txtphone, myco_user, "phone", "phone", "text")
            P3_UI_Module.SetFieldBindings(txtemail, myco_user, "email", "email", "text")
            P3_UI_Module.SetFieldBindings(txtlast_login_date, myco_user, "last_login_date", "last_login_date", "text")
            ' login_count is bound with the "long" format while the other fields use "text".
            P3_UI_Module.SetFieldBindings(txtlogin_count, myco_user, "login_count", "login_count", "long")
            P3_UI_Module.SetFieldBindings(txtcreationdate, myco_user, "creationdate", "creationdate", "text")
            P3_UI_Module.SetFieldBindings(txtenteredby, myco_user, "enteredby", "enteredby", "text")
            P3_UI_Module.SetFieldBindings(txtlastupdated, myco_user, "lastupdated", "lastupdated", "text")
            P3_UI_Module.SetFieldBindings(txtlastuser_id, myco_user, "lastuser_id", "lastuser_id", "text")

            ' Sites are listed only once the record has a non-blank id, since the site query is
            ' keyed by that id.
            If myco_user.user_id.Trim.Length > 0 Then
                LoadSites()
                lstSites.Enabled = True
                If myco_user.user_type.Trim.Length > 0 Then
                    ' SetComboItem runs only for a non-blank stored type, so a blank type leaves
                    ' the placeholder selected from Load.
                    P3_UI_Module.SetComboItem(cboUserType, myco_user.user_type)
                End If

            Else
                lstSites.Enabled = False
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The status message appears only when the shared delete routine returns True.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                P3_UI_Module.StatusMessage("Successfully deleted co_user record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If P3_UI_Module.ValidateForm(Me) = False Then Exit Sub
            ' Pushes the text box values into myco_user before the checks below read from it,
            ' including the user_id compared further down.
            BindingContext(myco_user).EndCurrentEdit()

            ' SelectedIndex 0 is the placeholder, so both 0 and -1 fail; a real type starts at
            ' index 1.
            If cboUserType.SelectedIndex < 1 Then
                MsgBox("Please select the User Type!", MsgBoxStyle.Critical, Application.ProductName)
                cboUserType.Focus()
                Exit Sub
            End If
            ' Length is measured after trimming, so "abc " counts as 3 and is rejected.
            If txtpassword.Text.Trim.Length < 4 Then
                MsgBox("Please enter a user Password! Has to be at least four (4) characters.", MsgBoxStyle.Critical, Application.ProductName)
                txtpassword.Focus()
                Exit Sub
            End If
            ' P3Admin, P3Emergency and P3Guest keep their stored user_type; the combo value is
            ' written only for other accounts.
            If myco_user.user_id = "P3Admin" Or myco_user.user_id = "P3Emergency" Or myco_user.user_id = "P3Guest" Then
            Else
                myco_user.user_type = cboUserType.SelectedItem
            End If

            If strKeyValue Is Nothing Then
                ' A new user also gets a site_permission row for the current SiteID, so the new
                ' account has access to at least this site.
                myco_user.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                Dim mySite_Permission As New P3Logic.clssite_permission()

                mySite_Permission = New P3Logic.clssite_permission()
                mySite_Permission.co_id = P3_UI_Module.CoID
                mySite_Permission.site_id = P3_UI_Module.SiteID
                mySite_Permission.user_id = myco_user.user_id
                mySite_Permission.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                mySite_Permission = Nothing

                ' Going through the KeyValue setter sets strKeyValue, so a second save updates
                ' instead of inserting again, and it reloads the record into a new object before
                ' rebinding.
                KeyValue = myco_user.user_id
                Bind_Controls()
            Else
                myco_user.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            End If

            ' After the write the record is read back and binding resumed so the form shows values
            ' set by the data layer, such as the update stamp fields.
            BindingContext(myco_user).EndCurrentEdit()
            myco_user.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            BindingContext(myco_user).ResumeBinding()
            ' Declared as Object so RefreshExplorerNode is called by late binding; a parent
            ' without that method raises an error that the Catch below reports.
            Dim myMain As Object = Me.MdiParent

            If Not MdiParent Is Nothing Then
                myMain.RefreshExplorerNode("co_user")
            End If
            P3_UI_Module.StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "co_user_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Private Sub co_user_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtpassword.KeyPress, txtlast_name.KeyPress, txtuser_id.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtfirst_name.KeyPress, txtenteredby.KeyPress, txtemail.KeyPress, txtcreationdate.KeyPress, txtphone.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.Enter, txtlast_name.Enter, txtuser_id.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtfirst_name.Enter, txtenteredby.Enter, txtemail.Enter, txtcreationdate.Enter, txtphone.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.Leave, txtlast_name.Leave, txtuser_id.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtfirst_name.Leave, txtenteredby.Leave, txtemail.Leave, txtcreationdate.Leave, txtphone.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.Validated, txtlast_name.Validated, txtuser_id.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtfirst_name.Validated, txtenteredby.Validated, txtemail.Validated, txtcreationdate.Validated, txtphone.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtpassword.Invalidated, txtlast_name.Invalidated, txtuser_id.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtfirst_name.Invalidated, txtenteredby.Invalidated, txtemail.Invalidated, txtcreationdate.Invalidated, txtphone.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.GotFocus, txtlast_name.GotFocus, txtuser_id.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtfirst_name.GotFocus, txtenteredby.GotFocus, txtemail.GotFocus, txtcreationdate.GotFocus, txtphone.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.LostFocus, txtlast_name.LostFocus, txtuser_id.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtfirst_name.LostFocus, txtenteredby.LostFocus, txtemail.LostFocus, txtcreationdate.LostFocus, txtphone.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub
    '+++++++++++++++++++++++++++++++++++++++
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtpassword.TextChanged, txtlast_name.TextChanged, txtuser_id.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtfirst_name.TextChanged, txtenteredby.TextChanged, txtemail.TextChanged, txtcreationdate.TextChanged, txtphone.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Sub LoadSites()
        Try
            ' Set before the list is cleared and reset in Finally, so an error while loading still
            ' re-enables ItemCheck handling.
            iLoading = True
            Dim myConnection As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            Dim myQuery As String
            Dim myDataTable As DataTable
            Dim myRow As DataRow
            lstSites.Items.Clear()
            ' Quotes inside CoID and user_id are doubled for the SQL literal; with CoID "AB",
            ' SiteID 3 and user "jo" the text is exec p3_ui_get_all_sites_by_user 'AB',3,'jo'.
            myQuery = "exec p3_ui_get_all_sites_by_user '" & Replace(P3_UI_Module.CoID, "'", "''") & "'," & P3_UI_Module.SiteID & ",'" & Replace(myco_user.user_id, "'", "''") & "'"
            myDataTable = myConnection.GetDataTable(myQuery)
            For Each myRow In myDataTable.Rows
                ' A row whose Allowed value is 1 is added checked; any other value is added
                ' unchecked.
                If myRow("Allowed") = 1 Then
                    lstSites.Items.Add(myRow("site_id") & " - " & myRow("description"), True)
                Else
                    lstSites.Items.Add(myRow("site_id") & " - " & myRow("description"), False)
                End If
            Next
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "LoadSites", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub lstSites_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lstSites.SelectedIndexChanged

    End Sub

    Private Sub lstSites_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lstSites.ItemCheck

        Try
            ' Events raised while LoadSites fills the list return here without touching the
            ' database.
            If iLoading = True Then Exit Sub
            Cursor.Current = Cursors.WaitCursor
            Dim myConnection As New P3DataLib.classDataLib(P3_UI_Module.ConnectionString)
            Dim currentSite As String
            ' Errors while parsing the item or writing the permission are caught here, shown to
            ' the user, and the item keeps its previous check state.
            Try
                ' Takes the text before the first "-" of the selected item: "12 - Main" has "-" at
                ' position 4, Mid gives "12 " and Trim leaves "12". Text with no "-" makes the
                ' length -1, which raises and is handled below.
                currentSite = Trim(Mid(lstSites.SelectedItem, 1, InStr(lstSites.SelectedItem, "-") - 1))
                Dim mySitePermission As New P3Logic.clssite_permission()
                mySitePermission.co_id = P3_UI_Module.CoID
                mySitePermission.site_id = CLng(currentSite)
                mySitePermission.user_id = myco_user.user_id
                Try
                    ' A failed read is ignored; the record's InDatabase flag alone then decides
                    ' whether to delete or insert.
                    mySitePermission.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                Catch ex As Exception

                End Try

                ' The row is toggled by its presence in the database, not by e.NewValue: an
                ' existing permission is removed and a missing one is added.
                If mySitePermission.InDatabase = True Then
                    mySitePermission.DeleteRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                Else
                    mySitePermission.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                End If
                mySitePermission = Nothing
            Catch ex As Exception
                ' Setting NewValue back to CurrentValue keeps the check box in step with the
                ' database when the write fails.
                e.NewValue = e.CurrentValue
                P3_UI_Module.UIErrorMessage(Me, ex, "lstSites_ItemCheck", "")
            End Try

        Catch ex As Exception
            ' The outer handler catches failures from building the connection, outside the inner
            ' Try.
            P3_UI_Module.UIErrorMessage(Me, ex, "lstSites_ItemCheck", "")
        Finally
            ' Restores the cursor set at the start of this handler, including the early return
            ' while loading.
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cboUserType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboUserType.SelectedIndexChanged

    End Sub
End Class
