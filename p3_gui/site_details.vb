' Edits one site record in a Windows Forms detail screen. It loads the record into a clssite
' object, binds the fields to text boxes, validates and saves them, and for a new site copies
' system settings from an existing site. Setting KeyValue replaces mysite with a freshly loaded
' record, so Bind_Controls has to run afterwards for the boxes to follow the new object. Load
' fills the manager and source-site combos before binding, and Save inserts or updates before
' re-reading and rebinding. Most handlers hand their work to shared helpers, report exceptions
' through UIErrorMessage and reset the cursor in Finally.
Imports System.data.sqlclient
Imports p3logic

Partial Public Class site
    Inherits p3_gui.clsP3DetailForm

#Region " Code Added to this Form Template "

    ''' <summary>
    ''' Record being edited, which every binding, validation and save step reads. The KeyValue
    ''' setter swaps in a new instance, so bindings still attached to the old one go stale until
    ''' Bind_Controls runs again.
    ''' </summary>
    Public mysite As New clssite
    ''' <summary>
    ''' Key as text, set only through KeyValue. It appears in status messages and is passed to the
    ''' delete helper.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Key column and entity names passed to the shared delete, new, list and search helpers, and
    ''' to the load formatting.
    ''' </summary>
    Public strKeyName As String = "site_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "site"
    ''' <summary>
    ''' When set, a successful save closes this form and activates callForm instead of leaving the
    ''' form open.
    ''' </summary>
    Public callForm As Form

    ''' <summary>
    ''' Used only to copy settings from the chosen source site into a newly inserted site.
    ''' </summary>
    Public myBus As New p3logic.clsBusinessLogic

    Private Sub site_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            Standard_Form_Load_Formatting(Me, strEntity)

            ' Quotes in CoID are doubled so the value stays inside its SQL literal, so O'Brien
            ' becomes 'O''Brien'. SiteID is appended without quotes as a numeric argument.
            Dim strSQL As String = "exec p3_ui_get_managers '" & Replace(CoID, "'", "''") & "'," & SiteID
            ' sAddNewAndNoneStrings adds the extra entries, including the add-new choice that
            ' cboManager_SelectedIndexChanged watches for.
            PopulateCombo(cboManager, "[Name]", "p_manager_id", "p_manager", strSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")

            ' Every site of the company can serve as the source for a new site's settings. Save
            ' treats index 0 as no choice, so the none entry must sit at index 0.
            strSQL = "SELECT site_id, description, address1 from site where co_id ='" & Replace(CoID, "'", "''") & "'"
            PopulateCombo(cboSite, "description", "site_id", "site", strSQL, comboBlankEntries.sNoneString, "", "")

            ' Binding runs after the combos are filled, because Bind_Controls selects the record's
            ' manager in cboManager.
            Call Bind_Controls()

            Me.ActiveControl = txtdescription

            ' The copy-from site picker is shown only when site_id is below 1. A new record
            ' (site_id below 1) must choose a source site before it can be saved.
            If mysite.site_id > 0 Then
                cboSite.Visible = False
                lblSite.Visible = False
                StatusMessage("Viewing site record with reference [" & strKeyValue & "]", Me)
            Else
                cboSite.Visible = True
                lblSite.Visible = True
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The setter converts the text with CLng, so non-numeric text throws before any load happens.
    ''' For example, "42" loads site 42 for the current company and user into a brand-new clssite.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mysite = New clssite
            mysite.site_id = CLng(strKeyValue)
            mysite.GetRecord(CoID, mysite.site_id, thisUser.user_id)
        End Set
    End Property

    ''' <summary>
    ''' Clears the old bindings first, because binding the same control property twice makes
    ''' WinForms throw an ArgumentException. Each text box is then bound to the mysite property of
    ''' the same name. The manager combo is not data-bound: it is set here and read back by hand in
    ''' cmdSave_Click.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim myctl As Control
            'clear any existing bindings in the form

            For Each myctl In Me.GroupBox1.Controls
                myctl.DataBindings.Clear()
            Next

            SetFieldBindings(Me.txtdescription, mysite, "description", "description", "text")
            SetFieldBindings(Me.txtaddress1, mysite, "address1", "address1", "text")
            SetFieldBindings(Me.txtaddress2, mysite, "address2", "address2", "text")
            SetFieldBindings(Me.txtcity, mysite, "city", "city", "text")
            SetFieldBindings(Me.txtstate, mysite, "state", "state", "text")
            SetFieldBindings(Me.txtzip, mysite, "zip", "zip", "text")
            SetFieldBindings(Me.txtphone, mysite, "phone", "phone", "text")
            SetFieldBindings(Me.txtcontact, mysite, "contact", "contact", "text")
            SetFieldBindings(Me.txtcontact_phone, mysite, "contact_phone", "contact_phone", "text")
            SetFieldBindings(Me.txtcontact_title, mysite, "contact_title", "contact_title", "text")
            SetFieldBindings(Me.txtcreationdate, mysite, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mysite, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mysite, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mysite, "lastuser_id", "lastuser_id", "text")

            ' A new record has no manager to select, so the combo keeps whatever the population
            ' left selected.
            If mysite.site_id > 0 Then
                SetComboItem(cboManager, mysite.p_manager_id)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Deletes through the shared helper using the key column and value. The success message
    ''' appears only when the helper returns True.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted site record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens a blank site screen through the shared helper. The current form is left as it is.
    ''' </summary>
    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Shows the list of all sites through the shared helper.
    ''' </summary>
    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Opens the shared search screen for sites.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in order (ValidateForm, then each required field), and each failure focuses the
    ''' offending box and exits before anything is written.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If Not ValidateForm(Me) Then Exit Sub

            ' Trim makes whitespace-only input count as empty, so "   " has length 0 and is
            ' rejected.
            If Me.txtdescription.Text.Trim.Length < 1 Then
                MsgBox("The Description field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtdescription.Focus()
                Exit Sub
            End If

            If Me.txtaddress1.Text.Trim.Length < 1 Then
                MsgBox("The Address field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtaddress1.Focus()
                Exit Sub
            End If

            If Me.txtcity.Text.Trim.Length < 1 Then
                MsgBox("The City field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtcity.Focus()
                Exit Sub
            End If

            If Me.txtstate.Text.Trim.Length < 1 Then
                MsgBox("The State field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtstate.Focus()
                Exit Sub
            End If

            If Me.txtzip.Text.Trim.Length < 1 Then
                MsgBox("The Zip field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtzip.Focus()
                Exit Sub
            End If

            If Me.txtphone.Text.Trim.Length < 1 Then
                MsgBox("The Phone field is required!", MsgBoxStyle.Critical, Application.ProductName)
                txtphone.Focus()
                Exit Sub
            End If

            ' Commits pending text-box edits into mysite. Without it, the value in the box that
            ' still has focus might not be pushed before the write.
            BindingContext(mysite).EndCurrentEdit()

            ' The manager key is decoded from the combo's selected display text, since the combo
            ' has no binding to mysite.
            mysite.p_manager_id = GetComboKey(CStr(cboManager.SelectedItem))

            If mysite.site_id < 1 Then
                ' Index 0 is the none entry, so a real source site must be chosen. The check comes
                ' before the insert, so a rejected save writes nothing.
                If cboSite.SelectedIndex < 1 Then
                    MsgBox("You are required to select an existing location/site to model system settings from!", MsgBoxStyle.Critical, Application.ProductName)
                    cboSite.Focus()
                    Exit Sub
                End If

                ' The next lines use mysite.site_id as the new key, so InsertRecord is relied on
                ' to fill it in.
                mysite.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Reloading through KeyValue replaces mysite, so Bind_Controls must follow or the
                ' boxes stay bound to the discarded instance.
                KeyValue = CStr(mysite.site_id)
                Call Bind_Controls()

                ' Cloning runs after the insert because it needs the new site's id as the target.
                ' CInt narrows the Long id and throws an OverflowException above 2,147,483,647.
                myBus.CloneSiteSettings(CInt(GetComboKey(CStr(cboSite.SelectedItem))), CInt(mysite.site_id), CoID)
            Else
                mysite.UpdateRecord(CoID, mysite.site_id, thisUser.user_id)
            End If

            BindingContext(mysite).EndCurrentEdit()

            ' Reloads the saved row into the same instance, so the bound boxes show the values the
            ' write produced, such as the update fields.
            mysite.GetRecord(CoID, mysite.site_id, thisUser.user_id)

            BindingContext(mysite).ResumeBinding()

            ' When another form opened this one, a successful save returns the user to it.
            If Not (callForm Is Nothing) Then
                Me.Close()
                callForm.Activate()
            End If

            ' The parent is held as Object, so RefreshExplorerNode is resolved late at run time. A
            ' parent without that method throws a MissingMemberException, which the Catch reports.
            Dim objParent As Object = Me.MdiParent
            If Not (Me.MdiParent Is Nothing) Then
                objParent.RefreshExplorerNode("site")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "site_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region " Form Control Event Handlers "

    ''' <summary>
    ''' Form-level key presses go to the shared helper.
    ''' </summary>
    Private Sub site_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Each event below has one handler covering all sixteen editable controls, each forwarding to
    ''' a shared helper. A new field needs adding to every Handles list.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdescription.KeyPress, txtaddress1.KeyPress, txtaddress2.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtphone.KeyPress, txtcontact.KeyPress, txtcontact_phone.KeyPress, txtcontact_title.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, cboManager.KeyPress, cboSite.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Enter, txtaddress1.Enter, txtaddress2.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtphone.Enter, txtcontact.Enter, txtcontact_phone.Enter, txtcontact_title.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, cboManager.Enter, cboSite.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Leave, txtaddress1.Leave, txtaddress2.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtphone.Leave, txtcontact.Leave, txtcontact_phone.Leave, txtcontact_title.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, cboManager.Leave, cboSite.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Validated, txtaddress1.Validated, txtaddress2.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtphone.Validated, txtcontact.Validated, txtcontact_phone.Validated, txtcontact_title.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, cboManager.Validated, cboSite.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtdescription.Invalidated, txtaddress1.Invalidated, txtaddress2.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtphone.Invalidated, txtcontact.Invalidated, txtcontact_phone.Invalidated, txtcontact_title.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, cboManager.Invalidated, cboSite.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.GotFocus, txtaddress1.GotFocus, txtaddress2.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtphone.GotFocus, txtcontact.GotFocus, txtcontact_phone.GotFocus, txtcontact_title.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, cboManager.GotFocus, cboSite.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.LostFocus, txtaddress1.LostFocus, txtaddress2.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtphone.LostFocus, txtcontact.LostFocus, txtcontact_phone.LostFocus, txtcontact_title.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, cboManager.LostFocus, cboSite.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.TextChanged, txtaddress1.TextChanged, txtaddress2.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtphone.TextChanged, txtcontact.TextChanged, txtcontact_phone.TextChanged, txtcontact_title.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, cboManager.TextChanged, cboSite.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cboManager_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboManager.SelectedIndexChanged
        Try
            ' The selected item is compared as text. Picking the add-new entry opens a new manager
            ' screen, and the list is refreshed when this form is activated again.
            If cboManager.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "p_manager", False)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboManager_SelectedIndexChanged", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reruns the manager query on each activation, so a manager added in another screen appears
    ''' when focus returns here.
    ''' </summary>
    Private Sub site_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated

        Try

            Dim strSQL As String = "exec p3_ui_get_managers '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboManager, "[Name]", "p_manager_id", "p_manager", strSQL, comboBlankEntries.sAddNewAndNoneStrings, "", "")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboManager_SelectedIndexChanged", "")
        End Try
    End Sub
#End Region

End Class
