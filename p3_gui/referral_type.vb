''' <summary>
''' Shows and edits one referral_type record held in a P3Logic.clsreferral_type object, whose
''' properties are bound to six text boxes in GroupBox1. Setting KeyValue replaces that object and
''' fetches the record by id, so it needs to happen before the form loads: Load binds the controls
''' to whatever object is current and chooses its status message from that object's id. Save pushes
''' pending edits into the object, inserts or updates it, reloads it, and then refreshes the opening
''' form's list and the MDI parent's explorer node. Delete, new, list and search go to shared
''' helpers keyed by strEntity, and focus, key and validation events from every text box go to
''' shared handlers unchanged.
''' </summary>
Public Class referral_type

    Inherits clsP3DetailForm


    ''' <summary>
    ''' The object the text boxes are bound to. The KeyValue setter swaps in a new instance, so
    ''' bindings made earlier keep pointing at the old one until Bind_Controls runs again.
    ''' </summary>
    Public myreferral_type As New P3Logic.clsreferral_type

    ''' <summary>
    ''' An empty or Nothing key marks a record not yet stored, because Len(Nothing) is 0 in VB.
    ''' </summary>
    Private strKeyValue As String
    Public strKeyName As String = "referral_type_id"
    Public strKeyName2 As String = ""

    ''' <summary>
    ''' The entity name passed to the formatting, delete, new, list and search helpers and to the
    ''' save status.
    ''' </summary>
    Public strEntity As String = "referral_type"
    Public myBus As New P3Logic.clsBusinessLogic

    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue

        End Get
        Set(ByVal Value As String)

            ' The key is stored, then a fresh object receives the id and loads under the current
            ' company, site and user, so no values carry over from an earlier record.
            strKeyValue = Value
            myreferral_type = New P3Logic.clsreferral_type
            myreferral_type.referral_type_id = strKeyValue
            myreferral_type.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set

    End Property

    Private Sub referral_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            Standard_Form_Load_Formatting(Me, Me.strEntity)

            Bind_Controls()

            ' The branch follows the id on the bound object, which the KeyValue setter assigns
            ' before fetching. A form never given a key has a Nothing id of length 0 and gets the
            ' new-record prompt, while a key of "5" gives length 1 and the viewing message.
            If Len(myreferral_type.referral_type_id) > 0 Then

                StatusMessage("Viewing referral_type record with reference [" & strKeyValue & "]", Me)

            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Public Sub Bind_Controls()
        Try
            Dim ctl As Control
            ' Existing bindings are cleared first because WinForms throws when a second binding
            ' targets the same control property, and cmdSave calls this again after an insert.
            For Each ctl In Me.GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next
            SetFieldBindings(txtreferral_type_id, myreferral_type, "referral_type_id", "referral_type_id", "text")
            SetFieldBindings(txtdescription, myreferral_type, "description", "description", "text")
            SetFieldBindings(txtcreationdate, myreferral_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myreferral_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myreferral_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myreferral_type, "lastuser_id", "lastuser_id", "text")
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub


    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try

            ' The status changes only when the helper reports success, and the form stays open
            ' either way.
            If FormDetail_DeleteEntity(Me, Me.strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted referral_type record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try

            NewEntityScreen(Me, Me.strEntity, False)

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try

            ShowEntityList(Me, Me.strEntity)

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try

            ShowEntitySearch(Me, Me.strEntity)

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            If ValidateForm(Me) = False Then
                Exit Sub
            End If

            ' Pending text box edits are committed into the object before insert or update, so the
            ' field still being edited is not lost.
            Me.BindingContext(myreferral_type).EndCurrentEdit()

            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myreferral_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Assigning KeyValue runs the setter, which builds a new object and reloads it by
                ' the id that the insert left on the old one. For example, if the insert yields id
                ' "12", strKeyValue becomes "12", the controls are rebound, and the next save
                ' updates instead of inserting again.
                KeyValue = myreferral_type.referral_type_id
                Bind_Controls()
            Else
                myreferral_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            Me.BindingContext(myreferral_type).EndCurrentEdit()
            ' The record is reloaded after saving, so the bound object holds what GetRecord
            ' returns rather than only what the user typed.
            myreferral_type.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myreferral_type).ResumeBinding()

            ' The opener's list is reloaded only when an opener is set and its text is not empty.
            ' The call is late bound on frmOpner.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' The parent is held as Object so that RefreshExplorerNode is resolved at run time.
            ' The node name matches strEntity.
            Dim objMdiParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                objMdiParent.RefreshExplorerNode("referral_type")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch ex As System.Exception
            UIErrorMessage(Me, ex, "referral_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

    ''' <summary>
    ''' Form-level key presses go to the shared handler along with the form.
    ''' </summary>
    Private Sub referral_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' All six bound text boxes share this handler and each of the event handlers below, each of
    ''' which passes the form, sender and arguments to its shared counterpart.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtdescription.KeyPress, txtreferral_type_id.KeyPress, txtenteredby.KeyPress, txtcreationdate.KeyPress, txtlastuser_id.KeyPress, txtlastupdated.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub


    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Enter, txtreferral_type_id.Enter, txtenteredby.Enter, txtcreationdate.Enter, txtlastuser_id.Enter, txtlastupdated.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Leave, txtreferral_type_id.Leave, txtenteredby.Leave, txtcreationdate.Leave, txtlastuser_id.Leave, txtlastupdated.Leave
        Control_Leave_Handler(Me, sender, e)

    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.Validated, txtreferral_type_id.Validated, txtenteredby.Validated, txtcreationdate.Validated, txtlastuser_id.Validated, txtlastupdated.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtdescription.Invalidated, txtreferral_type_id.Invalidated, txtenteredby.Invalidated, txtcreationdate.Invalidated, txtlastuser_id.Invalidated, txtlastupdated.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.GotFocus, txtreferral_type_id.GotFocus, txtenteredby.GotFocus, txtcreationdate.GotFocus, txtlastuser_id.GotFocus, txtlastupdated.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.LostFocus, txtreferral_type_id.LostFocus, txtenteredby.LostFocus, txtcreationdate.LostFocus, txtlastuser_id.LostFocus, txtlastupdated.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtdescription.TextChanged, txtreferral_type_id.TextChanged, txtenteredby.TextChanged, txtcreationdate.TextChanged, txtlastuser_id.TextChanged, txtlastupdated.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub


End Class
