' Edits one parking_garage record through a Windows form whose seven text boxes are data-bound to
' a clsparking_garage object held in myparking_garage. Setting KeyValue loads a record into a
' fresh object, and Load then binds the controls and reports whether an existing record is shown.
' Save first pushes pending edits into the object. It then inserts or updates depending on whether
' a key was given, reloads the record, and refreshes the opener and the MDI parent. Other buttons
' and control events go to shared helpers, with this form and strEntity as context.
Imports P3Logic

Public Class parking_garage
    ''' <summary>
    ''' This object is replaced rather than reused whenever KeyValue is set. Any binding made before
    ''' that still points at the old object until Bind_Controls runs again.
    ''' </summary>
    Public myparking_garage As New clsparking_garage
    ''' <summary>
    ''' This stays empty until KeyValue is set. Save uses its length to choose between insert and
    ''' update, and delete passes it as the record key.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' Column name that delete pairs with strKeyValue to identify the record.
    ''' </summary>
    Public strKeyName As String = ("parking_garage_id")
    Public strKeyName2 As String = ("")
    ''' <summary>
    ''' Entity name handed to the shared formatting, list, search, new and delete helpers.
    ''' </summary>
    Public strEntity As String = "parking_garage"
    Public myBus As New clsBusinessLogic

    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' Each set builds a new object and loads it by id, so the previously held object and
            ' any unsaved edits in it are dropped.
            myparking_garage = New clsparking_garage
            myparking_garage.parking_garage_id = strKeyValue
            myparking_garage.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

#Region " Form Functions "

    Private Sub parking_garage_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The wait cursor covers formatting and binding, and the Finally block restores it
            ' even when either step throws.
            Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

            ' An id that is not empty is treated as an existing record for the status
            ' message.
            If Len(myparking_garage.parking_garage_id) > 0 Then
                StatusMessage("Viewing parking_garage record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Sub Bind_Controls()
        Try

            ' Bindings are cleared first so this can run again after save replaces
            ' myparking_garage, without leaving controls bound to the old object. Only controls
            ' directly inside GroupBox1 are cleared.
            For Each myControl As Control In GroupBox1.Controls
                myControl.DataBindings.Clear()
            Next


            SetFieldBindings(txtparking_garage_id, myparking_garage, "parking_garage_id", "parking_garage_id", "text")
            SetFieldBindings(txtdescription, myparking_garage, "description", "description", "text")
            SetFieldBindings(txtlot_number, myparking_garage, "lot_number", "lot_number", "text")
            SetFieldBindings(txtcreationdate, myparking_garage, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myparking_garage, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myparking_garage, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myparking_garage, "lastuser_id", "lastuser_id", "text")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try

            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message appears only when the helper returns True; a False result or an
            ' exception leaves the status unchanged by this handler.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted parking_garage record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub


    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Dim myParent As Object
        Try
            If Not ValidateForm(Me) Then Exit Sub
            ' Commits the value still being edited in the focused control into myparking_garage
            ' before anything is written.
            Me.BindingContext(myparking_garage).EndCurrentEdit()
            ' A form opened without a key holds a record not yet stored, so it is inserted; a
            ' form opened on a record, whatever the length of its id, updates it.
            If Len(strKeyValue) = 0 Then
                myparking_garage.InsertRecord(CoID, SiteID, thisUser.user_id) 'adds the new record, request the new iD instantly
                ' Example: a new form has an empty strKeyValue, so insert runs. If the insert
                ' leaves parking_garage_id as 17, assigning KeyValue reloads record 17 into a new
                ' object and this rebinds, so the next save takes the update branch.
                KeyValue = myparking_garage.parking_garage_id
                Bind_Controls()
            Else
                myparking_garage.UpdateRecord(CoID, SiteID, thisUser.user_id) 'edit existing record
            End If
            Me.BindingContext(myparking_garage).EndCurrentEdit()
            ' The record is reloaded after writing, so the object holds the values as they were
            ' stored rather than as typed.
            myparking_garage.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myparking_garage).ResumeBinding()
            ' The opener's list is refreshed only when an opener exists and its text is not empty.
            If Not frmOpner Is Nothing Then If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            myParent = Me.MdiParent
            ' myParent is typed Object, so RefreshExplorerNode is resolved at run time on the MDI
            ' parent. A parent without that method raises an error, which the Catch below reports.
            If Not Me.MdiParent Is Nothing Then myParent.RefreshExplorerNode("parking_garage")
            StatusMessage("Record updated/saved.", Me)
            ' The status message is set before the optional close, so it is shown whenever the
            ' form stays open.
            If CloseOnSave = True Then Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "parking_garage_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

#End Region

#Region " Form Inherited Functions"


    ''' <summary>
    ''' Key presses on the form itself go to the shared form-level handler.
    ''' </summary>
    Private Sub parking_garage_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' This and the handlers below each route one event from all seven text boxes to a shared
    ''' handler, passing this form and the sender.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlastuser_id.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtparking_garage_id.KeyPress, txtdescription.KeyPress, txtlot_number.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtparking_garage_id.Enter, txtdescription.Enter, txtlot_number.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtparking_garage_id.Leave, txtdescription.Leave, txtlot_number.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtparking_garage_id.Validated, txtdescription.Validated, txtlot_number.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtlastuser_id.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtparking_garage_id.Invalidated, txtdescription.Invalidated, txtlot_number.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtparking_garage_id.GotFocus, txtdescription.GotFocus, txtlot_number.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtparking_garage_id.LostFocus, txtdescription.LostFocus, txtlot_number.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtparking_garage_id.TextChanged, txtdescription.TextChanged, txtlot_number.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
