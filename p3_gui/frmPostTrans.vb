' Lets a user pick a tenant and a transaction type, checks the entry against rules that depend on
' that type, and posts it to the tenant's ledger through the business logic object. Load fills the
' combos and the tenant summary. The tenant and transaction-type change handlers then rebuild the
' summary, the notes text, the default amount, and which extra inputs are shown: month, NSF
' source, deposit source, tender, check number and bank account. The Post click validates the
' entry, hands it to ProcessTrans, applies tenant credit, reloads the summary and resets the entry
' fields. The iLoading flag keeps the change handlers from running until Load has finished.
Option Strict Off
Option Explicit On

Imports System
Imports System.ComponentModel
Imports System.Data
Imports System.Data.SqlClient
Imports System.Windows.Forms

Imports p3_gui.P3_UI_Module
Imports P3DataLib.clsConnect
Imports P3DataLib

Public Class frmPostTrans
    Inherits p3_gui.clsP3DetailForm

    ''' <summary>
    ''' Stays True from construction to the end of Load. SelectedIndexChanged events raised while
    ''' Load fills and preselects combos therefore return early, instead of running the tenant and
    ''' transaction-type logic on a half-built form. The Finally block in Load clears it even when
    ''' Load fails.
    ''' </summary>
    Private iLoading As Boolean = True
    ''' <summary>
    ''' One business logic instance that Load and the Post click share for lookups and posting; the
    ''' transaction-type handler creates its own local instance instead.
    ''' </summary>
    Private myBus As New P3Logic.clsBusinessLogic

    ''' <summary>
    ''' Fills the lookup combos, preselects the configured bank account and the tenant in tenant_id,
    ''' hides every type-specific input, and shows the summary when a tenant is preselected.
    ''' </summary>
    Private Sub post_trans_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            iLoading = True

            P3_UI_Module.Standard_Form_Load_Formatting(Me, "")
            Me.Cursor = Cursors.WaitCursor


            'Tenant Combo    
            Dim sSQL As String

            ' Each tenant is listed as "first last (id)" with the id as key, sorted by last name
            ' and limited to the current site and company. Doubling the quotes in CoID keeps a
            ' company id that contains an apostrophe inside the string literal.
            sSQL = "select tenant_id,(first_name + ' ' + last_name + ' (' + tenant_id + ')') as t_name from tenant where site_id = " & P3_UI_Module.SiteID & " and co_id = '" & Replace(CoID, "'", "''") & "' order by tenant.last_name"


            P3_UI_Module.PopulateCombo(Me.cboTenant, "tenant_id", "t_name", "tenant", sSQL, comboBlankEntries.sNoneString, "", "")

            ' The key of each transaction type is its trans_code, not the trans_type id. cmdPost
            ' and the type handler turn it back into an id with GetTranTypeIDByCode.
            P3_UI_Module.PopulateCombo(Me.cboTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "account_code", "")

            P3_UI_Module.PopulateCombo(Me.cboTender, "payment_code", "description", "payment_type", "", comboBlankEntries.sNoneString, "", "")


            'Bank Accounts Combo
            P3_UI_Module.PopulateCombo(Me.cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ' A default is preselected only when one is configured; with an empty setting the
            ' combo stays on its blank entry.
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(Me.cboBankAccount, thisConfig.def_bank_account_id)
            End If

            ' iLoading is still True here, so selecting the tenant does not run
            ' cboTenant_SelectedIndexChanged; the summary is loaded directly below instead.
            SetComboItem(cboTenant, Me.tenant_id)


            Me.cboMonth.Visible = False
            Me.lblMonth.Visible = False
            Me.cboNSF.Visible = False
            Me.lblNSF.Visible = False
            Me.cboBankAccount.Visible = True
            Me.lblBankAccount.Visible = True
            ' The bank account is shown but disabled until a refund-check type enables it in
            ' SetRelevantControls.
            Me.cboBankAccount.Enabled = False
            Me.lblBankAccount.Enabled = False

            Me.cboDepTrans.Visible = False
            Me.lblDepTrans.Visible = False

            ' Index 0 is the blank entry added by PopulateCombo, so only a real tenant passes this
            ' test. The form uses the same rule everywhere: an index below 1 means nothing was
            ' chosen.
            If Me.cboTenant.SelectedIndex > 0 Then
                ' Only the key fields are set and no record is read; LoadTSummary needs only
                ' tenant_id.
                Dim myTenant As New P3Logic.clstenant
                myTenant.tenant_id = P3_UI_Module.GetComboKey(cboTenant.SelectedItem)
                myTenant.site_id = SiteID
                myTenant.co_id = CoID

                LoadTSummary(myTenant)
                cboTranType.Focus()
            End If

            txtDate.Text = Now.ToShortDateString

            Me.Cursor = Cursors.Default

        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            iLoading = False
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Runs the validations in a fixed order and stops at the first failure, with a message and
    ''' focus on the input at fault. Nothing is posted unless every check for the chosen type
    ''' passes.
    ''' </summary>
    Private Sub cmdPost_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPost.Click
        Try
            If cboTenant.SelectedIndex < 1 Then
                MsgBox("Tenant was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                cboTenant.Focus()
                Exit Sub
            End If

            If cboTranType.SelectedIndex < 1 Then
                MsgBox("Transaction Type was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                cboTranType.Focus()
                Exit Sub
            End If

            Try
                ' Converting through CDate and back rewrites what the user typed as a normal date
                ' string. Text that cannot be converted throws and is reported as an invalid date.
                txtDate.Text = CDate(txtDate.Text)
            Catch ex As Exception
                MsgBox("Invalid Date", MsgBoxStyle.Critical, Application.ProductName)
                txtDate.Focus()
                Exit Sub
            End Try

            If Not P3_UI_Module.isDate(txtDate.Text) Then
                MsgBox("Invalid Date", MsgBoxStyle.Critical, Application.ProductName)
                txtDate.Focus()
                Exit Sub
            End If


            If Not IsNumeric(txtAmount.Text) Then
                MsgBox("Invalid Amount", MsgBoxStyle.Critical, Application.ProductName)
                txtAmount.Focus()
                Exit Sub
            End If

            ' A check number is required only when tender is enabled and the tender key is "CH".
            ' Tender is enabled for payment-like credits and for "N" types other than deposit
            ' refunds.
            If cboTender.Enabled = True Then '11/30/2005 did not check for type.
                If P3_UI_Module.GetComboKey(cboTender.SelectedItem) = "CH" And txtCheck.Text.Length < 1 Then
                    MsgBox("The check number was not specified!", MsgBoxStyle.Critical, Application.ProductName)
                    txtCheck.Focus()
                    Exit Sub
                End If
            End If


            Dim myTType As New P3Logic.clstrans_type
            ' The combo key is the numeric trans_code. Converting it to Long and looking up the id
            ' lets GetRecord load effect, trans_code and charge_per_unit for the checks below.
            Dim tType As Long = CLng(P3_UI_Module.GetComboKey(Me.cboTranType.SelectedItem))

            myTType.trans_type_id = myBus.GetTranTypeIDByCode(tType, SiteID, CoID)
            myTType.GetRecord(CoID, SiteID, P3_UI_Module.thisUser.user_id)
            ' SetRelevantControls disables the amount box for deposit refunds, so those may be
            ' posted with a zero amount. Every other type needs a non-zero amount.
            If CDbl(txtAmount.Text) = 0 And Not myTType.trans_code = P3TransType.Security_Deposit_Refund Then
                MsgBox("Amount cannot be zero", MsgBoxStyle.Critical, Application.ProductName)
                txtAmount.Focus()
                Exit Sub
            End If

            Dim effect As String = myTType.effect

            ' The effect decides the tender rule. Credits ("C") need a tender only for application
            ' fees, tenant payments and subsidized payments. "N" types always need one except a
            ' deposit refund. Debits ("D") never need one here.
            Select Case effect
                Case "C"
                    Select Case myTType.trans_code
                        Case P3TransType.tranApplication_Fee, P3TransType.tranTenant_Payment, P3TransType.tranSubsidized_Payment
                            If cboTender.SelectedIndex < 1 Then
                                MsgBox("The Tender type is required for this type of transaction!", MsgBoxStyle.Critical, Application.ProductName)
                                cboTender.Focus()
                                Exit Sub
                            End If
                    End Select
                Case "N" 'NSF
                    If cboTender.SelectedIndex < 1 And Not myTType.trans_code = P3TransType.Security_Deposit_Refund Then
                        MsgBox("The Tender type is required for this type of transaction!", MsgBoxStyle.Critical, Application.ProductName)
                        cboTender.Focus()
                        Exit Sub
                    End If

            End Select

            ' Stays empty unless the NSF branch below fills it with the originating transaction
            ' id.
            Dim sNSFID As String = ""

            ' Type-specific checks; at most one branch runs for a given trans_code.
            If myTType.trans_code = P3TransType.tranTenant_Payment Then  'Payment
                Dim myTBal As New P3Logic.clsTBalance

                myTBal.tenant_id = P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem)
                myTBal.GetData(CoID, P3_UI_Module.SiteID, myTBal.tenant_id)
                ' Answering Yes in this prompt cancels the post so that a rent charge can be
                ' entered first. Answering No continues and leaves the tenant with a credit
                ' balance, as the message text explains.
                If myTBal.balance <= 0 Then
                    If MsgBox("You are posting a Payment for a tenant with no balance or zero amount due. If this is your first transaction for this tenant, you should post a Rent Charge first or use the Rent Billing Manager under the Management menu to automatically post to all active leases. Thereafter you can post payments to the tenant's account. " & vbCrLf & vbCrLf & "You can still proceed to post this payment resulting in a credit balance for the tenant's account. To continue press No to cancel and post the Rent Charges first press Yes.", MsgBoxStyle.YesNo Or MsgBoxStyle.Exclamation, Application.ProductName) = MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If

            ElseIf myTType.trans_code = P3TransType.tranNSF_Fee_Charge Then  'NSF
                If txtCheck.Text.Trim.Length < 1 Then
                    MsgBox("The reference/check number cannot be blank for an NSF transaction!", MsgBoxStyle.Critical, Application.ProductName)
                    txtCheck.Focus()
                    Exit Sub
                End If
                If cboNSF.SelectedIndex < 1 Then
                    MsgBox("The originating NSF transaction was not selected for this tenant!", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                End If
                sNSFID = P3_UI_Module.GetComboKey(cboNSF.SelectedItem)

                'Note we need to pass the NSF TRANS ID to the PROCESS TRANS method if we are processing an NSF. We need to set it as the original effort when we post the NSF.
                Dim myNSF As New P3Logic.clstrans
                myNSF.trans_id = sNSFID
                myNSF.GetRecord(CoID, P3_UI_Module.SiteID, P3_UI_Module.thisUser.user_id)
                ' Stops a list entry that no longer matches a stored transaction from being used
                ' as the NSF origin.
                If Not myNSF.InDatabase Then
                    MsgBox("The originating NSF transaction was not found in the database!", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                End If
                ' A mismatch between the entered and the stored reference only warns: No aborts,
                ' Yes posts anyway.
                If myNSF.reference.Trim <> txtCheck.Text.Trim Then
                    If MsgBox("The originating NSF's check number is different from the check number you entered! Do you still wish to continue with this NSF?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.No Then
                        Exit Sub
                    End If
                End If
            ElseIf myTType.trans_code = P3TransType.tranPro_rated_Rent_Charge Or myTType.trans_code = P3TransType.tranRent_Charge Then  'rent related items, check for month
                ' cboMonth is filled only when the tenant summary has a valid move-in date, so an
                ' empty list means no usable lease. The next test then requires a real month, not
                ' the blank entry.
                If Me.cboMonth.Items.Count < 1 Then
                    MsgBox("The Tenant does not have an active lease to post a Rent related charge!", MsgBoxStyle.Critical, Application.ProductName)
                    Exit Sub
                End If
                If Me.cboMonth.SelectedIndex < 1 Then
                    MsgBox("The Month for which the rent is being posted was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                    Me.cboMonth.Focus()
                    Exit Sub
                Else

                    ' Rent and pro-rated rent are both refused once rent exists for that tenant
                    ' and month, which prevents a double charge.
                    If myBus.RentAlreadyPostedforTenantInMonth(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), P3_UI_Module.GetComboKey(cboMonth.SelectedItem), CoID, P3_UI_Module.SiteID) Then
                        MsgBox("The rent has already been posted for this Tenant for the specified month!", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End If

                    'Second check for migrating tenants so we don't assign a charge for rent for a month where the tenant is off lease.
                    If myTType.trans_code = P3TransType.tranRent_Charge Then 'rent
                        ' The month key is a date, so CDate converts it for the lease-window test.
                        ' Pro-rated charges skip this test.
                        If myBus.LeaseMonthOutOfLeaseWindows(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), CDate(P3_UI_Module.GetComboKey(cboMonth.SelectedItem)), CoID, P3_UI_Module.SiteID) Then
                            MsgBox("The month selected is out of the Lease window for this Tenant!", MsgBoxStyle.Exclamation, Application.ProductName)
                            Exit Sub
                        End If
                    End If
                End If

            ElseIf myTType.trans_code = P3TransType.Tenant_Refund_Check Or myTType.trans_code = P3TransType.Security_Deposit_Refund Then 'Check for Espresso and deposits
                ' Both refund types require the Accounting permission. Without it the post stops
                ' here, and this method shows no message of its own.
                If P3_UI_Module.GoodPermission(Me, "Accounting") = False Then Exit Sub

                If myTType.trans_code = P3TransType.Tenant_Refund_Check Then  'Espresso
                    If Me.cboBankAccount.SelectedIndex < 1 Then
                        MsgBox("The Bank Account was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                        Me.cboBankAccount.Focus()
                        Exit Sub
                    End If
                Else ' Its a refund('RD')
                    ' A deposit refund must name the deposit it refunds.
                    If cboDepTrans.SelectedIndex < 1 Then
                        MsgBox("The Original Deposit Transaction was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                        Me.cboDepTrans.Focus()
                        Exit Sub
                    End If
                End If
            End If

            Me.Cursor = Cursors.WaitCursor
            ' Combos that do not apply to the chosen type (month, bank account, NSF, deposit) are
            ' still passed with whatever they hold. The property and lease ids are looked up from
            ' the tenant at posting time.
            myBus.ProcessTrans(CoID, SiteID, P3_UI_Module.GetComboKey(cboTenant.SelectedItem), P3_UI_Module.GetComboKey(Me.cboTranType.SelectedItem), P3_UI_Module.GetComboKey(Me.cboTender.SelectedItem), CDec(txtAmount.Text), CDate(Me.txtDate.Text), txtCheck.Text, txtNotes.Text, myBus.GetTenantPropertyIDByTenantID(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), SiteID, CoID), myBus.GetTenantLeaseIDByTenantID(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), SiteID, CoID), P3_UI_Module.thisUser.user_id, P3_UI_Module.GetComboKey(Me.cboBankAccount.SelectedItem), sNSFID, P3_UI_Module.GetComboKey(cboMonth.SelectedItem), False, Nothing, P3_UI_Module.GetComboKey(cboDepTrans.SelectedItem))
            ' Runs after every successful post, before SetSummary reloads the balance figures
            ' shown on the form.
            myBus.ApplyTenantCreditByLineItem(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), P3_UI_Module.SiteID, P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)
            SetSummary()
            Me.txtAmount.Text = 0
            Me.txtDate.Text = Now.ToShortDateString
            Me.txtCheck.Text = ""
            ' Resetting to the blank entry raises cboTranType_SelectedIndexChanged. With index 0
            ' that handler only rebuilds the notes, so the type-specific controls are hidden by
            ' hand below.
            Me.cboTranType.SelectedIndex = 0
            Me.cboTender.SelectedIndex = 0
            Try
                ' The parent is held as Object so that RefreshExplorerNode binds late. Any failure
                ' there is ignored, so a completed post is not reported as failed.
                Dim myParent As Object = MdiParent
                If MdiParent IsNot Nothing Then
                    myParent.RefreshExplorerNode("rr")
                End If
            Catch ex As Exception

            End Try
            ' Guarded because setting index 0 on an empty combo throws.
            If cboNSF.Items.Count > 0 Then cboNSF.SelectedIndex = 0
            cboMonth.Visible = False
            lblMonth.Visible = False
            cboNSF.Visible = False
            lblNSF.Visible = False

            Me.cboDepTrans.Visible = False
            Me.lblDepTrans.Visible = False

            Me.lblBankAccount.Enabled = False
            Me.cboMonth.Enabled = False
            Me.lblMonth.Enabled = False
            Me.cboMonth.Visible = False
            Me.lblMonth.Visible = False

            Me.cboTender.Enabled = False
            Me.txtCheck.Enabled = False
            Me.cboMonth.Enabled = False
            Me.lblMonth.Enabled = False

            cboTranType.Focus()
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            ' For wrapped errors the inner message is shown, because it carries the cause raised
            ' lower down.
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
    ''' Enables the tenant-dependent groups and buttons only for a real tenant, then rebuilds
    ''' everything tied to the tenant. Activated also calls this handler, so it runs again each time
    ''' the form is activated.
    ''' </summary>
    Private Sub cboTenant_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboTenant.SelectedIndexChanged
        Try

            If iLoading = True Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            If cboTenant.SelectedIndex < 1 Then
                Me.cmdTenantDetails.Enabled = False
                Me.cmdPrintStatement.Enabled = False
                Me.cmdViewLedger.Enabled = False
                Me.grpMemo.Enabled = False
                Me.grpSummary.Enabled = False
                Me.grpTrans.Enabled = False
                Me.cmdPost.Enabled = False
            Else
                Me.cmdTenantDetails.Enabled = True
                Me.cmdPrintStatement.Enabled = True
                Me.cmdViewLedger.Enabled = True
                Me.grpMemo.Enabled = True
                Me.grpSummary.Enabled = True
                Me.grpTrans.Enabled = True
                Me.cmdPost.Enabled = True

                ' Clearing first means a tenant without a valid move-in date, for whom
                ' LoadTSummary fills no months, does not inherit the previous tenant's months, NSF
                ' list or deposits.
                Me.cboMonth.Items.Clear()
                Me.cboNSF.Items.Clear()

                Me.cboDepTrans.Items.Clear()

                SetNotesField()
                SetSummary()
                ' Must follow SetSummary: the type handler reads the new rent and balance boxes,
                ' and refills the NSF or deposit list for the new tenant.
                Me.cboTranType_SelectedIndexChanged(Me.cboTranType, New System.EventArgs) 'Repopulate the month combo according to the move-in date of the tenant's most current lease.

            End If
            Me.Cursor = Cursors.Default
            Exit Sub
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "post_trans:Load", "")
            Exit Sub
        Finally
            Me.Cursor = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Builds the memo as "&lt;type&gt; for &lt;tenant&gt;" from the combo texts without their
    ''' keys, e.g. "Rent Charge for &lt;tenant name&gt;". With no type selected the text starts with
    ''' " for ". It is declared as a Function, but every call discards the result.
    ''' </summary>
    Private Function SetNotesField()
        Try
            If iLoading = True Then Exit Function

            Me.Cursor = Cursors.WaitCursor
            txtNotes.Text = ""
            If cboTranType.SelectedIndex > 0 Then
                txtNotes.Text = P3_UI_Module.GetComboBoxTextWithoutKey(Me.cboTranType.SelectedItem)
            End If
            txtNotes.Text = txtNotes.Text & " for " & P3_UI_Module.GetComboBoxTextWithoutKey(Me.cboTenant.SelectedItem)

            Me.Cursor = Cursors.Default
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Reads the tenant's balance record and copies it into the summary boxes, formatting money
    ''' with the Currency format. The rent box later sets the default amount for rent charges. Any
    ''' failure is rethrown with a context prefix, so the caller's handler reports it.
    ''' </summary>
    Private Function LoadTSummary(ByVal T As P3Logic.clstenant) As Object

        Dim myTBal As New P3Logic.clsTBalance

        Try
            Me.Cursor = Cursors.WaitCursor
            myTBal.tenant_id = T.tenant_id
            myTBal.GetData(CoID, SiteID, T.tenant_id)

            txtBalance.Text = Format(myTBal.balance, "Currency")
            txtOverdue.Text = Format(myTBal.over_due, "Currency")
            txtNSF.Text = myTBal.nsfs
            txtDeposit.Text = Format(myTBal.total_deposit, "Currency")
            ' Shows the lease span as "move-in - move-out" and leaves either side blank when it is
            ' not a valid date. A tenant with no move-out date, for example, shows the move-in
            ' date followed by " - ".
            txtMovein.Text = IIf(P3_UI_Module.isDate(myTBal.move_in), myTBal.move_in, "") & " - " & IIf(P3_UI_Module.isDate(myTBal.move_out), myTBal.move_out, "")
            txtPropID.Text = myTBal.property_id
            txtRent.Text = Format(myTBal.rent, "Currency")
            txtUnitCode.Text = myTBal.unit_code

            Me.grpSummary.Text = "TenantGlance(tm) for: " & myBus.GetTenantNameByID(myTBal.tenant_id, SiteID, CoID) & " (" & myTBal.tenant_id & ")"
            ' The month list is built only from a non-blank, valid move-in date. Otherwise
            ' cboMonth is not filled, and cmdPost then reports that the tenant has no active
            ' lease.
            If myTBal.move_in.Trim.Length > 0 Then
                If P3_UI_Module.isDate(myTBal.move_in) Then
                    P3_UI_Module.PopulateRentMonthCombo(cboMonth, CDate(myTBal.move_in))
                End If
            End If
            Me.Cursor = Cursors.Default
        Catch ex As Exception
            Throw New Exception("tenant_ledger.aspx::LoadTSummary" & ex.ToString, ex)
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Function


    ''' <summary>
    ''' Lists the tenant's NSF-eligible transactions through a stored procedure called with the
    ''' tenant id, company id and site id. Errors are swallowed and leave an empty list, which
    ''' cmdPost then rejects as no selection.
    ''' </summary>
    Public Sub LoadNSFs()
        Try
            Me.cboNSF.Items.Clear()
            Dim sSQL As String

            sSQL = "exec p3_ui_get_tenant_nsf_eligible_trans " & "'" & Replace(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), "'", "''") & "','" & Replace(CoID, "'", "''") & "'," & P3_UI_Module.SiteID
            P3_UI_Module.PopulateCombo(Me.cboNSF, "Description", "trans_id", "", sSQL, comboBlankEntries.sNoneString, "", "")

        Catch ex As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Works the same way as LoadNSFs but lists the tenant's active deposits, which a deposit
    ''' refund must pick from.
    ''' </summary>
    Public Sub LoadDeps()
        Try
            Me.cboDepTrans.Items.Clear()
            Dim sSQL As String

            sSQL = "exec p3_ui_get_tenant_active_deposits " & "'" & Replace(P3_UI_Module.GetComboKey(Me.cboTenant.SelectedItem), "'", "''") & "','" & Replace(CoID, "'", "''") & "'," & P3_UI_Module.SiteID
            P3_UI_Module.PopulateCombo(Me.cboDepTrans, "Description", "trans_id", "", sSQL, comboBlankEntries.sNoneString, "", "")

        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdClose_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    ''' <summary>
    ''' Recomputes the notes and default amount for the chosen type, loads any list the type needs,
    ''' and shows only the inputs that type uses.
    ''' </summary>
    Private Sub cboTranType_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboTranType.SelectedIndexChanged
        Try
            If iLoading = True Then Exit Sub

            Me.Cursor = Cursors.WaitCursor
            SetNotesField()
            If Me.cboTranType.SelectedIndex > 0 Then

                ' The default amount is 0, replaced by the type's charge_per_unit when positive,
                ' then for rent types by the tenant's rent when positive. A rent charge with
                ' charge_per_unit 25 and rent 800 therefore starts at 800. SetRelevantControls may
                ' still replace it with the balance for payment-like credits.
                Me.txtAmount.Text = 0
                Dim myTType As New P3Logic.clstrans_type
                ' This local instance hides the form's myBus field inside this handler.
                Dim myBus As New P3Logic.clsBusinessLogic
                Dim tType As Long = CLng(P3_UI_Module.GetComboKey(Me.cboTranType.SelectedItem))

                myTType.trans_type_id = myBus.GetTranTypeIDByCode(tType, SiteID, CoID)
                myTType.GetRecord(CoID, SiteID, P3_UI_Module.thisUser.user_id)

                'Set default values for amount with charge_per_unit if it exists
                If myTType.charge_per_unit > 0 Then
                    Me.txtAmount.Text = Format(myTType.charge_per_unit, "currency")
                End If


                If myTType.trans_code = P3TransType.tranRent_Charge Or myTType.trans_code = P3TransType.tranPro_rated_Rent_Charge Then
                    If CDec(txtRent.Text) > 0 Then
                        Me.txtAmount.Text = Me.txtRent.Text
                    End If
                End If
                'Load specific stuff here
                If myTType.trans_code = P3TransType.tranNSF_Fee_Charge Then 'nfs
                    Me.LoadNSFs()
                End If
                If myTType.trans_code = P3TransType.Security_Deposit_Refund Then
                    Me.LoadDeps()
                End If

                SetRelevantControls(myTType)
                myTType = Nothing
                myBus = Nothing
            End If
            Exit Sub
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "post_trans:Load", "")
        Finally
            Me.Cursor = Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Hides and disables every type-specific input first, then turns on only what the type's
    ''' effect and code call for, so no input from the previous type stays active.
    ''' </summary>
    Public Sub SetRelevantControls(ByVal myTType As P3Logic.clstrans_type)
        Try
            ' During Load this returns at once, so the controls keep the layout Load set.
            If iLoading = True Then Exit Sub

            lblBankAccount.Visible = False
            cboBankAccount.Visible = False
            Me.cboBankAccount.Enabled = False
            Me.lblBankAccount.Enabled = False

            Me.lblBankAccount.Visible = False

            Me.cboMonth.Enabled = False
            Me.lblMonth.Enabled = False
            Me.txtAmount.Enabled = True
            Me.cboNSF.Visible = False
            Me.lblNSF.Visible = False

            Me.cboDepTrans.Visible = False
            Me.lblDepTrans.Visible = False

            Me.cboMonth.Visible = False
            Me.lblMonth.Visible = False

            Me.cboTender.Enabled = False
            Me.txtCheck.Enabled = False
            Me.cboMonth.Enabled = False
            Me.lblMonth.Enabled = False

            ' "C" credits get a check number; payment-like credits also get a tender and default
            ' to the balance. "D" debits show the month for rent types, the NSF source and check
            ' number for NSF fees, and the bank account for refund checks. "N" shows the deposit
            ' list and locks the amount for deposit refunds, and otherwise enables tender and
            ' check. Any other type keeps only the amount enabled.
            Select Case myTType.effect
                Case "C"
                    Me.txtCheck.Enabled = True
                    Select Case myTType.trans_code
                        Case P3TransType.tranApplication_Fee, P3TransType.tranTenant_Payment, P3TransType.tranSubsidized_Payment
                            Me.cboTender.Enabled = True
                            Me.txtAmount.Text = Format(Me.txtBalance.Text, "currency")
                    End Select
                Case "D"
                    Select Case myTType.trans_code
                        Case P3TransType.tranRent_Charge, P3TransType.tranPro_rated_Rent_Charge
                            Me.lblBankAccount.Visible = False
                            Me.cboMonth.Visible = True
                            Me.lblMonth.Visible = True
                            Me.cboMonth.Enabled = True
                            Me.lblMonth.Enabled = True
                        Case P3TransType.tranNSF_Fee_Charge
                            Me.txtCheck.Enabled = True
                            Me.cboNSF.Visible = True
                            Me.lblNSF.Visible = True

                        Case P3TransType.Tenant_Refund_Check
                            Me.lblBankAccount.Visible = True
                            Me.cboBankAccount.Visible = True
                            Me.lblBankAccount.Enabled = True
                            Me.cboBankAccount.Enabled = True
                    End Select
                Case "N"
                    Select Case myTType.trans_code
                        Case P3TransType.Security_Deposit_Refund
                            Me.cboDepTrans.Visible = True
                            Me.lblDepTrans.Visible = True
                            Me.txtAmount.Enabled = False
                        Case Else
                            Me.txtCheck.Enabled = True
                            Me.cboTender.Enabled = True
                    End Select
            End Select
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "SetRelevantControls", "")
        End Try
    End Sub

    ''' <summary>
    ''' Reads the tenant's full record before passing it to LoadTSummary, whereas Load passes only
    ''' the key fields.
    ''' </summary>
    Public Sub SetSummary()
        If Me.cboTenant.SelectedIndex > 0 Then
            Dim myTenant As New P3Logic.clstenant
            myTenant.tenant_id = P3_UI_Module.GetComboKey(cboTenant.SelectedItem)
            myTenant.GetRecord(CoID, SiteID, P3_UI_Module.thisUser.user_id)

            LoadTSummary(myTenant)
            cboTranType.Focus()
        End If
    End Sub

    ''' <summary>
    ''' When Enter is pressed, the tenant combo moves focus to the transaction type and a control
    ''' tagged "TDate" moves focus to Post. Every other control goes to the shared module handler.
    ''' Routing compares Tag values, not control names.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles cboTenant.KeyPress, cboTender.KeyPress, cboTranType.KeyPress, cboBankAccount.KeyPress, _
        txtNotes.KeyPress, txtCheck.KeyPress, txtAmount.KeyPress, cboMonth.KeyPress, cboNSF.KeyPress
        If e.KeyChar = ChrW(Keys.Return) Then
            If sender.Tag = "cboTenant" Then
                e.Handled = True
                Me.cboTranType.Focus()
            ElseIf sender.Tag = "TDate" Then
                e.Handled = True
                Me.cmdPost.Focus()
            Else
                P3_UI_Module.Control_KeyPress_Handler(Me, sender, e)
            End If
        End If
    End Sub

    ''' <summary>
    ''' These focus, validation and text handlers all forward to the matching shared handlers in
    ''' P3_UI_Module, passing this form as the owner.
    ''' </summary>
    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.Enter, cboTender.Enter, cboTranType.Enter, cboBankAccount.Enter, _
        txtNotes.Enter, txtCheck.Enter, txtAmount.Enter, cboMonth.Enter, cboNSF.Enter, txtDate.Enter
        P3_UI_Module.Control_Enter_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.Leave, cboTender.Leave, cboTranType.Leave, cboBankAccount.Leave, _
        txtNotes.Leave, txtCheck.Leave, txtAmount.Leave, cboMonth.Leave, cboNSF.Leave, txtDate.Leave
        P3_UI_Module.Control_Leave_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.Validated, cboTender.Validated, cboTranType.Validated, cboBankAccount.Validated, _
        txtNotes.Validated, txtCheck.Validated, txtAmount.Validated, cboMonth.Validated, cboNSF.Validated
        P3_UI_Module.Control_Validated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) _
        Handles cboTenant.Invalidated, cboTender.Invalidated, cboTranType.Invalidated, cboBankAccount.Invalidated, _
        txtNotes.Invalidated, txtCheck.Invalidated, txtAmount.Invalidated, cboMonth.Invalidated, cboNSF.Invalidated
        P3_UI_Module.Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.GotFocus, cboTender.GotFocus, cboTranType.GotFocus, cboBankAccount.GotFocus, _
        txtNotes.GotFocus, txtCheck.GotFocus, txtAmount.GotFocus, cboMonth.GotFocus, cboNSF.GotFocus, txtDate.GotFocus
        P3_UI_Module.Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.LostFocus, cboTender.LostFocus, cboTranType.LostFocus, cboBankAccount.LostFocus, _
        txtNotes.LostFocus, txtCheck.LostFocus, txtAmount.LostFocus, cboMonth.LostFocus, cboNSF.LostFocus, txtDate.LostFocus
        P3_UI_Module.Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboTenant.TextChanged, cboTender.TextChanged, cboTranType.TextChanged, cboBankAccount.TextChanged, _
        txtNotes.TextChanged, txtCheck.TextChanged, txtAmount.TextChanged, cboMonth.TextChanged, cboNSF.TextChanged, txtDate.TextChanged
        P3_UI_Module.Control_TextChanged_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' Opens the tenant detail screen for the selected tenant inside the MDI parent; any failure is
    ''' ignored.
    ''' </summary>
    Private Sub cmdTenantDetails_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenantDetails.Click
        Try
            If cboTenant.SelectedIndex < 1 Then
                MsgBox("Please select the tenant whose details you wish to view!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            P3_UI_Module.View_Entity_Details(Nothing, Me, "tenant_id", "tenant", Me.MdiParent, P3_UI_Module.GetComboKey(cboTenant.SelectedItem))
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Runs the same action as the tenant details button.
    ''' </summary>
    Private Sub cmdViewLedger_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdViewLedger.Click
        Me.cmdTenantDetails.PerformClick()
    End Sub

    ''' <summary>
    ''' Choosing the "&lt; Add New &gt;" entry opens the new bank account screen. Comparing
    ''' SelectedItem with a string depends on late binding under Option Strict Off.
    ''' </summary>
    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged

        Try
            If iLoading = True Then Exit Sub

            If cboBankAccount.SelectedItem = "< Add New >" Then
                Call NewEntityScreen(Me, "bank_account", True)
            End If
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Runs the tenant change logic again on every activation so that the summary and lists are
    ''' reloaded. Because this also runs the type handler again, the amount is reset to the type's
    ''' default each time the form is activated.
    ''' </summary>
    Private Sub frmPostTrans_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            cboTenant_SelectedIndexChanged(cboTenant, New System.EventArgs)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Passes a tenant that holds only its id to the shared receipt printer.
    ''' </summary>
    Private Sub cmdPrintStatement_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrintStatement.Click
        Try
            Dim myTenant As New P3Logic.clstenant
            myTenant.tenant_id = P3_UI_Module.GetComboKey(cboTenant.SelectedItem)
            P3_UI_Module.PrintTenantReceipt(Me.MdiParent, myTenant)
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "post_trans:PrintStatement", "")
        End Try
    End Sub

    Private Sub txtDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.ValueChanged

    End Sub

    Private Sub cboBankAccount_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.Click

    End Sub

    Private Sub cboBankAccount_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.DoubleClick

    End Sub
End Class
