' Lists the company and site's undeposited transactions, lets the user tick some, and turns the
' ticked set into one bank deposit. CalculateTotals fills the per-payment-type counts and sums in
' the form fields, and cmdMakeDeposit later reads those fields, so totals must be recomputed after
' every check change. Making a deposit asks GLLogic for a deposit register, then stamps each
' ticked transaction with that register's date, journal and bank account. It then offers to print
' the ticket for the new journal batch.
Option Strict Off
Option Explicit On 
Imports P3Logic
Public Class frmGDeposit

    Private myBus As New clsBusinessLogic

    ''' <summary>
    ''' In VB.NET the trailing As Long types all five counters, while iLoading stays Boolean; these
    ''' fields are written by CalculateTotals and read by cmdMakeDeposit.
    ''' </summary>
    Dim iLoading As Boolean, CCCount, CheckCount, MOCount, CashCount, OtherCOunt As Long
    ''' <summary>
    ''' The five bucket totals add up to the same amount as TotalIncome plus TotalLiabilities,
    ''' because each ticked item adds its absolute credit once to a bucket and once to income or
    ''' liability.
    ''' </summary>
    Dim CCTot, CheckTot, MOTot, CashTot, OtherTot, TotalLiabilities, TotalIncome As Decimal

    Private Sub frmCreateDep_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' While iLoading is set, cboBank_Click ignores events raised by filling the combo;
            ' Finally clears it even if loading fails.
            iLoading = True
            lvwPayments.CheckBoxes = True
            PopulateCombo(cboBank, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ' A bank is preselected only when the configuration names a default one.
            If thisConfig.def_bank_account_id.Length > 0 Then
                SetComboItem(cboBank, thisConfig.def_bank_account_id)
            End If
            LoadList()
            CalculateTotals()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmCreateDep_Load", "")
        Finally
            iLoading = False
        End Try

    End Sub
    Sub LoadList()
        Try
            Dim sSQL As Object 'String
            ' Doubling apostrophes keeps a quote inside CoID within its string literal; SiteID is
            ' appended unquoted.
            sSQL = "exec p3_ui_get_undeposited_trans '" & Replace(CoID, "'", "''") & "'," & SiteID
            LoadListView(lvwPayments, sSQL, P3ImageList, P3Icons.iconPayment, 0, False, "", "", "trans_id", False)
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadList", "")
        End Try

    End Sub
    Sub CalculateTotals()
        Try
            Dim i As Integer, ListItem As System.Windows.Forms.ListViewItem
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' The deposit button is enabled only while at least one item is ticked.
            cmdMakeDeposit.Enabled = False
            If lvwPayments.CheckedItems.Count > 0 Then
                cmdMakeDeposit.Enabled = True
            End If
            ' Every counter is reset, so each call rebuilds the figures from the current ticks
            ' rather than adjusting them.
            CCCount = 0
            CheckCount = 0
            MOCount = 0
            CashCount = 0
            OtherCOunt = 0
            CCTot = 0
            CheckTot = 0
            MOTot = 0
            CashTot = 0
            OtherTot = 0
            TotalLiabilities = 0
            TotalIncome = 0
            ' Each ticked row's Text is used as a trans_id and its record is fetched again, one
            ' GetRecord per ticked item.
            For Each ListItem In lvwPayments.CheckedItems
                Dim Ctrans As New clstrans
                Ctrans.trans_id = ListItem.Text
                Ctrans.GetRecord(CoID, SiteID, thisUser.user_id)

                ' Amounts are added as absolute values. For example, a "CS" item with credit -50
                ' raises CashCount by 1 and CashTot by 50, and any code outside the four listed
                ' goes to Other.
                Select Case Ctrans.payment_code
                    Case "CS"
                        CashCount = CashCount + 1
                        CashTot = CashTot + System.Math.Abs(Ctrans.credit)
                    Case "CH"
                        CheckCount = CheckCount + 1
                        CheckTot = CheckTot + System.Math.Abs(Ctrans.credit)
                    Case "CC"
                        CCCount = CCCount + 1
                        CCTot = CCTot + System.Math.Abs(Ctrans.credit)
                    Case "MO"
                        MOCount = MOCount + 1
                        MOTot = MOTot + System.Math.Abs(Ctrans.credit)
                    Case Else
                        OtherCOunt = OtherCOunt + 1
                        OtherTot = OtherTot + System.Math.Abs(Ctrans.credit)
                End Select

                ' Only effect "C" counts as income; every other value, including an empty one, is
                ' added to liabilities.
                If Ctrans.effect = "C" Then
                    TotalIncome = TotalIncome + System.Math.Abs(Ctrans.credit)
                Else
                    TotalLiabilities = TotalLiabilities + System.Math.Abs(Ctrans.credit)
                End If
            Next
            ' Counts are shown in parentheses beside their currency totals.
            txtTCash.Text = "(" & CashCount & ")"
            txtTCheck.Text = "(" & CheckCount & ")"
            txtTCC.Text = "(" & CCCount & ")"
            txtTMO.Text = "(" & MOCount & ")"
            txtTOther.Text = "(" & OtherCOunt & ")"

            txtCash.Text = Format(CashTot, "currency")
            txtCheck.Text = Format(CheckTot, "currency")
            txtCC.Text = Format(CCTot, "currency")
            txtMO.Text = Format(MOTot, "currency")
            txtOther.Text = Format(OtherTot, "currency")


            ' Here + binds tighter than &, so the five counts are summed before being wrapped.
            ' Counts of 2, 1, 0, 0 and 0 show "(3)".
            txtT.Text = "(" & CCCount + CheckCount + MOCount + CashCount + OtherCOunt & ")"
            txtTotal.Text = Format(CCTot + CheckTot + MOTot + CashTot + OtherTot, "currency")

            txtLiability.Text = Format(TotalLiabilities, "currency")
            txtIncome.Text = Format(TotalIncome, "currency")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "CalculateTotals", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try

    End Sub

    ''' <summary>
    ''' ItemCheck is raised before the item's Checked state changes, so CheckedItems here still
    ''' holds the old selection; the recompute is posted so it runs once the change has landed.
    ''' </summary>
    Private Sub lvwPayments_ItemCheck(ByVal sender As Object, ByVal e As System.Windows.Forms.ItemCheckEventArgs) Handles lvwPayments.ItemCheck
        Me.BeginInvoke(New MethodInvoker(AddressOf CalculateTotals))
    End Sub

    Private Sub cmdCancel_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCancel.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try

    End Sub

    Private Sub cmdAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdAll.Click
        Try
            Dim li As Windows.Forms.ListViewItem
            ' Setting Checked raises ItemCheck, which posts its own recompute; the direct call
            ' below updates the totals at once.
            For Each li In lvwPayments.Items
                If li.Checked = False Then
                    li.Checked = True
                End If
            Next
            CalculateTotals()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNone.Click
        Try
            Dim li As Windows.Forms.ListViewItem
            For Each li In lvwPayments.Items
                If li.Checked = True Then
                    li.Checked = False
                End If
            Next
            CalculateTotals()
        Catch ex As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Selection changes and mouse releases also trigger a recompute, so the totals follow clicks
    ''' on the list.
    ''' </summary>
    Private Sub lvwPayments_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles lvwPayments.SelectedIndexChanged
        Try
            CalculateTotals()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub lvwPayments_MouseUp(ByVal sender As Object, ByVal e As System.Windows.Forms.MouseEventArgs) Handles lvwPayments.MouseUp
        Try
            CalculateTotals()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' On reactivation, for example after returning from the new bank account screen, the combo and
    ''' list are reloaded. The chosen bank and the ticked trans_ids are saved first and put back
    ''' afterwards.
    ''' </summary>
    Private Sub frmGDeposit_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            Dim sBank As String = GetComboKey(cboBank.SelectedItem)
            Dim checkedIds As New System.Collections.Generic.List(Of String)
            For Each cli As System.Windows.Forms.ListViewItem In lvwPayments.CheckedItems
                checkedIds.Add(cli.Text)
            Next
            PopulateCombo(cboBank, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            If Len(sBank) > 0 Then
                SetComboItem(cboBank, sBank)
            End If
            LoadList()
            For Each cli As System.Windows.Forms.ListViewItem In lvwPayments.Items
                ' Ticks are restored by matching item Text, so transactions no longer in the
                ' reloaded list simply drop out.
                If checkedIds.Contains(cli.Text) Then
                    cli.Checked = True
                End If
            Next
            CalculateTotals()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboBank_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBank.Click
        Try
            If iLoading Then
                Exit Sub
            End If
            ' Picking the literal "< Add New >" entry opens the bank account entry screen;
            ' Activated then refreshes the combo.
            If cboBank.SelectedItem = "< Add New >" Then
                NewEntityScreen(Me, "bank_account", True)
            End If
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdMakeDeposit_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMakeDeposit.Click
        Try
            Dim tDate As Date, creg, newJ As New GLLogic.clsregister, transbank As clsbank_account, sBatch As String = ""

            ' TotalDep uses the figures from the last CalculateTotals run, not a fresh pass over
            ' the list.
            Dim TotalDep As Decimal = CCTot + CheckTot + MOTot + CashTot + OtherTot
            If Len(GetComboKey(cboBank.SelectedItem)) < 1 Then
                MsgBox("Please specify the Bank Account!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            Try
                ' With Option Strict Off the text is converted to a Date implicitly; a conversion
                ' error is caught to show the date message.
                tDate = txtDepDate.Text
            Catch ex As Exception
                MsgBox("Please enter valid Deposit Date!", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End Try
            ' The warning appears only when the ticked set mixes income and liability items;
            ' either kind alone proceeds silently.
            If TotalLiabilities > 0 And TotalIncome > 0 Then
                If MsgBox("You are depositing Regular Tenant Payments and Security Deposit items in the same Bank Account. Are you sure you wish to continue? If you proceed all Security Deposit ledger entries will be recorded in the Security Deposit Liability Account. Press Y to continue and No to cancel.", MsgBoxStyle.YesNo + MsgBoxStyle.Exclamation, Application.ProductName) = MsgBoxResult.No Then
                    Exit Sub
                End If
            End If

            transbank = New clsbank_account
            transbank.bank_account_id = GetComboKey(cboBank.SelectedItem)
            transbank.GetRecord(CoID, thisUser.user_id)
            Dim DepositTicket As GLLogic.GLLogic = New GLLogic.GLLogic
            ' The total, income and liability amounts are passed separately along with the bank's
            ' account code.
            creg = DepositTicket.AddBankDeposit(CoID, transbank.bank_account_id, transbank.account_code, txtDepDate.Value, TotalIncome + TotalLiabilities, TotalIncome, TotalLiabilities, thisUser.user_id)
            If (creg IsNot Nothing) Then
                sBatch = sBatch & creg.journal_id
            End If
            ' sBatch is non-empty only when a register with a journal id came back, so it serves
            ' as the success signal.
            If sBatch.Length > 0 Then
                Dim li As System.Windows.Forms.ListViewItem
                For Each li In lvwPayments.CheckedItems
                    Dim ctrans As New clstrans()
                    ctrans.trans_id = li.Text
                    ctrans.GetRecord(CoID, SiteID, thisUser.user_id)
                    ctrans.deposited = True
                    ' Each transaction is linked back to the deposit through the register's date,
                    ' journal and bank account, and is marked deposited.
                    ctrans.deposit_date = creg.check_date
                    ctrans.journal_id = creg.journal_id
                    ctrans.bank_account_id = creg.bank_account_id
                    ctrans.UpdateRecord(CoID, SiteID, thisUser.user_id)
                Next
                ' The list is reloaded so the newly deposited items leave the list.
                LoadList()
            Else
                MsgBox("There was an error making your Deposit. Please try again later.", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            If sBatch.Length > 0 Then
                If MsgBox("The deposit batch totalling " & Format(TotalDep, "currency") & " has been created. The Journal Entry Batch # is [" & sBatch & "]. Would you like to print the deposit ticket now?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.Yes Then

                    Dim cJ As New GLLogic.clsjournal
                    ' The journal is loaded by the batch id so the ticket can be printed from it.
                    cJ.journal_id = sBatch
                    cJ.GetRecord(CoID, thisUser.user_id)

                    PrintDepositTicket(Me.MdiParent, cJ)
                End If
            Else
                MsgBox("There was an error making your Deposit. Please try again later.", MsgBoxStyle.Critical, Application.ProductName)
                Exit Sub
            End If
            ' After a successful deposit the form closes whether or not the ticket was printed.
            Me.Close()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdMakeDeposit_Click", "")
        End Try
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub
End Class
