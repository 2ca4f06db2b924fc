' Shows a company and site's rent roll and lets the user post a quick payment for the selected
' tenant. LoadMainListView fills lvwRR from a stored procedure and then calls ClearSummary, which
' hides the payment group and resets last_tenant_id. Selecting a row loads that tenant's balance
' summary through LoadTSummary and shows the payment group. last_tenant_id skips the reload when
' the same tenant is selected again. cmdPost_Click validates the inputs, posts and applies the
' payment, reloads the list, then reselects the tenant so the summary comes back through the
' selection handler. The constructor installs the column sorter that lvwRR_ColumnClick depends on.
Imports Crownwood.Magic.Controls
Imports System.Data
Imports P3Logic


Partial Public Class frmRR

    ''' <summary>
    ''' Business-logic object shared by the selection, lease and property handlers to turn a tenant
    ''' ID into a name, lease ID or property ID.
    ''' </summary>
    Private myBus As New P3Logic.clsBusinessLogic
    ''' <summary>
    ''' Tenant whose summary is now shown in the labels. It is set only after LoadTSummary succeeds
    ''' and is cleared by ClearSummary. If it matches the next selection, the summary is not
    ''' reloaded.
    ''' </summary>
    Dim last_tenant_id As String

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    ''' <summary>
    ''' Stays False until Load has finished, so frmRR_Activated does not reload the list before the
    ''' form is set up.
    ''' </summary>
    Dim bLoaded As Boolean = False

    Private Sub frmRR_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try


            ' Shared formatting is applied first, before the combos are filled, the buttons are
            ' given icons and the list gets its columns.
            Call Standard_Form_Load_Formatting(Me, "")

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            ' Tender codes fill cboTender with a none entry. cmdPost_Click treats index 0 as no
            ' tender and resets to it after each post.
            Call PopulateCombo(cboTender, "payment_code", "description", "payment_type", "", comboBlankEntries.sNoneString, "", "")
            ' The bank account combo also gets an add-new entry. Choosing it opens a new bank
            ' account screen in cboBankAccount_SelectedIndexChanged_1.
            Call PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ' The configured default bank account is preselected only when one is set. An empty ID
            ' leaves the combo as filled.
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBankAccount, thisConfig.def_bank_account_id)
            End If
            SetButtonIcon(cmdSearch, P3Icons.iconSearch)
            SetButtonIcon(cmdRefresh, P3Icons.iconRefresh)
            SetButtonIcon(cmdPost, P3Icons.iconTransaction)
            SetButtonIcon(cmdProperty, P3Icons.iconProperty)
            SetButtonIcon(cmdTenant, P3Icons.iconUser)
            SetButtonIcon(cmdPostTRX, P3Icons.iconTransaction)

            ' The columns must exist before LoadMainListView adds rows.
            Call FormatListView()
            Call LoadMainListView()

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRR_Load", "")
        Finally
            ' Runs in Finally, so it is set even if loading failed. The first activation after
            ' opening therefore passes the bLoaded check in frmRR_Activated.
            bLoaded = True
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Rebuilds the column set from scratch. The order fixes the column indexes that the sorter
    ''' receives through ColumnClick.
    ''' </summary>
    Sub FormatListView()
        lvwRR.Columns.Clear()
        lvwRR.Columns.Add("Unit Code", 72)
        lvwRR.Columns.Add("Name", 186)
        lvwRR.Columns.Add("Move-In", 79)
        lvwRR.Columns.Add("Move-Out", 80)
        lvwRR.Columns.Add("Rent", 60, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Subsidy", 57, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Balance", 61, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Overdue", 61, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Deposit", 64, HorizontalAlignment.Left)
        lvwRR.Columns.Add("NSFs", 41, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Phone", 103)
        lvwRR.Columns.Add("Property Type", 94)
        lvwRR.Columns.Add("Property ID", 80, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Address", 146, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Tenant ID", 76, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Prop. Code", 97, HorizontalAlignment.Left)
        lvwRR.Columns.Add("P Manager", 97, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Prop. Type ID", 114, HorizontalAlignment.Left)
        lvwRR.Columns.Add("Tenant Status", 109, HorizontalAlignment.Left)
        ' Width 0 keeps the lease ID column in each item but hides it from view.
        lvwRR.Columns.Add("Lease ID", 0, HorizontalAlignment.Left)


    End Sub


    ''' <summary>
    ''' Reloads every row and resets the summary. Load, Refresh, the option buttons, Activated and a
    ''' successful post all call it.
    ''' </summary>
    Sub LoadMainListView()


        Try
            'Call the Business Object Selection Method here
            Dim dLib As New P3DataLib.classDataLib(ConnectionString)

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            Dim bShowAll As Boolean

            ' bShowAll follows the option buttons and is passed straight to LoadRRListView, which
            ' decides what it filters.
            If optAll.Checked Then bShowAll = False Else bShowAll = True

            ' Single quotes in CoID are doubled so the value stays inside its string literal, so
            ' A'B becomes 'A''B'. SiteID is appended bare as the second argument.
            Dim sSQL As String = " exec P3_ui_get_rentroll '" & Replace(CoID, "'", "''") & "'," & SiteID & ""

            Dim dt As DataTable

            ' The "tenant_id" argument names the key field. Every handler in this form reads the
            ' row's Tag as the tenant ID.
            LoadRRListView(lvwRR, sSQL, P3ImageList, 18 _
                                , 0, False, "tenant_id", "", bShowAll, "", "")

            dt = Nothing

            ' Every reload blanks the summary and hides the payment group. ClearSummary also
            ' resets last_tenant_id.
            Call ClearSummary()
            ' The caption count is taken after the load, so it reflects the rows actually shown.
            Me.Text = "Rent-Roll: (" & lvwRR.Items.Count & ") Leases."


        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadMainListView", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try


    End Sub


    ''' <summary>
    ''' Opens the tenant details for the selected row. lvwRR_DoubleClick makes the same call.
    ''' </summary>
    Private Sub cmdTenant_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdTenant.Click
        View_Entity_Details(lvwRR, Me, "tenant_id", "tenant", Me.MdiParent, "")
    End Sub

    ''' <summary>
    ''' Fills both group captions and the summary for the newly selected tenant. A selection that
    ''' leaves no row selected changes nothing here.
    ''' </summary>
    Private Sub lvwRR_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRR.SelectedIndexChanged
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            If lvwRR.SelectedItems.Count > 0 Then


                Dim sID As String = lvwRR.SelectedItems(0).Tag

                grpPayment.Visible = True

                ' Exit Sub inside Try still runs Finally, so the cursor is reset. The payment
                ' group is shown before this check, so it is visible for the cached tenant too.
                ' The summary labels are not refilled in that case.
                If last_tenant_id = sID Then Exit Sub

                grpSummary.Text = "TenantGlance(tm) for: " _
                & myBus.GetTenantNameByID(sID, SiteID, CoID) _
                & " (" & sID & ")"
                grpPayment.Text = "Post Payment for: " _
                & myBus.GetTenantNameByID(sID, SiteID, CoID) _
                & " (" & sID & ")"

                ' The tenant record is fetched with the current user, but LoadTSummary reads only
                ' its tenant_id.
                Dim T As New clstenant
                T.tenant_id = sID
                T.GetRecord(CoID, SiteID, thisUser.user_id)
                Call LoadTSummary(T)
                ' Set only after LoadTSummary returns. If that call throws, the cache is not
                ' updated and the next selection of this tenant tries again.
                last_tenant_id = sID

            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "lvwRR_DoubleClick", "")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lvwRR_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwRR.DoubleClick

        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor

            View_Entity_Details(lvwRR, Me, "tenant_id", "tenant", Me.MdiParent, "")

            Me.Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            UIErrorMessage(Me, ex, "lvwRR_DoubleClick", "")
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Sub


    ''' <summary>
    ''' Reads the tenant's balance record and copies it into the summary text boxes. Errors are
    ''' wrapped and rethrown, so the caller's UIErrorMessage reports them.
    ''' </summary>
    Private Function LoadTSummary(ByVal T As clstenant)
        Dim tb As New P3Logic.clsTBalance
        Try
            Me.Cursor = System.Windows.Forms.Cursors.WaitCursor
            tb.tenant_id = T.tenant_id

            tb.GetData(CoID, SiteID, T.tenant_id)

            txtBalance.Text = Format(tb.balance, "Currency")
            txtOverdue.Text = Format(tb.over_due, "Currency")
            txtNSF.Text = tb.nsfs
            txtDeposit.Text = Format(tb.total_deposit, "Currency")
            ' A value that is not a date shows as blank. A tenant with a move-in date but no
            ' move-out shows as the move-in date followed by " - ".
            txtMovein.Text = IIf(isDate(tb.move_in), tb.move_in, "") & " - " & IIf(isDate(tb.move_out), tb.move_out, "")
            txtPropID.Text = tb.property_id
            txtRent.Text = Format(tb.rent, "Currency")
            txtUnitCode.Text = tb.unit_code
            ' The payment amount is prefilled with the current balance. The user can still edit it
            ' before posting.
            txtAmount.Text = Format(tb.balance, "Currency")
            Me.Cursor = System.Windows.Forms.Cursors.Default
        Catch ex As Exception
            Throw New Exception("tenant_ledger.aspx::LoadTSummary" & ex.ToString, ex)
        Finally
            Me.Cursor = System.Windows.Forms.Cursors.Default
        End Try
    End Function

    ''' <summary>
    ''' Rebuilds the list on demand. This is also the way to refresh lists of 100 or more rows,
    ''' which frmRR_Activated does not reload.
    ''' </summary>
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Call LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRR_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' These link handlers delegate to the matching buttons or open other forms as MDI children of
    ''' this form's parent.
    ''' </summary>
    Private Sub lnkPropertyDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        cmdProperty.PerformClick()
    End Sub

    Private Sub lnkPostTrans_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim f As New frmPostTrans
            ' With no selection, the transaction form opens without a tenant preset.
            If lvwRR.SelectedItems.Count > 0 Then f.tenant_id = lvwRR.SelectedItems(0).Tag
            f.MdiParent = Me.MdiParent
            f.Show()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lnkNewTenant_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim t As New tenant
            t.MdiParent = Me.MdiParent
            t.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lnkLeaseDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        cmdLease.PerformClick()
    End Sub

    Private Sub lnkTenantDetails_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        cmdTenant.PerformClick()
    End Sub

    Private Sub lnkNewLease_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim l As New frmLeaseWiz
            l.MdiParent = Me.MdiParent
            l.Show()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lnkNewProperty_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim l As New property_details
            l.MdiParent = Me.MdiParent
            l.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub TreeView1_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    Private Sub treeRR_AfterSelect(ByVal sender As Object, ByVal e As System.Windows.Forms.TreeViewEventArgs)

    End Sub

    ''' <summary>
    ''' Looks up the selected tenant's lease ID and opens the lease form on it. With no selection it
    ''' only shows a message.
    ''' </summary>
    Private Sub cmdLease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdLease.Click
        If lvwRR.SelectedItems.Count > 0 Then
            Dim L As New lease
            L.KeyValue = myBus.GetTenantLeaseIDByTenantID(lvwRR.SelectedItems(0).Tag, SiteID, CoID)
            L.MdiParent = Me.MdiParent
            L.Show()
        Else
            MsgBox("Please select an item from list first!", MsgBoxStyle.Information, Application.ProductName)
        End If
    End Sub

    Private Sub optAll_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LoadMainListView()
    End Sub
    Private Sub optDelinq_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Call LoadMainListView()
    End Sub

    ''' <summary>
    ''' Every event of the five payment inputs is routed to the shared handlers, passing this form
    ''' and the control that raised it.
    ''' </summary>
    Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) _
        Handles cboBankAccount.KeyPress, cboTender.KeyPress, txtAmount.KeyPress, txtCheck.KeyPress, txtMemo.KeyPress

        Control_KeyPress_Handler(Me, sender, e)

    End Sub
    Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.Enter, cboTender.Enter, txtAmount.Enter, txtCheck.Enter, txtMemo.Enter

        Control_Enter_Handler(Me, sender, e)
    End Sub
    Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.Leave, cboTender.Leave, txtAmount.Leave, txtCheck.Leave, txtMemo.Leave

        Control_Leave_Handler(Me, sender, e)
    End Sub
    Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.Validated, cboTender.Validated, txtAmount.Validated, txtCheck.Validated, txtMemo.Validated

        Control_Validated_Handler(Me, sender, e)
    End Sub
    Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) _
        Handles cboBankAccount.Invalidated, cboTender.Invalidated, txtAmount.Invalidated, txtCheck.Invalidated, txtMemo.Invalidated

        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.GotFocus, cboTender.GotFocus, txtAmount.GotFocus, txtCheck.GotFocus, txtMemo.GotFocus

        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.LostFocus, cboTender.LostFocus, txtAmount.LostFocus, txtCheck.LostFocus, txtMemo.LostFocus

        Control_LostFocus_Handler(Me, sender, e)
    End Sub
    Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) _
        Handles cboBankAccount.TextChanged, cboTender.TextChanged, txtAmount.TextChanged, txtCheck.TextChanged, txtMemo.TextChanged

        Control_TextChanged_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Checks run in order and each stops on the first failure: a row must be selected, a tender
    ''' chosen, and a check number given for tender CH.
    ''' </summary>
    Private Sub cmdPost_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdPost.Click
        Try


            If lvwRR.SelectedItems.Count < 1 Then


                MsgBox("Tenant was not selected!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub


            End If


            ' Rejects both no selection (-1) and index 0, the none entry.
            If cboTender.SelectedIndex < 1 Then
                MsgBox("The Tender type was not specified!", MsgBoxStyle.Critical, Application.ProductName)
                cboTender.Focus()
                Exit Sub
            End If

            If GetComboKey(cboTender.SelectedItem) = "CH" And txtCheck.Text.Length < 1 Then
                MsgBox("The check number was not specified!", MsgBoxStyle.Critical, Application.ProductName)
                txtCheck.Focus()
                Exit Sub
            End If

            Cursor = System.Windows.Forms.Cursors.WaitCursor
            Dim strTenantID As String = lvwRR.SelectedItems(0).Tag
            ' Tenant IDs of four characters or fewer are rejected as invalid and nothing is
            ' posted.
            If Len(strTenantID) > 4 Then
                Dim tb As New P3Logic.clsTBalance
                tb.tenant_id = strTenantID

                tb.GetData(CoID, SiteID, tb.tenant_id)
                ' A zero or negative balance asks for confirmation. Answering Yes leaves without
                ' posting; answering No goes on and posts, which can leave a credit balance.
                If tb.balance <= 0 Then
                    If MsgBox("You are posting a Payment for a tenant with no balance or zero amount due. If this is your first transaction for this tenant, you should post a Rent Charge first or use the Rent Billing Manager under the Management menu to automatically post to all active leases. Thereafter you can post payments to the tenant's account. " & vbCrLf & vbCrLf & "You can still proceed to post this payment resulting in a credit balance for the tenant's account. To continue press No to cancel and post the Rent Charges first press Yes.", MsgBoxStyle.Exclamation + MsgBoxStyle.YesNo, Application.ProductName) = MsgBoxResult.Yes Then
                        Exit Sub
                    End If
                End If


                ' Property and lease IDs are looked up from the tenant ID and passed to
                ' ProcessTrans with today's date, the tender key, the amount text and the selected
                ' bank account key.
                Dim B As New P3Logic.clsBusinessLogic


                'Hardcoded trx_code = 9000
                B.ProcessTrans(CoID, SiteID, strTenantID, "9000", GetComboKey(cboTender.SelectedItem), txtAmount.Text, Now.ToShortDateString, txtCheck.Text, txtMemo.Text, B.GetTenantPropertyIDByTenantID(strTenantID, SiteID, CoID), B.GetTenantLeaseIDByTenantID(strTenantID, SiteID, CoID), thisUser.user_id, GetComboKey(cboBankAccount.SelectedItem), "", "", False, Nothing, "")
                ' The payment is applied to the open charges, as frmPostTrans does after a post.
                B.ApplyTenantCreditByLineItem(strTenantID, SiteID, CoID, thisUser.user_id)


                ' The summary is refreshed at once. LoadMainListView below clears it and
                ' last_tenant_id again, and the summary comes back when SetSelectedIndex reselects
                ' the row.
                Dim t As New clstenant
                t.tenant_id = strTenantID
                t.GetRecord(CoID, SiteID, thisUser.user_id)
                Call LoadTSummary(t)

                last_tenant_id = strTenantID

            Else
                MsgBox("Invalid tenant record selected!", MsgBoxStyle.Critical, Application.ProductName)
            End If

            LoadMainListView()
            ' The integer 0 becomes the text "0". The inputs are cleared for the next payment, and
            ' the tender combo is reset to index 0.
            txtAmount.Text = 0
            txtCheck.Text = ""
            txtMemo.Text = ""
            cboTender.SelectedIndex = 0
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBankAccount, thisConfig.def_bank_account_id)
            End If
            ' Reselecting the row raises SelectedIndexChanged. last_tenant_id was just cleared, so
            ' that handler shows the payment group and reloads the summary. The reselect also runs
            ' after an invalid-tenant message, as long as the ID is not empty.
            If Len(strTenantID) > 0 Then SetSelectedIndex(strTenantID)
            Cursor = System.Windows.Forms.Cursors.Default

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdPost_Click", "")
        Finally
            Cursor = System.Windows.Forms.Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' Also raised when Load preselects the default account, but only the add-new entry triggers
    ''' the new-entity screen.
    ''' </summary>
    Private Sub cboBankAccount_SelectedIndexChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged
        If cboBankAccount.SelectedItem = "< Add New >" Then
            NewEntityScreen(Me, "bank_account", False)
        End If
    End Sub

    Private Sub frmRR_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try

            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            ' Reloads only after Load and only for lists under 100 rows. Longer lists keep their
            ' rows when the user returns to the form.
            If bLoaded And lvwRR.Items.Count < 100 Then
                Dim strCurrentID As String
                ' strCurrentID stays Nothing with no selection. Len(Nothing) is 0, so no
                ' reselection is attempted.
                If lvwRR.SelectedItems.Count > 0 Then strCurrentID = lvwRR.SelectedItems(0).Tag
                Call LoadMainListView()
                If Len(strCurrentID) > 0 Then SetSelectedIndex(strCurrentID)
                ' The summary for the reselected row is also reloaded directly here.
                If lvwRR.SelectedItems.Count > 0 Then
                    If lvwRR.SelectedItems.Count > 0 Then
                        strCurrentID = lvwRR.SelectedItems(0).Tag
                    End If
                    ' Uses the same more-than-four-characters rule as cmdPost_Click. Shorter or
                    ' missing IDs leave the summary cleared.
                    If Len(strCurrentID) > 4 Then
                        Dim t As New clstenant
                        t.tenant_id = strCurrentID
                        t.GetRecord(CoID, SiteID, thisUser.user_id)
                        Call LoadTSummary(t)
                    Else
                        Call ClearSummary()
                    End If
                Else
                    Call ClearSummary()
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRR_Activated", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    ''' <summary>
    ''' Blanks the summary labels and hides the payment group, so posting needs a fresh selection.
    ''' The group captions and txtAmount keep their old text.
    ''' </summary>
    Sub ClearSummary()
        txtBalance.Text = ""
        txtOverdue.Text = ""
        txtNSF.Text = ""
        txtDeposit.Text = ""
        txtMovein.Text = ""
        txtPropID.Text = ""
        txtRent.Text = ""
        txtUnitCode.Text = ""
        ' The labels are blank, so the next selection must reload the summary.
        last_tenant_id = Nothing
        grpPayment.Visible = False
    End Sub

    ''' <summary>
    ''' Selects the first row whose Tag equals sID and stops. If nothing matches, the selection is
    ''' left as it is.
    ''' </summary>
    Sub SetSelectedIndex(ByVal sID As String)

        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor

            For Each lvItem As ListViewItem In lvwRR.Items
                If lvItem.Tag = sID Then
                    lvItem.Selected = True
                    Exit Sub
                End If
            Next


        Catch ex As Exception
            UIErrorMessage(Me, ex, "SetSelectedIndex", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub cmdNewLease_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNewLease.Click
        Try
            Dim l As New frmLeaseWiz
            l.MdiParent = Me.MdiParent
            l.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Passes the selected tenant ID, if any, to the full transaction form. Unlike the link
    ''' version, errors here are reported.
    ''' </summary>
    Private Sub cmdPostTRX_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPostTRX.Click
        Try
            Dim f As New frmPostTrans
            If lvwRR.SelectedItems.Count > 0 Then f.tenant_id = lvwRR.SelectedItems(0).Tag
            f.MdiParent = Me.MdiParent
            f.Show()
        Catch ex As Exception

            UIErrorMessage(Me, ex, "cmdPostTRX_Click", "")
        End Try

    End Sub
    ''' <summary>
    ''' Turns the selected tenant into its property ID and opens the property details on it.
    ''' </summary>
    Private Sub cmdProperty_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cmdProperty.Click
        Try
            If lvwRR.SelectedItems.Count > 0 Then


                Dim T As New property_details
                T.KeyValue = myBus.GetTenantPropertyIDByTenantID(lvwRR.SelectedItems(0).Tag, SiteID, CoID)
                T.MdiParent = Me.MdiParent
                T.Show()
            Else
                MsgBox("Please select an item from list first!", MsgBoxStyle.Information, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdProperty_Click", "")
        End Try
    End Sub

    Private Sub grpSummary_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpSummary.Enter

    End Sub

    ''' <summary>
    ''' Both option buttons reload the list through this one handler. bShowAll is read again from
    ''' optAll on each reload.
    ''' </summary>
    Private Sub optAll_CheckedChanged_1(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles optDelinq.CheckedChanged, optAll.CheckedChanged
        Try
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.WaitCursor
            Call LoadMainListView()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRR_Load", "")
        Finally
            System.Windows.Forms.Cursor.Current = System.Windows.Forms.Cursors.Default
        End Try
    End Sub

    Private Sub lnkSearch_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        cmdSearch.PerformClick()
    End Sub

    Private Sub cmdSearch_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSearch.Click
        Try
            Dim s As New frmSearch
            s.MdiParent = Me.MdiParent
            s.Show()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lnkManageRentPosting_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim r As New frmRentLateMan
            r.MdiParent = Me.MdiParent
            r.Show()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub lnkPreferences_LinkClicked(ByVal sender As System.Object, ByVal e As System.Windows.Forms.LinkLabelLinkClickedEventArgs)
        Try
            Dim r As New frmSystemPref
            r.MdiParent = Me.MdiParent
            r.Show()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Created in the constructor and set as lvwRR's item sorter. ColumnClick changes its column
    ''' and order, then calls Sort.
    ''' </summary>
    Private lvwColumnSorter As ListViewColumnSorter

    ''' <summary>
    ''' Clicking a new column sorts it ascending. Clicking the same column again flips the order, so
    ''' two clicks on column 2 give ascending, then descending.
    ''' </summary>
    Private Sub lvwRR_ColumnClick(ByVal sender As Object, _
       ByVal e As System.Windows.Forms.ColumnClickEventArgs) _
       Handles lvwRR.ColumnClick
        Try
            ' Determine if the clicked column is already the column that is 
            ' being sorted.
            If (e.Column = lvwColumnSorter.SortColumn) Then
                ' Reverse the current sort direction for this column.
                If (lvwColumnSorter.Order = SortOrder.Ascending) Then
                    lvwColumnSorter.Order = SortOrder.Descending
                Else
                    lvwColumnSorter.Order = SortOrder.Ascending
                End If
            Else
                ' Set the column number that is to be sorted; default to 
                ' ascending.
                lvwColumnSorter.SortColumn = e.Column
                lvwColumnSorter.Order = SortOrder.Ascending
            End If


            ' Sort uses the sorter settings just changed, so they must be set before this call.
            lvwRR.Sort()


        Catch ex As Exception
            'Do nothing - NO DATA
        End Try

    End Sub
    ''' <summary>
    ''' The sorter is created after InitializeComponent, since lvwRR exists only from that point.
    ''' ColumnClick relies on it not being Nothing.
    ''' </summary>
    Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

        ' Create an instance of a ListView column sorter and assign 
        ' it to the ListView control.
        lvwColumnSorter = New ListViewColumnSorter()
        Me.lvwRR.ListViewItemSorter = lvwColumnSorter

    End Sub

End Class
