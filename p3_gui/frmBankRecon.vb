''' <summary>
''' Lets the user reconcile a bank account against its statement. The user enters a statement
''' balance and a statement date, then picks an account. That choice looks up the account record,
''' shows its GL balance as of the date, and fills two grids with the register's non-void entries:
''' payments go to the checks grid and everything else to the deposits grid. Every row starts ticked
''' as cleared. Each cell edit recomputes the cleared balance and its difference from the statement.
''' Changing the date re-runs the account selection so both balances and grids follow the new date.
''' </summary>
Public Class frmBankRecon
    Inherits p3_gui.clsP3DetailForm


    Private strKeyValue As String
    Public strKeyName As String = "register_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "register"
    Public myRegister As GLLogic.clsregister
    ''' <summary>
    ''' Guard flag that stops the combo handler and SetTotals from acting while controls are being
    ''' filled programmatically, since filling them raises their change events.
    ''' </summary>
    Private iLoading As Boolean = False
    Private iAddingNewItem As Boolean = False
    ''' <summary>
    ''' The account currently selected. LoadItems and SetTotals read its account_code after the
    ''' combo handler fills it with GetRecord.
    ''' </summary>
    Private myBank As New GLLogic.clsbank_account

    Private myGL As New GLLogic.GLLogic
    Private Sub frmBankRecon_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' When the GL module is off the form closes at once. The Finally block still resets
            ' iLoading.
            If Not GLModuleEnabled(Me) Then
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception
                End Try
                Exit Sub
            End If
            iLoading = True
            fgChecks.Rows.Count = 1
            fgDeposit.Rows.Count = 1
            ' Only January gives a previous month in another year, so January defaults to Jan 1 of
            ' the current year. Any other month defaults to the first day of the previous month,
            ' e.g. in March the date becomes Feb 1.
            If Now.AddMonths(-1).Year <> Now.Year Then
                txtDate.Value = CDate("1/1/" & Now.Year)
            Else
                txtDate.Value = New Date(Now.Year, Now.AddMonths(-1).Month, 1)
            End If

            ' Populated while iLoading is True so that selection changes during filling do not
            ' trigger a lookup.
            PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            Me.ActiveControl = cboBankAccount
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRegister_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub GroupBox3_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox3.Enter

    End Sub

    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub
            ' Index 0 is ignored. Resetting to 0 below re-enters this handler and stops here.
            If cboBankAccount.SelectedIndex < 1 Then Exit Sub
            ' A statement balance is required and must be positive before any account is
            ' processed, because SetTotals compares against it.
            If IsDBNull(txtSBalance.Value) Then
                cboBankAccount.SelectedIndex = 0
                MsgBox("Please enter the Statement Balance and specify the Statement Date first!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            ElseIf txtSBalance.Value <= 0 Then
                cboBankAccount.SelectedIndex = 0
                MsgBox("Please enter the Statement Balance and specify the Statement Date first!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' Picking the add-new entry opens the entity screen and clears the selection rather
            ' than loading anything.
            If cboBankAccount.SelectedItem = "< Add New >" Then
                iAddingNewItem = True
                NewEntityScreen(Me, "bank_account", True)
                cboBankAccount.SelectedIndex = 0
                Exit Sub
            End If
            myBank.bank_account_id = GetComboKey(cboBankAccount.SelectedItem)
            Try
                ' If the lookup fails, the message is shown and the grids keep their previous
                ' contents.
                myBank.GetRecord(CoID, thisUser.user_id)
            Catch ex As Exception
                MsgBox("Error [" & ex.Message & "] retrieving Bank Account record!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try
            ' The beginning balance is the account's GL balance as of the statement date, shown as
            ' currency. SetTotals parses this text back into a number.
            txtBegBalance.Text = Format(myGL.GLAccountBalance(CoID, myBank.account_code, txtDate.Value.ToShortDateString), "c")
            LoadItems()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboBankAccount_SelectedIndexChanged", "")
        End Try
    End Sub

    Private Sub txtSBalance_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtSBalance.TextChanged

    End Sub


    Public Sub LoadItems()
        Try
            Cursor.Current = Cursors.WaitCursor
            ' Cell writes below raise CellChanged. The flag keeps SetTotals from running once per
            ' cell.
            iLoading = True
            ' Row 0 is the header row kept by Rows.Count = 1, so data starts at row 1. r counts
            ' deposit rows and r2 counts check rows.
            Dim r As Integer = 1
            Dim r2 As Integer = 1
            Dim iCount As Integer
            ' Register entries run from the statement date through tomorrow, so today's entries
            ' are included.
            Dim dt As DataTable = myGL.GetRegisterDT(CoID, myBank.account_code, txtDate.Value, Now.AddDays(1))
            fgChecks.Rows.Count = 1
            fgDeposit.Rows.Count = 1
            Dim myRow As DataRow
            Dim isVoid As Boolean
            For Each myRow In dt.Rows
                ' A null Void value counts as not void, and void entries are skipped entirely.
                If IsDBNull(myRow("Void")) Then
                    isVoid = False
                ElseIf CBool(myRow("Void")) Then
                    isVoid = True
                Else
                    isVoid = False
                End If
                If Not isVoid Then
                    ' Rows with a positive payment go to the checks grid; all other rows,
                    ' including zero payments, go to deposits. Column 1 is the cleared tick, set
                    ' True by default.
                    If CDec(myRow("payment")) > 0 Then
                        fgChecks.Rows.Count += 1
                        fgChecks(r2, 1) = True
                        fgChecks(r2, 2) = myRow("Date") & ""
                        fgChecks(r2, 3) = myRow("Voucher #") & ""
                        fgChecks(r2, 4) = myRow("Check #") & ""
                        fgChecks(r2, 5) = myRow("Memo") & ""
                        fgChecks(r2, 6) = myRow("payment") & ""
                        r2 += 1
                    Else
                        fgDeposit.Rows.Count += 1
                        fgDeposit(r, 1) = True
                        fgDeposit(r, 2) = myRow("Date") & ""
                        fgDeposit(r, 3) = myRow("Voucher #") & ""
                        fgDeposit(r, 4) = myRow("Check #") & ""
                        fgDeposit(r, 5) = myRow("Memo") & ""
                        fgDeposit(r, 6) = myRow("deposit") & ""
                        r += 1
                    End If
                End If
            Next
            If fgChecks.Rows.Count > 1 Then
                ' Column 0 gets a running row number starting at the first non-fixed row.
                For iCount = fgChecks.Rows.Fixed To fgChecks.Rows.Count - 1
                    fgChecks(iCount, 0) = iCount
                Next
            End If
            If fgDeposit.Rows.Count > 1 Then
                For iCount = fgDeposit.Rows.Fixed To fgDeposit.Rows.Count - 1
                    fgDeposit(iCount, 0) = iCount
                Next
            End If

            ' The flag is cleared first so that SetTotals will run. Any error from SetTotals is
            ' swallowed here.
            iLoading = False
            Try
                SetTotals()
            Catch ex As Exception
            End Try
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadBills", "")
        Finally
            iLoading = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub SetTotals()
        Try
            If iLoading Then Exit Sub
            Dim iTotalCheckAmount As Decimal = 0
            Dim iTotalDepositAmount As Decimal = 0
            Dim iChecks As Decimal = 0
            Dim iDeposits As Decimal = 0
            Dim iCAmount As Decimal = 0
            Dim iCDeposit As Decimal = 0

            Dim r As Integer
            ' The counts include every row, but the amount read from the grid's last column is
            ' summed only when it is not null. Cleared sums take only rows ticked in column 1.
            For r = 1 To fgChecks.Rows.Count - 1
                iChecks += 1
                If Not IsDBNull(fgChecks(r, fgChecks.Cols.Count - 1)) Then
                    iTotalCheckAmount += CDec(fgChecks(r, fgChecks.Cols.Count - 1))
                    If CBool(fgChecks(r, 1)) Then
                        iCAmount += CDec(fgChecks(r, fgChecks.Cols.Count - 1))
                    End If
                End If
            Next
            For r = 1 To fgDeposit.Rows.Count - 1
                iDeposits += 1
                If Not IsDBNull(fgDeposit(r, fgDeposit.Cols.Count - 1)) Then
                    iTotalDepositAmount += CDec(fgDeposit(r, fgDeposit.Cols.Count - 1))
                    If CBool(fgDeposit(r, 1)) Then
                        iCDeposit += CDec(fgDeposit(r, fgDeposit.Cols.Count - 1))
                    End If
                End If
            Next
            ' The ending balance is requested with an empty date instead of the statement date.
            txtEndBalance.Text = Format(myGL.GLAccountBalance(CoID, myBank.account_code, ""), "c")
            Dim iBegBal As Decimal = 0
            Try
                ' A label that cannot be parsed counts as 0.
                iBegBal = CDec(txtBegBalance.Text)
            Catch ex As Exception
            End Try
            ' Cleared balance equals beginning balance plus ticked deposits minus ticked checks.
            ' For example, 1000 + 500 - 200 = 1300.
            txtClearedBal.Text = Format((iBegBal + iCDeposit) - iCAmount, "currency")
            txtCChecks.Text = iChecks
            txtCDeposits.Text = iDeposits
            txtTotChecks.Text = Format(iTotalCheckAmount, "currency")
            txtTotDeposits.Text = Format(iTotalDepositAmount, "currency")
            Try
                ' The difference is shown without sign. With a statement balance of 1250 and a
                ' cleared balance of 1300, it shows 50. A non-positive or non-numeric statement
                ' balance shows "??".
                If CDec(txtSBalance.Value) > 0 Then
                    txtDifference.Text = Format(Math.Abs(CDec(txtSBalance.Value) - ((iBegBal + iCDeposit) - iCAmount)), "currency")
                Else
                    txtDifference.Text = "??"
                End If
            Catch ex As Exception
                txtDifference.Text = "??"
            End Try

        Catch ex As Exception
            UIErrorMessage(Me, ex, "SetTotals", "")
        End Try
    End Sub


    Private Sub fgChecks_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgChecks.Click

    End Sub

    Private Sub fgChecks_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgChecks.CellChanged
        Try
            SetTotals()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fgDeposit_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgDeposit.Click

    End Sub

    Private Sub fgDeposit_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgDeposit.CellChanged
        Try
            SetTotals()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub txtDate_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.ValueChanged
        Try
            Dim iSelect As Integer
            iSelect = cboBankAccount.SelectedIndex
            ' Setting the index to 0 and then back forces SelectedIndexChanged to fire again. That
            ' reloads the beginning balance and the grids for the new date; the 0 step exits early
            ' in the handler.
            cboBankAccount.SelectedIndex = 0
            cboBankAccount.SelectedIndex = iSelect
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtDate_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtDate.CloseUp

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception
        End Try
    End Sub
End Class
