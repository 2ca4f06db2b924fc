' Lists the checks waiting to be printed for one bank account, assigns check numbers, prints the
' checks the user ticks and saves each check's printed flag. Loading fills the bank-account combo.
' Choosing an account reads that bank record into myBank, shows its last check number and calls
' LoadChecks to fill the grid. The grid's columns are row number, select flag, date, register id,
' printed flag, check number, payee, memo and amount. Printing and number assignment rely on
' myBank, so an account must be chosen first. The shared iLoading flag stops the event handlers
' from acting while the code itself fills the combo or grid.
Imports GLLogic

Partial Public Class frmPrintChecks
    Inherits p3_gui.clsP3DetailForm
    Private myGL As New GLLogic.GLLogic
    Private myBank As New GLLogic.clsbank_account
    ''' <summary>
    ''' True only while the code fills the combo or grid, so SelectedIndexChanged and CellChanged
    ''' ignore those changes instead of loading accounts or writing register records.
    ''' </summary>
    Private iLoading As Boolean = False

    Private Sub frmPrintChecks_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' When the GL module is disabled the form closes and disposes itself, and any error
            ' while closing is ignored.
            If Not P3_UI_Module.GLModuleEnabled(Me) Then
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception
                    Exit Sub
                End Try
                Exit Sub
            End If

            ' PopulateCombo raises SelectedIndexChanged, and this flag keeps that event from
            ' loading an account.
            iLoading = True
            PopulateCombo(cboBankAccount, "bank_account_id", "account_name", _
                            "bank_account", "", comboBlankEntries.sNoneString, "", "")

            Dim irow As Integer
            ' Puts each row's own index in column 0 as a visible row number.
            For irow = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
                fgExpense.Item(irow, 0) = irow
            Next

            fgExpense.AllowEditing = True
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmPrintChecks_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged
        Try
            ' The box is disabled on every selection change and is enabled again only after a bank
            ' record loads successfully.
            txtCheckNumber.Enabled = False
            If iLoading Then GoTo CleanUp

            ' Index 0 is the blank "none" entry added by PopulateCombo, so no account is selected.
            If cboBankAccount.SelectedIndex = 0 Then
                grpCheck.Enabled = False
            Else
                myBank.bank_account_id = GetComboKey(cboBankAccount.SelectedItem)
                Try
                    ' If this fails, the handler returns before the check group is enabled or the
                    ' grid is reloaded.
                    myBank.GetRecord(CoID, thisUser.user_id)
                    txtCheckNumber.Enabled = True
                    ' Shows the last number already used; printing assigns this value plus one.
                    txtCheckNumber.Value() = myBank.last_check_num
                Catch ex As Exception
                    MsgBox("Error [" & ex.Message & "] retrieving Bank Account record!", MsgBoxStyle.OKOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                    Exit Sub
                End Try
                grpCheck.Enabled = True

                LoadChecks()
            End If
CleanUp:
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboBankAccount_SelectedIndexChanged", "")
        End Try
    End Sub

    Public Sub LoadChecks()
        Try
            ' Keeps CellChanged from saving register records while column 4 is filled from the
            ' table.
            iLoading = True

            Dim dtChecks As DataTable
            dtChecks = myGL.GetChecksToPrintDT(CoID, myBank.account_code)

            If dtChecks.Rows.Count > 0 Then
                Dim icounter As Integer = 0
                ' One header row plus one row per check, so data row i holds table row i-1; three
                ' checks give Rows.Count 4 and data rows 1 to 3.
                fgExpense.Rows.Count = dtChecks.Rows.Count + 1
                Dim irow As Integer
                For irow = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
                    fgExpense.Item(irow, 0) = irow
                Next
                Dim r As DataRow
                For Each r In dtChecks.Rows
                    icounter += 1
                    ' Every reload starts with no rows selected.
                    fgExpense(icounter, 1) = False
                    fgExpense(icounter, 2) = r("check_date")
                    fgExpense(icounter, 3) = r("register_id")
                    fgExpense(icounter, 4) = r("print_status")
                    fgExpense(icounter, 5) = r("check_number")
                    fgExpense(icounter, 6) = r("payee")
                    fgExpense(icounter, 7) = r("memo")
                    fgExpense(icounter, 8) = r("amount")
                Next
            Else
                ' Keeps only the header row.
                fgExpense.Rows.Count = 1
                MsgBox("There are no checks to print for this account!", _
                       MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadChecks", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Try
            Dim irow As Integer
            ' Starts at row 1 to skip the header.
            For irow = 1 To fgExpense.Rows.Count - 1 Step 1
                fgExpense(irow, 1) = True
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click
        Try
            Dim irow As Integer
            For irow = 1 To fgExpense.Rows.Count - 1 Step 1
                fgExpense(irow, 1) = False
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub

    Private Sub fgExpense_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.TextChanged
        Try
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fgExpense_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.CellChanged
        Try
            If iLoading Then Exit Sub
            ' Only the printed column is saved. The register is reread by the id in column 3, and
            ' to_print is set to the opposite of the new printed flag. It is written back only if
            ' the record was found.
            If e.Col = 4 Then
                Dim rct As New GLLogic.clsregister
                rct.register_id = fgExpense(e.Row, 3)
                rct.GetRecord(CoID, thisUser.user_id)
                rct.print_status = fgExpense(e.Row, 4)
                If rct.print_status Then
                    rct.to_print = False
                Else
                    rct.to_print = True
                End If
                If rct.InDatabase Then
                    rct.UpdateRecord(CoID, thisUser.user_id)
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "fgExpense_CellChanged", "")
        End Try
    End Sub

    Private Sub cmdMarkAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdMarkAll.Click
        Try
            Dim irow As Integer
            For irow = 1 To fgExpense.Rows.Count - 1 Step 1
                ' Setting column 4 raises CellChanged, which saves each ticked row's register as
                ' printed.
                If fgExpense(irow, 1) Then
                    fgExpense(irow, 4) = True
                End If
            Next
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            Cursor.Current = Cursors.WaitCursor
            Dim irow As Integer
            For irow = 1 To fgExpense.Rows.Count - 1 Step 1
                If fgExpense(irow, 1) Then
                    Dim rct As New GLLogic.clsregister
                    rct.register_id = fgExpense(irow, 3)
                    rct.GetRecord(CoID, thisUser.user_id)

                    If rct.InDatabase Then
                        ' Rereads the bank record on each pass so the stored last number is
                        ' current before it is overwritten.
                        myBank.GetRecord(CoID, thisUser.user_id)
                        ' Only checks without a number get one, so a reprinted check keeps its old
                        ' number.
                        If rct.check_number < 1 Then
                            ' The box holds the last number used. If it shows 1000 and two ticked
                            ' checks lack numbers, the first gets 1001 and the box is updated to
                            ' 1001, so the second gets 1002.
                            rct.check_number = txtCheckNumber.Value + 1
                            myBank.last_check_num = rct.check_number
                            rct.UpdateRecord(CoID, thisUser.user_id)
                            fgExpense(irow, 5) = rct.check_number
                            myBank.UpdateRecord(CoID, thisUser.user_id)
                            txtCheckNumber.Value() = myBank.last_check_num
                        End If
                        txtCheckNumber.Value() = myBank.last_check_num
                        ' Lets the form repaint the new number before printing.
                        Application.DoEvents()
                        PrintCheck(Me.MdiParent, rct)
                    Else
                        ' Stops the whole run, but checks earlier in the loop have already been
                        ' numbered and printed.
                        MsgBox("Error locating Check record in the database!", MsgBoxStyle.OKOnly + MsgBoxStyle.Critical, Application.ProductName)
                        Exit Sub
                    End If
                End If
            Next
            ' Printing does not set the printed flag; the user confirms it through column 4 or the
            ' mark button.
            MsgBox("If all checks printed properly please check the Printed box for each check " & _
                   "or press the Mark Select as Printed button.", _
                   MsgBoxStyle.Information + MsgBoxStyle.OKOnly, Application.ProductName)

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdPrint_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
End Class
