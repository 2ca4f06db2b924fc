''' <summary>
''' Detail form that shows one address_history record in twelve text boxes and lets the user view,
''' insert, update or delete it. Setting KeyValue replaces the shared record object and reads it by
''' address_id. Bind_Controls then ties the text boxes to that object, so it must run again after
''' each replacement. Save pushes edits into the object, inserts or updates, re-reads the record and
''' refreshes the opening form and the MDI parent. The other buttons and the per-control event
''' handlers pass the form and entity name to P3_UI_Module routines.
''' </summary>
Public Class address_history
    Inherits clsP3DetailForm
    ''' <summary>
    ''' Every text box binds to this instance. The KeyValue setter swaps in a new one, so bindings
    ''' made earlier point at the old object until Bind_Controls rebuilds them.
    ''' </summary>
    Public myaddress_history As New P3Logic.clsaddress_history()
    ''' <summary>
    ''' Holds the key last set through KeyValue. It appears in the status messages and is the key
    ''' passed to the delete helper.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "address_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' The entity name passed to the formatting, delete, new, list and search helpers.
    ''' </summary>
    Public strEntity As String = "address_history"
    Public myBus As New P3Logic.clsBusinessLogic()

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Each set discards the previous record and loads a fresh one. For example, setting
            ' "42" makes a new object with address_id "42" and calls GetRecord for the current
            ' company, site and user.
            strKeyValue = Value
            myaddress_history = New P3Logic.clsaddress_history()
            myaddress_history.address_id = strKeyValue
            myaddress_history.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property
    Private Sub address_history_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Call P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)
            Me.Bind_Controls()
            ' The viewing and new-record messages are chosen by the length of address_type_id, not
            ' by the key. An empty or one-character type id such as "A" shows the new-record
            ' prompt, while "AB" shows the viewing message. Len returns 0 for Nothing, so an
            ' unloaded record also counts as new.
            If Len(myaddress_history.address_type_id) > 1 Then
                P3_UI_Module.StatusMessage("Viewing address_history record with reference [" & strKeyValue & "]", Me)
            Else
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        Try
            ' Existing bindings are cleared first because WinForms rejects a second binding to the
            ' same control property. Clearing also drops links to a replaced record object. Only
            ' controls placed directly in GroupBox1 are cleared.
            For Each c As Control In Me.GroupBox1.Controls
                c.DataBindings.Clear()
            Next

            ' Each text box is bound through the shared helper to the record property of the same
            ' name.
            Call P3_UI_Module.SetFieldBindings(Me.txtaddress_id, myaddress_history, "address_id", "address_id", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txttenant_id, myaddress_history, "tenant_id", "tenant_id", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtaddress_type_id, myaddress_history, "address_type_id", "address_type_id", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtaddress1, myaddress_history, "address1", "address1", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtaddress2, myaddress_history, "address2", "address2", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtcity, myaddress_history, "city", "city", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtstate, myaddress_history, "state", "state", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtzip, myaddress_history, "zip", "zip", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtcreationdate, myaddress_history, "creationdate", "creationdate", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtenteredby, myaddress_history, "enteredby", "enteredby", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtlastupdated, myaddress_history, "lastupdated", "lastupdated", "text")
            Call P3_UI_Module.SetFieldBindings(Me.txtlastuser_id, myaddress_history, "lastuser_id", "lastuser_id", "text")

        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_Bind_Controls_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the helper reports success. The key used is
            ' strKeyValue, not the text box contents, so an unsaved edit to address_id does not
            ' change which record is targeted.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                P3_UI_Module.StatusMessage("Successfully deleted address_history record with reference [" & strKeyValue & "]", Me)
            End If
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' The False argument is passed through to NewEntityScreen unchanged.
            P3_UI_Module.NewEntityScreen(Me, Me.strEntity, False)
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Unlike the other buttons, this handler has no Handles clause.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.ShowEntitySearch(Me, strEntity)
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' A failed form validation ends the save before any edit reaches the record object.
            If P3_UI_Module.ValidateForm(Me) = False Then
                Exit Sub
            End If
            ' Edits in the bound text boxes are committed to the object before its address_id is
            ' tested. Without this, a just-typed key would not affect the insert-or-update choice.
            Me.BindingContext(Me.myaddress_history).EndCurrentEdit()
            ' An address_id shorter than 2 characters is treated as a new record. "" is
            ' inserted, while "12" is updated.
            If myaddress_history.address_id.Length < 2 Then
                ' After the insert, the new key is read back from the object. Setting KeyValue
                ' then re-reads the record into a new instance, so the controls are rebound to
                ' that instance.
                myaddress_history.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                Me.KeyValue = myaddress_history.address_id
                Me.Bind_Controls()
            Else
                myaddress_history.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            End If
            ' The record is re-read from storage after the save, and binding resumes so the text
            ' boxes show the stored values rather than what was typed.
            Me.BindingContext(Me.myaddress_history).EndCurrentEdit()
            myaddress_history.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            Me.BindingContext(Me.myaddress_history).ResumeBinding()

            ' The opener's list is reloaded only when an opener exists and has non-empty text.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If
            ' MdiParent is held as Object, so RefreshExplorerNode is resolved at run time. A
            ' parent without that method raises an error, which the Catch below reports.
            Dim myParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then myParent.RefreshExplorerNode("address_history")

            ' This message is shown for both the insert path and the update path.
            P3_UI_Module.StatusMessage("Record updated/saved.", Me)

        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "address_history_cmdSave_Click", "")
        Finally
            ' Every button handler resets the cursor in Finally, so an exception cannot leave the
            ' wait cursor showing.
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub address_history_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses at form level go to the shared form handler. Key presses in the text boxes
        ' are handled separately below.
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' A single handler serves all twelve text boxes. A new text box must be added to this Handles
    ''' list and to the lists below to get the same behaviour.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtaddress_id.KeyPress, txtaddress_type_id.KeyPress, txtaddress1.KeyPress, txtaddress2.KeyPress, txttenant_id.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Entering and leaving a text box are both forwarded with the form and the sender, so the
    ''' module can tell which box fired.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.Enter, txtaddress_type_id.Enter, txtaddress1.Enter, txtaddress2.Enter, txttenant_id.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.Leave, txtaddress_type_id.Leave, txtaddress1.Leave, txtaddress2.Leave, txttenant_id.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Validated and Invalidated are forwarded separately. Invalidated carries InvalidateEventArgs
    ''' rather than EventArgs.
    ''' </summary>
    Public Sub Control_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.Validated, txtaddress_type_id.Validated, txtaddress1.Validated, txtaddress2.Validated, txttenant_id.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtaddress_id.Invalidated, txtaddress_type_id.Invalidated, txtaddress1.Invalidated, txtaddress2.Invalidated, txttenant_id.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' GotFocus and LostFocus fire in addition to Enter and Leave. Both pairs are forwarded, so
    ''' module code may run twice per focus change.
    ''' </summary>
    Public Sub Control_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.GotFocus, txtaddress_type_id.GotFocus, txtaddress1.GotFocus, txtaddress2.GotFocus, txttenant_id.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.LostFocus, txtaddress_type_id.LostFocus, txtaddress1.LostFocus, txtaddress2.LostFocus, txttenant_id.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Text changes are forwarded for each box, including those set by data binding when the record
    ''' is loaded or rebound.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtaddress_id.TextChanged, txtaddress_type_id.TextChanged, txtaddress1.TextChanged, txtaddress2.TextChanged, txttenant_id.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
