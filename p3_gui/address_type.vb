' Windows form for viewing, adding, changing and deleting one address_type record through a
' P3Logic.clsaddress_type business object. Setting KeyValue loads a record into that object, and
' the Load handler then formats the form, binds six text boxes to the object's properties and
' shows whether an existing record is on screen. Save validates, commits the pending edit, inserts
' or updates depending on the id's length, reloads the record, and then asks the opener list and
' the MDI parent to refresh. Delete, new, list and search are handed to shared helpers keyed by
' strEntity, and every text-box event is forwarded to generic handlers that receive the form.
Option Strict Off
Option Explicit On 
Imports System.Data.sqlClient
Imports P3Logic.Utility
Imports system.Reflection
Imports System.Web.Mail

Public Class address_type

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call
    End Sub

#Region " Constructor Stuff "
    ''' <summary>
    ''' Created with the form, so the bindings have an object even when KeyValue is never set, as on
    ''' a blank new-record form; the KeyValue setter replaces this instance.
    ''' </summary>
    Public myaddress_type As New P3Logic.clsaddress_type

    Private strKeyValue As String

    ' Declarations
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            ' A fresh object replaces the old one, so any existing bindings still point at the old
            ' instance until Bind_Controls runs again, which is why Save rebinds after setting
            ' KeyValue.
            myaddress_type = New P3Logic.clsaddress_type
            myaddress_type.address_type_id = strKeyValue
            ' The record is fetched by the id just assigned, using the company, site and current
            ' user held in P3_UI_Module.
            myaddress_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
        End Set
    End Property
#End Region
#Region "Standard Form Items"
    ''' <summary>
    ''' strKeyName and strEntity are passed to the shared delete, new, list and search helpers.
    ''' </summary>
    Public strKeyName As String = "address_type_id"
    Public strKeyName2 As String = ""      ' this is a composite key 
    Public strEntity As String = "address_type"
    Public myBus As New P3Logic.clsBusinessLogic
    'my code starts here
    Private Sub address_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block resets the cursor, so an exception cannot leave the wait cursor
            ' showing.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            P3_UI_Module.Standard_Form_Load_Formatting(Me, strEntity)
            ' Bind control on the form to the business object
            Bind_Controls()

            ' display a status message on the bottom of the screen
            If Len(myaddress_type.address_type_id) > 1 Then
                ' Here an id longer than one character counts as an existing record. The save test
                ' uses the same length.
                StatusMessage("Viewing address_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub
    Sub Bind_Controls()
        Try
            ' First Clear all the controls  so that we don't double bind !!!
            Dim c As control
            ' Binding the same control property twice throws in Windows Forms, so the clearing
            ' lets Bind_Controls run again after an insert.
            For Each c In GroupBox1.Controls
                c.DataBindings.Clear()
            Next

            ' Each call ties one text box to the same-named property of myaddress_type, with
            ' "text" as the last argument.
            SetFieldBindings(txtaddress_type_id, myaddress_type, "address_type_id", "address_type_id", "text")
            SetFieldBindings(txtdescription, myaddress_type, "description", "description", "text")
            SetFieldBindings(txtcreationdate, myaddress_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myaddress_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myaddress_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myaddress_type, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_Bind_Controls_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' strKeyValue is set only through KeyValue, so on a form that has not been loaded or saved the
    ''' helper receives Nothing as the key. The status message appears only when the helper returns
    ''' True.
    ''' </summary>
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Call a utility that can delete any record in an entity !
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                ' display a status message on the bottom of the screen
                StatusMessage("Successfully deleted address_type record with reference [" & strKeyValue & "]", Me)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Like the other buttons, it hands the entity name to a shared helper and reports any
    ''' exception through UIErrorMessage.
    ''' </summary>
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try

            ' A failed validation leaves before anything is committed or saved; the Finally block
            ' still restores the cursor.
            If Not ValidateForm(Me) Then Exit Sub
            ' End the current edit !
            Me.BindingContext(myaddress_type).EndCurrentEdit()
            ' An id shorter than 2 characters counts as a new record and is inserted. Any longer
            ' id is updated in place, matching the existing-record test used on load.
            If myaddress_type.address_type_id.Length() < 2 Then
                ' For example, an empty id (length 0) or "7" (length 1) takes this branch, while
                ' "AB" (length 2) goes to UpdateRecord.
                myaddress_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Assigning the new id through KeyValue runs the setter, which builds a new object
                ' and fetches the stored row, so Bind_Controls must follow to point the text boxes
                ' at that new object.
                KeyValue = myaddress_type.address_type_id
                Bind_Controls()
            Else
                myaddress_type.UpdateRecord(CoID, SiteID, thisUser.user_id)
            End If

            ' A second EndCurrentEdit commits anything the insert or update put into the binding.
            Me.BindingContext(myaddress_type).EndCurrentEdit()


            ' Reloading makes the bound fields show the row as stored, not as typed.
            myaddress_type.GetRecord(CoID, SiteID, thisUser.user_id)
            '
            Me.BindingContext(myaddress_type).ResumeBinding()
            '
            ' ######################################################
            ' tell the frmOpener to reload the current list
            ' ######################################################
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then   'was the mainlist called by an active mainlist
                    ' The opener's list is reloaded only when it exists and has a non-empty
                    ' caption.
                    frmOpner.LoadMainListView()
                End If
            End If
            ' ######################################################
            ' tell the parent that I have change something on the tree
            ' ######################################################

            Dim objParent As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                ' This is a late-bound call on Object, which compiles only because Option Strict
                ' is Off. If the parent has no such method, the error is raised at run time and
                ' handled by the Catch below.
                objParent.RefreshExplorerNode("address_type")
            End If

            ' display a status message on the bottom of the screen
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "address_type_cmdSave_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub address_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Key presses on the form itself go to the shared form handler, separate from the
        ' per-control handler below.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

