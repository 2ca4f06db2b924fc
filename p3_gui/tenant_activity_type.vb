' Detail form for one tenant_activity_type record. It holds a P3Logic.clstenant_activity_type
' object, binds six text boxes in GroupBox1 to its properties, and runs save, delete, new, list
' and search through shared P3_UI_Module helpers. KeyValue must be set before Load for an existing
' record to appear, because setting it builds and loads the object that Bind_Controls then
' attaches to. Saving commits pending edits, writes the object, reloads it and then refreshes the
' opener's list and the MDI parent's explorer node. Key, focus, text and validation events of the
' six text boxes are forwarded to matching module handlers.
Imports Crownwood.Magic.Menus
Imports Crownwood.Magic.Common

Public Class tenant_activity_type
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' The object every text box binds to; when KeyValue replaces it, the controls keep pointing at
    ''' the old instance until Bind_Controls runs again.
    ''' </summary>
    Public mytenant_activity_type As New P3Logic.clstenant_activity_type
    ''' <summary>
    ''' An empty key marks a new, unsaved record, and cmdSave_Click uses that to choose insert over
    ''' update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Column name passed with strKeyValue to the delete helper.
    ''' </summary>
    Public strKeyName As String = "tenant_activity_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the formatting, delete, new, list and search helpers, and used to pick
    ''' the explorer node to refresh.
    ''' </summary>
    Public strEntity As String = "tenant_activity_type"
    Public myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' Setting the key discards the current object, so any unsaved edits in it are lost.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mytenant_activity_type = New P3Logic.clstenant_activity_type
            mytenant_activity_type.tenant_activity_type_id = strKeyValue
            ' Fills the new object for the current company, site and user; with an empty key the
            ' object is still created and loaded.
            mytenant_activity_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property

    '--databinding information--
    Private Sub tenant_activity_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Formatting runs before binding so bindings attach to controls already set up for
            ' this entity.
            Call P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)

            Call Bind_Controls()

            ' An id that is not empty is treated as an existing record. An empty
            ' id shows the new-record prompt.
            If Len(mytenant_activity_type.tenant_activity_type_id) > 0 Then
                P3_UI_Module.StatusMessage("Viewing tenant_activity_type record with reference [" & strKeyValue & "]", Me)
            Else
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears existing bindings first, because WinForms rejects a second binding on the same Text
    ''' property; that lets this method run again after the object is swapped.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            'Clear existing databind
            For Each ctl As Control In GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next
            'add databind
            P3_UI_Module.SetFieldBindings(txttenant_activity_type_id, mytenant_activity_type, "tenant_activity_type_id", "tenant_activity_type_id", "text")
            P3_UI_Module.SetFieldBindings(txtdescription, mytenant_activity_type, "description", "description", "text")
            ' The creation and last-update fields are bound like the user fields, each property
            ' matched to the text box of the same name.
            P3_UI_Module.SetFieldBindings(txtcreationdate, mytenant_activity_type, "creationdate", "creationdate", "text")
            P3_UI_Module.SetFieldBindings(txtenteredby, mytenant_activity_type, "enteredby", "enteredby", "text")
            P3_UI_Module.SetFieldBindings(txtlastupdated, mytenant_activity_type, "lastupdated", "lastupdated", "text")
            P3_UI_Module.SetFieldBindings(txtlastuser_id, mytenant_activity_type, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    '--standard additional detail buttons--
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The helper returns True only when the delete went through; otherwise no status is
            ' shown and the form stays on the record.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                P3_UI_Module.StatusMessage("Successfully deleted tenant_activity_type record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            P3_UI_Module.NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Opens the search screen for this entity; the handler has no Handles clause, so it
            ' runs only if wired elsewhere.
            P3_UI_Module.ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Returning here leaves the object untouched, since pending text box edits are not yet
            ' committed.
            If Not P3_UI_Module.ValidateForm(Me) Then Exit Sub
            ' Pushes values still pending in the binding manager into the object so the write
            ' stores what the user typed.
            Me.BindingContext(mytenant_activity_type).EndCurrentEdit()
            ' A form opened without a key holds a new record, which is inserted. A form opened
            ' on a record updates it.
            If Len(strKeyValue) = 0 Then
                'insert 
                mytenant_activity_type.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                ' Setting KeyValue to the id now held by the object builds and reloads a fresh
                ' object, so the rebind that follows is needed; later saves then take the update
                ' branch.
                KeyValue = mytenant_activity_type.tenant_activity_type_id
                Bind_Controls()
            Else
                'update
                mytenant_activity_type.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            End If
            Me.BindingContext(mytenant_activity_type).EndCurrentEdit()
            ' Reloads after writing so the form shows the record as stored.
            mytenant_activity_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            ' Resumes binding so the text boxes refresh from the reloaded values.
            Me.BindingContext(mytenant_activity_type).ResumeBinding()
            ' The opener's list is reloaded only when an opener exists and its caption is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If
            ' Declared As Object so RefreshExplorerNode is resolved by late binding on whatever
            ' form is the MDI parent.
            Dim objParent As Object
            objParent = Me.MdiParent
            If Not MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("tenant_activity_type")
            End If
            ' Reached only if every step above succeeded; any exception skips it and goes to the
            ' error message.
            P3_UI_Module.StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "tenant_activity_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Form-level key presses go to the shared handler, separate from the per-control handler
    ''' below.
    ''' </summary>
    Private Sub tenant_activity_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves all six text boxes; the sender tells the module which control fired.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttenant_activity_type_id.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.Enter, txtdescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.Leave, txtdescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.Validated, txtdescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txttenant_activity_type_id.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_activity_type_id.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
