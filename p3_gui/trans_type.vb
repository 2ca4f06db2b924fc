' A detail form shows, creates and updates one transaction type record held in a clstrans_type
' object bound to its controls. Setting KeyValue loads that record. On load, the form fills the
' account combo with Income accounts, binds the controls and locks the effect, account and code
' fields if the record already has an id. Saving validates the input, then either inserts a new
' record (code above 11000 and an effect chosen) or updates an existing one. It then reloads the
' record and asks the opener form and the MDI parent to refresh. Delete, New, All and Search pass
' strEntity and the key to P3_UI_Module helpers.
Option Strict Off
Option Explicit On 
Imports p3_gui.P3_UI_Module
Imports P3Logic
Public Class trans_type
    Inherits clsP3DetailForm
    ''' <summary>
    ''' This is the object the controls are bound to. The KeyValue setter replaces it, so controls
    ''' bound earlier stay attached to the old instance until Bind_Controls runs again.
    ''' </summary>
    Public mytrans_type As New clstrans_type
    Dim strKeyValue As String
    ''' <summary>
    ''' Delete sends this column name together with strKeyValue to identify the row to remove.
    ''' </summary>
    Public strKeyName As String = "trans_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' The entity name is used for load formatting, deletion, the list, search and new-screen
    ''' helpers.
    ''' </summary>
    Public strEntity As String = "trans_type"
    Public myBus As New clsBusinessLogic

    Public Property KeyValue() As String
        Get
            KeyValue = strKeyValue
        End Get
        Set(ByVal Value As String)
            ' Setting the key throws away the current object, including any unsaved edits, and
            ' fetches the record for this id under the current company, site and user.
            strKeyValue = Value
            mytrans_type = New clstrans_type
            mytrans_type.trans_type_id = strKeyValue
            mytrans_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)
        End Set
    End Property

    Private Sub trans_type_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        'here you write the load script.. 
        Try

            ' The Finally block restores the cursor even if populating or binding fails.
            Cursor.Current = Cursors.WaitCursor

            '~~~account_code
            PopulateCombo(Me.txtaccount_code, _
            "account_code", _
            "description", _
            "account", _
            "", _
            P3_UI_Module.comboBlankEntries.sNoneString, _
            "", _
            " and account_type ='Income'")

            Standard_Form_Load_Formatting(Me, strEntity)

            'Bind the User Controls
            Bind_Controls()

            ' An empty id counts as a new record here, as a form without a key does in cmdSave.
            If Len(mytrans_type.trans_type_id) > 0 Then
                ' Once saved, a type keeps its effect, account and code. Description, charge, due
                ' days and the late-fee flag can still be edited.
                Me.grpEffect.Enabled = False
                Me.txtaccount_code.Enabled = False
                Me.txttrans_code.Enabled = False
                StatusMessage("Viewing trans_type record with reference [" & strKeyValue & "]", Me)
            Else ' to diplay nice user's option behaviour
                Me.grpEffect.Enabled = True
                Me.txtaccount_code.Enabled = True
                Me.lblCodeMsg.Text = "Trans. Codes have to be above 11000"
                StatusMessage("Please enter the new record.", Me)
                ' Focus starts on the account combo because cmdSave checks it first.
                Me.ActiveControl = txtaccount_code
            End If

        Catch myex As Exception
            UIErrorMessage(Me, myex, "trans_type_Load", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Clears and rebinds every field, then sets the effect options by hand, because those options
    ''' are not data-bound.
    ''' </summary>
    Public Sub Bind_Controls()
        'clean controls
        Try
            Dim myControl As Control
            ' Only controls inside GroupBox1 are cleared. This lets repeated calls, such as the
            ' one after an insert, rebind those controls without adding a second binding to the
            ' same property.
            For Each myControl In GroupBox1.Controls
                myControl.DataBindings.Clear()
            Next
            '~~~~
            'data bind textbox
            SetFieldBindings(Me.txttrans_type_id, Me.mytrans_type, "trans_type_id", "trans_type_id", "text")

            SetFieldBindings(Me.txtaccount_code, Me.mytrans_type, "account_code", "account_code", "long")
            SetFieldBindings(Me.txttrans_code, Me.mytrans_type, "trans_code", "trans_code", "long")
            SetFieldBindings(Me.txtdescription, Me.mytrans_type, "description", "description", "text")
            SetFieldBindings(Me.txtcharge_per_unit, Me.mytrans_type, "charge_per_unit", "charge_per_unit", "long")
            SetFieldBindings(Me.txtdue_days, Me.mytrans_type, "due_days", "due_days", "long")
            SetFieldBindings(Me.chkapply_late_fees, Me.mytrans_type, "apply_late_fees", "apply_late_fees", "boolean")

            SetFieldBindings(Me.txtenteredby, Me.mytrans_type, "enteredby", "enteredby", "text")
            SetFieldBindings(Me.txtlastupdated, Me.mytrans_type, "lastupdated", "lastupdated", "text")
            SetFieldBindings(Me.txtlastuser_id, Me.mytrans_type, "lastuser_id", "lastuser_id", "text")
            '~~~~
            If mytrans_type.account_code > 0 Then SetComboItem(Me.txtaccount_code, mytrans_type.account_code)
            ' Effect on trans type 
            Me.lblCodeMsg.Text = "Trans. Codes have to be above 11000"
            ' All three options are cleared first. D checks debit, C credit and N deposit; any
            ' other value leaves none checked, so saving a new record makes the user choose one.
            Me.optDebit.Checked = False
            Me.optCredit.Checked = False
            Me.optDeposit.Checked = False
            Select Case mytrans_type.effect
                Case "D" : Me.optDebit.Checked = True
                Case "C" : Me.optCredit.Checked = True
                Case "N" : Me.optDeposit.Checked = True
            End Select
        Catch myErr As Exception
            UIErrorMessage(Me, myErr, "trans_type_Bind_Controls_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' The Finally block resets the cursor even if closing raises an error.
    ''' </summary>
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch myex As Exception
            UIErrorMessage(Me, myex, "trans_type_cmdClose_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' The success message is shown only when the helper returns True. For an unsaved new
            ' record strKeyValue is still empty.
            If P3_UI_Module.FormDetail_DeleteEntity(Me, strEntity, strKeyName, strKeyValue) Then StatusMessage("Successfully deleted trans_type record with reference [" & strKeyValue & "]", Me)
        Catch myex As Exception
            UIErrorMessage(Me, myex, "trans_type_cmdDelete_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch myex As Exception
            UIErrorMessage(Me, myex, "trans_type_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            P3_UI_Module.ShowEntityList(Me, strEntity)
        Catch myex As Exception
            P3_UI_Module.UIErrorMessage(Me, myex, "trans_type_cmdAll_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            ShowEntitySearch(Me, strEntity)
        Catch myex As Exception
            UIErrorMessage(Me, myex, "trans_type_cmdSearch_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Validates the form, commits pending edits into mytrans_type, chooses insert or update, then
    ''' reloads the record and refreshes related windows.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            'here is where you should do the validation and conformation behaviour and for new entries go ahead and insert so you can change to update
            If Not P3_UI_Module.ValidateForm(Me) Then Exit Sub
            'this command makes sure all the bindings refresh in the controls.
            BindingContext(mytrans_type).EndCurrentEdit()
            'so and finally save.

            If Me.txtaccount_code.SelectedIndex < 1 Then
                ' Index 0 is rejected along with -1, so the first combo entry counts as no account
                ' chosen.
                MsgBox("A proper Chart of Accounts was not selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            ElseIf txttrans_code.Text.Trim.Length < 1 Or Not IsNumeric(txttrans_code.Text.Trim) Then
                MsgBox("The Transaction Code is required and has to above 11000 for user defined items!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' An empty key, or an object that is not yet in the database, means a new record, and
            ' only new records get the code and effect checks.
            If Len(strKeyValue) = 0 Or Not mytrans_type.InDatabase Then
                Try
                    ' CLng rounds before this test. For example, "11000.4" becomes 11000 and is
                    ' rejected, "11000.5" also becomes 11000 because it rounds to even, and
                    ' "11000.6" becomes 11001 and is accepted.
                    If CLng(Me.txttrans_code.Text) <= 11000 Then
                        MsgBox("The Transaction Code is required and has to above 11000 for user defined items!", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End If
                Catch ex2 As Exception
                    ' Reached when CLng overflows, for example on a number too large for a Long.
                    MsgBox("The Transaction Code is required and has to above 1100 for user defined items!", MsgBoxStyle.Exclamation, Application.ProductName)
                    Exit Sub
                End Try
                '~~~Effect
                If Not Me.optCredit.Checked And Not Me.optDebit.Checked And Not Me.optDeposit.Checked Then
                    MsgBox("You are required to specify the Tenant Effect on tenant related transactions!", MsgBoxStyle.Exclamation, Application.ProductName)
                    Exit Sub
                End If
                ' The checked option is stored with the same letters Bind_Controls reads back.
                If Me.optCredit.Checked Then mytrans_type.effect = "C" _
                Else If Me.optDebit.Checked Then mytrans_type.effect = "D" _
                Else If Me.optDeposit.Checked Then mytrans_type.effect = "N"
                ' Every record created from this form is marked tenant related.
                mytrans_type.tenant_related = True
                ' The account code is read from the selected combo item through GetComboKey, not
                ' taken from the control binding.
                mytrans_type.account_code = CLng(GetComboKey(Me.txtaccount_code.SelectedItem))
                mytrans_type.InsertRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)
                ' Setting KeyValue reloads the record by its new id and replaces mytrans_type, so
                ' Bind_Controls must run next to attach the controls to the new instance.
                Me.KeyValue = mytrans_type.trans_type_id
                Me.Bind_Controls()
            Else
                'update record
                mytrans_type.UpdateRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)
            End If
            'get the record so we can be sure.. VERY IMPORTANT STEP!!!
            BindingContext(mytrans_type).EndCurrentEdit()
            ' The record is re-read after either path so the controls show what was actually
            ' stored, then binding resumes on the refreshed object.
            mytrans_type.GetRecord(P3_UI_Module.CoID, P3_UI_Module.SiteID, thisUser.user_id)
            BindingContext(mytrans_type).ResumeBinding()
            'refresh info updated in parent form

            Try
                ' Errors while refreshing the opener are swallowed, so a successful save is still
                ' reported.
                If Me.frmOpner IsNot Nothing Then If frmOpner.text <> "" Then frmOpner.LoadMainListView()
            Catch
            End Try
            Try
                ' The MDI parent is held as Object so RefreshExplorerNode is found at run time
                ' under Option Strict Off. If the call fails, the error is swallowed by the empty
                ' Catch.
                Dim parentForm As Object = Me.MdiParent
                If Not Me.MdiParent Is Nothing Then parentForm.RefreshExplorerNode("trans_type")
            Catch
            End Try
            ' Saving and updating both end with the same status message.
            StatusMessage("Record updated/saved.", Me)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "trans_type_cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
