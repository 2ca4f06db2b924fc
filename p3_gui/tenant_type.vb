Imports p3_gui.P3_UI_Module
''' <summary>
''' Detail form for one tenant_type record. Every field control is bound to mytenant_type, so
''' whenever that object is replaced, Bind_Controls must run again.
''' </summary>
Public Class tenant_type
    Inherits p3_gui.clsP3DetailForm ' UPDATE THIS WITH THE EXACT NAME OF THE FORM
    ' form specific variables - to change:
    Public mytenant_type As New P3Logic.clstenant_type
    Private strKeyValue As String
    ' end form specific variables - to change

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' The key is stored before the reload, so status messages and Delete use the same
            ' value that GetRecord loaded.
            strKeyValue = Value
            ' form specific code - to change
            mytenant_type = New P3Logic.clstenant_type
            mytenant_type.tenant_type_id = strKeyValue
            mytenant_type.GetRecord(CoID, SiteID, thisUser.user_id)
            ' end form specific code - to change
        End Set
    End Property

    ' variables used to keep track of the current record displayed.
    Public strKeyName As String = "tenant_type_id" ' update with unique key name
    Public strKeyName2 As String = ""              ' update with 2nd key name where applicable
    ''' <summary>
    ''' strEntity is passed to every shared helper (formatting, delete, new, list, search). It must
    ''' match the entity name they expect.
    ''' </summary>
    Public strEntity As String = "tenant_type"     ' update with the entity name this form represents
    Public myBus As New P3Logic.clsBusinessLogic   ' bussiness logic.
    ' End of Form Variables

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " Base Form code "

    ' the following procedures run the "base forms"
    Private Sub tenant_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Each handler resets the cursor in Finally, so an exception never leaves the wait
            ' cursor showing.
            Cursor.Current = Cursors.WaitCursor
            ' uses form variables to perform form formatting and setup
            Standard_Form_Load_Formatting(Me, strEntity)
            ' bind fields 
            Bind_Controls()
            ' Len returns 0 for Nothing, so an unset or empty id shows the
            ' new-record message.
            If Len(mytenant_type.tenant_type_id) > 0 Then
                StatusMessage("Viewing tenant_type record with reference [" & Me.strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        ' UPDATE THIS PROCESS WITH THE BINDINGS APPROPRIATE TO THIS FORM
        Try
            Dim c As Windows.Forms.Control
            ' Bindings are cleared first because adding a second binding to the same property of a
            ' control throws. This lets Bind_Controls run again after KeyValue changes.
            For Each c In Me.GroupBox1.Controls
                c.DataBindings.Clear()
            Next
            SetFieldBindings(txttenant_type_id, mytenant_type, "tenant_type_id", "tenant_type_id", "text")
            SetFieldBindings(txtdescription, mytenant_type, "description", "description", "text")
            SetFieldBindings(txtcreationdate, mytenant_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mytenant_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, mytenant_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mytenant_type, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        ' standard template code - do not change.
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        ' uses form based variables - do not change
        Try
            ' The status message is shown only when the helper returns True. A False result leaves
            ' the screen unchanged.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted tenant_type record with reference [" & Me.strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        ' uses form based variables - do not change
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        ' uses form based variables - do not change
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        ' uses form based variables - do not change
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        ' A form opened without a key holds an unsaved record, which is inserted. A form opened
        ' on a record updates it. Any exception from either call lands in the Catch, leaving the form on the
        ' unsaved object.
        Try
            ' standard template code - do not change
            ' validate form entries.
            If Not ValidateForm(Me) Then Exit Sub
            ' end the current edit of the bindings and update the details object
            Me.BindingContext(mytenant_type).EndCurrentEdit()
            ' form specific code - to change
            If Len(strKeyValue) = 0 Then
                ' insert the new record
                mytenant_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue swaps in a new mytenant_type, and the existing bindings still
                ' point at the old instance. Bind_Controls on the next line must follow, or the
                ' screen shows the stale object.
                Me.KeyValue = mytenant_type.tenant_type_id ' set focus to the newly inserted pk
                Bind_Controls()
            Else
                ' update the existing record
                mytenant_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' end form specific code - to change
            ' resume bindings
            ' Ensure that the details object takes the default database values.
            ' It might be calculated or have a trigger that changes a value on save 
            Me.BindingContext(mytenant_type).EndCurrentEdit()
            ' refresh on save.
            mytenant_type.GetRecord(CoID, SiteID, thisUser.user_id)
            ' GetRecord refreshes the same object the controls are bound to. ResumeBinding is
            ' relied on to show the reloaded values, including ones set by the database on save.
            Me.BindingContext(mytenant_type).ResumeBinding()
            ' update any UI components on the "opener" form.
            If IsNothing(frmOpner) = False AndAlso frmOpner.text <> "" Then
                ' implement the opener form refresh method.
                frmOpner.LoadMainListView()
            End If

            ' update the UI component on this form.
            '  Status Message on success resaving.
            Dim objParent As Object = Me.MdiParent
            ' MdiParent is typed as Form, so the call goes through the late-bound objParent. If
            ' the parent lacks RefreshExplorerNode, the error is caught below and the success
            ' message is skipped.
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("tenant_type")
            End If
            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub tenant_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Only txtdescription is a TextBox. The other wired controls are Labels, which cannot take
    ''' focus, so keyboard and focus events in practice come from txtdescription. A new field
    ''' control must be added to every Handles list here and to Bind_Controls.
    ''' </summary>
    Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
        txtdescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, _
        txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txttenant_type_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, _
        txtlastupdated.Enter, txtlastuser_id.Enter, txttenant_type_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, _
        txtlastupdated.Leave, txtlastuser_id.Leave, txttenant_type_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, _
        txtlastupdated.Validated, txtlastuser_id.Validated, txttenant_type_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
        txtdescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, _
        txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txttenant_type_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, _
        txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txttenant_type_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, _
        txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txttenant_type_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
        txtdescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, _
        txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txttenant_type_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub
#End Region

End Class
