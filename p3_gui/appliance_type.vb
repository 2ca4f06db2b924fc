' Shows and edits one appliance_type record. Setting KeyValue loads the record into
' myappliance_type, and the Load event binds six text boxes to that object. Save inserts the
' record when no key is held and updates it otherwise, then reloads it. Formatting, binding,
' validation, deletion, navigation and error display go through shared helpers that take this form
' and strEntity. Set KeyValue before the form loads to open an existing record; if no key is set,
' the form opens as a new-record screen.
Imports P3Logic

Public Class appliance_type
    Inherits clsP3DetailForm

    ''' <summary>
    ''' The object the text boxes are bound to. The KeyValue setter replaces it, so Bind_Controls
    ''' must run again afterwards or the controls stay bound to the old instance.
    ''' </summary>
    Public myappliance_type As New clsappliance_type
    ''' <summary>
    ''' Empty or Nothing means no record is loaded. cmdSave_Click checks it with Len to choose
    ''' between insert and update.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' The key name and entity name are passed to the shared delete, new, list, search and
    ''' formatting helpers.
    ''' </summary>
    Public strKeyName As String = "appliance_type_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "appliance_type"
    Public myBus As New clsBusinessLogic

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

    End Sub

#Region "Generated Form Code"
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value

            ' A new object is built for each key assignment, and GetRecord then fills it using the
            ' company, site and user of the session.
            myappliance_type = New clsappliance_type
            myappliance_type.appliance_type_id = strKeyValue

            myappliance_type.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property
#End Region

    Private Sub appliance_type_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' The Finally block puts the cursor back even if formatting or binding throws.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            'Initialise the form
            Standard_Form_Load_Formatting(Me, strEntity)

            'apply the data bindings to the screen object 
            Bind_Controls()

            'Set the caption for the form
            If Len(myappliance_type.appliance_type_id) > 0 Then
                ' Shown only when the id has one or more characters. Len returns 0 for Nothing, so
                ' an unloaded record shows the new-record prompt.
                StatusMessage("Viewing appliance_type record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_Load", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Public Sub Bind_Controls()

        Try
            Dim oControl As Control

            ' Clears the old bindings on every control in GroupBox1, so a repeat call does not
            ' leave controls tied to a replaced myappliance_type.
            For Each oControl In GroupBox1.Controls
                oControl.DataBindings.Clear()
            Next

            ' Each call binds one text box's text to the field of the same name, including the
            ' audit fields creationdate, enteredby, lastupdated and lastuser_id.
            SetFieldBindings(txtappliance_type_id, myappliance_type, "appliance_type_id", "appliance_type_id", "text")
            SetFieldBindings(txtdescription, myappliance_type, "description", "description", "text")
            SetFieldBindings(txtcreationdate, myappliance_type, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, myappliance_type, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, myappliance_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, myappliance_type, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_Bind_Controls_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try

    End Sub

    Private Sub cmdClose_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdClose_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' The status message appears only when the delete helper returns True. A False return
            ' leaves the screen unchanged.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) = True Then
                StatusMessage("Successfully deleted appliance_type record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdDelete_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdNew_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdAll_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As Object, ByVal e As System.EventArgs)

        Try
            ShowEntitySearch(Me, strEntity)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdSearch_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub cmdSave_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Dim oParent As Object

            ' A failed validation returns before any edit is pushed or any database call is made.
            If ValidateForm(Me) = False Then
                Exit Sub
            End If

            'Force update of databinding. Will force update even if the user doesnt leave 
            'current control before saving 
            BindingContext(myappliance_type).EndCurrentEdit()

            ' A record with no key value loaded is treated as new and inserted. A record loaded
            ' through KeyValue, or already inserted here, is updated.
            If Len(strKeyValue) = 0 Then
                ' The insert branch is taken only while strKeyValue is empty, as on a screen
                ' opened for a new record.
                myappliance_type.InsertRecord(CoID, SiteID, thisUser.user_id)
                ' Going through the KeyValue setter stores the id the object holds after the
                ' insert, builds a new object and reads it back. Because the key is now non-empty,
                ' the next Save updates instead of inserting again.
                KeyValue = myappliance_type.appliance_type_id
                ' Rebinding is needed because the setter just replaced the bound object.
                Bind_Controls()

            Else
                myappliance_type.UpdateRecord(CoID, SiteID, thisUser.user_id)

            End If

            ' Commits any pending edit before the reload, so GetRecord's values are not
            ' overwritten by a half-finished control edit.
            BindingContext(myappliance_type).EndCurrentEdit()
            ' The record is read again after both insert and update. ResumeBinding then refreshes
            ' the controls from the object.
            myappliance_type.GetRecord(CoID, SiteID, thisUser.user_id)
            BindingContext(myappliance_type).ResumeBinding()

            ' The opener's list is reloaded only when an opener exists and its text is not empty.
            If Not (frmOpner Is Nothing) Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' MdiParent is held as Object, so RefreshExplorerNode is resolved at run time. If the
            ' parent lacks that method, the error goes to the Catch block below.
            oParent = Me.MdiParent
            If Not (Me.MdiParent Is Nothing) Then
                oParent.RefreshExplorerNode("appliance_type")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "appliance_type_cmdSave_Click", "")

        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default

        End Try
    End Sub

    Private Sub appliance_type_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        ' Form-level key presses go to the shared handler together with the original sender.
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

#Region "AI Tables Event Handlers"

    ''' <summary>
    ''' The same six text boxes share every handler in this region. Each handler forwards the form
    ''' and the sender, so all fields behave alike.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtlastuser_id.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, txtappliance_type_id.KeyPress, txtlastupdated.KeyPress, txtenteredby.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Enter, txtdescription.Enter, txtcreationdate.Enter, txtappliance_type_id.Enter, txtlastupdated.Enter, txtenteredby.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Leave, txtdescription.Leave, txtcreationdate.Leave, txtappliance_type_id.Leave, txtlastupdated.Leave, txtenteredby.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.Validated, txtdescription.Validated, txtcreationdate.Validated, txtappliance_type_id.Validated, txtlastupdated.Validated, txtenteredby.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Invalidated is the repaint notification, not a validation failure. It fires when a control's
    ''' area is marked for redrawing.
    ''' </summary>
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtlastuser_id.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, txtappliance_type_id.Invalidated, txtlastupdated.Invalidated, txtenteredby.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, txtappliance_type_id.GotFocus, txtlastupdated.GotFocus, txtenteredby.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, txtappliance_type_id.LostFocus, txtlastupdated.LostFocus, txtenteredby.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtlastuser_id.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, txtappliance_type_id.TextChanged, txtlastupdated.TextChanged, txtenteredby.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region


End Class
