' A Windows Forms detail screen for one relationship record, with six text boxes bound to a
' clsrelationship object. Setting KeyValue replaces that object and loads the record. Load then
' formats the form, binds the controls and shows whether a record is being viewed or entered. Save
' validates the form, commits the pending edits, inserts or updates, reloads the record, and then
' refreshes the opener's list and the MDI parent's explorer node. The other buttons hand work to
' shared helpers, and every text box event goes to a common handler.
Imports System
Imports Microsoft.VisualBasic
Imports System.Windows.Forms
Imports Crownwood.Magic.Menus
Imports P3Logic

Public Class relationship
	Inherits clsP3DetailForm
	''' <summary>
	''' The KeyValue setter swaps in a new instance, so any bindings made earlier still point at the
	''' old object until Bind_Controls runs again.
	''' </summary>
	Public myrelationship As New clsrelationship
	''' <summary>
	''' An empty or Nothing value marks an unsaved record, and Save then inserts. Assign it through
	''' KeyValue so the object is reloaded as well.
	''' </summary>
	Dim strKeyValue As String
    ''' <summary>
    ''' Key name and entity name are the values passed to the shared delete, new, list, search and
    ''' formatting helpers.
    ''' </summary>
    Public strKeyName As String = "relationship_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "relationship"
    Public myBus As New clsBusinessLogic


	Public Property KeyValue() As String
		Get
			Return strKeyValue
    End Get
    Set(ByVal Value As String)
      ' The setter always builds a fresh object and calls GetRecord, even when the same key is
      ' assigned again, so any unsaved edits in the old object are dropped.
      strKeyValue = Value
      '----- populate inputs with data
      myrelationship = New clsrelationship
      With myrelationship
        .relationship_id = strKeyValue
        Call .GetRecord(CoID, SiteID, thisUser.user_id)
      End With
    End Set
  End Property

	''' <summary>
	''' Formatting runs before binding. Binding uses whatever object KeyValue left in place, so
	''' KeyValue must be set before the form loads for the controls to show that record.
	''' </summary>
	Private Sub relationship_Load(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles MyBase.Load
		Try
			Cursor.Current = Cursors.WaitCursor

			Call Standard_Form_Load_Formatting(Me, strEntity)
			Call Bind_Controls()

			With myrelationship
				' Len returns 0 for Nothing, so an unset id shows the new-record message. An id of
				' one or more characters is reported as an existing record.
				If Len(.relationship_id) > 0 Then
					StatusMessage("Viewing relationship record with reference [" & strKeyValue & "]", Me)
				Else
					StatusMessage("Please enter the new record.", Me)
				End If
			End With

		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_Load", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Clearing the bindings of the controls directly inside GroupBox1 first lets this run a second
	''' time, as Save does after an insert, so the controls are bound to the new object rather than
	''' both objects.
	''' </summary>
	Public Sub Bind_Controls()
		Dim ctrlInput As Control
		Try
			For Each ctrlInput In GroupBox1.Controls
				ctrlInput.DataBindings.Clear()
			Next


			'Set Form Text Bindings
			Call SetFieldBindings(txtrelationship_id, myrelationship, "relationship_id", "relationship_id", "text")
			Call SetFieldBindings(txtdescription, myrelationship, "description", "description", "text")
			Call SetFieldBindings(txtcreationdate, myrelationship, "creationdate", "creationdate", "text")
			Call SetFieldBindings(txtenteredby, myrelationship, "enteredby", "enteredby", "text")
			Call SetFieldBindings(txtlastupdated, myrelationship, "lastupdated", "lastupdated", "text")
			Call SetFieldBindings(txtlastuser_id, myrelationship, "lastuser_id", "lastuser_id", "text")


		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_Bind_Controls_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdClose_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdClose.Click
		Try
			Me.Close()
		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_cmdClose_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdDelete_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdDelete.Click
		Try
			' The current key goes to the shared delete helper, and the status line is set only
			' when it reports True.
			If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
				StatusMessage("Successfully deleted relationship record with reference [" & strKeyValue & "]", Me)
			End If

		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_cmdDelete_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdNew_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdNew.Click
		Try
			'----- initiate new entity form to enable second data entry
			Call NewEntityScreen(Me, strEntity, False)
		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_cmdNew_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Opens the list of all relationship records through the shared helper.
	''' </summary>
	Private Sub cmdAll_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdAll.Click
		Try
			Call ShowEntityList(Me, strEntity)
		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_cmdAll_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	''' <summary>
	''' Opens the shared search screen for this entity.
	''' </summary>
	Private Sub cmdSearch_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs)
		Try
			Call ShowEntitySearch(Me, strEntity)
		Catch ex As Exception
			UIErrorMessage(Me, ex, "relationship_cmdSearch_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Private Sub cmdSave_Click(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles cmdSave.Click
		Try
			' A failed validation exits before any edit is committed, so the object keeps its
			' previous values.
			If ValidateForm(Me) = False Then
				Exit Sub
			End If

			' Pushes text still being edited into myrelationship, so the last changed field is
			' written by the insert or update.
			BindingContext(myrelationship).EndCurrentEdit()

			With myrelationship
				' A form with no key value loaded holds an unsaved record and inserts it; a form
				' opened on an existing key updates that record.
				If Len(strKeyValue) = 0 Then
					' Example: a new form has strKeyValue Nothing, so Len is 0 and the record is
					' inserted. The id read back is assigned to KeyValue, and the next Save sees a
					' length above 0 and updates.
					.InsertRecord(CoID, SiteID, thisUser.user_id)
					' The assignment runs the setter, which replaces myrelationship and calls
					' GetRecord. That is why the controls must be rebound straight after.
					Me.KeyValue = Me.myrelationship.relationship_id
          '----- Rebind controls again but after record creation
          Call Bind_Controls()
				Else
					.UpdateRecord(CoID, SiteID, thisUser.user_id)
				End If
        BindingContext(myrelationship).EndCurrentEdit()
        ' Calls GetRecord with the same company, site and user arguments that the setter uses,
        ' after an insert or an update.
        .GetRecord(CoID, SiteID, thisUser.user_id)
        BindingContext(myrelationship).ResumeBinding()
      End With

      ' The opener's list is reloaded only when an opener exists and its text is not empty.
      If (frmOpner IsNot Nothing) Then
        If frmOpner.text <> "" Then
          frmOpner.LoadMainListView()
        End If
      End If


      ' objParent is typed Object, so RefreshExplorerNode is bound late at run time. A parent
      ' without that method raises an error, which is caught below.
      Dim objParent As Object = Me.MdiParent
      If Me.MdiParent IsNot Nothing Then
        objParent.RefreshExplorerNode("relationship")
      End If

      ' The same message is shown after both an insert and an update.
      Call StatusMessage("Record updated/saved.", Me)

    Catch ex As Exception
      UIErrorMessage(Me, ex, "relationship_cmdSave_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub


	Private Sub relationship_KeyPress(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Call Form_KeyPress_Handler(Me, eventSender, eventArgs)
	End Sub

	''' <summary>
	''' Each bound text box is listed in every Handles clause below. A new field needs adding to
	''' each list as well as to Bind_Controls.
	''' </summary>
	Public Sub KeyPressHandler(ByVal eventSender As System.Object, ByVal eventArgs As System.Windows.Forms.KeyPressEventArgs) Handles txtdescription.KeyPress, txtrelationship_id.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtenteredby.KeyPress, txtcreationdate.KeyPress
		Call Control_KeyPress_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_Enter(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.Enter, txtrelationship_id.Enter, txtlastuser_id.Enter, txtlastupdated.Enter, txtenteredby.Enter, txtcreationdate.Enter
		Call Control_Enter_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_Leave(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.Leave, txtrelationship_id.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtenteredby.Leave, txtcreationdate.Leave
		Call Control_Leave_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_Validated(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.Validated, txtrelationship_id.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtenteredby.Validated, txtcreationdate.Validated
		Call Control_Validated_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_InValidated(ByVal eventSender As Object, ByVal eventArgs As System.Windows.Forms.InvalidateEventArgs) Handles txtdescription.Invalidated, txtrelationship_id.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtenteredby.Invalidated, txtcreationdate.Invalidated
		Call Control_Invalidated_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_GotFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.GotFocus, txtrelationship_id.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtenteredby.GotFocus, txtcreationdate.GotFocus
		Call Control_GotFocus_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_LostFocus(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.LostFocus, txtrelationship_id.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtenteredby.LostFocus, txtcreationdate.LostFocus
		Call Control_LostFocus_Handler(Me, eventSender, eventArgs)
	End Sub

	Public Sub Control_TextChanged(ByVal eventSender As System.Object, ByVal eventArgs As System.EventArgs) Handles txtdescription.TextChanged, txtrelationship_id.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtenteredby.TextChanged, txtcreationdate.TextChanged
		Call Control_TextChanged_Handler(Me, eventSender, eventArgs)
	End Sub


End Class
