''' <summary>
''' Shows one vendor_type record in a detail form whose six text boxes are data-bound to a
''' P3Logic.clsvendor_type object, with buttons that delete, list, open a new screen or save it
''' through P3_UI_Module. Setting KeyValue loads a record by id into a fresh object, Bind_Controls
''' then attaches the text boxes to whatever object myvendor_type holds at that moment, and Save
''' inserts or updates depending on whether a key was set. Every handler reports exceptions through
''' UIErrorMessage and resets the cursor in its Finally block. Keyboard, focus and validation events
''' from the text boxes go to shared module handlers.
''' </summary>
Public Class vendor_type
    Inherits clsP3DetailForm

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' This object is the data source for every binding. Setting KeyValue replaces it rather than
    ''' changing it, so bindings made earlier still point at the old instance until Bind_Controls
    ''' runs again.
    ''' </summary>
    Public myvendor_type As New P3Logic.clsvendor_type
    Private strKeyValue As String
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A new object is built and loaded by id with the current company, site and user.
            ' GetRecord runs even when the value is empty.
            myvendor_type = New P3Logic.clsvendor_type
            myvendor_type.vendor_type_id = strKeyValue
            myvendor_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set

    End Property
    ''' <summary>
    ''' These names are passed to the shared module calls for formatting, delete, new-screen and
    ''' list; strEntity is also the explorer node refreshed after a save.
    ''' </summary>
    Public strKeyName As String = "vendor_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "vendor_type"
    Public myBus As New P3Logic.clsBusinessLogic

    Private Sub vendor_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' The wait cursor is set before formatting and binding, and the Finally block restores
            ' it even if either step throws.
            Cursor.Current = Cursors.WaitCursor

            P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()  ' databinding 

            ' The test uses the loaded object's id, not strKeyValue. A form opened through
            ' KeyValue shows the viewing message, and one opened without a key shows the
            ' new-record prompt.
            If Len(myvendor_type.vendor_type_id) > 0 Then
                ' Record on Screen 
                P3_UI_Module.StatusMessage("Viewing vendor_type record with reference [" & strKeyValue & "]", Me)
            Else
                ' New Record / search screen 
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Public Sub Bind_Controls()
        Try

            ' add the data bindings 
            Dim C As Control
            ' Bindings are cleared first because binding the same control property a second time
            ' throws. Only controls directly inside GroupBox1 are cleared.
            For Each C In GroupBox1.Controls
                C.DataBindings.Clear()
            Next

            ' Each call ties one text box to the matching property of the current myvendor_type.
            ' Because of this, the calls must be repeated whenever that object is replaced.
            P3_UI_Module.SetFieldBindings(Me.txtvendor_type_id, Me.myvendor_type, "vendor_type_id", "vendor_type_id", "text")
            P3_UI_Module.SetFieldBindings(Me.txtvendor_type, Me.myvendor_type, "vendor_type", "vendor_type", "text")
            P3_UI_Module.SetFieldBindings(Me.txtcreationdate, Me.myvendor_type, "creationdate", "creationdate", "text")
            P3_UI_Module.SetFieldBindings(Me.txtenteredby, Me.myvendor_type, "enteredby", "enteredby", "text")
            P3_UI_Module.SetFieldBindings(Me.txtlastupdated, Me.myvendor_type, "lastupdated", "lastupdated", "text")
            P3_UI_Module.SetFieldBindings(Me.txtlastuser_id, Me.myvendor_type, "lastuser_id", "lastuser_id", "text")


        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            ' The success message appears only when the module reports True. strKeyValue is left
            ' unchanged, so the form keeps the deleted key.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                P3_UI_Module.StatusMessage("Successfully deleted vendor_type record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            P3_UI_Module.NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' A failed validation leaves before any pending edit is committed or any record is
            ' written.
            If P3_UI_Module.ValidateForm(Me) = False Then Exit Sub

            ' This pushes the values typed into the bound controls into myvendor_type. Without it,
            ' the insert or update could miss the edit in the focused box.
            Me.BindingContext.Item(myvendor_type).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myvendor_type.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                ' Example: on a form opened without a key, the user types id A1 and clicks Save.
                ' A1 is inserted, KeyValue becomes A1, and the setter reloads a fresh object, so
                ' the rebind that follows is needed. The next Save finds a key of length 2 and
                ' updates instead.
                Me.KeyValue = myvendor_type.vendor_type_id
                ' Rebind the screen by refreshing the business object 
                Me.Bind_Controls()
            Else
                myvendor_type.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            End If
            ' End the Edit on the form 
            Me.BindingContext.Item(myvendor_type).EndCurrentEdit()
            ' Refresh Data 
            myvendor_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            ' After the refresh through GetRecord, binding is resumed so the controls show the
            ' stored values.
            Me.BindingContext.Item(myvendor_type).ResumeBinding()

            ' update the parent form 
            If Not frmOpner Is Nothing Then
                ' The list on the opening form is reloaded only when that form has a non-empty
                ' caption.
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If

            ' update explorer tree..
            Dim objParent As Object
            ' objParent is typed Object, so RefreshExplorerNode is called late-bound. The Nothing
            ' check keeps a form with no MDI parent from raising an error here.
            objParent = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then objParent.RefreshExplorerNode("vendor_type")

            P3_UI_Module.StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "vendor_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub vendor_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself are handed to the shared module with the form as context.
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
txtvendor_type_id.KeyPress, _
txtvendor_type.KeyPress, _
txtcreationdate.KeyPress, _
txtenteredby.KeyPress, _
txtlastupdated.KeyPress, _
txtlastuser_id.KeyPress
        ' One handler serves all six text boxes. The module receives the sender, so the same logic
        ' applies to whichever box fired the event.
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.Enter, _
txtvendor_type.Enter, _
txtcreationdate.Enter, _
txtenteredby.Enter, _
txtlastupdated.Enter, _
txtlastuser_id.Enter
        ' The Enter, Leave, Validated, Invalidated, GotFocus, LostFocus and TextChanged handlers
        ' below follow the same pattern. Each one forwards the form and the sending box to its
        ' matching module handler.
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.Leave, _
txtvendor_type.Leave, _
txtcreationdate.Leave, _
txtenteredby.Leave, _
txtlastupdated.Leave, _
txtlastuser_id.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.Validated, _
txtvendor_type.Validated, _
txtcreationdate.Validated, _
txtenteredby.Validated, _
txtlastupdated.Validated, _
txtlastuser_id.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
txtvendor_type_id.Invalidated, _
txtvendor_type.Invalidated, _
txtcreationdate.Invalidated, _
txtenteredby.Invalidated, _
txtlastupdated.Invalidated, _
txtlastuser_id.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.GotFocus, _
txtvendor_type.GotFocus, _
txtcreationdate.GotFocus, _
txtenteredby.GotFocus, _
txtlastupdated.GotFocus, _
txtlastuser_id.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.LostFocus, _
txtvendor_type.LostFocus, _
txtcreationdate.LostFocus, _
txtenteredby.LostFocus, _
txtlastupdated.LostFocus, _
txtlastuser_id.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
txtvendor_type_id.TextChanged, _
txtvendor_type.TextChanged, _
txtcreationdate.TextChanged, _
txtenteredby.TextChanged, _
txtlastupdated.TextChanged, _
txtlastuser_id.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

End Class
