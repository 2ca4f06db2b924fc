' Edits one property_amenity record through a bound P3Logic.clsproperty_amenity object. Assigning
' KeyValue replaces that object and loads the record for the given property_id. Bind_Controls then
' ties the six text boxes in GroupBox1 to that object, so edits flow into it. Save pushes pending
' edits into the object, then inserts or updates depending on the key length. It then reloads the
' record and asks the opening list form and the MDI parent to refresh. Delete, New, All and the
' per-control keyboard, focus and validation events are handed to shared helpers, with this form
' passed first.
Option Explicit On 

Imports Crownwood.Magic.Common
Imports Crownwood.Magic.Controls
Imports System.Windows.Forms

Public Class property_amenity
    Inherits clsP3DetailForm

    ''' <summary>
    ''' Every text box binds to this instance. KeyValue replaces it, so the bindings must be rebuilt
    ''' afterwards, as cmdSave_Click does.
    ''' </summary>
    Public myproperty_amenity As New P3Logic.clsproperty_amenity
    
    ''' <summary>
    ''' Holds the key last assigned through KeyValue and is used in status messages and as the
    ''' delete key. It stays Nothing if KeyValue is never set.
    ''' </summary>
    Dim strKeyValue As String
    Public strKeyName As String = "property_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the formatting, delete, new, list and search helpers.
    ''' </summary>
    Public strEntity As String = "property_amenity"
    
    Public myBus As New P3Logic.clsBusinessLogic
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh object is built on every assignment, so nothing from the previous record
            ' lingers. Controls still bound to the old instance keep pointing at it until
            ' Bind_Controls runs again.
            myproperty_amenity = New P3Logic.clsproperty_amenity
            myproperty_amenity.property_id = strKeyValue
            ' Loads the record for that property_id, passing CoID, SiteID and the current user's
            ' id.
            myproperty_amenity.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

#End Region

    Private Sub property_amenity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        
        Try
            Windows.Forms.Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            Bind_Controls()

            ' A property_id of zero or one character, including an unset one, counts as new here.
            ' For example, "" shows the entry prompt, while "12" shows the viewing message.
            If Len(myproperty_amenity.property_id) > 1 Then
                StatusMessage("Viewing property_amenity record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_Load", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub Bind_Controls()

        Try

            Dim c As Control
            For Each c In GroupBox1.Controls

                ' Old bindings must go first, because adding a second binding for the same control
                ' property throws. This matters once KeyValue has swapped in a new object. Only
                ' controls inside GroupBox1 are cleared.
                c.DataBindings.Clear()
            Next
            SetFieldBindings(txtproperty_id, myproperty_amenity, "property_id", "property_id", "text")
            SetFieldBindings(txtamenity_id, myproperty_amenity, "amenity_id", "amenity_id", "text")
            SetFieldBindings(txtlastupdated, myproperty_amenity, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myproperty_amenity, "lastuser_id", "lastuser_id", "text")
            SetFieldBindings(txtcreationdate, myproperty_amenity, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myproperty_amenity, "enteredby", "enteredby", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_Bind_Controls_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdClose_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the delete helper returns True. A False return
            ' leaves the form unchanged.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted property_amenity record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdDelete_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdNew_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdAll_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdSearch_Click", "")
        Finally
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            ' Stops before anything is committed if form validation fails.
            If Not ValidateForm(Me) Then Return
            ' Pushes the value still being edited in the focused control into the business object.
            ' This lets the key check and the insert or update below see the latest text.
            Me.BindingContext(myproperty_amenity).EndCurrentEdit()
            ' A key shorter than four characters, including empty, means a new record. For
            ' example, "" (length 0) inserts, while "1001" (length 4) updates.
            If myproperty_amenity.property_id.Length < 4 Then
                myproperty_amenity.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Reassigning KeyValue builds a new object and reloads it by whatever property_id
                ' holds after the insert. Bind_Controls must follow to attach the text boxes to
                ' that new instance.
                KeyValue = myproperty_amenity.property_id
                Bind_Controls()
            Else
                myproperty_amenity.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If
            Me.BindingContext(myproperty_amenity).EndCurrentEdit()
            ' Reloads the saved record so the bound controls show the values as stored, then
            ' resumes binding.
            myproperty_amenity.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(myproperty_amenity).ResumeBinding()
            If Not frmOpner Is Nothing Then
                ' The opener's list reloads only when an opener exists and its text is non-empty.
                If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            End If

            ' Held as Object so that RefreshExplorerNode is resolved by late binding on whatever
            ' form is the MDI parent. No call is made when this form is not an MDI child.
            Dim objParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then objParent.RefreshExplorerNode("property_amenity")

            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "property_amenity_cmdSave_Click", "")
        Finally
            ' Every button handler resets the cursor here, whether or not an exception was caught.
            Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Key presses on the form itself go to the form-level helper rather than the per-control one.
    ''' </summary>
    Private Sub property_amenity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' All six text boxes share one handler per event. Each handler passes the form, the sending
    ''' control and the event arguments to the matching shared helper.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As KeyPressEventArgs) Handles txtproperty_id.KeyPress, txtamenity_id.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.Enter, txtamenity_id.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtcreationdate.Enter, txtenteredby.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.Leave, txtamenity_id.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtcreationdate.Leave, txtenteredby.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.Validated, txtamenity_id.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtcreationdate.Validated, txtenteredby.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtproperty_id.Invalidated, txtamenity_id.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.GotFocus, txtamenity_id.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.LostFocus, txtamenity_id.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtproperty_id.TextChanged, txtamenity_id.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
