''' <summary>
''' A detail form for one p_manager record: it loads the record through P3Logic.clsp_manager, binds
''' its fields to the text boxes, and lets the user save, delete, start a new record, or open the
''' list. The form shares two pieces of state, myp_manager and strKeyValue. Setting KeyValue
''' replaces myp_manager with a freshly fetched record, so Bind_Controls has to run afterwards for
''' the boxes to show it; the Load handler and the insert path of Save both do this. An empty key
''' means a new record, which Save inserts and then reloads as the stored one. Every text box sends
''' its key, focus, validation and text events to shared module handlers, and each handler here
''' reports exceptions through UIErrorMessage and resets the cursor in Finally.
''' </summary>
Public Class p_manager
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The text boxes are bound to this instance. Setting KeyValue swaps in a new instance rather
    ''' than changing this one, so existing bindings point at the old object until Bind_Controls
    ''' runs again.
    ''' </summary>
    Public myp_manager As New P3Logic.clsp_manager
    ''' <summary>
    ''' Stays Nothing until KeyValue is set. Len of Nothing is 0, so cmdSave_Click treats a form
    ''' that was never given a key as holding a new record.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' strKeyName and strEntity are the column and entity names passed to the module routines for
    ''' delete, new, list and search; strEntity also drives the standard load formatting.
    ''' </summary>
    Public strKeyName As String = "p_manager_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "p_manager"
    Public myBus As New P3Logic.clsBusinessLogic


    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Setting the key loads that record: the new instance gets the id and GetRecord fills
            ' it for the current company and user. For example, KeyValue = "17" leaves myp_manager
            ' holding record 17, while the controls stay unbound until Bind_Controls runs.
            strKeyValue = Value
            myp_manager = New P3Logic.clsp_manager
            myp_manager.p_manager_id = strKeyValue
            myp_manager.GetRecord(CoID, thisUser.user_id)
        End Set
    End Property


