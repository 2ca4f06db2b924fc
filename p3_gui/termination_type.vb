' A detail form for viewing and editing one termination_type record, with each text box bound to a
' property of a clstermination_type object. Setting KeyValue loads the record, and the Load
' handler then applies standard formatting, binds the controls and shows a status message. Saving
' ends the pending edit and then inserts or updates, depending on whether a key was set. It then
' reloads the record and refreshes the opener's list and the parent's explorer node. The delete,
' new, list and search actions and the text box events are passed to shared helpers, with the form
' as context.
Imports P3Logic
Imports System.Data.SqlClient
Imports Crownwood.Magic.Menus
Imports System.ComponentModel
Imports Microsoft.ApplicationBlocks


Public Class termination_type
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The object every control binds to. KeyValue replaces it with a new instance, so controls
    ''' stay bound to the old object until Bind_Controls runs again.
    ''' </summary>
    Public mytermination_type As New clstermination_type
    ''' <summary>
    ''' This stays empty until KeyValue is set. cmdSave_Click uses its length to choose between
    ''' insert and update, and cmdDelete_Click passes it as the key of the record to delete.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' This is the column name paired with strKeyValue when the delete helper is called.
    ''' </summary>
    Public strKeyName As String = "termination_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' This entity name is passed to the formatting, delete, new-screen, list and search helpers.
    ''' </summary>
    Public strEntity As String = "termination_type"
    Public myBus As New clsBusinessLogic

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

#Region " KeyValue "

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            ' The key is stored first, then a new object gets the id before GetRecord runs, so the
            ' fetch uses this key. For example, setting "5" leaves strKeyValue as "5" and loads a
            ' fresh object for id 5.
            strKeyValue = Value
            mytermination_type = New clstermination_type
            mytermination_type.termination_type_id = strKeyValue
            mytermination_type.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

#End Region
    Private Sub termination_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Formatting runs before binding, and binding uses whatever record KeyValue loaded
            ' before the form was shown.
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()
            ' An id that is not empty is taken as an existing record. An empty one
            ' shows the new-record prompt instead.
            If Len(mytermination_type.termination_type_id) > 0 Then
                StatusMessage("Viewing termination_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#Region " bind controls "
    Public Sub Bind_Controls()
        Try
            Dim myctl As Control
            ' Old bindings are cleared first because a control accepts only one binding per
            ' property. Calling Bind_Controls again, as a save does, would otherwise fail when the
            ' same property is bound a second time.
            For Each myctl In GroupBox1.Controls
                myctl.DataBindings.Clear()
            Next
            ' Each text box's text is bound to the record property of the same name.
            SetFieldBindings(txttermination_type_id, mytermination_type, "termination_type_id", "termination_type_id", "text")

            SetFieldBindings(txtDescription, mytermination_type, "Description", "Description", "text")

            SetFieldBindings(txtcreationdate, mytermination_type, "creationdate", "creationdate", "text")

            SetFieldBindings(txtenteredby, mytermination_type, "enteredby", "enteredby", "text")

            SetFieldBindings(txtlastupdated, mytermination_type, "lastupdated", "lastupdated", "text")

            SetFieldBindings(txtlastuser_id, mytermination_type, "lastuser_id", "lastuser_id", "text")
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message appears only when the helper returns True. Any other result
            ' leaves the status line unchanged.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted termination_type record with reference [" & strKeyValue & "]", Me)
            End If
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' If validation fails, nothing is written and the record object is left as it was.
            If ValidateForm(Me) = False Then
                Exit Sub
            End If
            ' This commits the value still being edited in the focused text box to the object, so
            ' the insert or update sees it.
            BindingContext.Item(mytermination_type).EndCurrentEdit()
            ' A form opened without a key holds a record not yet stored, so it is inserted. A
            ' form opened on a record updates it.
            If Len(strKeyValue) = 0 Then
                mytermination_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Setting KeyValue with the new id re-reads the record into a fresh object, so
                ' Bind_Controls must follow to reconnect the controls. strKeyValue is now
                ' non-empty, so a later save goes to UpdateRecord. For example, once a new record
                ' is saved with id 12, saving again updates record 12.
                KeyValue = mytermination_type.termination_type_id
                Bind_Controls()
            Else
                mytermination_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            BindingContext.Item(mytermination_type).EndCurrentEdit()
            ' Reloading after the write brings the stored values back into the object, and
            ' ResumeBinding then pushes them to the controls.
            mytermination_type.GetRecord(CoID, SiteID, thisUser.user_id)
            BindingContext.Item(mytermination_type).ResumeBinding()
            ' The opener's list is reloaded only when there is an opener and its text is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If
            ' The call goes through Object, so it is late-bound. If the parent has no
            ' RefreshExplorerNode method, the exception is caught below and shown as an error.
            Dim myParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then myParent.RefreshExplorerNode("termination_type")
            StatusMessage("Record updated/saved.", Me)
        Catch myException As System.Exception
            UIErrorMessage(Me, myException, "termination_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Keys pressed at form level go to the shared form handler.
    ''' </summary>
    Private Sub termination_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' All six text boxes route each event to a shared handler, which gets the form and the sending
    ''' control.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttermination_type_id.KeyPress, txtDescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.Enter, txtDescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.Leave, txtDescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.Validated, txtDescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txttermination_type_id.Invalidated, txtDescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.GotFocus, txtDescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.LostFocus, txtDescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttermination_type_id.TextChanged, txtDescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
