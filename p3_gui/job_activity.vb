' A detail form that shows and edits one job_activity record through the P3Logic clsjob_activity
' object. Setting KeyValue loads that object, and the Load handler then formats the form and binds
' the text boxes to the object. Saving validates the form and commits pending edits into the
' object. It then inserts or updates the record, reloads it and asks the opening list form and the
' MDI parent to refresh. Every text box event is passed to shared module handlers, so behaviour
' common to all detail forms lives outside this class.
Imports p3_gui.P3_UI_Module
Imports p3_gui.clsform_Security
Imports p3_gui.GridUI
Imports p3_gui.p3_globals
Imports p3_gui.generic_entity
Imports System.Data.SqlClient
Imports P3Logic

Public Class job_activity
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Replaced by a new instance each time KeyValue is set, so text box bindings made before that
    ''' point at the old instance until Bind_Controls runs again.
    ''' </summary>
    Public myjob_activity As New clsjob_activity

    ''' <summary>
    ''' Backs KeyValue; its length decides in cmdSave_Click whether the record is inserted or
    ''' updated, and an empty value marks a new record.
    ''' </summary>
    Private strKeyValue As String 'property variable
    ''' <summary>
    ''' strKeyName and strEntity are passed to the shared helpers for formatting, deleting, opening
    ''' a new screen, listing and searching, so they must match the entity's name in those helpers.
    ''' </summary>
    Public strKeyName As String = "job_activity_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "job_activity"

    Public myBus As New P3Logic.clsBusinessLogic
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        InitializeComponent()

    End Sub

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' The setter fetches at once through GetRecord, so assigning KeyValue both selects the
            ' record and reloads all its fields.
            strKeyValue = Value
            myjob_activity = New P3Logic.clsjob_activity
            myjob_activity.job_activity_id = strKeyValue
            myjob_activity.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

#End Region

    Private Sub job_activity_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try

            ' The wait cursor covers formatting and binding; the Finally block puts back the
            ' default cursor even when loading throws.
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Standard_Form_Load_Formatting(Me, strEntity)

            Bind_Controls()

            ' An empty id is shown as a new record; any other is viewed.
            If Len(myjob_activity.job_activity_id) > 0 Then
                ' edit phase
                StatusMessage("Viewing job_activity record with reference [" & strKeyValue & "]", Me)
            Else
                ' new phase
                StatusMessage("Please enter the new record.", Me)
            End If
            ' Focus starts on the Close button, not on an editable field.
            Me.ActiveControl = cmdClose

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_Load", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Sub Bind_Controls()

        Try

            ' Old bindings are cleared first because Bind_Controls runs again after an insert;
            ' WinForms raises an error when the same control property is bound twice.
            For Each ctrl As Control In Me.GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next

            ' Each call ties one text box to the field of myjob_activity with the same name, so
            ' the object must already hold the record it should show.
            SetFieldBindings(txtjob_activity_id, myjob_activity, "job_activity_id", "job_activity_id", "text")
            SetFieldBindings(txtjob_id, myjob_activity, "job_id", "job_id", "text")
            SetFieldBindings(txttechnician_id, myjob_activity, "technician_id", "technician_id", "text")
            SetFieldBindings(txtvendor_id, myjob_activity, "vendor_id", "vendor_id", "text")
            SetFieldBindings(txtcomment, myjob_activity, "comment", "comment", "text")
            SetFieldBindings(txtcreationdate, myjob_activity, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myjob_activity, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myjob_activity, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myjob_activity, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_Bind_Controls_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try

            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdClose_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Shows the result in the status bar only when the shared delete helper returns True;
    ''' strKeyValue and the bound object stay as they were.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try

            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted job_activity record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdDelete_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ' Opens a blank screen for the same entity through the shared helper; this form's
            ' record is left as it is.
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdNew_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdAll_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdSearch_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try

            If Not ValidateForm(Me) Then Exit Sub

            ' Pushes any edit still pending in the focused text box into myjob_activity, so that
            ' InsertRecord or UpdateRecord sees the latest values.
            Me.BindingContext(myjob_activity).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myjob_activity.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue to the new id swaps in a fresh object and loads it, and
                ' strKeyValue is then no longer empty, so a second save on this form updates
                ' rather than inserts again.
                KeyValue = myjob_activity.job_activity_id
                ' Rebinding is needed because the text boxes still point at the object that
                ' KeyValue replaced.
                Bind_Controls()

            Else
                myjob_activity.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            Me.BindingContext(myjob_activity).EndCurrentEdit()
            ' The record is read back after saving so the boxes show values the store set itself,
            ' such as lastupdated or lastuser_id when it fills them.
            myjob_activity.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myjob_activity).ResumeBinding()

            ' The opening form's list is reloaded only when there is an opener and its text is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' Declared as Object so that RefreshExplorerNode is resolved at run time on whatever
            ' form is the MDI parent.
            Dim parentForm As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                parentForm.RefreshExplorerNode("job_activity")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "job_activity_cmdSave_Click", "")
        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    Private Sub job_activity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself go to the shared form handler; key presses in the text
        ' boxes go to the control handler below.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' The nine text boxes share this handler and each handler below, so a new bound text box must
    ''' be added to every Handles list to behave like the others.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtcreationdate.KeyPress, txtcomment.KeyPress, txtjob_activity_id.KeyPress, txtjob_id.KeyPress, txttechnician_id.KeyPress, txtvendor_id.KeyPress, txtenteredby.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.Enter, txtlastuser_id.Enter, txtjob_activity_id.Enter, txtcreationdate.Enter, txtcomment.Enter, txtjob_id.Enter, txttechnician_id.Enter, txtvendor_id.Enter, txtenteredby.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.Leave, txtlastuser_id.Leave, txtjob_activity_id.Leave, txtcreationdate.Leave, txtcomment.Leave, txtjob_id.Leave, txttechnician_id.Leave, txtvendor_id.Leave, txtenteredby.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.Validated, txtlastuser_id.Validated, txtjob_activity_id.Validated, txtcreationdate.Validated, txtcomment.Validated, txtjob_id.Validated, txttechnician_id.Validated, txtvendor_id.Validated, txtenteredby.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtjob_activity_id.Invalidated, txtcreationdate.Invalidated, txtcomment.Invalidated, txtjob_id.Invalidated, txttechnician_id.Invalidated, txtvendor_id.Invalidated, txtenteredby.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtjob_activity_id.GotFocus, txtcreationdate.GotFocus, txtcomment.GotFocus, txtjob_id.GotFocus, txttechnician_id.GotFocus, txtvendor_id.GotFocus, txtenteredby.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtjob_activity_id.LostFocus, txtcreationdate.LostFocus, txtcomment.LostFocus, txtjob_id.LostFocus, txttechnician_id.LostFocus, txtvendor_id.LostFocus, txtenteredby.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtjob_activity_id.TextChanged, txtcreationdate.TextChanged, txtcomment.TextChanged, txtjob_id.TextChanged, txttechnician_id.TextChanged, txtvendor_id.TextChanged, txtenteredby.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
