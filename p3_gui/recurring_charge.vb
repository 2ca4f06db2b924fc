' A detail form for one recurring charge record. It loads the record into a clsrecurring_charge
' object, binds the object's fields to the text boxes, lists related transaction rows returned by
' a stored procedure, and writes edits back. Setting KeyValue replaces the object and fetches the
' record by id, so a caller that sets it before the form loads gets that record shown. Load then
' binds the controls and fills the list. Save commits pending edits, inserts or updates, re-reads
' the record, and refreshes the opener's list and the MDI parent's explorer node.
Imports P3Logic

Public Class recurring_charge
    ''' <summary>
    ''' Every binding points at this instance. The KeyValue setter replaces it with a new object, so
    ''' controls stay attached to the old instance until Bind_Controls runs again.
    ''' </summary>
    Public myrecurring_charge As New clsrecurring_charge()


    ''' <summary>
    ''' Empty or Nothing marks a record not yet stored. Len(Nothing) is 0 in VB, so cmdSave_Click
    ''' treats both as an insert, and cmdDelete_Click passes this value on as the key.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' These strings are handed to the shared delete, new, list and search helpers to name the
    ''' entity and its key column.
    ''' </summary>
    Public strKeyName As String = "recurring_charge_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "recurring_charge" 'used for backend

    Public myBus As New clsBusinessLogic

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Only the key is stored here; the controls are not rebound. A caller that changes the
            ' key on a loaded form must call Bind_Controls itself, as cmdSave_Click does.
            strKeyValue = Value


            ' The id must be set before GetRecord, which looks the record up with it and the
            ' company, site and user values.
            myrecurring_charge = New clsrecurring_charge()
            'set the key and retrieve call...
            myrecurring_charge.recurring_charge_id = strKeyValue
            myrecurring_charge.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property

    Private Sub recurring_charge_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' The query text built below is held here and passed to LoadListView.
        Dim sSQL As Object
        Try
            Cursor.Current = Cursors.WaitCursor
            ' The standard formatting runs before Bind_Controls, so bindings attach to controls
            ' that are already set up.
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()
            ' An id that is not empty means an existing record whose history can be listed.
            ' Otherwise the form is treated as a blank new entry.
            If Len(myrecurring_charge.recurring_charge_id) > 0 Then
                'load recurring trans history
                sSQL = "exec p3_ui_get_recurring_offsprings '" & Replace(myrecurring_charge.recurring_charge_id, "'", "''") & "','" & Replace(CoID, "'", "''") & "'," & SiteID
                ' The SQL built above doubles single quotes in the id and CoID, so O'Neil becomes
                ' 'O''Neil' and stays inside its literal. SiteID is appended without quotes. Rows
                ' are keyed on trans_id.
                LoadListView(lvwPayments, sSQL, P3ImageList, P3Icons.iconPayment, 0, False, "trans_id", "", "trans", False)
                StatusMessage("Viewing recurring_charge record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            ' Any failure in formatting, binding or list loading ends up here. The Finally block
            ' still restores the cursor.
            UIErrorMessage(Me, ex, "recurring_charge_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds every text box to the current myrecurring_charge. Run it after the bound object is
    ''' replaced, as the KeyValue setter does.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim ctlThisControl As Control
            For Each ctlThisControl In GroupBox1.Controls
                ' WinForms throws if a second binding targets a property that is already bound, so
                ' old bindings on GroupBox1's child controls are cleared first.
                ctlThisControl.DataBindings.Clear()
            Next

            ' The trans_code box is shown but cannot be edited by the user; it still receives its
            ' value through its binding.
            txttrans_code.Enabled = False
            'this should be called each time the bound dataobject is changed...
            SetFieldBindings(txtrecurring_charge_id, myrecurring_charge, "recurring_charge_id", "recurring_charge_id", "text")
            SetFieldBindings(txttrans_type_id, myrecurring_charge, "trans_type_id", "trans_type_id", "text")
            ' trans_code, billing_frequency and amount are bound with the "long" argument. The
            ' other fields use "text".
            SetFieldBindings(txttrans_code, myrecurring_charge, "trans_code", "trans_code", "long")
            SetFieldBindings(txtbilling_frequency, myrecurring_charge, "billing_frequency", "billing_frequency", "long")
            SetFieldBindings(txtamount, myrecurring_charge, "amount", "amount", "long")
            SetFieldBindings(txtexpiration_date, myrecurring_charge, "expiration_date", "expiration_date", "text")
            SetFieldBindings(txtlast_trans_date, myrecurring_charge, "last_trans_date", "last_trans_date", "text")
            SetFieldBindings(txtvendor_id, myrecurring_charge, "vendor_id", "vendor_id", "text")
            SetFieldBindings(txttenant_id, myrecurring_charge, "tenant_id", "tenant_id", "text")
            SetFieldBindings(txtproperty_id, myrecurring_charge, "property_id", "property_id", "text")
            SetFieldBindings(txtowner_id, myrecurring_charge, "owner_id", "owner_id", "text")
            SetFieldBindings(txtcreationdate, myrecurring_charge, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myrecurring_charge, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myrecurring_charge, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myrecurring_charge, "lastuser_id", "lastuser_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            ' Closing goes through the form's normal close path; this handler adds nothing else.
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' The status message appears only when FormDetail_DeleteEntity returns True. Any other
            ' result leaves the form and its status unchanged.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted recurring_charge record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Opening a blank entry for this entity is left entirely to NewEntityScreen.
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' ShowEntityList opens the full list for the entity named in strEntity.
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' ShowEntitySearch opens the search screen for the same entity name.
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim objParent As Object
        Try
            ' A failed validation leaves the method before anything is written. The cursor is
            ' still reset in Finally.
            If Not ValidateForm(Me) Then Exit Sub
            ' Commits the value in the text box still being edited into the object. Without this,
            ' the last change could be missing from the insert or update.
            Me.BindingContext(myrecurring_charge).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                ' After InsertRecord the object carries the new id. Assigning KeyValue re-fetches
                ' it into a fresh object, so Bind_Controls must re-attach the controls.
                ' strKeyValue is now non-empty, so the next save updates.
                myrecurring_charge.InsertRecord(CoID, SiteID, thisUser.user_id)
                KeyValue = myrecurring_charge.recurring_charge_id
                Bind_Controls()
            Else
                myrecurring_charge.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' The edit is committed again and the record re-read into the same object, so the form
            ' shows what GetRecord returns, not what was typed.
            Me.BindingContext(myrecurring_charge).EndCurrentEdit()
            myrecurring_charge.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myrecurring_charge).ResumeBinding()

            ' The opener's main list is reloaded only when an opener is set and its text is not
            ' empty.
            If frmOpner Is Nothing = False Then
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If
            ' objParent is typed Object, so RefreshExplorerNode is resolved by late binding on the
            ' MDI parent at run time.
            objParent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("recurring_charge")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "recurring_charge_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub recurring_charge_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself are forwarded, with the form, to the shared handler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' One handler for the text boxes' KeyPress events. txtlastuser_id is not in this list, so its
    ''' key presses are not forwarded.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtrecurring_charge_id.KeyPress, _
         txttrans_type_id.KeyPress, _
         txttrans_code.KeyPress, _
         txtbilling_frequency.KeyPress, _
         txtamount.KeyPress, _
         txtexpiration_date.KeyPress, _
         txtlast_trans_date.KeyPress, _
         txtvendor_id.KeyPress, _
         txttenant_id.KeyPress, _
         txtproperty_id.KeyPress, _
         txtowner_id.KeyPress, _
         txtcreationdate.KeyPress, _
         txtenteredby.KeyPress, _
         txtlastupdated.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Enter events from all fifteen text boxes, txtlastuser_id included, are forwarded to the
    ''' shared handler with the form.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.Enter, _
        txttrans_type_id.Enter, _
        txttrans_code.Enter, _
        txtbilling_frequency.Enter, _
        txtamount.Enter, _
        txtexpiration_date.Enter, _
        txtlast_trans_date.Enter, _
        txtvendor_id.Enter, _
        txttenant_id.Enter, _
        txtproperty_id.Enter, _
        txtowner_id.Enter, _
        txtcreationdate.Enter, _
        txtenteredby.Enter, _
        txtlastupdated.Enter, _
        txtlastuser_id.enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Leave events from the same fifteen text boxes go to the shared leave handler.
    ''' </summary>
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.Leave, _
        txttrans_type_id.Leave, _
        txttrans_code.Leave, _
        txtbilling_frequency.Leave, _
        txtamount.Leave, _
        txtexpiration_date.Leave, _
        txtlast_trans_date.Leave, _
        txtvendor_id.Leave, _
        txttenant_id.Leave, _
        txtproperty_id.Leave, _
        txtowner_id.Leave, _
        txtcreationdate.Leave, _
        txtenteredby.Leave, _
        txtlastupdated.Leave, _
        txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Validated events from all fifteen text boxes are passed on with the form as first argument.
    ''' </summary>
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.Validated, _
        txttrans_type_id.Validated, _
        txttrans_code.Validated, _
        txtbilling_frequency.Validated, _
        txtamount.Validated, _
        txtexpiration_date.Validated, _
        txtlast_trans_date.Validated, _
        txtvendor_id.Validated, _
        txttenant_id.Validated, _
        txtproperty_id.Validated, _
        txtowner_id.Validated, _
        txtcreationdate.Validated, _
        txtenteredby.Validated, _
        txtlastupdated.Validated, _
        txtlastuser_id.validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Invalidated events are forwarded from fourteen text boxes; txtlastuser_id is not listed
    ''' here.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtrecurring_charge_id.Invalidated, _
        txttrans_type_id.Invalidated, _
        txttrans_code.Invalidated, _
        txtbilling_frequency.Invalidated, _
        txtamount.Invalidated, _
        txtexpiration_date.Invalidated, _
        txtlast_trans_date.Invalidated, _
        txtvendor_id.Invalidated, _
        txttenant_id.Invalidated, _
        txtproperty_id.Invalidated, _
        txtowner_id.Invalidated, _
        txtcreationdate.Invalidated, _
        txtenteredby.Invalidated, _
        txtlastupdated.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' GotFocus events from all fifteen text boxes go to the shared focus handler.
    ''' </summary>
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.GotFocus, _
        txttrans_type_id.GotFocus, _
        txttrans_code.GotFocus, _
        txtbilling_frequency.GotFocus, _
        txtamount.GotFocus, _
        txtexpiration_date.GotFocus, _
        txtlast_trans_date.GotFocus, _
        txtvendor_id.GotFocus, _
        txttenant_id.GotFocus, _
        txtproperty_id.GotFocus, _
        txtowner_id.GotFocus, _
        txtcreationdate.GotFocus, _
        txtenteredby.GotFocus, _
        txtlastupdated.GotFocus, _
        txtlastuser_id.gotfocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' LostFocus events from the same fifteen text boxes are forwarded in the same way.
    ''' </summary>
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.LostFocus, _
        txttrans_type_id.LostFocus, _
        txttrans_code.LostFocus, _
        txtbilling_frequency.LostFocus, _
        txtamount.LostFocus, _
        txtexpiration_date.LostFocus, _
        txtlast_trans_date.LostFocus, _
        txtvendor_id.LostFocus, _
        txttenant_id.LostFocus, _
        txtproperty_id.LostFocus, _
        txtowner_id.LostFocus, _
        txtcreationdate.LostFocus, _
        txtenteredby.LostFocus, _
        txtlastupdated.LostFocus, _
        txtlastuser_id.lostfocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' TextChanged fires for each change, including values set through bindings, and every
    ''' occurrence reaches the shared handler.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtrecurring_charge_id.TextChanged, _
        txttrans_type_id.TextChanged, _
        txttrans_code.TextChanged, _
        txtbilling_frequency.TextChanged, _
        txtamount.TextChanged, _
        txtexpiration_date.TextChanged, _
        txtlast_trans_date.TextChanged, _
        txtvendor_id.TextChanged, _
        txttenant_id.TextChanged, _
        txtproperty_id.TextChanged, _
        txtowner_id.TextChanged, _
        txtcreationdate.TextChanged, _
        txtenteredby.TextChanged, _
        txtlastupdated.TextChanged, _
        txtlastuser_id.textchanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
