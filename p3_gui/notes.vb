' Detail form for a single notes record. Setting KeyValue swaps in a fresh clsnotes and loads it
' by id for the current company, site and user. On load, the form applies the standard formatting
' for the "notes" entity and binds each text box to a property of mynotes. Save pushes pending
' control edits into mynotes before writing it back, while delete, new, list and search hand the
' entity name and key to shared helpers. Every handler except the key-press one reports exceptions
' through UIErrorMessage and then resets the cursor.
Imports P3Logic

Partial Public Class notes
    Inherits clsP3DetailForm

    Public mynotes As New clsnotes
    ''' <summary>
    ''' Holds the id last assigned through KeyValue, so delete acts on that same record; it stays
    ''' Nothing until KeyValue is set.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "notes_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "notes"

    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A new object replaces the old one, so bindings made by an earlier Bind_Controls call
            ' still refer to the previous object until Bind_Controls runs again.
            mynotes = New clsnotes
            mynotes.notes_id = strKeyValue
            mynotes.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub notes_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub Bind_Controls()
        Try
            Dim ctl As Control
            ' Clears old bindings first, because WinForms throws when a property that is already
            ' bound gets a second binding. Only direct child controls are cleared, not controls
            ' nested inside containers.
            For Each ctl In Controls
                ctl.DataBindings.Clear()
            Next
            ' Each call binds a text box's text to the field of the same name on whichever object
            ' mynotes holds right now.
            SetFieldBindings(txtnotes_id, mynotes, "notes_id", "notes_id", "text")
            SetFieldBindings(txttenant_id, mynotes, "tenant_id", "tenant_id", "text")
            SetFieldBindings(txtowner_id, mynotes, "owner_id", "owner_id", "text")
            SetFieldBindings(txtvendor_id, mynotes, "vendor_id", "vendor_id", "text")
            SetFieldBindings(txtnotes, mynotes, "notes", "notes", "text")
            SetFieldBindings(txtcreationdate, mynotes, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mynotes, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastuser_id, mynotes, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtlastupdated, mynotes, "lastupdated", "lastupdated", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Deletes by the key name "notes_id" and the stored key value, not by whatever is
            ' currently typed into txtnotes_id.
            FormDetail_DeleteEntity((Me), strEntity, strKeyName, strKeyValue)
            StatusMessage("Record was deleted.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ' Commits the value still being edited in the focused control into mynotes; without
            ' this, the last change typed might not be saved.
            BindingContext(mynotes).EndCurrentEdit()
            mynotes.UpdateRecord(CoID, SiteID, thisUser.user_id)
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "notes_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub notes_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key handling is shared with other detail forms through a common helper.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
End Class
