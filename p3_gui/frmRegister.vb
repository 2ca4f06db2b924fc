' Shows the transaction register and current balance for a bank account picked from a combo,
' limited to a start and end date. Load sets the default dates, fills the combo and records the
' grid's designed column widths, with iLoading set so that the events this triggers do not reload
' anything. Picking an account, changing either date or activating the form calls ReloadRegister.
' That method rebinds the grid, restores the recorded widths, formats the money columns and
' refreshes the balance. The selected row decides whether the check button is enabled, and
' double-clicking a row opens either the check or the journal entry.
Imports MagicLibrary.MagicFunctions
Public Class frmRegister
    Inherits p3_gui.clsP3DetailForm
    Dim myGL As New GLLogic.GLLogic
    ''' <summary>
    ''' True only while the load handler runs, so that ReloadRegister and the combo handler ignore
    ''' the change events fired by setting dates and filling the combo.
    ''' </summary>
    Dim iLoading As Boolean = False
    ''' <summary>
    ''' Column widths indexed by grid column number; slot 0 is never written or read.
    ''' </summary>
    Dim ColWidths() As Integer

    Sub SetOriginalWidths()
        Try
            ' ReDim to Cols.Count allocates indexes 0 through Count, so every column index from 1
            ' to Count-1 fits.
            ReDim ColWidths(fgExpense.Cols.Count)
            Dim iCtr As Integer
            For iCtr = 1 To fgExpense.Cols.Count - 1
                ColWidths(iCtr) = fgExpense.Cols(iCtr).Width
            Next

        Catch ex As Exception

        End Try

    End Sub


    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not GoodPermission(Me, "Accounting") Then
                Try
                    ' BeginInvoke queues the close to run after the load handler has returned,
                    ' rather than closing the form from inside Load.
                    Me.BeginInvoke(New MethodInvoker(AddressOf Close))
                Catch ex As Exception
                End Try
                Exit Sub
            End If

            iLoading = True

            ' The default range runs from one year ago through tomorrow, with the time of day
            ' dropped by ToShortDateString.
            txtStart.Value = Now.AddYears(-1).ToShortDateString
            txtEnd.Value = Now.AddDays(1).ToShortDateString

            Dim iCtr As Integer
            ' Writes each data row's own index into column 0 as a row number.
            For iCtr = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
                fgExpense.Item(iCtr, 0) = iCtr
            Next


            PopulateCombo(cboBankAccount, "account_code", "account_name", "bank_account", "", comboBlankEntries.sNoneString, "", "")
            SetOriginalWidths()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRegister_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub
            ' An index below 1 covers both no selection (-1) and the first entry, so the date
            ' pickers and register stay disabled until a real account is chosen.
            If cboBankAccount.SelectedIndex < 1 Then
                grpRegister.Enabled = False
                txtStart.Enabled = False
                txtEnd.Enabled = False
                Exit Sub
            Else
                grpRegister.Enabled = True
                txtStart.Enabled = True
                txtEnd.Enabled = True
            End If
            ReloadRegister()
            txtBankBal.Text = Format(myGL.GLAccountBalance(CoID, GetComboKey(cboBankAccount.SelectedItem), ""), "c")
        Catch ex As Exception

        End Try
    End Sub
    Public Sub ReloadRegister()
        Try
            If iLoading Then Exit Sub
            If cboBankAccount.SelectedIndex < 1 Then Exit Sub
            fgExpense.DataSource = myGL.GetRegisterDT(CoID, GetComboKey(cboBankAccount.SelectedItem), txtStart.Value, txtEnd.Value)


            ' If the new data source has more columns than were recorded, the index error is
            ' caught here and the formatting below still runs.
            Try
                Dim iCtr As Integer
                For iCtr = 1 To fgExpense.Cols.Count - 1
                    fgExpense.Cols(iCtr).Width = ColWidths(iCtr)
                Next iCtr
            Catch ex As Exception

            End Try


            ' The last three columns are treated as currency. With fewer than three columns this
            ' throws, and the outer handler reports the error.
            fgExpense.Cols(fgExpense.Cols.Count - 1).Format = "c"
            fgExpense.Cols(fgExpense.Cols.Count - 2).Format = "c"
            fgExpense.Cols(fgExpense.Cols.Count - 3).Format = "c"

            txtBankBal.Text = Format(myGL.GLAccountBalance(CoID, GetComboKey(cboBankAccount.SelectedItem), ""), "c")
        Catch ex As Exception
            UIErrorMessage(Me, ex, "ReloadRegister", "")
        End Try
    End Sub

    Private Sub txtStart_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart.ValueChanged
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEnd_ValueChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnd.ValueChanged
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloads on every activation, so the grid and balance are rebuilt whenever the user returns
    ''' to this form.
    ''' </summary>
    Private Sub frmRegister_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub

    Private Sub fgExpense_RowColChange(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.RowColChange
        Try
            ' Row 0 is the header, so only data rows update the buttons. Otherwise the buttons
            ' keep their previous state.
            If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
                ' Column 3 holds the entry type, compared as text against the type that
                ' GetJournalType returns for 4.
                If fgExpense.Item(fgExpense.Row, 3) & "" = myGL.GetJournalType(4) Then 'a check
                    cmdCheck.Enabled = True
                    cmdJournal.Enabled = True
                Else
                    cmdCheck.Enabled = False
                    cmdJournal.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJournal.Click
        Try

            If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
                ' Column 2 of the selected row is passed as the journal_id to open.
                View_Entity_Details(Nothing, Me, "journal_id", "journal", Me.MdiParent, fgExpense.Item(fgExpense.Row, 2))
            Else
                MsgBox("Please select a valid row to view!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdJournal_Click", "")
        End Try

    End Sub

    Private Sub cmdCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdCheck.Click
        Try
            If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
                ' The same column 2 value is treated here as a voucher number and looked up to
                ' find the register_id.
                View_Entity_Details(Nothing, Me, "register_id", "register", Me.MdiParent, myGL.GetRegisterIDByVoucherNumber(CoID, fgExpense.Item(fgExpense.Row, 2)))
            Else
                MsgBox("Please select a valid row to view!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdCheck_Click", "")
        End Try
    End Sub

    Private Sub fgExpense_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.DoubleClick
        Try
            ' Prefers the check view when the row is a check, and otherwise falls back to the
            ' journal view.
            If cmdCheck.Enabled Then
                cmdCheck.PerformClick()
            Else
                cmdJournal.PerformClick()
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            ' The print title uses at most the first 30 characters of the account's text, with
            ' trailing spaces trimmed.
            fgExpense.PrintGrid("Bank Register: " & Mid(cboBankAccount.SelectedItem, 1, 30).TrimEnd, C1.Win.C1FlexGrid.PrintGridFlags.FitToPageWidth)
        Catch ex As Exception

        End Try
    End Sub
End Class
