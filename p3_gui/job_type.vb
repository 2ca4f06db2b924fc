' A detail form that shows, edits, saves and deletes one job_type record held in myjob_type.
' Setting KeyValue loads that record, Load formats the form and binds each field control to a
' property of myjob_type, and Save commits the controls into the object, inserts or updates it,
' then reloads it. Delete, New, All and Close pass the entity name and key name to shared helpers.
' Every field control event goes to a common handler along with the form. Load binds whatever
' object myjob_type holds at that moment, so KeyValue has to be set before the form loads, or left
' empty for a new record.
Option Explicit On 
Partial Public Class job_type
Inherits clsP3DetailForm

    ''' <summary>
    ''' The KeyValue setter replaces this object, so bindings made earlier still point at the old
    ''' one until Bind_Controls runs again.
    ''' </summary>
    Public myjob_type As New P3Logic.clsjob_type
    ''' <summary>
    ''' Empty or Nothing means the record is not yet stored; Save uses Len of this value, which is 0
    ''' for Nothing, to choose insert or update.
    ''' </summary>
    Dim strKeyValue As String
    ''' <summary>
    ''' Column name handed to the delete helper together with strKeyValue.
    ''' </summary>
    Public strKeyName As String = "job_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the formatting, new, list and search helpers and to the explorer
    ''' refresh.
    ''' </summary>
    Public strEntity As String = "job_type"
    Public myBus As New P3Logic.clsBusinessLogic


    ''' <summary>
    ''' The setter builds a fresh object, sets its id and fetches it using the company, site and
    ''' user ids from P3_UI_Module. Controls are not rebound here, so a caller that sets this after
    ''' Load must also call Bind_Controls, as Save does.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            myjob_type = New P3Logic.clsjob_type
            myjob_type.job_type_id = strKeyValue
            myjob_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property

    Private Sub job_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            ' The Finally block puts the cursor back even when formatting or binding throws.
            Cursor.Current = Cursors.WaitCursor

            ' Formatting runs before any binding is made.
            P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)

            Call Bind_Controls()
            ' An empty id is shown as a new record.
            If Len(myjob_type.job_type_id) > 0 Then
                StatusMessage("Viewing job_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Rebinds the controls to the current myjob_type and can be called repeatedly. Only controls
    ''' directly inside GroupBox1 are cleared first, since adding a second binding for the same
    ''' control property makes WinForms throw.
    ''' </summary>
    Sub Bind_Controls()
        Try
            ' first clear out all bindings then call the setfieldbindings for the necessary fields
            Dim ctl As Windows.Forms.Control
            For Each ctl In GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next

            ' now set all the necessary bindings
            SetFieldBindings(txtjob_type_id, myjob_type, "job_type_id", "job_type_id", "text")
            ' The last argument gives the field's kind ("text", "long" or "boolean") to
            ' SetFieldBindings.
            SetFieldBindings(txtjob_type_code, myjob_type, "job_type_code", "job_type_code", "long")
            SetFieldBindings(chknon_maint, myjob_type, "non_maint", "non_maint", "boolean")
            SetFieldBindings(txtdescription, myjob_type, "description", "description", "text")
            SetFieldBindings(txtcost, myjob_type, "cost", "cost", "long")
            SetFieldBindings(txtcreationdate, myjob_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myjob_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myjob_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myjob_type, "lastuser_id", "lastuser_id", "text")


        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' The helper returns True only when the delete went through, and only then is the
            ' message shown. strKeyValue and myjob_type are left as they were.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted job_type record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            ' Opening a new-record screen is left to the shared helper; this form's own record is
            ' not touched.
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Call ShowEntityList(Me, strEntity)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "job_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' If validation fails, the method returns before anything is committed or written.
            If Not ValidateForm(Me) Then
                Exit Sub
            End If
            ' Pushes pending edits from the bound controls into myjob_type, so InsertRecord or
            ' UpdateRecord sees what the user typed.
            Me.BindingContext(myjob_type).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myjob_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Example: a new form has strKeyValue "". The insert runs, the setter takes the id
                ' now held by the object, reloads it into a new object, and Bind_Controls moves
                ' the bindings to it. A second Save then sees a non-empty key and updates.
                KeyValue = myjob_type.job_type_id
                Bind_Controls()
            Else
                myjob_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            Me.BindingContext(myjob_type).EndCurrentEdit()
            ' Reloads the stored record, so the controls show what was actually saved rather than
            ' what was typed.
            myjob_type.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myjob_type).ResumeBinding()

            ' Event back to the caller to reload its contents
            If Not frmOpner Is Nothing AndAlso frmOpner.text <> "" Then
                frmOpner.LoadMainListView()
            End If
            ' Held as Object so that RefreshExplorerNode is called through late binding on
            ' whatever form is the MDI parent.
            Dim oMDIForm As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then oMDIForm.RefreshExplorerNode("job_type")

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ' Handle Formkeypress behaviour

    Private Sub job_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Keystrokes on the form itself go to the shared form-level handler.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Each shared handler below receives the form and the control that raised the event. A new
    ''' field control must be added to every Handles list here and also bound in Bind_Controls.
    ''' </summary>
    Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtjob_type_id.KeyPress, txtjob_type_code.KeyPress, chknon_maint.KeyPress, txtdescription.KeyPress, txtcost.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.Enter, txtjob_type_code.Enter, chknon_maint.Enter, txtdescription.Enter, txtcost.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.Leave, txtjob_type_code.Leave, chknon_maint.Leave, txtdescription.Leave, txtcost.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.Validated, txtjob_type_code.Validated, chknon_maint.Validated, txtdescription.Validated, txtcost.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtjob_type_id.Invalidated, txtjob_type_code.Invalidated, chknon_maint.Invalidated, txtdescription.Invalidated, txtcost.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.GotFocus, txtjob_type_code.GotFocus, chknon_maint.GotFocus, txtdescription.GotFocus, txtcost.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.LostFocus, txtjob_type_code.LostFocus, chknon_maint.LostFocus, txtdescription.LostFocus, txtcost.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtjob_type_id.TextChanged, txtjob_type_code.TextChanged, chknon_maint.TextChanged, txtdescription.TextChanged, txtcost.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub


End Class
