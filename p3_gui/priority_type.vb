' A Windows Forms detail screen for one priority_type record, held in a clspriority_type object
' whose properties are data-bound to the form's text boxes. Setting KeyValue loads the record by
' id, and the Load handler formats the form and binds the controls, so edits flow into the object
' through binding. Save commits pending edits and then inserts or updates, depending on whether a
' key is held. It then reloads the record and refreshes the opening form's list and the MDI
' parent's explorer node. The text boxes' key, focus, validation and text events are passed to
' shared handlers.
Imports P3Logic
Imports P3DataLib

Public Class priority_type
    Inherits clsP3DetailForm

    'module level variables
    Public mypriority_type As New clspriority_type
    ''' <summary>
    ''' An empty value (Len of Nothing is also 0) marks the form as holding a new record, which
    ''' makes cmdSave_Click insert rather than update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Column name passed with strKeyValue to FormDetail_DeleteEntity to identify the row to
    ''' delete.
    ''' </summary>
    Public strKeyName As String = "priority_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "priority_type"
    Public myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' Each assignment discards the current object, creates a fresh one with the given id, and
    ''' fetches its record for the current company, site and user.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mypriority_type = New P3Logic.clspriority_type
            mypriority_type.priority_type_id = strKeyValue
            mypriority_type.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub priority_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The wait cursor stays on during formatting and binding, and the Finally block
            ' restores it whether or not loading fails.
            Cursor.Current = Cursors.WaitCursor

            Standard_Form_Load_Formatting(Me, strEntity)

            Bind_Controls()

            ' A form opened without setting KeyValue leaves the id empty, so the user is prompted
            ' for a new record instead of shown a reference.
            If Len(Me.mypriority_type.priority_type_id) > 0 Then
                StatusMessage("Viewing priority_type record with reference [" + strKeyValue + "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Sub Bind_Controls()

        Try

            Dim ctrl As Control

            ' Old bindings are cleared first because Bind_Controls runs again after an insert.
            ' Adding a second binding to the same Text property throws in Windows Forms.
            For Each ctrl In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next


            ' Each call binds a text box's text to the same-named property of mypriority_type.
            SetFieldBindings(Me.txtpriority_type_id, Me.mypriority_type, "priority_type_id", "priority_type_id", "text")
            SetFieldBindings(Me.txtDescription, Me.mypriority_type, "Description", "Description", "text")
            SetFieldBindings(Me.txtcreationdate, Me.mypriority_type, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, Me.mypriority_type, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, Me.mypriority_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, Me.mypriority_type, "lastuser_id", "lastuser_id", "text")


        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try

            Me.Close()
            Exit Try

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' A False result ends the handler without the success message, and the Finally block
            ' still resets the cursor.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = False Then
                Exit Sub
            End If

            StatusMessage("Successfully deleted priority_type record with reference [" + strKeyValue + "]", Me)

            Exit Try

        Catch ex As Exception
            UIErrorMessage(Me, ex, "priority_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            NewEntityScreen(Me, strEntity, False)
            Exit Try


        Catch excsave As Exception
            UIErrorMessage(Me, excsave, "priority_type_cmdNew_Click", "")
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try

            ShowEntityList(Me, strEntity)
            Exit Try


        Catch excsave As Exception
            UIErrorMessage(Me, excsave, "priority_type_cmdAll_Click", "")
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' With no Handles clause, this runs only if attached to an event with AddHandler.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try

            ShowEntitySearch(Me, strEntity)
            Exit Try


        Catch excsave As Exception
            UIErrorMessage(Me, excsave, "priority_type_cmdSearch_Click", "")
            Return
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ctrl As Object
        Try

            ' A failed validation leaves the object and the database untouched.
            If ValidateForm(Me) = False Then
                Exit Sub
            End If

            ' Pushes the value still being edited in the focused text box into the object; without
            ' this, the last change could be missing from the insert or update.
            Me.BindingContext(mypriority_type).EndCurrentEdit()

            ' A form with no key value holds a new record, which is inserted; a record loaded
            ' under a key value is updated.
            If Len(strKeyValue) = 0 Then
                mypriority_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue to the new id replaces the object and reloads it. The rebind
                ' that follows points the controls at the new instance, and the now non-empty key
                ' makes the next Save update instead of inserting again.
                Me.KeyValue = mypriority_type.priority_type_id
                Bind_Controls()
            Else
                mypriority_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            Me.BindingContext(mypriority_type).EndCurrentEdit()

            ' Reloads the record so the object and bound controls show what was stored, not only
            ' what was typed.
            mypriority_type.GetRecord(CoID, SiteID, thisUser.user_id)

            Me.BindingContext(mypriority_type).ResumeBinding()

            ' The opening form's list reloads only when an opener is set and its text is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' ctrl is declared Object, so RefreshExplorerNode is resolved at run time on whatever
            ' form is the MDI parent.
            ctrl = Me.MdiParent
            If Not (Me.MdiParent Is Nothing) Then
                ctrl.RefreshExplorerNode("priority_type")
            End If

            ' The same message is shown for both inserts and updates.
            StatusMessage("Record updated/saved.", Me)

            Exit Try


        Catch ex As Exception

            UIErrorMessage(Me, ex, "priority_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Form-level key presses go to the shared handler along with the sender, so one handler serves
    ''' every detail form.
    ''' </summary>
    Private Sub priority_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' One method handles the event for all six bound text boxes, and the sender tells the shared
    ''' handler which control raised it.
    ''' </summary>
    Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtDescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtpriority_type_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtpriority_type_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtpriority_type_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtpriority_type_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtDescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtpriority_type_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtpriority_type_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtpriority_type_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtpriority_type_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
