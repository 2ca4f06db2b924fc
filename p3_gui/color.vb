''' <summary>
''' Shows and edits a single color record in a detail form. Setting KeyValue loads the record into
''' mycolor, and the Load handler then binds the six text boxes to that object, so the key should be
''' set before the form loads. Save pushes the edits into mycolor, inserts or updates depending on
''' the length of color_id, reloads the record and asks the opener list and the MDI parent to
''' refresh. Every cmd button handler reports errors through UIErrorMessage and resets the wait
''' cursor in its Finally block. Text box events are passed on to shared handlers together with the
''' form.
''' </summary>
Public Class color
    Inherits clsP3DetailForm

    Public mycolor As New P3Logic.clscolor
    Private strKeyValue As String
    ''' <summary>
    ''' Key column name that the delete call pairs with strKeyValue. strEntity below names the
    ''' entity for the formatting, list, new and delete calls.
    ''' </summary>
    Public strKeyName As String = "color_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "color"
    Public myBus As New P3Logic.clsBusinessLogic
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal value As String)
            ' Assigning a key throws away the current mycolor and loads a fresh one. Controls
            ' still bound to the old object show stale data until Bind_Controls runs again, which
            ' cmdSave_Click relies on after an insert.
            strKeyValue = value
            'populate it here
            mycolor = New P3Logic.clscolor
            mycolor.color_id = strKeyValue
            mycolor.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property
    Private Sub color_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            'Set the current window attributes for this entity
            Standard_Form_Load_Formatting(Me, strEntity)

            'Set the binding to the screen
            Bind_Controls()
            ' Len returns 0 for a Nothing string, so an unset id counts as a new record. An id of
            ' "7" (length 1) also gets the new-record prompt, while "12" (length 2) gets the
            ' viewing message.
            If Len(mycolor.color_id) > 1 Then
                StatusMessage("Viewing color record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        Try
            ' Clears every binding on the controls directly inside GroupBox1 first, so each rebind
            ' starts from no bindings and nothing stays tied to an mycolor object that has since
            ' been replaced.
            For Each uc As Control In Me.GroupBox1.Controls
                uc.DataBindings.Clear()
            Next

            SetFieldBindings(Me.txtcolor_id, mycolor, "color_id", "color_id", "text")
            SetFieldBindings(Me.txtdescription, mycolor, "description", "description", "text")
            SetFieldBindings(Me.txtcreationdate, mycolor, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mycolor, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mycolor, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mycolor, "lastuser_id", "lastuser_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message appears only when the delete helper returns True; otherwise the
            ' form shows nothing extra.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted color record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Invalid input leaves the method before anything is written, and the Finally block
            ' still resets the cursor.
            If Not ValidateForm(Me) Then Exit Sub

            ' Commits pending text box edits into mycolor, so the id test and the insert or update
            ' see what the user typed.
            BindingContext(mycolor).EndCurrentEdit()
            ' An id shorter than 2 characters is treated as a new record and inserted; any longer
            ' id is updated in place, matching the test used on load.
            If mycolor.color_id.Length < 2 Then
                mycolor.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue replaces mycolor with a record reloaded by the new id. The
                ' controls therefore have to be rebound on the next line to point at the new
                ' object.
                Me.KeyValue = mycolor.color_id
                Bind_Controls()
            Else
                mycolor.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            '*** Update the next insertrecord to use the current values
            BindingContext(mycolor).EndCurrentEdit()
            ' Re-reads the saved row so the bound fields show what was stored. Binding then
            ' resumes on the refreshed object.
            mycolor.GetRecord(CoID, SiteID, thisUser.user_id)
            BindingContext(mycolor).ResumeBinding()

            If Not Me.frmOpner Is Nothing Then
                ' The opener's list is reloaded only when the opener exists and its text is not
                ' empty.
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If
            If Not Me.MdiParent Is Nothing Then
                ' CType to Object makes this a late-bound call, so the parent must expose
                ' RefreshExplorerNode at run time. If it does not, the exception is reported by
                ' the Catch below.
                CType(Me.MdiParent, Object).RefreshExplorerNode("color")
            End If
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "color_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Key presses on the form itself go to the shared form-level handler, which is given the form
    ''' as well as the sender.
    ''' </summary>
    Private Sub color_KeyPress(ByVal sender As System.Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Each of the six text boxes routes its key, focus, validation and text events through these
    ''' thin wrappers. The shared handlers receive the form, the sender and the event arguments.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcolor_id.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.Enter, txtdescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.Leave, txtdescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.Validated, txtdescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtcolor_id.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtcolor_id.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
