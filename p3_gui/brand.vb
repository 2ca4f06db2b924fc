''' <summary>
''' Shows one brand record in a detail form: six text boxes are bound to a P3Logic.clsbrand object,
''' and shared helper routines save, delete or list it. Setting KeyValue replaces that object and
''' loads the record for CoID and the current user, so callers set it before the form loads. The
''' load handler then binds the boxes and reports whether a record is being viewed or entered.
''' Saving commits pending edits, inserts or updates by id length, reloads the record, and refreshes
''' the opener's list and the MDI parent's explorer node. Focus, key and text events of the bound
''' boxes go to common handlers that receive the form and the sender.
''' </summary>
Public Class brand
    Inherits clsP3DetailForm

#Region " PROPERTY VARIABLES "
    ''' <summary>
    ''' Every text box binds to this instance. It is swapped whenever KeyValue is set, so bindings
    ''' must then be rebuilt through Bind_Controls.
    ''' </summary>
    Public mybrand As New P3Logic.clsbrand
    ''' <summary>
    ''' Changes only through KeyValue. It is used in status messages and as the key passed to
    ''' delete.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' The key name and entity name are passed to the shared helpers for formatting, delete,
    ''' new-screen and list calls.
    ''' </summary>
    Public strKeyName As String = "brand_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "brand"
    Public myBus As New P3Logic.clsBusinessLogic
#End Region

#Region " CONSTRUCTOR "
    Public Sub New()
        MyBase.New()

        InitializeComponent()
    End Sub
#End Region

#Region " PROPERTY METHODS "
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mybrand = New P3Logic.clsbrand
            mybrand.brand_id = strKeyValue
            mybrand.GetRecord(CoID, thisUser.user_id)
        End Set
    End Property
#End Region

#Region " FORM LOAD HANDLERS "
    Private Sub brand_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor

            Standard_Form_Load_Formatting(Me, strEntity)

            Bind_Controls()

            ' This uses the same two-character rule as saving: an id of "7" counts as a new
            ' record, while "12" is shown as being viewed.
            If Len(mybrand.brand_id) > 1 Then
                StatusMessage("Viewing brand record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
#End Region


#Region "BIND COMBO BOX LISTS"
    Public Sub Bind_Controls()
        Try
            Dim ctrl As Control
            ' Bindings are cleared first because binding a control property a second time throws.
            ' Only GroupBox1's controls are cleared.
            For Each ctrl In GroupBox1.Controls
                ctrl.DataBindings.Clear()
            Next

            ' Each box binds to the mybrand property of the same name, so the bindings follow
            ' whichever object mybrand holds at call time.
            SetFieldBindings(Me.txtbrand_id, mybrand, "brand_id", "brand_id", "text")
            SetFieldBindings(Me.txtmanufacturer, mybrand, "manufacturer", "manufacturer", "text")
            SetFieldBindings(Me.txtcreationdate, mybrand, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mybrand, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mybrand, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mybrand, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " STANDARD FORM BUTTONS "


    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message appears only when the helper returns True. It quotes strKeyValue
            ' rather than the object's current id.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted brand record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Validation failure leaves before anything is committed or written.
            If ValidateForm(Me) = False Then Exit Sub


            ' Commits the value still being edited in the focused box into mybrand, so the id test
            ' and the write below see the latest typing.
            Me.BindingContext(mybrand).EndCurrentEdit()
            ' Ids shorter than two characters count as not yet saved, so an empty id inserts and
            ' any longer id updates, matching the test used on load.
            If mybrand.brand_id.Length < 2 Then
                mybrand.InsertRecord(CoID, thisUser.user_id)
                ' Reassigning KeyValue reloads a fresh object using the id held after the insert.
                ' Bind_Controls must follow, or the boxes would stay bound to the discarded
                ' instance.
                KeyValue = mybrand.brand_id
                Bind_Controls()
            Else
                mybrand.UpdateRecord(CoID, thisUser.user_id)
            End If
            Me.BindingContext(mybrand).EndCurrentEdit()
            ' Reloading after the write makes the boxes show the stored values rather than what
            ' was typed.
            mybrand.GetRecord(CoID, thisUser.user_id)
            Me.BindingContext(mybrand).ResumeBinding()


            ' The opener's list is reloaded only when an opener is set and its text is not empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If


            ' frmX is typed as Object, so RefreshExplorerNode is resolved at run time and the MDI
            ' parent must expose that method.
            Dim frmX As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then frmX.RefreshExplorerNode("brand")


            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "brand_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " FORM KEY-PRESS EVENT HANDLERS "
    Private Sub brand_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Handles Form Level KeyPress Events
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' One handler serves all six boxes. A new bound box has to be added to this Handles list to
    ''' get the same key handling.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtbrand_id.KeyPress, txtmanufacturer.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

#End Region

#Region " STANDARD CONTROL EVENT HANDLERS "

    ''' <summary>
    ''' Enter, Leave, Validated, Invalidated, focus and text-change events each pass the form and
    ''' sender to a common handler. New boxes need adding to every Handles list.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.Enter, txtmanufacturer.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.Leave, txtmanufacturer.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.Validated, txtmanufacturer.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtbrand_id.Invalidated, txtmanufacturer.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.GotFocus, txtmanufacturer.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.LostFocus, txtmanufacturer.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtbrand_id.TextChanged, txtmanufacturer.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