#End Region


#Region "Generic Controls and Events"
    ''' <summary>
    ''' One handler serves all six text boxes, so a newly added field needs its control added to
    ''' each Handles list in this region.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles _
    txtaddress_type_id.KeyPress, _
    txtdescription.KeyPress, _
    txtcreationdate.KeyPress, _
    txtenteredby.KeyPress, _
    txtlastupdated.KeyPress, _
    txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtaddress_type_id.Enter, _
    txtdescription.Enter, _
    txtcreationdate.Enter, _
    txtenteredby.Enter, _
    txtlastupdated.Enter, _
    txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtaddress_type_id.Leave, _
    txtdescription.Leave, _
    txtcreationdate.Leave, _
    txtenteredby.Leave, _
    txtlastupdated.Leave, _
    txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtaddress_type_id.Validated, _
    txtdescription.Validated, _
    txtcreationdate.Validated, _
    txtenteredby.Validated, _
    txtlastupdated.Validated, _
    txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Invalidated is raised whenever a control is asked to repaint, so this handler can run often
    ''' without any user input.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles _
   txtaddress_type_id.Invalidated, _
    txtdescription.Invalidated, _
    txtcreationdate.Invalidated, _
    txtenteredby.Invalidated, _
    txtlastupdated.Invalidated, _
    txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtaddress_type_id.GotFocus, _
    txtdescription.GotFocus, _
    txtcreationdate.GotFocus, _
    txtenteredby.GotFocus, _
    txtlastupdated.GotFocus, _
    txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
    txtaddress_type_id.LostFocus, _
    txtdescription.LostFocus, _
    txtcreationdate.LostFocus, _
    txtenteredby.LostFocus, _
    txtlastupdated.LostFocus, _
    txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' TextChanged is also raised when binding pushes values into the text boxes, for example after
    ''' GetRecord, not only when the user types.
    ''' </summary>
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles _
   txtaddress_type_id.TextChanged, _
    txtdescription.TextChanged, _
    txtcreationdate.TextChanged, _
    txtenteredby.TextChanged, _
    txtlastupdated.TextChanged, _
    txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub
#End Region

End Class