#Region "Form Level Procedures"
    Private Sub p_manager_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Shared formatting for the entity is applied before the controls are bound.
            Standard_Form_Load_Formatting(Me, strEntity)

            ' This binds whatever myp_manager holds at load time: the fetched record if KeyValue
            ' was set before the form was shown, otherwise the blank instance created with the
            ' field.
            Bind_Controls()

            ' An empty record id is shown as a new entry.
            If Len(myp_manager.p_manager_id) > 0 Then
                ' The test uses the loaded object's id, but the message shows strKeyValue, the key
                ' the caller set.
                P3_UI_Module.StatusMessage("Viewing p_manager record with reference [" & strKeyValue & "]", Me)

            Else
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub Bind_Controls()
        Try
            ' Clearing first lets this method be called again after myp_manager is replaced;
            ' otherwise a second binding to the same Text property would raise an exception. Only
            ' controls directly inside GroupBox1 are cleared.
            For Each ctrl As Control In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next
            ' Each call ties a text box to the myp_manager property of the same name. The last
            ' argument is a type tag: "text" for most fields and "long" for the three fee fields
            ' below.
            SetFieldBindings(txtp_manager_id, myp_manager, "p_manager_id", "p_manager_id", "text")
            SetFieldBindings(txtfirst_name, myp_manager, "first_name", "first_name", "text")
            SetFieldBindings(txtlast_name, myp_manager, "last_name", "last_name", "text")
            SetFieldBindings(txtcompany, myp_manager, "company", "company", "text")
            SetFieldBindings(txtaddress, myp_manager, "address", "address", "text")
            SetFieldBindings(txtcity, myp_manager, "city", "city", "text")
            SetFieldBindings(txtstate, myp_manager, "state", "state", "text")
            SetFieldBindings(txtzip, myp_manager, "zip", "zip", "text")
            SetFieldBindings(txtphone, myp_manager, "phone", "phone", "text")
            SetFieldBindings(txtfax, myp_manager, "fax", "fax", "text")
            SetFieldBindings(txtcell_phone, myp_manager, "cell_phone", "cell_phone", "text")
            SetFieldBindings(txtemail, myp_manager, "email", "email", "text")
            SetFieldBindings(txtfee_basis, myp_manager, "fee_basis", "fee_basis", "long")
            SetFieldBindings(txtfee_percentage, myp_manager, "fee_percentage", "fee_percentage", "long")
            SetFieldBindings(txtflat_fee, myp_manager, "flat_fee", "flat_fee", "long")
            SetFieldBindings(txtcreationdate, myp_manager, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myp_manager, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myp_manager, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myp_manager, "lastuser_id", "lastuser_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The delete routine gets the entity name, key column and current key, and the success
            ' message appears only when it returns True.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                P3_UI_Module.StatusMessage("Successfully deleted p_manager record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdNew.Click
        Try
            ' Opens a fresh entry screen for the same entity through the module routine, passing
            ' False as its third argument.
            P3_UI_Module.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim ctrlCurrent As Object
            ' If validation fails, Save exits before anything is written; Finally still resets the
            ' cursor.
            If Not ValidateForm(Me) Then Exit Sub
            ' Ending the current edit pushes any pending text box change, such as the one in the
            ' focused box, into myp_manager before it is inserted or updated.
            Me.BindingContext(myp_manager).EndCurrentEdit()
            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myp_manager.InsertRecord(CoID, thisUser.user_id)
                ' Setting KeyValue to the new id replaces myp_manager with a freshly read copy,
                ' which is why Bind_Controls follows. Because strKeyValue is no longer empty,
                ' later saves take the update branch. For example, a new form with an empty key
                ' that is inserted as id "17" gets KeyValue "17" and updates from then on.
                KeyValue = myp_manager.p_manager_id
                Bind_Controls()
            Else
                myp_manager.UpdateRecord(CoID, thisUser.user_id)
            End If
            Me.BindingContext(myp_manager).EndCurrentEdit()
            ' The record is read again after the write, and ResumeBinding then lets the bound
            ' boxes pick up the object's current values.
            myp_manager.GetRecord(CoID, thisUser.user_id)
            Me.BindingContext(myp_manager).ResumeBinding()
            ' The opener's main list is reloaded only when an opener exists and its text is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If
            ' ctrlCurrent is typed Object, so RefreshExplorerNode is resolved late on the MDI
            ' parent at run time. If the parent has no such member, the error is caught below and
            ' the success message is skipped.
            ctrlCurrent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                ctrlCurrent.RefreshExplorerNode("p_manager")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "p_manager_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub p_manager_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself go to the form-level handler; key presses in individual
        ' boxes go to KeyPressHandler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
            txtp_manager_id.KeyPress, txtfirst_name.KeyPress, txtlast_name.KeyPress, txtcompany.KeyPress, _
            txtaddress.KeyPress, txtcity.KeyPress, txtstate.KeyPress, txtzip.KeyPress, txtphone.KeyPress, _
            txtfax.KeyPress, txtcell_phone.KeyPress, txtemail.KeyPress, txtfee_basis.KeyPress, _
            txtfee_percentage.KeyPress, txtflat_fee.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, _
            txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        ' Perform common handling and then any custom handling for this entity
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' All nineteen field boxes share this one Enter handler, and the module routine works out the
    ''' box from sender.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.Enter, txtfirst_name.Enter, txtlast_name.Enter, txtcompany.Enter, _
            txtaddress.Enter, txtcity.Enter, txtstate.Enter, txtzip.Enter, txtphone.Enter, _
            txtfax.Enter, txtcell_phone.Enter, txtemail.Enter, txtfee_basis.Enter, _
            txtfee_percentage.Enter, txtflat_fee.Enter, txtcreationdate.Enter, txtenteredby.Enter, _
            txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' This is the Leave counterpart of Control_Enter, covering the same nineteen boxes.
    ''' </summary>
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.Leave, txtfirst_name.Leave, txtlast_name.Leave, txtcompany.Leave, _
            txtaddress.Leave, txtcity.Leave, txtstate.Leave, txtzip.Leave, txtphone.Leave, _
            txtfax.Leave, txtcell_phone.Leave, txtemail.Leave, txtfee_basis.Leave, _
            txtfee_percentage.Leave, txtflat_fee.Leave, txtcreationdate.Leave, txtenteredby.Leave, _
            txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' This runs after a box has passed validation, as distinct from the whole-form ValidateForm
    ''' check that Save makes.
    ''' </summary>
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.Validated, txtfirst_name.Validated, txtlast_name.Validated, txtcompany.Validated, _
            txtaddress.Validated, txtcity.Validated, txtstate.Validated, txtzip.Validated, txtphone.Validated, _
            txtfax.Validated, txtcell_phone.Validated, txtemail.Validated, txtfee_basis.Validated, _
            txtfee_percentage.Validated, txtflat_fee.Validated, txtcreationdate.Validated, txtenteredby.Validated, _
            txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Invalidated is raised when a box's area needs repainting, not when its value is invalid; it
    ''' is forwarded like the other events.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
            txtp_manager_id.Invalidated, txtfirst_name.Invalidated, txtlast_name.Invalidated, txtcompany.Invalidated, _
            txtaddress.Invalidated, txtcity.Invalidated, txtstate.Invalidated, txtzip.Invalidated, txtphone.Invalidated, _
            txtfax.Invalidated, txtcell_phone.Invalidated, txtemail.Invalidated, txtfee_basis.Invalidated, _
            txtfee_percentage.Invalidated, txtflat_fee.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, _
            txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' GotFocus and LostFocus are wired alongside Enter and Leave, so the module receives both
    ''' pairs for each box.
    ''' </summary>
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.GotFocus, txtfirst_name.GotFocus, txtlast_name.GotFocus, txtcompany.GotFocus, _
            txtaddress.GotFocus, txtcity.GotFocus, txtstate.GotFocus, txtzip.GotFocus, txtphone.GotFocus, _
            txtfax.GotFocus, txtcell_phone.GotFocus, txtemail.GotFocus, txtfee_basis.GotFocus, _
            txtfee_percentage.GotFocus, txtflat_fee.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, _
            txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.LostFocus, txtfirst_name.LostFocus, txtlast_name.LostFocus, txtcompany.LostFocus, _
            txtaddress.LostFocus, txtcity.LostFocus, txtstate.LostFocus, txtzip.LostFocus, txtphone.LostFocus, _
            txtfax.LostFocus, txtcell_phone.LostFocus, txtemail.LostFocus, txtfee_basis.LostFocus, _
            txtfee_percentage.LostFocus, txtflat_fee.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, _
            txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' This fires on every text change, including those made by data binding when the record is
    ''' loaded or rebound.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As EventArgs) Handles _
            txtp_manager_id.TextChanged, txtfirst_name.TextChanged, txtlast_name.TextChanged, txtcompany.TextChanged, _
            txtaddress.TextChanged, txtcity.TextChanged, txtstate.TextChanged, txtzip.TextChanged, txtphone.TextChanged, _
            txtfax.TextChanged, txtcell_phone.TextChanged, txtemail.TextChanged, txtfee_basis.TextChanged, _
            txtfee_percentage.TextChanged, txtflat_fee.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, _
            txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
#End Region
End Class
