' A Windows Forms detail screen for viewing, entering, saving and deleting a single
' tenant_activity record. Setting KeyValue fetches the record into mytenant_activity. Load formats
' the form and binds the text boxes to that object. Save commits the pending edit, inserts or
' updates, re-reads the record, and refreshes the opener's list and the MDI parent's explorer
' node. KeyValue has to be set before the form loads, because the setter replaces the bound object
' and the bindings only follow it once Bind_Controls runs again. Control events are passed on to
' the shared handlers in P3_UI_Module.
Imports p3_gui.P3_UI_Module
Imports P3Logic
Imports System.Windows.Forms

Public Class tenant_activity
  Inherits clsP3DetailForm
  ''' <summary>
  ''' The object the text boxes are bound to. The KeyValue setter replaces it, so bindings made
  ''' before that still point at the old instance until Bind_Controls is called again.
  ''' </summary>
  Public mytenant_activity As New clstenant_activity
  Dim strKeyValue As String
  ''' <summary>
  ''' Key column name, passed together with strKeyValue to the shared delete routine.
  ''' </summary>
  Public strKeyName As String = "tenant_activity_id"
  Public strKeyName2 As String = ""
  ''' <summary>
  ''' Entity name given to the shared formatting, list, search, new-screen and delete helpers so
  ''' that they act on tenant_activity.
  ''' </summary>
  Public strEntity As String = "tenant_activity"
  Public myBus As New clsBusinessLogic

  Public Sub New()
    MyBase.New()
    InitializeComponent()
  End Sub

  ''' <summary>
  ''' Setting the key builds a new record object, puts the id on it and fills it through GetRecord
  ''' using the company, site and user context. Reading the key just returns the stored string.
  ''' </summary>
  Public Property KeyValue() As String
    Get
      KeyValue = strKeyValue
    End Get
    Set(ByVal Value As String)
      strKeyValue = Value
      mytenant_activity = New clstenant_activity
      mytenant_activity.tenant_activity_id = strKeyValue
      mytenant_activity.GetRecord(CoID, SiteID, thisUser.user_id)
    End Set
  End Property

  Private Sub tenant_activity_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
    Try
      Cursor.Current = Cursors.WaitCursor

      ' Formatting runs before binding, so each control is set up for this entity before it is
      ' tied to a record field.
      Standard_Form_Load_Formatting(Me, strEntity)
      Bind_Controls()
      ' An id that is not empty is shown as an existing record. An empty one is
      ' treated as a blank entry.
      If Len(mytenant_activity.tenant_activity_id) > 0 Then
        StatusMessage("Viewing tenant_activity record with reference [" & strKeyValue & "]", Me)
      Else
        StatusMessage("Please enter the new record.", Me)
      End If

    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_Load", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  Public Sub Bind_Controls()
    Try
      Dim con As Control
      ' Existing bindings on the group box controls are cleared first. Adding a second binding to
      ' the same Text property would throw, and an old binding would still refer to a replaced
      ' record object.
      For Each con In Me.GroupBox1.Controls
        con.DataBindings.Clear()
      Next
      'Write data bindings for entity 
      SetFieldBindings(txttenant_activity_id, mytenant_activity, "tenant_activity_id", "tenant_activity_id", "text")
      SetFieldBindings(txttenant_id, mytenant_activity, "tenant_id", "tenant_id", "text")
      SetFieldBindings(txtactivity_type_id, mytenant_activity, "activity_type_id", "activity_type_id", "text")
      SetFieldBindings(txtcomment, mytenant_activity, "comment", "comment", "text")
      ' The audit fields are bound like the others, so after a save they show whatever GetRecord
      ' read back.
      SetFieldBindings(txtcreationdate, mytenant_activity, "creationdate", "creationdate", "text")
      SetFieldBindings(txtenteredby, mytenant_activity, "enteredby", "enteredby", "text")
      SetFieldBindings(txtlastupdated, mytenant_activity, "lastupdated", "lastupdated", "text")
      SetFieldBindings(txtlastuser_id, mytenant_activity, "lastuser_id", "lastuser_id", "text")
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_Bind_Controls_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  '
  Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
    Try
      Me.Close()
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdClose_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  '
  Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
    Try
      Dim blnDeletedOK As Boolean
      ' The shared helper deletes by entity, key name and key value. The status line appears only
      ' when it reports success, and the form's record and key are left unchanged.
      blnDeletedOK = FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue)
      If blnDeletedOK Then
        StatusMessage("Successfully deleted tenant_activity record with reference [" & strKeyValue & "]", Me)
      End If
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdDelete_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  '
  Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
    Try
      ' Creating a record is handed to the shared helper together with this form and the entity
      ' name.
      NewEntityScreen(Me, strEntity, False)
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdNew_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  
  Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
    Try
      ' The full list of records for this entity is shown by the shared helper.
      ShowEntityList(Me, strEntity)
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdAll_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
    Try
      ' The search screen for this entity is opened by the shared helper.
      ShowEntitySearch(Me, strEntity)
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdSearch_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub
  Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
    Try
      ' A failed validation returns before any binding commit or database call, so nothing is
      ' written.
      If ValidateForm(Me) = False Then Exit Sub
      ' EndCurrentEdit pushes the value of the field still being edited into the record object.
      ' Without it, the last typed change could be missing from the insert or update.
      Me.BindingContext(mytenant_activity).EndCurrentEdit()
      ' A form opened without a key holds a record not yet stored, so it is inserted; a
      ' form opened on a record, whatever the length of its id, updates it.
      If Len(strKeyValue) = 0 Then
        mytenant_activity.InsertRecord(CoID, SiteID, thisUser.user_id)
        ' Assigning the id produced by the insert to KeyValue sets strKeyValue and reloads a fresh
        ' object, so the next save updates instead of inserting again. Bind_Controls then ties the
        ' boxes to that fresh object.
        KeyValue = mytenant_activity.tenant_activity_id
        Bind_Controls()
      Else
        mytenant_activity.UpdateRecord(CoID, SiteID, thisUser.user_id)
      End If
      Me.BindingContext(mytenant_activity).EndCurrentEdit()
      ' Re-reading after the save makes the form show the stored values. ResumeBinding then
      ' refreshes the bound controls from the object.
      mytenant_activity.GetRecord(CoID, SiteID, thisUser.user_id)
      Me.BindingContext(mytenant_activity).ResumeBinding()

      ' The opener's main list is reloaded only when an opener is set and its text is not empty.
      If Not frmOpner Is Nothing Then
        If Not frmOpner.text = "" Then frmOpner.LoadMainListView()
      End If
      ' MdiParent is held as Object so that RefreshExplorerNode is called late-bound. The call
      ' happens only when this form is an MDI child.
      Dim strCallFormMDI As Object
      strCallFormMDI = Me.MdiParent

      If Not Me.MdiParent Is Nothing Then
        strCallFormMDI.RefreshExplorerNode("tenant_activity")
      End If
      StatusMessage("Record updated/saved.", Me)
    Catch ex As Exception
      UIErrorMessage(Me, ex, "tenant_activity_cmdSave_Click", "")
    Finally
      Cursor.Current = Cursors.Default
    End Try
  End Sub

  ''' <summary>
  ''' Form-level key presses go to the shared handler along with this form.
  ''' </summary>
  Private Sub tenant_activity_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
    Form_KeyPress_Handler(Me, sender, e)
  End Sub
  ''' <summary>
  ''' Key presses in any of the eight text boxes go to the shared control handler, as do the Enter,
  ''' Leave, validation, focus and text events below.
  ''' </summary>
  Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress, txtcomment.KeyPress, txtactivity_type_id.KeyPress, txttenant_id.KeyPress, txttenant_activity_id.KeyPress
    Control_KeyPress_Handler(Me, sender, e)
  End Sub
  Public Sub Control_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter, txtcomment.Enter, txtactivity_type_id.Enter, txttenant_id.Enter, txttenant_activity_id.Enter
    Control_Enter_Handler(Me, sender, e)
  End Sub

  Public Sub Control_Leave(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave, txtcomment.Leave, txtactivity_type_id.Leave, txttenant_id.Leave, txttenant_activity_id.Leave
    Control_Leave_Handler(Me, sender, e)
  End Sub
  Public Sub Control_Validated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated, txtcomment.Validated, txtactivity_type_id.Validated, txttenant_id.Validated, txttenant_activity_id.Validated
    Control_Validated_Handler(Me, sender, e)
  End Sub

  ''' <summary>
  ''' Invalidated events from all eight boxes are forwarded with their InvalidateEventArgs
  ''' unchanged.
  ''' </summary>
  Public Sub Control_InValidated(ByVal sender As System.Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated, txtcomment.Invalidated, txtactivity_type_id.Invalidated, txttenant_id.Invalidated, txttenant_activity_id.Invalidated
    Control_Invalidated_Handler(Me, sender, e)
  End Sub

  'LOSTFOCUS AND GOT FOCUS are called when the tab is hit for a textbos but seems to result in the text highlighter to flash if put in control enter
  Public Sub Control_GotFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus, txtcomment.GotFocus, txtactivity_type_id.GotFocus, txttenant_id.GotFocus, txttenant_activity_id.GotFocus
    Control_GotFocus_Handler(Me, sender, e)
  End Sub

  Public Sub Control_LostFocus(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus, txtcomment.LostFocus, txtactivity_type_id.LostFocus, txttenant_id.LostFocus, txttenant_activity_id.LostFocus
    Control_LostFocus_Handler(Me, sender, e)
  End Sub

  ''' <summary>
  ''' Text changes in any bound box are forwarded to the shared handler. They occur while typing,
  ''' before EndCurrentEdit has pushed the value into the record.
  ''' </summary>
  Public Sub Control_TextChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged, txtcomment.TextChanged, txtactivity_type_id.TextChanged, txttenant_id.TextChanged, txttenant_activity_id.TextChanged
    Control_TextChanged_Handler(Me, sender, e)
  End Sub

End Class
