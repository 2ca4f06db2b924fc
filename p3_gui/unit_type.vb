' Shows, edits, inserts and deletes one unit_type record held in myunit_type, with six text boxes
' bound to its fields. Setting KeyValue loads a record by key into a fresh object, and
' Bind_Controls must then run so the boxes follow that object. Save validates the form, commits
' the pending binding edit, inserts when no key exists or updates otherwise, then reloads the
' record and refreshes the opener's list and the MDI parent. Key presses and field focus,
' validation and text events are all passed to shared handlers along with the form.
Imports p3_gui.P3_UI_Module
Imports P3Logic


Public Class unit_type : Inherits clsP3DetailForm
    ''' <summary>
    ''' Record object the controls bind to. KeyValue replaces it, so any bindings made earlier still
    ''' point at the old instance until Bind_Controls runs again.
    ''' </summary>
    Public myunit_type As New clsunit_type


    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' A new object is created rather than reused, so stale field values are discarded
            ' before GetRecord fills it by key, scoped by company, site and current user.
            strKeyValue = Value
            myunit_type = New clsunit_type
            myunit_type.unit_type_id = strKeyValue
            myunit_type.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    ''' <summary>
    ''' Stays empty for an unsaved record. cmdSave_Click uses that emptiness to choose insert over
    ''' update, and the delete and status messages use it as the reference.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "unit_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "unit_type"
    Public myBus As New clsBusinessLogic

    Private Sub unit_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles Me.Load

        Try
            Cursor.Current = Cursors.WaitCursor
            Call Standard_Form_Load_Formatting(Me, strEntity)


            'Control list binding
            Call Bind_Controls()

            'Record specific
            If Len(myunit_type.unit_type_id) > 0 Then
                ' Len returns 0 for Nothing as well as an empty string, so a form never given a
                ' key shows the new-record message. KeyValue must be set before Load for an
                ' existing record to be recognised.
                Call StatusMessage("Viewing unit_type record with reference [" & strKeyValue & "]", Me)
            Else
                Call StatusMessage("Please enter the new record.", Me)

            End If

        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_Load", "")

        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub
 
    Public Sub Bind_Controls()

        Try
            Dim myc As Control
            ' Clearing first lets this method be called again after myunit_type is replaced.
            ' Adding a second binding to the same Text property of a control would raise an
            ' exception.
            For Each myc In GroupBox1.Controls
                myc.DataBindings.Clear()
            Next


            ' Each box is bound by name to the matching property of myunit_type, so renaming a
            ' property requires changing the matching string here.
            Call SetFieldBindings(txtunit_type_id, myunit_type, "unit_type_id", "unit_type_id", "text")
            Call SetFieldBindings(txtdescription, myunit_type, "description", "description", "text")
            Call SetFieldBindings(txtcreationdate, myunit_type, "creationdate", "creationdate", "text")
            Call SetFieldBindings(txtenteredby, myunit_type, "enteredby", "enteredby", "text")
            Call SetFieldBindings(txtlastupdated, myunit_type, "lastupdated", "lastupdated", "text")
            Call SetFieldBindings(txtlastuser_id, myunit_type, "lastuser_id", "lastuser_id", "text")

        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_Bind_Controls_Click", "")

        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the helper reports success. A refused or failed
            ' delete leaves the form as it was.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                Call StatusMessage("Successfully deleted unit_type record with reference [" & strKeyValue & "]", Me)
            End If

        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)
        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim result As Object
        Try
            ' Exiting before EndCurrentEdit leaves pending edits in the controls and writes
            ' nothing to the record or the store.
            If Not ValidateForm(Me) Then
                Exit Sub
            End If

            'End current edit.
            Me.BindingContext(myunit_type).EndCurrentEdit()

            ' A form that has no key yet holds a new record, which is inserted; a form opened
            ' with a key updates the existing row.
            If String.IsNullOrEmpty(strKeyValue) Then
                'Add new.
                myunit_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Assigning KeyValue reloads the saved row into a new object and fills
                ' strKeyValue. For example, a first save with an empty key inserts, and a second
                ' save on the same form then updates that row. Because the object is replaced,
                ' Bind_Controls must follow.
                KeyValue = myunit_type.unit_type_id
                Call Bind_Controls()
            Else

                ' Runs when a key already exists, whether the form was opened with one or an
                ' earlier save on this form set it.
                myunit_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            'End current edit.
            Me.BindingContext(myunit_type).EndCurrentEdit()

            'refresh 
            myunit_type.GetRecord(CoID, SiteID, thisUser.user_id)

            'restart binding
            Me.BindingContext(myunit_type).ResumeBinding()

            ' The opener's list is reloaded only when an opener exists and its text is not empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' result is typed Object, so RefreshExplorerNode is resolved at run time. If the
            ' parent lacks that method, the exception is reported as a save error even though the
            ' record has already been written.
            result = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then result.RefreshExplorerNode("unit_type")

            Call StatusMessage("Record updated/saved.", Me)
        Catch exp As Exception
            Call UIErrorMessage(Me, exp, "unit_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Key presses at form level go to the shared form handler, together with the form.
    ''' </summary>
    Private Sub unit_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles Me.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' All six boxes share these handlers. A new bound box must be added to every Handles list
    ''' below, or it will miss that event's shared behaviour.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcreationdate.KeyPress, txtdescription.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtunit_type_id.KeyPress
        Call Control_KeyPress_Handler(Me, sender, e)
    End Sub


    Public Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Enter, txtdescription.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtunit_type_id.Enter
        Call Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Leave, txtdescription.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtunit_type_id.Leave
        Call Control_Leave_Handler(Me, sender, e)
    End Sub


    Public Sub Control_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Validated, txtdescription.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtunit_type_id.Validated
        Call Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtcreationdate.Invalidated, txtdescription.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtunit_type_id.Invalidated
        Call Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.GotFocus, txtdescription.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtunit_type_id.GotFocus
        Call Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.LostFocus, txtdescription.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtunit_type_id.LostFocus
        Call Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.TextChanged, txtdescription.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtunit_type_id.TextChanged
        Call Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
