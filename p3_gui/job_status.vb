''' <summary>
''' Edits one job_status record in a Windows form. The record lives in myjob_status and is loaded
''' through the KeyValue setter. On load the form is formatted, its text boxes are bound to
''' properties of myjob_status, and the status bar says whether an existing record or a blank one is
''' shown. Save commits pending edits, inserts or updates depending on whether a key is set, reloads
''' the record, then refreshes the opener's list and the MDI parent's explorer node. Delete, New,
''' All and every text box event are handed to shared P3_UI_Module routines. KeyValue must be set
''' before the form loads for an existing record to appear in the bound controls.
''' </summary>
Public Class job_status
    ''' <summary>
    ''' The KeyValue setter replaces this object each time it runs, so bindings made earlier keep
    ''' pointing at the discarded object until Bind_Controls runs again.
    ''' </summary>
    Public myjob_status As New P3Logic.clsjob_status
    ''' <summary>
    ''' An empty or unset key means a record not yet stored, because Len(Nothing) is 0 in VB. Save
    ''' uses its length to choose insert or update, and Delete passes it as the key.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Passed with strKeyValue to FormDetail_DeleteEntity as the key column name.
    ''' </summary>
    Public strKeyName As String = "job_status_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Identifies this record type to every shared P3_UI_Module call in the form.
    ''' </summary>
    Public strEntity As String = "job_status"
    Public myBus As New P3Logic.clsBusinessLogic

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#Region "Form Specific Code"

    ''' <summary>
    ''' The getter returns the stored key without reloading. The setter does the loading.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh object is created so that no field values from a previously shown record
            ' survive into the new one.
            myjob_status = New P3Logic.clsjob_status
            myjob_status.job_status_id = strKeyValue
            ' The record is fetched with the current company, site and user id, all taken from
            ' P3_UI_Module.
            myjob_status.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property

    Private Sub job_status_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            ' Formatting runs before the controls are bound.
            P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)

            'bind field controls to the record.
            Bind_Controls()

            'Status Message
            If Len(myjob_status.job_status_id) > 0 Then
                ' The test reads the id left on the loaded object rather than strKeyValue, so the
                ' message reflects what GetRecord produced.
                P3_UI_Module.StatusMessage("Viewing job_status record with reference [" & strKeyValue & "]", Me)
            Else
                P3_UI_Module.StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Bindings on every control in GroupBox1 are cleared first, because a second binding on the
    ''' same control property throws. This lets the method run again after an insert has replaced
    ''' myjob_status.
    ''' </summary>
    Sub Bind_Controls()
        Try
            Dim oControl As System.Windows.Forms.Control

            For Each oControl In Me.GroupBox1.Controls
                oControl.DataBindings.Clear()
            Next

            ' Each of the six text boxes is tied to the myjob_status property of the same name.
            P3_UI_Module.SetFieldBindings(Me.txtjob_status_id, myjob_status, "job_status_id", "job_status_id", "text")
            P3_UI_Module.SetFieldBindings(Me.txtDescription, myjob_status, "Description", "Description", "text")
            P3_UI_Module.SetFieldBindings(Me.txtcreationdate, myjob_status, "creationdate", "creationdate", "text")
            P3_UI_Module.SetFieldBindings(Me.txtenteredby, myjob_status, "enteredby", "enteredby", "text")
            P3_UI_Module.SetFieldBindings(Me.txtlastupdated, myjob_status, "lastupdated", "lastupdated", "text")
            P3_UI_Module.SetFieldBindings(Me.txtlastuser_id, myjob_status, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message appears only when FormDetail_DeleteEntity returns True. Either
            ' way the form stays open with its key unchanged.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                P3_UI_Module.StatusMessage("Successfully deleted job_status record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try

            P3_UI_Module.NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            P3_UI_Module.ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' The order matters: validate, commit the typed values, store, reload, rebind, then refresh
    ''' the other windows.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim ob
        Try
            ' When validation fails, nothing is committed or stored.
            If Not P3_UI_Module.ValidateForm(Me) Then
                Exit Sub
            End If
            ' EndCurrentEdit pushes values still pending in the bound text boxes into myjob_status
            ' before it is stored.
            Me.BindingContext(myjob_status).EndCurrentEdit()
            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myjob_status.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                ' Setting KeyValue reloads by the id left on the object after the insert and
                ' replaces myjob_status. Bind_Controls must therefore follow, and later saves take
                ' the update branch.
                KeyValue = myjob_status.job_status_id
                Bind_Controls()
            Else
                myjob_status.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            End If
            Me.BindingContext(myjob_status).EndCurrentEdit()
            ' Reloading after the store makes the form show the values as saved rather than as
            ' typed.
            myjob_status.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            Me.BindingContext(myjob_status).ResumeBinding()

            ' Refresh the main list view
            If Not frmOpner Is Nothing Then
                ' The opener's list is reloaded only when an opener is set and its text is not
                ' empty.
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' ob has no declared type, so RefreshExplorerNode is resolved at run time. A parent
            ' without that method raises an exception, which the Catch below reports.
            ob = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                ob.RefreshExplorerNode("job_status")
            End If

            P3_UI_Module.StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "job_status_cmdSave_Click", "")
        Finally
            ' The cursor is reset even when the save fails partway.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Standard Code "

    Private Sub job_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form-level key presses go to a shared handler, separate from the per-control handler
        ' below.
        P3_UI_Module.Form_KeyPress_Handler(Me, sender, e)
    End Sub

    'Generic Control Events
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtjob_status_id.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtDescription.KeyPress
        ' All six text boxes share this handler, and sender tells the shared routine which box
        ' raised the event.
        P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtDescription.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtDescription.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtDescription.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Invalidated is raised on each repaint request, so this handler can run far more often than
    ''' the focus events.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtjob_status_id.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtDescription.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtDescription.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtDescription.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_status_id.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtDescription.TextChanged
        ' TextChanged also fires when data binding writes values into the boxes during load and
        ' rebinding, not only when the user types.
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
