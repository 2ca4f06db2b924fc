' Shows one lease_status record in a detail form, lets the user create, save or delete it, and
' opens the list and new-record screens. Setting KeyValue loads a record by id into
' mylease_status, and Bind_Controls then ties the seven text boxes to that object, so the binding
' must be redone whenever the object is replaced. Save writes edits from the controls back into
' the object before inserting or updating, reloads the record, and asks the opener and the MDI
' parent to refresh. The control events are all forwarded to shared handlers with the form passed
' in.
Imports p3_gui.P3_UI_Module
Imports P3Logic
Public Class lease_status
    Inherits p3_gui.clsP3DetailForm
    ''' <summary>
    ''' Holds the record the controls are bound to. KeyValue replaces this instance, so bindings
    ''' made before that point at the old object.
    ''' </summary>
    Public mylease_status As New clslease_status()
    ''' <summary>
    ''' Stays Nothing until KeyValue is set, and Len(Nothing) is 0, so a form opened without a key
    ''' is treated as new on save.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "lease_status_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the shared helpers for formatting, listing, new-record and delete
    ''' calls.
    ''' </summary>
    Public strEntity As String = "lease_status"
    Public myBus As New clsBusinessLogic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter builds a fresh record object, sets its id and fetches it with the company, site
    ''' and current user, so assigning a key always reloads from storage.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mylease_status = New clslease_status
            mylease_status.lease_status_id = strKeyValue
            mylease_status.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub lease_status_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

            ' An empty id shows the new-record prompt instead of the viewing
            ' message.
            If Len(mylease_status.lease_status_id) > 0 Then
                StatusMessage("Viewing lease_status record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        Try
            Dim ctrl As Control
            ' Only controls inside GroupBox1 are cleared. Clearing first means rebinding to a new
            ' mylease_status replaces the links to the old instance rather than adding to them.
            For Each ctrl In Me.GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next
            SetFieldBindings(Me.txtlease_status_id, mylease_status, "lease_status_id", "lease_status_id", "text")
            ' lease_status_code is the one field passed "long" as its last argument; all other
            ' fields pass "text".
            SetFieldBindings(Me.txtlease_status_code, mylease_status, "lease_status_code", "lease_status_code", "long")
            SetFieldBindings(Me.txtdescription, mylease_status, "description", "description", "text")
            SetFieldBindings(Me.txtcreationdate, mylease_status, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mylease_status, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mylease_status, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mylease_status, "lastuser_id", "lastuser_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_Bind_Controls_Click", "")
        Finally
            ' Every handler here resets the cursor in Finally, so a wait cursor set by an earlier
            ' step does not stay after an exception.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the delete helper returns True. A False result
            ' or an exception leaves the current message in place.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted lease_status record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            ' The False argument is passed through unchanged to the shared new-screen helper.
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' A failed validation exits before any edit is committed, so nothing is written.
            If ValidateForm(Me) = False Then Exit Sub
            ' Pushes pending text box edits into mylease_status; without it the last edited field
            ' could be missing from the insert or update.
            Me.BindingContext(mylease_status).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                mylease_status.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue here replaces mylease_status with a reloaded copy by the new
                ' id, so Bind_Controls must follow or the controls would stay bound to the
                ' pre-insert object. For example, if the insert leaves the id at "17", later saves
                ' on this form take the update branch.
                Me.KeyValue = mylease_status.lease_status_id
                Bind_Controls()
            Else
                mylease_status.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' Commits again against the current object, which after an insert is the rebound
            ' instance, before the record is reread from storage.
            Me.BindingContext(mylease_status).EndCurrentEdit()
            ' Rereading picks up values filled in by the data layer, such as the audit fields, so
            ' the form shows what was stored.
            mylease_status.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(mylease_status).ResumeBinding()
            ' cause my parent to load the listview with my sibling data.
            If Not frmOpner Is Nothing Then
                ' The opener's list is reloaded only when its text is not empty.
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' MdiParent is held as Object so RefreshExplorerNode is resolved at run time; the call
            ' is made only when the form has an MDI parent.
            Dim frm As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                frm.RefreshExplorerNode("lease_status")
            End If
            ' Reached only if every earlier step succeeded; any exception goes to UIErrorMessage
            ' and this message is not shown.
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_status_cmdSave_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub lease_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form-level key presses go to the shared form handler, separate from the per-control
        ' handler below.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles txtlease_status_id.KeyPress, txtlease_status_code.KeyPress, txtdescription.KeyPress, _
        txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        ' Each of the handlers that follow is wired to the same seven text boxes bound in
        ' Bind_Controls and passes the form, sender and event arguments to a shared handler.
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.Enter, txtlease_status_code.Enter, txtdescription.Enter, _
        txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.Leave, txtlease_status_code.Leave, txtdescription.Leave, _
        txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.Validated, txtlease_status_code.Validated, txtdescription.Validated, _
        txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) _
        Handles txtlease_status_id.Invalidated, txtlease_status_code.Invalidated, txtdescription.Invalidated, _
        txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.GotFocus, txtlease_status_code.GotFocus, txtdescription.GotFocus, _
        txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.LostFocus, txtlease_status_code.LostFocus, txtdescription.LostFocus, _
        txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txtlease_status_id.TextChanged, txtlease_status_code.TextChanged, txtdescription.TextChanged, _
        txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
