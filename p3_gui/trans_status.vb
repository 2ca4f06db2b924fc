Imports System.Data.SqlClient
Imports P3Logic
Imports Crownwood.Magic.Controls
Imports Crownwood.Magic.Common

Public Class trans_status

    ''' <summary>
    ''' Replaced by a new instance each time KeyValue is set, so anything holding the old reference,
    ''' including existing bindings, goes stale.
    ''' </summary>
    Public mytrans_status As New clstrans_status
    Dim strKeyValue As String
    Public strKeyName As String = "trans_status_id"
    Public strKeyName2 As String = ""    ' if 2 primary keys
    ''' <summary>
    ''' Passed to the shared load, new, delete, list and search helpers. The explorer refresh in
    ''' cmdSave_Click uses its own literal, so change both together.
    ''' </summary>
    Public strEntity As String = "trans_status"
    Public myBus As New clsBusinessLogic
    ' strKeyvalue alows the form_load to automatically load the required record 
    ' if the form is opened automatically when an ID is known. 
    '

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region "   Record Level Methods "
    ' the key value for the form, in string format
    Public Property KeyValue() As String
        Get
            ' Load string from form ready to pass to the database
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Load the record and link controls when we define the new key value
            ' the next 3 lines in
            strKeyValue = Value
            ' dont forget the global object.
            mytrans_status = New clstrans_status
            ' Setting the key swaps in a fresh object and loads it, but the controls stay bound to
            ' the previous object until Bind_Controls runs again. That is why cmdSave_Click
            ' rebinds right after assigning KeyValue.
            mytrans_status.trans_status_id = strKeyValue
            ' now comes the myobjectname.
            mytrans_status.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property
#End Region

