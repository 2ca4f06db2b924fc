' A Windows Forms detail screen that shows and edits one lease_tenant record, held in
' mylease_tenant and keyed by lease_id. Setting KeyValue builds a fresh record object and loads it
' at once. Load then formats the form and binds the ten text boxes in GroupBox1 to that object's
' fields. Save pushes pending edits into the object, inserts or updates it, re-reads it, and then
' asks the opener and the MDI parent to refresh. The other buttons and every per-control event
' forward strEntity, the key or the sender to shared helpers, passing the form as Me.
Partial Public Class lease_tenant
    Inherits clsP3DetailForm

    Public mylease_tenant As New P3Logic.clslease_tenant

    ''' <summary>
    ''' Backing value for KeyValue; it is also the key handed to the delete helper and shown in
    ''' status messages.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Field name that FormDetail_DeleteEntity pairs with strKeyValue to find the row to delete.
    ''' </summary>
    Public strKeyName As String = "lease_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name given to the formatting, delete, new, list and search helpers, so they act on
    ''' lease_tenant.
    ''' </summary>
    Public strEntity As String = "lease_tenant"

    Public myBus As New P3Logic.clsBusinessLogic

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'use this sub to set the value that is used as the Key to load the form data
    Public Property KeyValue() As String
        Get
            'return the value that has set in KeyValue property to the user of this form class
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            'set the value for this form class into the KeyValue property
            strKeyValue = Value
            'set the proeprty of the class based upon the key field value
            mylease_tenant = New P3Logic.clslease_tenant()
            ' The key is the lease_id that GetRecord loads the record by. Each set replaces
            ' mylease_tenant, so controls bound to the old instance must be rebound afterwards.
            mylease_tenant.lease_id = strKeyValue
            ' Because the load happens inside the setter, setting KeyValue before the form is
            ' shown means Load binds a record that is already filled.
            mylease_tenant.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    'INSERT/GETRECORD functions for the detail form of the entity being described

    Private Sub lease_tenant_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The Finally block puts the default cursor back even when formatting or binding
            ' throws.
            Cursor.Current = Cursors.WaitCursor
            'call the sub that formats the form according to the access level assigned
            Call Standard_Form_Load_Formatting(Me, strEntity)
            ' Binding runs after the access-level formatting, against whatever instance
            ' mylease_tenant holds at that moment.
            Call Bind_Controls()

            ' A tenant_id of two or more characters counts as a loaded record. An empty or
            ' one-character value, or Nothing (Len returns 0), gets the new-record prompt instead.
            If Len(mylease_tenant.tenant_id) > 1 Then
                Call StatusMessage("Viewing lease_tenant record with reference [" & strKeyValue & "]", Me)
            Else
                Call StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clearing first means this can run again after mylease_tenant is replaced, leaving each text
    ''' box in GroupBox1 bound only to the current instance. Controls outside GroupBox1 are not
    ''' cleared.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            'clear the data bindings of the controls on this form
            Dim oControl As Control
            For Each oControl In GroupBox1.Controls
                oControl.DataBindings.Clear()
            Next
            'set up the binding of the controls on this form to fields of the entity object for this form

            SetFieldBindings(txtlease_id, mylease_tenant, "lease_id", "lease_id", "text")
            ' Each call links a text box's text property to the field of the same name on
            ' mylease_tenant.
            SetFieldBindings(txttenant_id, mylease_tenant, "tenant_id", "tenant_id", "text")
            SetFieldBindings(txtroommate, mylease_tenant, "roommate", "roommate", "text")
            SetFieldBindings(txtoccupant, mylease_tenant, "occupant", "occupant", "text")
            SetFieldBindings(txtoccupant_rel_id, mylease_tenant, "occupant_rel_id", "occupant_rel_id", "text")
            SetFieldBindings(txtcreationdate, mylease_tenant, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mylease_tenant, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdate, mylease_tenant, "lastupdate", "lastupdate", "text")
            SetFieldBindings(txtlastuser_id, mylease_tenant, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtrelationship_id, mylease_tenant, "relationship_id", "relationship_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try

            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            Dim blnMoveOn As Boolean
            ' The helper's Boolean decides whether the success message appears; on False nothing
            ' more happens here. The key and the record object are left as they were in both
            ' cases.
            blnMoveOn = FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
            If blnMoveOn = True Then
                Call StatusMessage("Successfully deleted lease_tenant record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Opens a new-entry screen for the same entity through the shared helper, rather than
            ' clearing this form.
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ' Shows the list of all lease_tenant records through the shared helper.
            Call ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Carries no Handles clause, so it responds to a click only if attached with AddHandler.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            Call ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim objParent As Object
        Try
            ' A failed validation leaves before anything is written. Exit Sub inside Try still
            ' runs Finally, so the cursor is reset.
            If ValidateForm(Me) = False Then Exit Sub

            ' Commits the values still being edited, including the focused box, into
            ' mylease_tenant, so the insert or update sees the latest typing.
            Me.BindingContext(mylease_tenant).EndCurrentEdit()

            ' The key is typed by the user, so a record not yet read from or written to the
            ' database is inserted, and one that was is updated.
            If Not mylease_tenant.InDatabase Then
                ' The insert works from the fields now held in mylease_tenant, including the
                ' lease_id the user typed.
                mylease_tenant.InsertRecord(CoID, SiteID, thisUser.user_id)

                'set the form's key value to the ID of the newly created record
                KeyValue = mylease_tenant.lease_id
                ' Setting KeyValue just replaced mylease_tenant with a freshly loaded instance, so
                ' the controls must be bound to it again.
                Bind_Controls()
            Else
                mylease_tenant.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            Me.BindingContext(mylease_tenant).EndCurrentEdit()
            ' Re-reading after the write lets the controls show what was stored rather than what
            ' was typed. On the insert path this is the second load, after the one done by
            ' KeyValue.
            mylease_tenant.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(mylease_tenant).ResumeBinding()

            ' The opener's list is reloaded only when an opener exists and its text is not empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' objParent is typed Object, so RefreshExplorerNode is a late-bound call resolved at
            ' run time on the MDI parent.
            objParent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("lease_tenant")
            End If

            Call StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_tenant_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub lease_tenant_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form-level key presses go to the shared handler along with the form, the sender and the
        ' event arguments.
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub


    ''' <summary>
    ''' One handler serves all ten text boxes. A text box added to the form needs adding to this
    ''' Handles list and to each list below to get the same behaviour.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtlease_id.KeyPress, txttenant_id.KeyPress, txtroommate.KeyPress, txtoccupant.KeyPress, _
        txtoccupant_rel_id.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, _
        txtlastupdate.KeyPress, txtlastuser_id.KeyPress, txtrelationship_id.KeyPress
        Call Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.Enter, txttenant_id.Enter, txtroommate.Enter, txtoccupant.Enter, _
        txtoccupant_rel_id.Enter, txtcreationdate.Enter, txtenteredby.Enter, _
        txtlastupdate.Enter, txtlastuser_id.Enter, txtrelationship_id.Enter
        ' Enter, Leave, focus, validation, invalidation and text-change events all pass straight
        ' through, so any per-field behaviour comes from the shared handlers.
        Call Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.Leave, txttenant_id.Leave, txtroommate.Leave, txtoccupant.Leave, _
        txtoccupant_rel_id.Leave, txtcreationdate.Leave, txtenteredby.Leave, _
        txtlastupdate.Leave, txtlastuser_id.Leave, txtrelationship_id.Leave
        Call Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.Validated, txttenant_id.Validated, txtroommate.Validated, txtoccupant.Validated, _
        txtoccupant_rel_id.Validated, txtcreationdate.Validated, txtenteredby.Validated, _
        txtlastupdate.Validated, txtlastuser_id.Validated, txtrelationship_id.Validated
        Call Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
        txtlease_id.Invalidated, txttenant_id.Invalidated, txtroommate.Invalidated, txtoccupant.Invalidated, _
        txtoccupant_rel_id.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, _
        txtlastupdate.Invalidated, txtlastuser_id.Invalidated, txtrelationship_id.Invalidated
        ' Invalidated carries InvalidateEventArgs rather than EventArgs, and is forwarded
        ' unchanged.
        Call Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.GotFocus, txttenant_id.GotFocus, txtroommate.GotFocus, txtoccupant.GotFocus, _
        txtoccupant_rel_id.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, _
        txtlastupdate.GotFocus, txtlastuser_id.GotFocus, txtrelationship_id.GotFocus
        Call Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.LostFocus, txttenant_id.LostFocus, txtroommate.LostFocus, txtoccupant.LostFocus, _
        txtoccupant_rel_id.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, _
        txtlastupdate.LostFocus, txtlastuser_id.LostFocus, txtrelationship_id.LostFocus
        Call Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtlease_id.TextChanged, txttenant_id.TextChanged, txtroommate.TextChanged, txtoccupant.TextChanged, _
        txtoccupant_rel_id.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, _
        txtlastupdate.TextChanged, txtlastuser_id.TextChanged, txtrelationship_id.TextChanged
        ' Fires for programmatic changes as well as typing, including when binding fills the boxes
        ' during Load and after Save.
        Call Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
