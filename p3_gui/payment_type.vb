''' <summary>
''' Edits a single payment type record through a P3Logic.clspayment_type object whose fields are
''' bound to text boxes. Setting KeyValue replaces that object and loads it with GetRecord, so
''' Bind_Controls has to run afterwards to point the text boxes at the new instance; Load does this
''' on open and Save does it after an insert. Save commits pending edits, then inserts or updates
''' depending on whether a key was set, reloads the record, and refreshes the opener's list and the
''' MDI parent's explorer node. The load and button handlers send exceptions to UIErrorMessage and
''' restore the default cursor in Finally.
''' </summary>
Public Class payment_type
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The object every binding, load and save goes through; the KeyValue setter swaps in a new
    ''' instance rather than refilling this one.
    ''' </summary>
    Public mypayment_type As New P3Logic.clspayment_type
    ''' <summary>
    ''' Stays empty until KeyValue is set, and cmdSave_Click reads that emptiness to choose between
    ''' insert and update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' The key name and strEntity are passed to the shared helpers for delete, new, list and search
    ''' to tell them what to act on.
    ''' </summary>
    Public strKeyName As String = "payment_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "payment_type"
    Public myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' The key of the record shown; setting it fetches that record into a fresh object.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A new object on each set means no values from a previous record carry over, but text
            ' boxes bound to the old instance keep showing it until Bind_Controls runs again.
            mypayment_type = New P3Logic.clspayment_type

            mypayment_type.payment_type_id = strKeyValue
            mypayment_type.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub payment_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Shared formatting is applied before the bindings are made.
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

            ' An id that is not empty counts as an existing record. An empty one gets
            ' the new-record prompt.
            If Len(mypayment_type.payment_type_id) > 0 Then
                StatusMessage("Viewing payment_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the seven text boxes to whatever object mypayment_type holds now; call it after
    ''' every replacement of that object.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim c As Control

            ' Existing bindings are cleared first because Windows Forms raises an error when the
            ' same control property is bound twice; only controls directly inside GroupBox1 are
            ' cleared.
            For Each c In Me.GroupBox1.Controls
                c.DataBindings.Clear()
            Next

            ' Each call ties a text box's "text" property to the named member of the current
            ' record object.
            SetFieldBindings(txtpayment_type_id, Me.mypayment_type, "payment_type_id", "payment_type_id", "text")
            SetFieldBindings(txtpayment_code, Me.mypayment_type, "payment_code", "payment_code", "text")
            SetFieldBindings(txtdescription, Me.mypayment_type, "description", "description", "text")
            SetFieldBindings(txtlastupdated, Me.mypayment_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, Me.mypayment_type, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtcreationdate, Me.mypayment_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, Me.mypayment_type, "enteredby", "enteredby", "text")

        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdClose_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the helper returns True.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted payment_type record with reference [" & strKeyValue & "]", Me)
            End If
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try

            ShowEntityList(Me, strEntity)
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdAll_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim objMdiParent As Object

            ' A failed validation ends the save before anything is written.
            If Not ValidateForm(Me) Then Exit Sub

            ' Pushes the value still being edited in the focused text box into mypayment_type, so
            ' the insert or update sees the latest typing.
            Me.BindingContext(mypayment_type).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted. A
            ' form opened on a record updates it.
            If Len(strKeyValue) = 0 Then

                ' Example: a form opened empty has strKeyValue "", so this insert runs; the id the
                ' object then holds is assigned to KeyValue, whose setter fetches that record, and
                ' any later save on this form takes the update branch.
                mypayment_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                KeyValue = mypayment_type.payment_type_id

                ' KeyValue replaced the record object, so the text boxes are rebound to the new
                ' one.
                Bind_Controls()

            Else

                mypayment_type.UpdateRecord(CoID, SiteID, thisUser.user_id)

            End If

            ' Commits edits again and reloads the record, so the controls show what is stored
            ' after the save, then binding is resumed.
            Me.BindingContext(mypayment_type).EndCurrentEdit()
            mypayment_type.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(mypayment_type).ResumeBinding()

            ' The opener's list reloads only when an opener is set and its text is not empty.
            If Not Me.frmOpner Is Nothing Then
                If Me.frmOpner.text <> "" Then
                    Me.frmOpner.LoadMainListView()
                End If
            End If

            ' objMdiParent is typed Object, so RefreshExplorerNode is resolved at run time on
            ' whatever form is the MDI parent.
            objMdiParent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objMdiParent.RefreshExplorerNode("payment_type")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch eX As Exception
            UIErrorMessage(Me, eX, "payment_type_cmdSave_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

#Region " Standard Event Handlers "

    ''' <summary>
    ''' Key presses on the form itself go to the shared form-level handler.
    ''' </summary>
    Private Sub payment_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Each event below sends all seven text boxes through one shared handler; a new bound text box
    ''' has to be added to each Handles list and to Bind_Controls.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
             txtpayment_type_id.KeyPress, _
        txtcreationdate.KeyPress, _
        txtenteredby.KeyPress, _
        txtdescription.KeyPress, _
        txtlastupdated.KeyPress, _
        txtlastuser_id.KeyPress, _
        txtpayment_code.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.Enter, _
        txtcreationdate.Enter, _
        txtenteredby.Enter, _
        txtdescription.Enter, _
        txtlastupdated.Enter, _
        txtlastuser_id.Enter, _
        txtpayment_code.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.Leave, _
        txtcreationdate.Leave, _
        txtenteredby.Leave, _
        txtdescription.Leave, _
        txtlastupdated.Leave, _
        txtlastuser_id.Leave, _
        txtpayment_code.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.Validated, _
        txtcreationdate.Validated, _
        txtenteredby.Validated, _
        txtdescription.Validated, _
        txtlastupdated.Validated, _
        txtlastuser_id.Validated, _
        txtpayment_code.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Unlike the other events here, Invalidated passes InvalidateEventArgs, which are forwarded
    ''' unchanged.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
             txtpayment_type_id.Invalidated, _
        txtcreationdate.Invalidated, _
        txtenteredby.Invalidated, _
        txtdescription.Invalidated, _
        txtlastupdated.Invalidated, _
        txtlastuser_id.Invalidated, _
        txtpayment_code.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.GotFocus, _
        txtcreationdate.GotFocus, _
        txtenteredby.GotFocus, _
        txtdescription.GotFocus, _
        txtlastupdated.GotFocus, _
        txtlastuser_id.GotFocus, _
        txtpayment_code.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.LostFocus, _
        txtcreationdate.LostFocus, _
        txtenteredby.LostFocus, _
        txtdescription.LostFocus, _
        txtlastupdated.LostFocus, _
        txtlastuser_id.LostFocus, _
        txtpayment_code.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Text changes in any bound box reach the shared handler, including changes made when bindings
    ''' fill the boxes.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
             txtpayment_type_id.TextChanged, _
        txtcreationdate.TextChanged, _
        txtenteredby.TextChanged, _
        txtdescription.TextChanged, _
        txtlastupdated.TextChanged, _
        txtlastuser_id.TextChanged, _
        txtpayment_code.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
