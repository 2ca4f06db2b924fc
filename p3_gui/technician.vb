''' <summary>
''' A detail form that loads, shows, edits and stores one technician record held in mytechnician,
''' with its text boxes bound to that object's properties. Setting KeyValue fetches the record. Load
''' then formats the form, binds the controls and reports whether a record is being viewed or
''' entered. Save validates, commits pending binding edits, inserts or updates depending on whether
''' a key was set, re-reads the record, and refreshes the opener's list and the parent window's
''' explorer node. Each button handler wraps its work in Try/Catch, passes failures to
''' UIErrorMessage and restores the default cursor in Finally.
''' </summary>
Public Class technician

    Inherits clsP3DetailForm


    ''' <summary>
    ''' The bound business object is replaced entirely whenever KeyValue is set, so bindings made to
    ''' an earlier instance must be redone against the new one.
    ''' </summary>
    Public mytechnician As New P3Logic.clstechnician

    ''' <summary>
    ''' This stays Nothing on a form opened for a new record, and that is how cmdSave_Click chooses
    ''' insert over update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' The key name and entity name are handed to the shared helpers for formatting, delete, list
    ''' and search.
    ''' </summary>
    Public strKeyName As String = "technician_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "technician"
    Public myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' The getter only returns the stored string. The setter discards the current object and
    ''' fetches the record for the given id, scoped by company, site and current user. It does not
    ''' rebind, so on a form already shown Bind_Controls must follow, as cmdSave_Click does.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh instance keeps any field of a previously shown record from carrying over
            ' into the fetched one.
            mytechnician = New P3Logic.clstechnician
            Me.mytechnician.technician_id = strKeyValue
            mytechnician.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub technician_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The wait cursor is reset in Finally whether loading succeeds or fails.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            '' set-up page presentation and bind controls
            Standard_Form_Load_Formatting(Me, strEntity)
            ' Binds to whatever mytechnician instance exists at load time, so KeyValue must be set
            ' before the form is shown for its record to appear.
            Bind_Controls()

            ' Len returns 0 for Nothing, so a fresh object with no id shows the new-record prompt.
            ' Any id that is not empty counts as an existing record here.
            If (Len(mytechnician.technician_id) > 0) Then
                ' The message shows strKeyValue rather than the object's id; the two are equal
                ' once KeyValue has been set.
                StatusMessage("Viewing technician record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "technician_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears the existing bindings on the controls directly inside GroupBox1 before binding again.
    ''' Windows Forms raises an error when the same control property is bound twice, and rebinding
    ''' is needed each time KeyValue swaps in a new object.
    ''' </summary>
    Public Sub Bind_Controls()

        Try
            For Each cntrl As Control In GroupBox1.Controls
                cntrl.DataBindings.Clear()
            Next

            ' Each text box is tied to the mytechnician property of the same name through its
            ' text.
            P3_UI_Module.SetFieldBindings(txttechnician_id, mytechnician, "technician_id", "technician_id", "text")
            P3_UI_Module.SetFieldBindings(txtfirst_name, mytechnician, "first_name", "first_name", "text")
            P3_UI_Module.SetFieldBindings(txtlast_name, mytechnician, "last_name", "last_name", "text")
            P3_UI_Module.SetFieldBindings(txtemail, mytechnician, "email", "email", "text")
            P3_UI_Module.SetFieldBindings(txtphone, mytechnician, "phone", "phone", "text")
            P3_UI_Module.SetFieldBindings(txtspecialty, mytechnician, "specialty", "specialty", "text")
            P3_UI_Module.SetFieldBindings(txtcreationdate, mytechnician, "creationdate", "creationdate", "text")
            P3_UI_Module.SetFieldBindings(txtenteredby, mytechnician, "enteredby", "enteredby", "text")
            P3_UI_Module.SetFieldBindings(txtlastupdated, mytechnician, "lastupdated", "lastupdated", "text")
            P3_UI_Module.SetFieldBindings(txtlastuser_id, mytechnician, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "technician_Bind_Controls_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try

            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Passes strKeyValue as the key, so on an unsaved record the helper receives Nothing. The
    ''' success message appears only when the helper returns True, and the form stays open
    ''' afterwards.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            '' test to see if the entity has been used elsewhere,
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then StatusMessage("Successfully deleted technician record with reference [" & strKeyValue & "]", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Opens a new-record screen for the same entity through the shared helper and leaves
            ' this form's own record untouched.
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' This has no Handles clause, so it runs only when attached to an event at run time.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' Returning here, before any commit, means nothing is written and the user's edits
            ' stay in the controls.
            If Not P3_UI_Module.ValidateForm(Me) Then Return
            '' end of current edits
            Me.BindingContext(Me.mytechnician).EndCurrentEdit()

            '' save the header record
            If Len(strKeyValue) = 0 Then
                ' A form opened without a key holds a record not yet stored, so it is inserted; a
                ' form opened on a record, whatever the length of its id, updates it.
                mytechnician.InsertRecord(CoID, SiteID, thisUser.user_id)

                ' For example, a new form has strKeyValue Nothing, so Len is 0 and the record is
                ' inserted. Passing the resulting id through KeyValue fetches a fresh object and
                ' makes the key non-empty, so a second Save goes to UpdateRecord instead of
                ' inserting again. The new instance is why the controls are rebound next.
                Me.KeyValue = mytechnician.technician_id
                Me.Bind_Controls()

            Else
                ' This is an existing record, so its current field values are written back under
                ' the same company, site and user scope.
                mytechnician.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            '' end of current edits
            Me.BindingContext(Me.mytechnician).EndCurrentEdit()
            ''end and pull down
            mytechnician.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
            '' rebind
            Me.BindingContext(Me.mytechnician).ResumeBinding()

            '' if have a opner listview then refresh
            If Not frmOpner Is Nothing Then
                ' The opener's list is reloaded only when the opener's caption is not empty.
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ''refresh tree
            Dim objParent As Object = Me.MdiParent
            ' objParent is typed Object, so RefreshExplorerNode is resolved late at run time. If
            ' the parent lacks that member, the exception is caught below and reported as a save
            ' error, even though the record has already been stored.
            If Not Me.MdiParent Is Nothing Then
                objParent.RefreshExplorerNode("technician")
            End If
            StatusMessage("Record updated/saved.", Me)

            ' With CloseOnSave set, the form closes only after every refresh above has run.
            If Me.CloseOnSave Then Me.Close()


        Catch ex As Exception
            UIErrorMessage(Me, ex, "technician_cmdSave_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Key presses on the form itself go to the shared form-level handler.
    ''' </summary>
    Private Sub technician_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' All ten text boxes share one handler per event, and each handler passes the form and the
    ''' sender to a module function. A newly bound text box must be added to every Handles list to
    ''' behave the same way.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtfirst_name.KeyPress, txtlast_name.KeyPress, txtemail.KeyPress, txtphone.KeyPress, txtspecialty.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txttechnician_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfirst_name.Enter, txtlast_name.Enter, txtemail.Enter, txtphone.Enter, txtspecialty.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txttechnician_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfirst_name.Leave, txtlast_name.Leave, txtemail.Leave, txtphone.Leave, txtspecialty.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txttechnician_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfirst_name.Validated, txtlast_name.Validated, txtemail.Validated, txtphone.Validated, txtspecialty.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txttechnician_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Invalidated fires when a control's area needs repainting, not when validation fails.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtfirst_name.Invalidated, txtlast_name.Invalidated, txtemail.Invalidated, txtphone.Invalidated, txtspecialty.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txttechnician_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Enter/Leave and GotFocus/LostFocus are both routed, so the shared helpers see each focus
    ''' change through two different events.
    ''' </summary>
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtfirst_name.GotFocus, txtlast_name.GotFocus, txtemail.GotFocus, txtphone.GotFocus, txtspecialty.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txttechnician_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfirst_name.LostFocus, txtlast_name.LostFocus, txtemail.LostFocus, txtphone.LostFocus, txtspecialty.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txttechnician_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' TextChanged also fires when binding pushes values into the boxes, so this runs on load and
    ''' on each rebind, not only when the user types.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtfirst_name.TextChanged, txtlast_name.TextChanged, txtemail.TextChanged, txtphone.TextChanged, txtspecialty.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txttechnician_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub


End Class
