' Provides a detail screen for one tenant_status record by binding seven text boxes in GroupBox1
' to a clstenant_status object that loads and stores itself. Setting KeyValue replaces that object
' and fetches the record, so Bind_Controls must run afterwards for the controls to show it. Save
' pushes control values into the object, inserts when no key was set and updates otherwise, then
' reloads the record and refreshes the opener's list and the MDI parent's explorer node. Close,
' delete, new, list and the per-control events hand the form to shared helpers.
Imports P3Logic

Public Class tenant_status
    Inherits p3_gui.clsP3DetailForm

    '-- special form level vars
    Public mytenant_status As New clstenant_status '-- everyone needs this
    ''' <summary>
    ''' Holds the key last assigned through KeyValue; it stays empty for a new record, and that
    ''' emptiness is what makes cmdSave_Click insert rather than update.
    ''' </summary>
    Private strKeyValue As String '--  form ref variable t
    '-- used to store current basic field on form that relates to key field.
    Public strKeyName As String = "tenant_status_id"
    Public strKeyName2 As String = "" '-- used to store adittional key field on form.
    ''' <summary>
    ''' Entity name handed to the shared formatting, delete, new-screen, list and search helpers so
    ''' they act on tenant_status.
    ''' </summary>
    Public strEntity As String = "tenant_status"

    '-- object to handle business logic interface
    Public myBus As New clsBusinessLogic

#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    '-- Newly added bindable object

    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)

            ' A fresh object is created on each assignment, so controls bound to the previous
            ' instance keep showing old data until Bind_Controls runs again; GetRecord then fills
            ' the new object using the company, site and user context.
            strKeyValue = Value
            mytenant_status = New clstenant_status
            mytenant_status.tenant_status_id = strKeyValue
            mytenant_status.GetRecord(CoID, SiteID, thisUser.user_id)

        End Set
    End Property

#End Region

#Region " FORM OBJECT LEVEL HANDLERS "

    ''' <summary>
    ''' Bindings are built here against whatever object KeyValue last created, so a key set before
    ''' the form is shown is displayed on load.
    ''' </summary>
    Private Sub tenant_status_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load

        Try
            Cursor.Current = Cursors.WaitCursor
            '-- set object level form properties
            Standard_Form_Load_Formatting(Me, strEntity)

            '-- Bind form if key build then load with data
            '-- Bind form controls to business objects
            Bind_Controls()

            ' An empty id is treated as a new record.
            If Len(mytenant_status.tenant_status_id) > 0 Then
                StatusMessage("Viewing tenant_status record with reference [" + strKeyValue + "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If


        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_Load")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Clearing every control's bindings first lets this run more than once, as cmdSave_Click does
    ''' after an insert, without adding a second binding for the same property, which WinForms
    ''' rejects.
    ''' </summary>
    Public Sub Bind_Controls()


        Try
            Dim ctlControl As Control

            '-- clear all the bindings.
            For Each ctlControl In GroupBox1.Controls
                ctlControl.DataBindings.Clear()
            Next

            '-- form to object data bindings
            SetFieldBindings(txttenant_status_id, mytenant_status, "tenant_status_id", "tenant_status_id", "text")
            ' The code field is the only one passed "long" as its last argument; the other six
            ' pass "text".
            SetFieldBindings(txttenant_status_code, mytenant_status, "tenant_status_code", "tenant_status_code", "long")
            SetFieldBindings(txtdescription, mytenant_status, "description", "description", "text")
            SetFieldBindings(txtcreationdate, mytenant_status, "creationdate", "creationdate", "text")
            SetFieldBindings(txtenteredby, mytenant_status, "enteredby", "enteredby", "text")
            SetFieldBindings(txtlastupdated, mytenant_status, "lastupdated", "lastupdated", "text")
            SetFieldBindings(txtlastuser_id, mytenant_status, "lastuser_id", "lastuser_id", "text")


        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_Bind_Controls_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click

        Try
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdClose_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click

        Try
            ' The status message appears only when the helper reports success; a false return
            ' leaves the status line as it was.
            if FormDetail_DeleteEntity(me, strEntity,strKeyName,strKeyValue) then
            StatusMessage("Successfully deleted tenant_status record with reference [" + strKeyValue + "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdDelete_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click

        Try
            NewEntityScreen(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdNew_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub


    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click

        Try
            ShowEntityList(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdAll_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

        Try
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdSearch_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try

            ' A failed validation returns before anything is written, leaving the object and the
            ' stored record as they were.
            If Not ValidateForm(Me) Then Exit Sub

            '-- Commit the changes.
            Me.BindingContext(mytenant_status).EndCurrentEdit()

            '-- -------------------------------------------------
            If Len(strKeyValue) = 0 Then
                ' A form opened without a key holds a record not yet stored, so it is inserted; a
                ' form opened on a record, whatever the length of its id, updates it.
                mytenant_status.InsertRecord(CoID, SiteID, thisUser.user_id)
                KeyValue = mytenant_status.tenant_status_id ' -- so the form can bind
                ' Rebinding is required because the KeyValue assignment just replaced
                ' mytenant_status with a new instance the controls are not yet bound to.
                Bind_Controls()
            Else
                mytenant_status.UpdateRecord(CoID, SiteID, thisUser.user_id)

            End If

            ' After the write, pending edits are committed again and GetRecord reloads the stored
            ' values, so the boxes reflect what was stored rather than what was typed.
            Me.BindingContext(mytenant_status).EndCurrentEdit()
            mytenant_status.GetRecord(CoID, SiteID, thisUser.user_id)
            Me.BindingContext(mytenant_status).ResumeBinding()


            ' The opener's list is reloaded only when an opener exists and its caption is not
            ' empty.
            If Not frmOpner Is Nothing Then
                If frmOpner.text <> "" Then
                    frmOpner.LoadMainListView()
                End If
            End If

            ' Typing MdiParent as Object lets RefreshExplorerNode be called without the parent's
            ' class being known here; the call is resolved at run time.
            Dim md As Object = Me.MdiParent
            If Not Me.MdiParent Is Nothing Then
                md.RefreshExplorerNode("tenant_status")
            End If

            StatusMessage("Record updated/saved.", Me)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "tenant_status_cmdSave_Click")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Key presses on the form itself and on the seven text boxes go to different shared handlers.
    ''' </summary>
    Private Sub tenant_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Each of these handlers serves the same seven text boxes bound in Bind_Controls and only
    ''' forwards the form, sender and arguments to a shared handler of matching name.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txttenant_status_id.KeyPress, txttenant_status_code.KeyPress, txtdescription.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.Enter, txttenant_status_code.Enter, txtdescription.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.Leave, txttenant_status_code.Leave, txtdescription.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.Validated, txttenant_status_code.Validated, txtdescription.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txttenant_status_id.Invalidated, txttenant_status_code.Invalidated, txtdescription.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.GotFocus, txttenant_status_code.GotFocus, txtdescription.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.LostFocus, txttenant_status_code.LostFocus, txtdescription.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txttenant_status_id.TextChanged, txttenant_status_code.TextChanged, txtdescription.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

#End Region

End Class
