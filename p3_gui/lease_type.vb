' A detail form for viewing, creating, updating and deleting one lease_type record, bound field by
' field to a P3Logic.clslease_type object. Setting KeyValue builds a fresh record object and loads
' it with GetRecord. Load then binds the text boxes in GroupBox1 to whatever object mylease_type
' holds at that moment, so KeyValue must be set before the form loads if an existing record is
' wanted. Save validates the form, commits the pending edit, inserts or updates, reloads the
' record, and refreshes the opener's list and the MDI parent's explorer node. Buttons and
' per-control events pass the form and the entity name to shared helpers.
Partial Class lease_type
    Inherits p3_gui.clsP3DetailForm

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

    ''' <summary>
    ''' Stays Nothing until KeyValue is set; Len of Nothing is 0 in VB, so Save treats a form that
    ''' was never given a key as a new record.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' This initializer supplies the blank object edited when no key is given; the KeyValue setter
    ''' swaps in a loaded object.
    ''' </summary>
    Public mylease_type As New P3Logic.clslease_type


    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)

            strKeyValue = Value

            ' A new object replaces the old one, so any bindings made earlier still point at the
            ' discarded instance, and Bind_Controls must run again, as Save does after an insert.
            mylease_type = New P3Logic.clslease_type
            mylease_type.lease_type_id = strKeyValue
            ' The record is fetched by the id just assigned, passing CoID, SiteID and the current
            ' user's id.
            mylease_type.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property
    ''' <summary>
    ''' Key column name, handed with strKeyValue to the shared delete helper.
    ''' </summary>
    Public strKeyName As String = "lease_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the formatting, delete, new, list and search helpers.
    ''' </summary>
    Public strEntity As String = "lease_type"

    Public myBus As New P3Logic.clsBusinessLogic

    'On load
    Private Sub lease_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            'set the cursor to 'waiting'
            Cursor.Current = Cursors.WaitCursor
            ' Formatting runs before binding, so the bound values land on controls that are
            ' already set up.
            Standard_Form_Load_Formatting(Me, strEntity)

            'Bind Controls
            Bind_Controls()
            ' An empty id gets the new-record prompt instead of the viewing message.
            If Len(mylease_type.lease_type_id) > 0 Then
                StatusMessage("Viewing lease_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_Load", "")

        Finally
            ' The cursor is reset whether loading succeeds or raises.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    'Bind the controls to the record
    Public Sub Bind_Controls()
        Dim ctl As Control
        Try
            ' Bindings are cleared first because Bind_Controls runs again after an insert, and
            ' WinForms rejects a second binding to the same control property. Only the direct
            ' children of GroupBox1 are cleared.
            For Each ctl In GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next

            SetFieldBindings(txtlease_type_id, mylease_type, "lease_type_id", "lease_type_id", "text")
            SetFieldBindings(txtdescription, mylease_type, "description", "description", "text")
            ' The two numeric fields pass "long" as the last argument, while every other field
            ' passes "text".
            SetFieldBindings(txtnumber_of_months, mylease_type, "number_of_months", "number_of_months", "long")
            SetFieldBindings(txtrent_surcharge, mylease_type, "rent_surcharge", "rent_surcharge", "long")
            SetFieldBindings(txtlastupdated, mylease_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mylease_type, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtcreationdate, mylease_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mylease_type, "enteredby", "enteredby", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_Bind_Controls_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    'on close
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    'Delete Click
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' The success message shows only when the helper returns True; strKeyValue is left as
            ' it was after a delete.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted lease_type record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdDelete_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdNew_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click


        Try
            ShowEntityList(Me, strEntity)


        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdAll_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' With no Handles clause, this method is not tied to any button by this form.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try


            ShowEntitySearch(Me, strEntity)


        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdSearch_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try

            ' A failed validation leaves before any commit or write; the Finally block still
            ' restores the cursor.
            If ValidateForm(Me) = False Then Exit Sub
            ' Pushes values still sitting in the focused text box into mylease_type, so the last
            ' edited field is included in the insert or update.
            Me.BindingContext(mylease_type).EndCurrentEdit()
            ' A form opened without a key holds a new record, which is inserted; a form opened
            ' on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then

                'insert new record
                mylease_type.InsertRecord(CoID, SiteID, thisUser.user_id)

                'Set key value
                KeyValue = mylease_type.lease_type_id

                'bind controls
                Bind_Controls()

            Else

                'update existing record
                mylease_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' After an insert this binding context belongs to the new object that KeyValue
            ' created, not to the one that was inserted.
            Me.BindingContext(mylease_type).EndCurrentEdit()
            ' Reloading shows values the store filled in, such as lastupdated and lastuser_id, in
            ' the bound controls.
            mylease_type.GetRecord(CoID, SiteID, thisUser.user_id)
            ' Binding on the current object's manager is resumed after the reload.
            Me.BindingContext(mylease_type).ResumeBinding()

            'RESYNC OTHER OPENED FORMS
            'Update the Opener
            If Not frmOpner Is Nothing Then
                ' The opener's list is reloaded only when its title text is not empty.
                If Not frmOpner.text = "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' Typing MdiParent as Object makes RefreshExplorerNode a late-bound call, which the
            ' base Form type does not declare. The Nothing check keeps a form without a parent
            ' from failing here.
            Dim myResult As Object
            myResult = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                myResult.RefreshExplorerNode("lease_type")
            End If
            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lease_type_cmdSave_Click", "")

        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    'shortcut keys
    Private Sub lease_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form-level key presses go to a shared handler, apart from the per-control handler below.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

#Region " Validation and Key Handlers for Controls "
    ''' <summary>
    ''' A single handler serves all eight text boxes through the Handles list; a new text box gets
    ''' the shared behavior only if it is added to each Handles list in this region.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlease_type_id.KeyPress, txtdescription.KeyPress, txtnumber_of_months.KeyPress, txtrent_surcharge.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress

        Control_KeyPress_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.Enter, txtdescription.Enter, txtnumber_of_months.Enter, txtrent_surcharge.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtcreationdate.Enter, txtenteredby.Enter


        Control_Enter_Handler(Me, sender, e)

    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.Leave, txtdescription.Leave, txtnumber_of_months.Leave, txtrent_surcharge.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtcreationdate.Leave, txtenteredby.Leave

        Control_Leave_Handler(Me, sender, e)


    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.Validated, txtdescription.Validated, txtnumber_of_months.Validated, txtrent_surcharge.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtcreationdate.Validated, txtenteredby.Validated

        Control_Validated_Handler(Me, sender, e)

    End Sub

    ''' <summary>
    ''' Fires on a control's Invalidated paint event, which is separate from the Validated event
    ''' above, and hands it to the shared handler.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtlease_type_id.Invalidated, txtdescription.Invalidated, txtnumber_of_months.Invalidated, txtrent_surcharge.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated

        Control_Invalidated_Handler(Me, sender, e)

    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.GotFocus, txtdescription.GotFocus, txtnumber_of_months.GotFocus, txtrent_surcharge.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus


        Control_GotFocus_Handler(Me, sender, e)

    End Sub


    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.LostFocus, txtdescription.LostFocus, txtnumber_of_months.LostFocus, txtrent_surcharge.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus


        Control_LostFocus_Handler(Me, sender, e)

    End Sub


    ''' <summary>
    ''' Each edit in any of the eight boxes reaches the shared handler, including edits made by
    ''' binding when a record loads.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlease_type_id.TextChanged, txtdescription.TextChanged, txtnumber_of_months.TextChanged, txtrent_surcharge.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged


        Control_TextChanged_Handler(Me, sender, e)


    End Sub

#End Region

End Class