#Region " Form Level Methods "
    ' ===============================================================================
    Private Sub trans_status_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Loading this form 
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' Bind_Controls runs on every load, so a KeyValue assigned before the form is shown is
            ' the record that gets bound.
            Call Standard_Form_Load_Formatting(Me, strEntity)
            ' call the auto formatting options for the graphic look on the screen.
            Bind_Controls()
            ' load controls data
            If Len(mytrans_status.trans_status_id) > 0 Then
                ' Reached only when the id has two or more characters. Len returns 0 for Nothing,
                ' so an unloaded record shows the new-record prompt.
                Call StatusMessage("Viewing trans_status record with reference [" & strKeyValue & "]", Me)
            Else
                Call StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_Load", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ===============================================================================
    ' ===============================================================================
    Public Sub Bind_Controls()
        Try
            Dim ctl As Control
            ' Only GroupBox1's direct children are cleared. Every field bound below sits there, so
            ' a field bound outside it would keep its binding to an earlier object.
            For Each ctl In GroupBox1.Controls
                ctl.DataBindings.Clear()
            Next ' ctl

            ' The id and audit fields are Labels, so they only display. The code is the one field
            ' bound with the "long" format.
            Call SetFieldBindings(txttrans_status_id, mytrans_status, "trans_status_id", "trans_status_id", "text")
            Call SetFieldBindings(txttrans_status_code, mytrans_status, "trans_status_code", "trans_status_code", "long")
            Call SetFieldBindings(txtdescription, mytrans_status, "description", "description", "text")
            Call SetFieldBindings(txtcreationdate, mytrans_status, "creationdate", "creationdate", "text")
            Call SetFieldBindings(txtenteredby, mytrans_status, "enteredby", "enteredby", "text")
            Call SetFieldBindings(txtlastupdated, mytrans_status, "lastupdated", "lastupdated", "text")
            Call SetFieldBindings(txtlastuser_id, mytrans_status, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_Bind_Controls_Click", "")

        Finally
            ' This also runs when Bind_Controls is called from trans_status_Load, so the wait
            ' cursor set there ends here rather than when the load finishes.
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdClose_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try

    End Sub
    ' ===============================================================================
    ' ===============================================================================
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Deletes by strKeyValue, the key last given to KeyValue, not by the id currently
            ' bound on the form.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                Call StatusMessage("Successfully deleted trans_status record with reference [" & strKeyValue & "]", Me)
            End If


        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdDelete_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ===============================================================================
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            Call NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdNew_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ===============================================================================
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Call ShowEntityList(Me, strEntity)

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdAll_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    '================================================================'
    ' Search screen                                                  '
    '================================================================'
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            Call ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdSearch_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ================================================================================
    '
    ' ================================================================================
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If ValidateForm(Me) = False Then Exit Sub   ' check the form is valid!
            ' Commits pending control edits into mytrans_status before it is saved. After this
            ' step, an id shorter than four characters, such as an empty one or "abc", is
            ' inserted, and an id of four or more characters is updated.
            BindingContext(mytrans_status).EndCurrentEdit()
            ' detect if the key value is assigned or not
            If mytrans_status.trans_status_id.Length < 4 Then
                ' insert the record into the database here.
                mytrans_status.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' set key getrecord after insert 
                ' so we have all the relevent updated fields from the
                ' database
                KeyValue = mytrans_status.trans_status_id
                ' the next line maybe useful if you want to refresh the screen
                Bind_Controls()
            Else
                ' update existing record in the database here.
                mytrans_status.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            ' now re-load to get any new values or db changes through.
            BindingContext(mytrans_status).EndCurrentEdit()
            ' Now re-get the object data from the middle tier
            mytrans_status.GetRecord(CoID, SiteID, thisUser.user_id)
            ' reload controls for any new key  id's.
            BindingContext(mytrans_status).ResumeBinding()
            ' reload the calling form.
            If Me.frmOpner Is Nothing = False Then
                ' The opener's list is reloaded only when the opener's text is non-empty.
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If
            ' refresh the App.Tree
            Dim frmParent As Object = Me.MdiParent
            ' RefreshExplorerNode is resolved at run time through Object. If the parent lacks it,
            ' the exception goes to the Catch below and the saved message is not shown, although
            ' the record is already saved.
            If Me.MdiParent Is Nothing = False Then frmParent.RefreshExplorerNode("trans_status")
            ' Reached only when every earlier step succeeded; any exception jumps to the Catch
            ' instead.
            Call StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            Call UIErrorMessage(Me, ex, "trans_status_cmdSave_Click", "")

        Finally
            Cursor.Current = System.Windows.Forms.Cursors.Default()

        End Try
    End Sub
    ' ===============================================================================
    Private Sub trans_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form Level Keypress routine
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================
#End Region

#Region " Control Level Methods "
    ' ===============================================================================
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttrans_status_id.KeyPress, txttrans_status_code.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        ' Control level keypress - can enable this if you need to overide the form level 
        ' keypress that does the standard P3V1 stuff...
        ' i.e. escape = close form, Ctrl-N = new, Enter = Show edit list..
        ' otherwise this event is handled by the standard form keypress handler.
        Call Control_KeyPress_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================
    ' ===============================================================================
    ' generic control enter
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
     Handles txttrans_status_id.Enter, txttrans_status_code.Enter, txtdescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        ' Each field's events are wired through the Handles lists in this region. A new field must
        ' be added to every list to get the shared behaviour.
        Control_Enter_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control leave
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txttrans_status_id.Leave, txttrans_status_code.Leave, txtdescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control validated
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txttrans_status_id.Validated, txttrans_status_code.Validated, txtdescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control invalidated
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) _
        Handles txttrans_status_id.Invalidated, txttrans_status_code.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        ' Invalidated is the repaint request, not a failed validation, so this can run on every
        ' redraw.
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control gotfocus
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txttrans_status_id.GotFocus, txttrans_status_code.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control lostfocus
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
    Handles txttrans_status_id.LostFocus, txttrans_status_code.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

    ' ===============================================================================
    ' generic control textchanged
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles txttrans_status_id.TextChanged, txttrans_status_code.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        ' Also fires when data binding writes values into the controls, not only when the user
        ' types.
        Control_TextChanged_Handler(Me, sender, e)
    End Sub
    ' ===============================================================================

#End Region

End Class
