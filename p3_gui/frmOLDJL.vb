' A data-entry form for journal-style transactions scoped to the current SiteID and CoID: the user
' picks a transaction type, tender, bank account, property and an associated vendor, owner or
' manager. Load and LoadSelected fill the combos and hold iLoading True while doing so, so the
' SelectedIndexChanged handlers ignore the selections that filling causes. Choosing a transaction
' type resolves its record through clsBusinessLogic and clstrans_type, then pre-fills the amount
' and notes and enables the bank controls. The Record button validates the entry against that same
' type record and then resets every input for the next entry.
Imports P3Logic
Public Class frmOLDJL
    Inherits p3_gui.clsP3DetailForm
    Public tenant_id As String
    ''' <summary>
    ''' Starts True so that change events raised while the form is being built return early; Load
    ''' and LoadSelected set it again and clear it in Finally.
    ''' </summary>
    Private iLoading As Boolean = True
    ''' <summary>
    ''' Used by cmdPost_Click to turn a transaction code into a trans_type_id;
    ''' cboTranType_SelectedIndexChanged declares its own local instance instead.
    ''' </summary>
    Private myBus As New clsBusinessLogic

    Private Sub post_trans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Set before any PopulateCombo call so that combo events fired by filling do not run
            ' SetNotesField or change grpBank.
            iLoading = True
            Standard_Form_Load_Formatting(Me, "")
            Me.Cursor = Cursors.WaitCursor
            Dim sSql As String = "select tenant_id,(first_name + ' ' + last_name + ' (' + tenant_id + ')') as t_name from tenant where site_id = " & SiteID & " and co_id = '" & CoID & "' order by tenant.last_name"
            ' Joins trans_type to account, both filtered to this site and company; an account code
            ' 4000 of type R with description Late Fee is listed as "4000-R : Late Fee", keyed by
            ' trans_code.
            sSql = "select trans_code, convert(varchar(10),account.account_code) + '-' + account.account_type + ' : ' + trans_type.description as [desc] from trans_type, account where trans_type.account_code = account.account_code "
            sSql = sSql & " and trans_type.site_id = " & SiteID
            sSql = sSql & " and trans_type.co_id = '" & CoID & "'"
            sSql = sSql & " and account.site_id =" & SiteID
            sSql = sSql & " and account.co_id = '" & CoID & "'"
            ' The none entry is added at index 0, which is why every later check treats
            ' SelectedIndex < 1 as no selection.
            PopulateCombo(cboTranType, "trans_code", "desc", "trans_type", sSql, comboBlankEntries.sNoneString, "desc", "")
            PopulateCombo(cboTender, "payment_code", "description", "payment_type", "", comboBlankEntries.sNoneString, "", "")
            ' The bank combo gets both the none and Add New entries; cmdPost_Click only asks for a
            ' Plus/Minus choice when the index is above 1, so the first two entries are not
            ' treated as real accounts.
            PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            sSql = "exec p3_ui_get_properties_all '" & CoID & "'," & SiteID
            PopulateCombo(cboProperty, "property_id", "property_code", "property", sSql, comboBlankEntries.sNoneString, "", "")

            ' The default account is chosen while iLoading is still True, so
            ' cboBankAccount_SelectedIndexChanged returns early and grpBank keeps its designer
            ' state.
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBankAccount, thisConfig.def_bank_account_id)
            End If
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBankAccount, thisConfig.def_bank_account_id)
            End If
            txtDate.Text = Now.ToShortDateString
            Me.ActiveControl = cboTranType
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            ' Cleared in Finally so the form responds to user changes even if loading failed part
            ' way.
            iLoading = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Checks run in a fixed order: type, date, numeric amount, check number for CH tender,
    ''' non-zero amount and bank effect, then the type-specific tender and NSF rules. Each failure
    ''' shows a message, usually focuses the offending control and exits with all fields left as
    ''' typed.
    ''' </summary>
    Private Sub cmdPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRecord.Click
        Try

            '---------------------------------------------------------------------------------------
            'validate entries before posting
            '---------------------------------------------------------------------------------------
            If cboTranType.SelectedIndex < 1 Then
                MsgBox("Transaction Type was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                cboTranType.Focus()
                Exit Sub
            End If
            Try
                ' Round-trips the text through CDate so it is normalised to the local date format;
                ' text that cannot be parsed throws and is reported as Invalid Date.
                txtDate.Text = CDate(txtDate.Text)
            Catch ex As Exception
                MsgBox("Invalid Date", MsgBoxStyle.Critical, Application.ProductName)
                txtDate.Focus()
                Exit Sub
            End Try

            If Not (isDate(txtDate.Text)) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical, Application.ProductName)
                txtDate.Focus()
                Exit Sub
            End If
            ' Checked before the zero test so that the CDbl below never receives non-numeric text.
            If Not IsNumeric(txtAmount.Text) Then
                MsgBox("Invalid Amount", MsgBoxStyle.Critical, Application.ProductName)
                txtAmount.Focus()
                Exit Sub
            End If
            If cboTender.Enabled Then
                ' Only applies while cboTender is enabled; a tender keyed "CH" needs a non-empty
                ' check number.
                If GetComboKey(cboTender.SelectedItem) = "CH" And txtCheck.Text.Length < 1 Then
                    MsgBox("The check number was not specified!", MsgBoxStyle.Critical, Application.ProductName)
                    txtCheck.Focus()
                    Exit Sub
                End If
            End If
            ' Only zero is rejected; negative amounts pass.
            If CDbl(txtAmount.Text) = 0 Then
                MsgBox("Amount cannot be zero", MsgBoxStyle.Critical, Application.ProductName)
                txtAmount.Focus()
                Exit Sub
            End If
            ' The Plus/Minus choice is only required when grpBank is enabled, which
            ' cboBankAccount_SelectedIndexChanged does for a real account.
            If grpBank.Enabled And cboBankAccount.SelectedIndex > 1 Then
                If Not optPLus.Checked And Not optMinus.Checked Then
                    MsgBox("Please specify the transaction effect on the Bank Account.", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                End If
            End If

            '---------------------------------------------------------------------------------------
            'Business stuff
            '---------------------------------------------------------------------------------------
            Dim myTType As New clstrans_type
            ' The combo key is the trans_code, converted to Long and mapped to a trans_type_id for
            ' this site and company; GetRecord then fills effect, trans_code and the other fields
            ' used below.
            Dim ttcode As Long = CLng(GetComboKey(cboTranType.SelectedItem))
            myTType.trans_type_id = myBus.GetTranTypeIDByCode(ttcode, SiteID, CoID)
            myTType.GetRecord(CoID, SiteID, thisUser.user_id)

            ' Effect C needs a tender only for application fee, tenant payment and subsidized
            ' payment codes; effect N always needs one; any other effect skips the tender check.
            Select Case myTType.effect
                Case "C" 'CHARGES
                    Select Case myTType.trans_code
                        Case P3TransType.tranApplication_Fee, P3TransType.tranTenant_Payment, P3TransType.tranSubsidized_Payment
                            If cboTender.SelectedIndex < 1 Then
                                MsgBox("The Tender type is required for this type of transaction!", MsgBoxStyle.Critical, Application.ProductName)
                                cboTender.Focus()
                                Exit Sub
                            End If
                    End Select
                Case "N" 'NEUTRAL
                    If cboTender.SelectedIndex < 1 Then
                        MsgBox("The Tender type is required for this type of transaction!", MsgBoxStyle.Critical, Application.ProductName)
                        cboTender.Focus()
                        Exit Sub
                    End If
            End Select

            '---------------------------------------------------------------------------------------
            Dim sNSF_Number As String = ""
            ' An NSF charge needs a reference, then the originating transaction is loaded by
            ' sNSF_Number. If it is not in the database the entry stops; if its reference differs
            ' from txtCheck, answering No stops the entry.
            If myTType.trans_code = P3TransType.tranNSF_Fee_Charge Then  'NSF
                If txtCheck.Text.Trim.Length < 1 Then
                    MsgBox("The reference/check number cannot be blank for an NSF transaction!", MsgBoxStyle.Critical, Application.ProductName)
                    txtCheck.Focus()
                    Exit Sub
                End If
                'verify the originating dishonored adjustment
                Dim myDishonored As New clstrans
                With myDishonored
                    .trans_id = sNSF_Number
                    .GetRecord(CoID, SiteID, thisUser.user_id)
                    If Not .InDatabase Then
                        MsgBox("The originating NSF transaction was not found in the database!", MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    ElseIf Not .reference.Trim = txtCheck.Text.Trim Then
                        If MsgBox("The originating NSF's check number is different from the check number you entered! Do you still wish to continue with this NSF?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.No Then
                            Exit Sub
                        End If
                    End If
                End With
            ElseIf myTType.trans_code = P3TransType.tranPro_rated_Rent_Charge Or myTType.trans_code = P3TransType.tranRent_Charge Then
                'preconfigure any special instructions for this
                'adjustment entry code
            End If
            '---------------------------------------------------------------------------------------
            Me.Cursor = Cursors.WaitCursor
            ' Past validation, the inputs are reset: amount 0, today's date, blank check, both
            ' combos back to the none entry and the bank combo disabled. Because iLoading is False
            ' here, setting cboTranType to index 0 fires its handler, which clears the notes and
            ' does nothing more.
            txtAmount.Text = 0
            txtDate.Text = Now.ToShortDateString
            txtCheck.Text = ""
            cboTranType.SelectedIndex = 0
            cboTender.SelectedIndex = 0
            lblBankAccount.Visible = True
            cboBankAccount.Visible = True
            cboBankAccount.Enabled = False
            Try
                ' Late binding through CObj lets RefreshExplorerNode be called on the MDI parent;
                ' any failure, including a parent without that member, is swallowed so the reset
                ' still completes.
                With CObj(MdiParent)
                    If Not (MdiParent Is Nothing) Then
                        .RefreshExplorerNode("rr")
                    End If
                End With
            Catch ex As Exception

            End Try
            ' Unlike in Load, iLoading is False now, so reselecting the default account runs
            ' cboBankAccount_SelectedIndexChanged and enables grpBank for a real account.
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBankAccount, thisConfig.def_bank_account_id)
            End If
            cboTranType.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' Shows the inner exception's message when there is one, since it usually carries the
            ' underlying cause.
            If ex.InnerException Is Nothing Then
                MsgBox("Message: " & ex.Message)
            Else
                MsgBox("Message: " & ex.InnerException.Message)
            End If
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub
    ''' <summary>
    ''' Copies the selected type's display text, without its key, into txtNotes, and leaves the
    ''' notes empty when the none entry is selected; it does nothing while iLoading is True.
    ''' </summary>
    Private Function SetNotesField()
        Try
            If iLoading Then Exit Function
            Me.Cursor = Cursors.WaitCursor
            txtNotes.Text = ""
            If cboTranType.SelectedIndex > 0 Then
                txtNotes.Text = GetComboBoxTextWithoutKey(cboTranType.SelectedItem)
            End If
            Me.Cursor = Cursors.Default

        Catch ex As Exception
            UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    Public Sub LoadNSFs()
    End Sub
    Private Sub cmdClose_Click_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub cboTranType_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTranType.SelectedIndexChanged
        Try
            ' Ignores the selections made while Load fills the combo.
            If iLoading = True Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            SetNotesField()
            If cboTranType.SelectedIndex > 0 Then
                ' The amount is reset first, then replaced by the type's charge_per_unit when
                ' positive; for example, 35 becomes "$35.00" under a US culture.
                txtAmount.Text = "0"
                Dim myTType As New clstrans_type
                Dim myBus As New clsBusinessLogic
                Dim ttcode As Long = CLng(GetComboKey(cboTranType.SelectedItem))
                myTType.trans_type_id = myBus.GetTranTypeIDByCode(ttcode, SiteID, CoID)
                myTType.GetRecord(CoID, SiteID, thisUser.user_id)
                If myTType.charge_per_unit > 0 Then
                    txtAmount.Text = Format(myTType.charge_per_unit, "currency")
                End If
                ' Rent and pro-rated rent are refused here; setting index 0 re-enters this
                ' handler, which then only clears the notes.
                If myTType.trans_code = P3TransType.tranRent_Charge Or myTType.trans_code = P3TransType.tranPro_rated_Rent_Charge Then
                    MsgBox("Rent Charges are applied in the scope of tenants only. Please launch the Tenant Transaction Posting screen.", MsgBoxStyle.Exclamation, Application.ProductName)
                    cboTranType.SelectedIndex = 0
                    Exit Sub
                End If

                If myTType.trans_code = P3TransType.tranNSF_Fee_Charge Then  'NSF
                    LoadNSFs()
                End If

                ' Enables and shows the bank account combo and label now that a real type is
                ' chosen.
                SetRelevantControls(myTType)
                myTType = Nothing
                myBus = Nothing
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Enables and shows the bank account label and combo whenever a type is chosen; the NSF branch
    ''' sets nothing extra.
    ''' </summary>
    Public Sub SetRelevantControls(ByVal myTType As P3Logic.clstrans_type)
        Try

            If iLoading = True Then Exit Sub

            lblBankAccount.Visible = True
            cboBankAccount.Visible = True
            cboBankAccount.Enabled = True
            lblBankAccount.Enabled = True

            If myTType.trans_code = P3TransType.tranNSF_Fee_Charge Then  'NSF
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "SetRelevantControls", "")
        End Try
    End Sub
#Region " Control Event Handlers"
    ''' <summary>
    ''' Enter on a control tagged "cboTenant" moves focus to cboTranType, and on one tagged "TDate"
    ''' moves it to cmdPost; every other key press goes to the shared handler. Tag is read through
    ''' late binding on sender.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles cboBankAccount.KeyPress, txtCheck.KeyPress, _
                                 txtAmount.KeyPress, cboTender.KeyPress, txtNotes.KeyPress, cboTranType.KeyPress
        If e.KeyChar = Microsoft.VisualBasic.ChrW(Keys.Return) Then
            If sender.Tag = "cboTenant" Then
                e.Handled = True
                cboTranType.Focus()
            ElseIf sender.Tag = "TDate" Then
                e.Handled = True
                cmdPost.Focus()
            Else
                Control_KeyPress_Handler(Me, sender, e)
            End If
        End If
    End Sub
    ''' <summary>
    ''' These handlers only forward each event, with this form, to the shared handlers of the same
    ''' name.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.Enter, txtCheck.Enter, _
                                 txtAmount.Enter, cboTender.Enter, txtNotes.Enter, cboTranType.Enter, _
                                 txtDate.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.Leave, txtCheck.Leave, _
                                  txtAmount.Leave, cboTender.Leave, txtNotes.Leave, cboTranType.Leave, _
                                  txtDate.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.Validated, txtCheck.Validated, _
                                     txtAmount.Validated, cboTender.Validated, txtNotes.Validated, cboTranType.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles cboBankAccount.Invalidated, txtCheck.Invalidated, _
                                 txtAmount.Invalidated, cboTender.Invalidated, txtNotes.Invalidated, cboTranType.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.GotFocus, txtCheck.GotFocus, _
                                  txtAmount.GotFocus, cboTender.GotFocus, txtNotes.GotFocus, cboTranType.GotFocus, _
                                  txtDate.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.LostFocus, txtCheck.LostFocus, _
                                  txtAmount.LostFocus, cboTender.LostFocus, txtNotes.LostFocus, cboTranType.LostFocus, _
                                  txtDate.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.TextChanged, txtCheck.TextChanged, _
                                   txtAmount.TextChanged, cboTender.TextChanged, txtNotes.TextChanged, cboTranType.TextChanged, _
                                   txtDate.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub
#End Region

    ''' <summary>
    ''' grpBank is disabled first and re-enabled only for a real account; index 0 leaves it
    ''' disabled, and "&lt; Add New &gt;" opens the new bank account screen. Errors are ignored.
    ''' </summary>
    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub
            grpBank.Enabled = False
            If cboBankAccount.SelectedIndex = 0 Then Exit Sub
            If cboBankAccount.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "bank_account", True)
            Else
                grpBank.Enabled = True
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs on every activation so that a bank account added from the Add New screen appears when
    ''' focus returns; the selection in both combos may change as a result.
    ''' </summary>
    Private Sub frmPostTrans_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Dim sSql As String = "exec p3_ui_get_properties_all '" & CoID & "'," & SiteID
            PopulateCombo(cboProperty, "property_id", "property_code", "property", sSql, comboBlankEntries.sNoneString, "", "")
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDate_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtDate.ValueChanged
    End Sub

    Private Sub cboBankAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.Click
    End Sub

    Private Sub cboBankAccount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.DoubleClick
    End Sub

    Private Sub grpMemo_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpMemo.Enter
    End Sub

    ''' <summary>
    ''' Refills cboAssociate from the vendor, owner or manager procedure, depending on which option
    ''' is checked, and disables it when none is checked. iLoading is held True during the fill and
    ''' cleared in Finally.
    ''' </summary>
    Public Sub LoadSelected()
        Try
            Cursor.Current = Cursors.WaitCursor
            iLoading = True
            cboAssociate.Items.Clear()
            cboAssociate.Enabled = True
            Dim sSql As String
            If optVendor.Checked Then
                ' Vendors are keyed by vendor_id and shown by t_name, with only a none entry;
                ' owners and managers also get an Add New entry.
                sSql = "exec p3_ui_get_vendor_all '" & CoID & "'," & SiteID
                PopulateCombo(cboAssociate, "vendor_id", "t_name", "vendor", sSql, comboBlankEntries.sNoneString, "", "")
            ElseIf optOwner.Checked Then
                sSql = "exec p3_ui_get_owner_all '" & CoID & "'," & SiteID
                PopulateCombo(cboAssociate, "[Name]", "owner_id", "owner", sSql, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ElseIf optManager.Checked Then
                sSql = "exec p3_ui_get_managers '" & CoID & "'," & SiteID
                PopulateCombo(cboAssociate, "[Name]", "p_manager_id", "p_manager", sSql, comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Else
                cboAssociate.Enabled = False
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "chkAll_CheckedChanged", "")
        Finally
            iLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cboNSF_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub

    ''' <summary>
    ''' Each option's CheckedChanged calls LoadSelected, which reads all three options, so the
    ''' result depends only on which one is checked at the time.
    ''' </summary>
    Private Sub optVendor_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optVendor.CheckedChanged
        LoadSelected()
    End Sub

    Private Sub optOwner_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optOwner.CheckedChanged
        LoadSelected()
    End Sub

    Private Sub optManager_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optManager.CheckedChanged
        LoadSelected()
    End Sub
End Class
