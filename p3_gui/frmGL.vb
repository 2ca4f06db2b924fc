''' <summary>
''' Stores a listing of entries for the given account
''' in the current period
''' </summary>
''' <remarks></remarks>
Partial Public Class frmGL

    ''' <summary>
    ''' Ledger logic object shared by ReloadRegister and the account combo handler. It supplies both
    ''' the entry table and the account balance.
    ''' </summary>
    Private myGL As New GLLogic.GLLogic
    ''' <summary>
    ''' Set while the form fills its controls, so the combo and date handlers that call
    ''' ReloadRegister return early instead of querying half-built state. Load also clears it in
    ''' Finally, so an exception cannot leave the handlers muted.
    ''' </summary>
    Private iLoading As Boolean = False
    ''' <summary>
    ''' Holds the design-time width of each grid column, indexed by column number. SetOriginalWidths
    ''' fills it from index 1, so slot 0 is never set.
    ''' </summary>
    Private ColWidths() As Integer
    ''' <summary>
    ''' Account to preselect when the form loads. Zero or a negative value leaves the combo on its
    ''' first entry.
    ''' </summary>
    Public AccountCode As Long

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    Private Sub frmGL_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            If Not GLModuleEnabled(Me) Then
                'The General Ledger module is not enabled.
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception
                    'just let this come right back out
                    Exit Sub
                End Try
                Exit Sub
            End If

            iLoading = True

            ' The default window runs from one year before today to one day after, so entries
            ' dated today are inside the range.
            txtStart.Value = Now.AddYears(-1).ToShortDateString
            txtEnd.Value = Now.AddDays(1).ToShortDateString

            'Set our default column widths
            SetOriginalWidths()

            'For display purposes don't let user's edit this grid (for now)
            'We will have to change this later to a journal entry form.
            fgExpense.AllowEditing = False

            'Select entire rows
            fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row

            ' Each item's text joins the account code, the account type and the description, and
            ' the list is sorted by account type.
            Dim strSQL As Object = "select account_code,convert(varchar(4),account_code) + ' - ' + account_type + ': ' + description  as description from account order by account_type asc"
            Call PopulateCombo(Me.cboGL, "account_code", "description", _
                               "account", CType(strSQL, String), _
                               comboBlankEntries.sNoneString, "account_code", "")
            ' The flag is cleared before SetComboItem so that the selection change it causes
            ' reaches the combo handler and loads the register.
            iLoading = False

            If AccountCode > 0 Then
                SetComboItem(cboGL, CStr(AccountCode))
            End If

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRegister_Load", "")
        Finally
            iLoading = False
        End Try


    End Sub


    ''' <summary>
    ''' Index 0 is treated as the blank entry from PopulateCombo, so anything below 1 disables the
    ''' date pickers and register group. Picking a real account enables them, reloads the grid and
    ''' shows the balance.
    ''' </summary>
    Private Sub cboGL_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboGL.SelectedIndexChanged
        Try
            If iLoading = True Then Exit Sub
            If cboGL.SelectedIndex < 1 Then
                grpRegister.Enabled = False
                txtStart.Enabled = False
                txtEnd.Enabled = False
            Else
                grpRegister.Enabled = True
                txtStart.Enabled = True
                txtEnd.Enabled = True
                ReloadRegister()
                txtBankBal.Text = Format(myGL.GLAccountBalance(CoID, CType(GetComboKey(CStr(cboGL.SelectedItem)), Long), ""), "c")
            End If
        Catch ex As Exception

        End Try
    End Sub


    ''' <summary>
    ''' Queries the selected account's entries between the two dates, binds them to the grid,
    ''' restores widths, blanks zero amounts and refreshes the balance. It is reached from the
    ''' combo, both date pickers' change and close events, and activation, so it returns early while
    ''' loading or when no account is chosen.
    ''' </summary>
    Public Sub ReloadRegister()
        'Reload the register
        Try
            If iLoading Then Exit Sub
            If cboGL.SelectedIndex < 1 Then Exit Sub

            fgExpense.DataSource = myGL.GetLedgerDataTable(CoID, CType(GetComboKey(CStr(cboGL.SelectedItem)), Long), txtStart.Value, txtEnd.Value)

            'Reset our original column widths
            Dim i As Integer
            ' A failure here, such as a cell that will not convert to Decimal, stops width restore
            ' and blanking, but the currency format and balance below still run.
            Try
                ' Rebinding can reset widths, so the saved width is reapplied to every column from
                ' 1 on. Column 0 keeps its own width.
                For i = 1 To fgExpense.Cols.Count - 1
                    fgExpense.Cols(i).Width = ColWidths(i)
                Next


                'Hide values which are zero values but have zero dollar value amounts
                For i = 1 To fgExpense.Rows.Count - 1
                    If CType(fgExpense.Item(i, fgExpense.Cols.Count - 1), Decimal) = 0 Then
                        fgExpense.Item(i, fgExpense.Cols.Count - 1) = ""
                    End If
                    If CType(fgExpense.Item(i, fgExpense.Cols.Count - 2), Decimal) = 0 Then
                        fgExpense.Item(i, fgExpense.Cols.Count - 2) = ""
                    End If
                Next
            Catch ex As Exception

            End Try

            ' "c" displays both amount columns as currency.
            fgExpense.Cols(fgExpense.Cols.Count - 1).Format = "c"
            fgExpense.Cols(fgExpense.Cols.Count - 2).Format = "c"

            'Set the balance 
            txtBankBal.Text = Format(myGL.GLAccountBalance(CoID, CType(GetComboKey(CStr(cboGL.SelectedItem)), Long), ""), "c")

        Catch ex As Exception

            UIErrorMessage(Me, ex, "ReloadRegister", "")

        End Try
    End Sub

    ''' <summary>
    ''' Every date change reloads the register. During Load, the iLoading flag makes these calls
    ''' return at once.
    ''' </summary>
    Private Sub txtStart_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtStart.ValueChanged
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEnd_ValueChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles txtEnd.ValueChanged
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloading on activation refreshes the grid and balance whenever the form regains focus, for
    ''' example after a journal opened from cmdJournal is closed.
    ''' </summary>
    Private Sub frmRegister_Activated(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Activated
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


    Private Sub fgExpense_Click(ByVal sender As System.Object, ByVal e As System.EventArgs)

    End Sub

    ''' <summary>
    ''' This reacts only when the current row is a data row: below the header row and within the row
    ''' count.
    ''' </summary>
    Private Sub fgExpense_RowColChange(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles fgExpense.RowColChange
        Try
            If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
                If Len(fgExpense.Item(fgExpense.Row, 5) & "") > 0 Then
                    cmdJournal.Enabled = True
                Else
                    cmdJournal.Enabled = True
                End If
            End If
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Column 2 of the selected row supplies the key passed to View_Entity_Details as the
    ''' journal_id, with the MDI parent as the host.
    ''' </summary>
    Private Sub cmdJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdJournal.Click
        Try
            'Cannot view void items in the register since the transaction does not exist.
            'assume that it is a journal entry
            If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
                View_Entity_Details(Nothing, Me, "journal_id", "journal", Me.MdiParent, CStr(fgExpense.Item(fgExpense.Row, 2)))
            Else
                MsgBox("Please select a valid row to view!", MsgBoxStyle.Exclamation, Application.ProductName)
            End If

        Catch ex As Exception

        End Try
    End Sub


    Private Sub fgExpense_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs)
        Try
            'View the associated journal entry.
            cmdJournal.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The print title uses at most the first 30 characters of the selected account text, with
    ''' trailing spaces trimmed.
    ''' </summary>
    Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
        Try
            fgExpense.PrintGrid("Account Register: " & Mid(CType(cboGL.SelectedItem, String), 1, 30).TrimEnd, C1.Win.C1FlexGrid.PrintGridFlags.FitToPageWidth)
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' The array is sized one past the column count, so indexes 1 through Count-1 fit. If an error
    ''' occurs, widths already stored are kept.
    ''' </summary>
    Public Sub SetOriginalWidths()
        Dim i As Integer

        Try
            ReDim ColWidths(fgExpense.Cols.Count)
            For i = 1 To fgExpense.Cols.Count - 1

                ColWidths(i) = fgExpense.Cols(i).Width
            Next
        Catch ex As Exception

        End Try
    End Sub
    Private Sub fgExpense_Click_1(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub

    ''' <summary>
    ''' Double-clicking a row acts exactly like pressing cmdJournal, using the same row check and
    ''' the same journal key.
    ''' </summary>
    Private Sub fgExpense_DoubleClick1(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.DoubleClick
        Try
            'View the associated journal entry.
            cmdJournal.PerformClick()
        Catch ex As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Reloading on CloseUp as well as on ValueChanged means that choosing from the drop-down
    ''' calendar also refreshes the grid.
    ''' </summary>
    Private Sub txtStart_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtStart.CloseUp
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub txtEnd_CloseUp(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtEnd.CloseUp
        Try
            ReloadRegister()
        Catch ex As Exception

        End Try
    End Sub

End Class
