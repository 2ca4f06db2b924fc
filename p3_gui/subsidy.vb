' A detail form that views, adds, saves and deletes one subsidy record held in mysubsidy, with
' text boxes bound to that object's properties. Setting KeyValue loads the record, and the Load
' event formats the form and binds the controls. Save commits the control edits into the object
' and then inserts or updates it depending on whether a key was set. It then re-reads the record
' and refreshes the opener's list and the MDI parent's explorer node. Every control event is
' passed to a shared handler along with the form.
Imports P3Logic

Public Class subsidy
    Inherits clsP3DetailForm


    ''' <summary>
    ''' The record the controls are bound to. Setting KeyValue replaces this with a new instance, so
    ''' bindings made earlier still point at the old object until Bind_Controls runs again.
    ''' </summary>
    Public mysubsidy As New clssubsidy()
    ''' <summary>
    ''' An empty or Nothing key means the form holds a new, unsaved record. Len returns 0 for
    ''' Nothing, so both cases lead to an insert on save.
    ''' </summary>
    Private strKeyValue As String
    ''' <summary>
    ''' The key column name passed with strKeyValue to the shared delete helper.
    ''' </summary>
    Public strKeyName As String = "subsidy_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' The entity name passed to the shared formatting, delete, new, list and search helpers.
    ''' </summary>
    Public strEntity As String = "subsidy"

    Public myBus As New clsBusinessLogic()

    Public Sub New()
        MyBase.New()
        InitializeComponent()
    End Sub

    ''' <summary>
    ''' The setter discards the current object and loads a fresh one from the store with the given
    ''' id, company, site and user. It does not rebind the controls, so a caller that sets it after
    ''' the form has loaded must call Bind_Controls itself.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value
            mysubsidy = New clssubsidy()
            mysubsidy.subsidy_id = strKeyValue
            mysubsidy.GetRecord(CoID, SiteID, thisUser.user_id)
        End Set
    End Property

