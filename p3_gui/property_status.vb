' A Windows Forms detail screen for viewing, creating, editing and deleting one property_status
' record held in a P3Logic.clsproperty_status object. Setting KeyValue loads the record. The Load
' handler formats the form, binds the text boxes in GroupBox1 to the object's fields and reports
' whether the screen is showing an existing record or a new one. Save commits pending edits,
' inserts or updates depending on whether a key is set, and reloads the record. It then refreshes
' the opener's list and the MDI parent's explorer node. Every per-control event forwards to a
' shared handler, passing the form itself.
Imports System.Windows.Forms
Imports System.ComponentModel
Public Class property_status
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The record object the text boxes are bound to. KeyValue replaces it with a new instance, so
    ''' Bind_Controls must run after each replacement or the controls stay tied to the old object.
    ''' </summary>
    Public myproperty_status As New P3Logic.clsproperty_status
    ''' <summary>
    ''' Key of the record on screen. An empty value means a new record, and Save uses that to choose
    ''' insert over update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Key column name passed with strKeyValue to FormDetail_DeleteEntity to identify the row to
    ''' delete.
    ''' </summary>
    Public strKeyName As String = "property_status_id"
    '##-KEY-##
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name handed to the shared formatting, new, list, search and delete helpers.
    ''' </summary>
    Public strEntity As String = "property_status"
    Public myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' Setting the key discards the current record object and loads a fresh one by id for the
    ''' current company, site and user. It does not rebind the controls, so it should be set before
    ''' the form loads.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            'get the record
            myproperty_status = New P3Logic.clsproperty_status
            myproperty_status.property_status_id = strKeyValue
            Call myproperty_status.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub property_status_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Formatting runs before binding, so bound values are shown in the already-formatted
            ' controls.
            Call Standard_Form_Load_Formatting(Me, strEntity)
            Call Bind_Controls()
            ' An empty id is treated as no record, so the screen opens in
            ' new-record mode.
            If Len(myproperty_status.property_status_id) > 0 Then
                Call StatusMessage("Viewing property_status record with reference [" & strKeyValue & "]", Me)
            Else
                Call StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears and then reapplies every binding, so calling it again, as Save does after an insert,
    ''' never stacks duplicate bindings. Only controls directly inside GroupBox1 are cleared.
    ''' </summary>
    Sub Bind_Controls()
        Try
            'clear all the bindings
            Dim ctrl As Control
            For Each ctrl In Me.GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next
            'reapply them
            Call SetFieldBindings(Me.txtproperty_status_id, Me.myproperty_status, "property_status_id", "property_status_id", "text")
            ' The code field is bound with the "long" type hint. The other six fields are bound as
            ' text.
            Call SetFieldBindings(Me.txtproperty_status_code, Me.myproperty_status, "property_status_code", "property_status_code", "long")
            Call SetFieldBindings(Me.txtdescription, Me.myproperty_status, "description", "description", "text")
            Call SetFieldBindings(Me.txtcreationdate, Me.myproperty_status, "creationdate", "creationdate", "text")
            Call SetFieldBindings(Me.txtenteredby, Me.myproperty_status, "enteredby", "enteredby", "text")
            Call SetFieldBindings(Me.txtlastupdated, Me.myproperty_status, "lastupdated", "lastupdated", "text")
            Call SetFieldBindings(Me.txtlastuser_id, Me.myproperty_status, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the delete helper returns True. strKeyValue is
            ' left unchanged here.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                Call StatusMessage("Successfully deleted property_status record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Call ShowEntityList(Me, strEntity)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Call ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' A failed validation leaves the record object and the store untouched.
            If Not ValidateForm(Me) Then Exit Sub
            ' Pushes values still being edited in a text box into the record object, so the last
            ' typed field is included in the insert or update.
            Me.BindingContext(myproperty_status).EndCurrentEdit()
            ' A form opened without a key holds a new record, which is inserted. A form opened
            ' on a record updates it in place.
            If Len(strKeyValue) = 0 Then
                Call myproperty_status.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Worked case: a new form has strKeyValue "", so InsertRecord runs. The id it
                ' leaves on the object is then assigned to KeyValue, which reloads that record
                ' into a new object. Because strKeyValue is now non-empty, later saves take the
                ' update branch. Bind_Controls follows because KeyValue replaced the bound object.
                Me.KeyValue = myproperty_status.property_status_id
                Call Bind_Controls()
            Else
                Call myproperty_status.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' Commits again and reloads the record from the store, so the controls show what was
            ' saved rather than what was typed.
            Me.BindingContext(myproperty_status).EndCurrentEdit()
            Call myproperty_status.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myproperty_status).ResumeBinding()
            'Refresh calling Form
            If Not Me.frmOpner Is Nothing Then
                If Me.frmOpner.text <> "" Then
                    Call Me.frmOpner.LoadMainListView()
                End If
            End If
            ' Declared as Object, so RefreshExplorerNode is resolved at run time. If the parent
            ' lacks that method, the exception is reported by the Catch below.
            Dim frmMain As Object = Me.MdiParent
            If Not (Me.MdiParent Is Nothing) Then
                frmMain.RefreshExplorerNode("property_status")
            End If
            Call StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "property_status_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Form-level key presses go to the shared form handler. Key presses in the text boxes are
    ''' handled separately below.
    ''' </summary>
    Private Sub property_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' This and the handlers below are wired to the same seven text boxes. A new field needs adding
    ''' to each Handles list and to Bind_Controls.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtproperty_status_id.KeyPress, txtproperty_status_code.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, _
        txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Call Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.Enter, txtproperty_status_code.Enter, txtdescription.Enter, txtcreationdate.Enter, _
        txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Call Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.Leave, txtproperty_status_code.Leave, txtdescription.Leave, txtcreationdate.Leave, _
        txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Call Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.Validated, txtproperty_status_code.Validated, txtdescription.Validated, txtcreationdate.Validated, _
        txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Call Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtproperty_status_id.Invalidated, txtproperty_status_code.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, _
        txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Call Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.GotFocus, txtproperty_status_code.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, _
        txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Call Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.LostFocus, txtproperty_status_code.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, _
        txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Call Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_status_id.TextChanged, txtproperty_status_code.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, _
        txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Call Control_TextChanged_Handler(Me, sender, e)
    End Sub


End Class