#Region "Form Loading"

    ''' <summary>
    ''' Runs once when the form is shown. KeyValue is expected to be set before this if an existing
    ''' record is to be displayed.
    ''' </summary>
    Private Sub subsidy_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Cursor.Current = Cursors.WaitCursor
            Standard_Form_Load_Formatting(Me, strEntity)
            Call Bind_Controls()

            ' A key that is not empty is treated as an existing record. Otherwise the form
            ' is in new-record mode.
            If Len(mysubsidy.subsidy_id) > 0 Then
                ' strKeyValue and mysubsidy.subsidy_id match here because the KeyValue setter
                ' assigns both.
                StatusMessage("Viewing subsidy record with reference [" & strKeyValue & "]", Me)
            Else
                StatusMessage("Please enter the new record.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears each control's bindings in GroupBox1 before binding again. This matters because
    ''' WinForms throws if the same control property is bound twice, and Save calls this a second
    ''' time after an insert. Only controls placed directly in GroupBox1 are cleared.
    ''' </summary>
    Public Sub Bind_Controls()
        Try
            Dim m_ctl As Control = Nothing
            For Each m_ctl In Me.GroupBox1.Controls
                m_ctl.DataBindings.Clear()
            Next m_ctl

            SetFieldBindings(Me.txtsubsidy_id, mysubsidy, "subsidy_id", "subsidy_id", "text")
            SetFieldBindings(Me.txtsubsidy_type, mysubsidy, "subsidy_type", "subsidy_type", "text")
            ' The amount and percent fields pass "long" as the last argument, and the other fields
            ' pass "text".
            SetFieldBindings(Me.txtsubsidy_amount, mysubsidy, "subsidy_amount", "subsidy_amount", "long")
            SetFieldBindings(Me.txtsubsidy_percent, mysubsidy, "subsidy_percent", "subsidy_percent", "long")
            SetFieldBindings(Me.txtcreationdate, mysubsidy, "creationdate", "creationdate", "text")
            SetFieldBindings(Me.txtenteredby, mysubsidy, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, mysubsidy, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, mysubsidy, "lastuser_id", "lastuser_id", "text")

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_Bind_Controls_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

#End Region

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdClose_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The status message appears only when the helper reports success. The form stays
            ' open, and the key is not cleared.
            If FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then
                StatusMessage("Successfully deleted subsidy record with reference [" & strKeyValue & "]", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdDelete_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdNew_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            ShowEntityList(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdAll_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdSearch_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            If ValidateForm(Me) Then
                ' Pushes any value still being edited in a bound control into mysubsidy. Without
                ' this, the field that had focus when Save was clicked could be missing from the
                ' insert or update.
                Me.BindingContext(mysubsidy).EndCurrentEdit()
                ' A form opened without a key holds a record not yet stored, so it is inserted; a
                ' form opened on a record, whatever the length of its id, updates it.
                If Len(strKeyValue) = 0 Then
                    mysubsidy.InsertRecord(CoID, SiteID, thisUser.user_id)
                    ' Setting the key creates a new object and reloads it by the id the insert
                    ' produced. For example, if the insert assigns id S1, KeyValue becomes S1 and
                    ' GetRecord reads S1 back. The old object is now detached, so the next line
                    ' rebinds the controls to the new one, and later saves go down the update
                    ' branch.
                    Me.KeyValue = mysubsidy.subsidy_id
                    Bind_Controls()
                Else
                    mysubsidy.UpdateRecord(CoID, SiteID, thisUser.user_id)
                End If
                Me.BindingContext(mysubsidy).EndCurrentEdit()
                ' Reloads the record after the save so the controls show the stored values, such
                ' as any audit fields set by the insert or update.
                mysubsidy.GetRecord(CoID, SiteID, thisUser.user_id)
                Me.BindingContext(mysubsidy).ResumeBinding()
                ' The opener's list is reloaded only when an opener exists and its text is not
                ' empty.
                If Not Me.frmOpner Is Nothing Then
                    If Me.frmOpner.text <> "" Then
                        Me.frmOpner.LoadMainListView()
                    End If
                End If
                ' RefreshExplorerNode is called late-bound through Object. If the parent lacks
                ' that member, the call fails at run time, and the Catch below reports the error
                ' after the record has already been saved.
                Dim objParent As Object = Me.MdiParent
                If Not Me.MdiParent Is Nothing Then
                    objParent.RefreshExplorerNode("subsidy")
                End If
                StatusMessage("Record updated/saved.", Me)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "subsidy_cmdSave_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Key presses on the form itself go to the shared form-level handler.
    ''' </summary>
    Private Sub subsidy_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Call Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Each handler from here to the end receives one event from all eight bound text boxes and
    ''' passes it, with the form and the sender, to the matching shared handler, so per-field
    ''' behaviour lives in those helpers.
    ''' </summary>
    Public Overloads Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtsubsidy_id.KeyPress, txtsubsidy_type.KeyPress, txtsubsidy_amount.KeyPress, txtsubsidy_percent.KeyPress, txtcreationdate.KeyPress, txtenteredby.KeyPress, txtlastupdated.KeyPress, txtlastuser_id.KeyPress
        Call Control_KeyPress_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.Enter, txtsubsidy_type.Enter, txtsubsidy_amount.Enter, txtsubsidy_percent.Enter, txtcreationdate.Enter, txtenteredby.Enter, txtlastupdated.Enter, txtlastuser_id.Enter
        Call Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.Leave, txtsubsidy_type.Leave, txtsubsidy_amount.Leave, txtsubsidy_percent.Leave, txtcreationdate.Leave, txtenteredby.Leave, txtlastupdated.Leave, txtlastuser_id.Leave
        Call Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.Validated, txtsubsidy_type.Validated, txtsubsidy_amount.Validated, txtsubsidy_percent.Validated, txtcreationdate.Validated, txtenteredby.Validated, txtlastupdated.Validated, txtlastuser_id.Validated
        Call Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtsubsidy_id.Invalidated, txtsubsidy_type.Invalidated, txtsubsidy_amount.Invalidated, txtsubsidy_percent.Invalidated, txtcreationdate.Invalidated, txtenteredby.Invalidated, txtlastupdated.Invalidated, txtlastuser_id.Invalidated
        Call Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Overloads Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.GotFocus, txtsubsidy_type.GotFocus, txtsubsidy_amount.GotFocus, txtsubsidy_percent.GotFocus, txtcreationdate.GotFocus, txtenteredby.GotFocus, txtlastupdated.GotFocus, txtlastuser_id.GotFocus
        Call Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Overloads Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.LostFocus, txtsubsidy_type.LostFocus, txtsubsidy_amount.LostFocus, txtsubsidy_percent.LostFocus, txtcreationdate.LostFocus, txtenteredby.LostFocus, txtlastupdated.LostFocus, txtlastuser_id.LostFocus
        Call Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Overloads Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtsubsidy_id.TextChanged, txtsubsidy_type.TextChanged, txtsubsidy_amount.TextChanged, txtsubsidy_percent.TextChanged, txtcreationdate.TextChanged, txtenteredby.TextChanged, txtlastupdated.TextChanged, txtlastuser_id.TextChanged
        Call Control_TextChanged_Handler(Me, sender, e)
    End Sub

End Class
