' Records a vendor bill with its expense lines and submits it through GLLogic, or shows a saved
' bill read-only and lets it be voided. A caller opens a saved bill by setting KeyValue before the
' form loads. Load then either fills the controls from that record through LoadPayable or resets
' them for a new entry through ClearAllControls. Expense lines live in the fgExpense grid: its
' account column is mapped to an account list built once at load, and its last column holds
' amounts that SetTotals sums after every cell change. The shared iLoading flag is raised while
' code fills controls, so the grid and vendor handlers ignore those changes. Saving checks the
' header fields and every filled grid row, then requires the line total to equal the bill amount.
Imports C1.Win.C1Input
Imports GLLogic
Imports P3DataLib

Public Class frmEnterBills

    Public Sub New()
        MyBase.New()

        'Required by the Windows Form Designer
        InitializeComponent()

    End Sub

#Region " Class Level Variables "
    Private strKeyValue As String
    Public strKeyName As String = "payable_id"
    Public strKeyName2 As String = ""
    Public strEntity As String = "payable"

    ''' <summary>
    ''' Set when "&lt; Add New &gt;" opens the vendor entry screen, so the next Activated event
    ''' reloads the vendor list; Activated clears it again.
    ''' </summary>
    Dim iAddingNewItem As Boolean = False

    ' object layer
    Public myPayable As clspayable
    ''' <summary>
    ''' GL service used to submit and void bills and to look up account descriptions for saved
    ''' lines.
    ''' </summary>
    Private myGL As New GLLogic.GLLogic
    
    ''' <summary>
    ''' Maps each account code, as a Long, to the display text "code - type : description". It
    ''' serves as the DataMap of grid column 1 and is read back in fgExpense_AfterEdit to fill the
    ''' description column.
    ''' </summary>
    Private dtExpenseMap As New System.Collections.Specialized.ListDictionary

    ''' <summary>
    ''' True while code is filling controls; the grid edit handlers and the vendor selection handler
    ''' return early while it is set.
    ''' </summary>
    Dim iLoading As Boolean = False

#End Region

#Region " Form Methods "
    ''' <summary>
    ''' Setting the key replaces myPayable with a fresh object for that id and loads it at once. It
    ''' must therefore be set before the form's Load event for the bill to open in the read-only
    ''' view.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            strKeyValue = Value

            myPayable = New clspayable
            myPayable.payable_id = strKeyValue
            myPayable.GetRecord(P3_UI_Module.CoID, thisUser.user_id)
        End Set
    End Property


#End Region

#Region " Form Events "


    Private Sub frmPayBills_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            Dim i As Integer
            Dim strSQL As String

            ' When the GL module is not enabled for this form, the form closes itself and nothing
            ' else is loaded.
            If Not P3_UI_Module.GLModuleEnabled(Me) Then
                Try
                    Close()
                    Me.Dispose()
                Catch oExcept As Exception
                End Try
                Exit Sub
            End If

            '__ fill in vendors
            strSQL = "exec p3_ui_get_vendor_all '" _
               & P3_UI_Module.CoID & "'," _
               & SiteID

            ' The vendor combo gets add-new and none entries besides the vendors. Elsewhere in the
            ' form, index 0 is treated as no vendor selected.
            PopulateCombo(Me.cboVendor, "vendor_id", "t_name", "vendor", strSQL, P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")

            ' Writes each data row's number into column 0, so row 1 shows 1, row 2 shows 2, and so
            ' on.
            For i = Me.fgExpense.Rows.Fixed To Me.fgExpense.Rows.Count - 1
                Me.fgExpense(i, 0) = i
            Next

            SetAccountMap()

            '__if a new object, set to new instance this with
            If myPayable Is Nothing Then
                myPayable = New clspayable
            End If

            ' A record found in the database is shown read-only. Otherwise the form is reset for a
            ' new bill, and voiding is disabled because nothing has been posted yet.
            If myPayable.InDatabase Then
                LoadPayable()
            Else
                Me.cmdVoidJournal.Enabled = False

                ClearAllControls()
            End If

        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "frmJournalEntry_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' Sums the last grid column, the line amounts, over the data rows from row 1 and shows the
    ''' result as currency in txtCredits. Null cells are skipped. A cell that CDec cannot convert
    ''' raises an error that is swallowed, which leaves the previous total on screen. Example: rows
    ''' of 100 and 50 display as 150 in the local currency format.
    ''' </summary>
    Sub SetTotals()
        Try
            Dim expenses As Decimal = 0
            Dim credits As Decimal = 0
            Dim iRow As Integer

            For iRow = 1 To fgExpense.Rows.Count - 1
                If Not IsDBNull(fgExpense(iRow, fgExpense.Cols.Count - 1)) Then
                    expenses = expenses + CDec(fgExpense(iRow, fgExpense.Cols.Count - 1))
                End If
            Next

            txtCredits.Text = Format(expenses, "currency")
        Catch oExcept As Exception

        End Try
    End Sub

    Private Sub fgExpense_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.CellChanged
        Try

            SetTotals()
        Catch oexcept As Exception

        End Try
    End Sub

    ''' <summary>
    ''' Loads every account, ordered by type, and builds the code-to-text map for the account
    ''' column. ListDictionary.Add throws on a repeated key, so a repeated account_code ends the
    ''' loop and goes to UIErrorMessage before the map is assigned to the column.
    ''' </summary>
    Sub SetAccountMap()
        Try
            Dim dl As New classDataLib(P3_UI_Module.ConnectionString)
            Dim dr As DataRow

            Dim dtAccounts As DataTable

            Dim strSQL As String = "select account_code,account_type ,description from account order by account_type asc"

            dtAccounts = dl.GetDataTable(strSQL)


            For Each dr In dtAccounts.Rows
                dtExpenseMap.Add(CLng(dr("account_code")), dr("account_code") & " - " & dr("account_type") & " : " & dr("description"))
            Next

            Me.fgExpense.Cols(1).DataMap = dtExpenseMap

        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "SetAccountMap", "")
        End Try
    End Sub
    ''' <summary>
    ''' Fills the description and default amount after an account is picked; skipped while iLoading
    ''' is set.
    ''' </summary>
    Private Sub fgExpense_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.AfterEdit
        Try
            If iLoading Then Exit Sub

            If e.Col = 1 Then
                ' Copies the mapped text minus its first six characters into the description
                ' column. For "5000 - Expense : Rent", Mid from position 7 gives " Expense :
                ' Rent", which Trim turns into "Expense : Rent".
                fgExpense(e.Row, 2) = Mid(CStr(dtExpenseMap.Item(CLng(fgExpense(e.Row, 1)))), 7, Len(dtExpenseMap.Item(CLng(fgExpense(e.Row, 1))))).Trim
                ' An empty amount cell becomes 0, so the zero test below and SetTotals see a
                ' number.
                If Len(fgExpense(e.Row, fgExpense.Cols.Count - 1)) < 1 Then
                    fgExpense(e.Row, fgExpense.Cols.Count - 1) = 0
                End If
                ' On the first line, an amount of 0 defaults to the bill amount and the cursor
                ' moves to the amount column.
                If e.Row = 1 Then
                    If CDec(fgExpense(e.Row, fgExpense.Cols.Count - 1)) = 0 Then
                        fgExpense(e.Row, fgExpense.Cols.Count - 1) = txtAmount.Value
                    End If
                    fgExpense.Col = fgExpense.Cols.Count - 1
                End If
            End If
        Catch oExcept As Exception
            ErrorMessage(oExcept, "fgExpense_AfterEdit", "")
        End Try
    End Sub

    Private Sub cmdClearRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearRow.Click
        Try
            ' Row 0 is the fixed header. With no data row selected, the prompt is shown instead.
            If Me.fgExpense.Row >= Me.fgExpense.Rows.Fixed Then
                ' Removes the current data row and recomputes the total from the rows that remain.
                Me.fgExpense.RemoveItem(Me.fgExpense.Row)
                SetTotals()
            Else
                MsgBox("Please select the row(s) to clear!", MsgBoxStyle.Information, Application.ProductName)
            End If
        Catch oExcept As Exception

        End Try
    End Sub

    Private Sub cmdClearAllRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAllRows.Click
        Try
            ' Dropping to one row removes every data row and keeps only the fixed header.
            ' Restoring 100 rows gives blank lines for entry again.
            Me.fgExpense.Rows.Count = 1
            Me.fgExpense.Refresh()
            Me.fgExpense.Rows.Count = 100
            SetTotals()
        Catch oexcept As Exception

        End Try
    End Sub
    ''' <summary>
    ''' Resets the form for a new bill: a new empty payable object, today's dates, no vendor, a zero
    ''' amount and an empty grid. iLoading is held for the whole reset so the handlers ignore these
    ''' programmatic changes. It is released in Finally even when an error occurs.
    ''' </summary>
    Sub ClearAllControls()
        Try
            iLoading = True

            '__if a new object, set to new instance this with
            myPayable = New clspayable

            '__ clear any keys, set to 0, or blank critical controls
            txtDate.Value = Now.ToShortDateString
            txtDue.Value = Now.ToShortDateString
            cboVendor.SelectedIndex = 0
            txtMemo.Text = ""
            Me.txtCredits.Text = ""
            txtAmount.Value = 0
            txtInvoice.Text = ""
            chk1099.Checked = False

            Try
                Me.fgExpense.Rows.Count = 1
                Me.fgExpense.Refresh()
                Me.fgExpense.Rows.Count = 100
                ' Closes any open cell editor before the selection is cleared by setting Row to
                ' -1.
                fgExpense.FinishEditing()
                fgExpense.Row = -1
                fgExpense.Col = fgExpense.Cols.Count - 1
            Catch oExcept As Exception

            End Try

            ' set focus to primary control
            ActiveControl = cboVendor

        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "ClearAllControls", "")
        Finally
            iLoading = False
        End Try
    End Sub
    ''' <summary>
    ''' Form-level key presses are passed to the shared module handler.
    ''' </summary>
    Private Sub lease_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub

    ''' <summary>
    ''' These shared handlers cover the header inputs and hand each event to the module-level
    ''' handler for that event.
    ''' </summary>
    Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress, txtDate.KeyPress, txtDue.KeyPress, txtAmount.KeyPress, txtInvoice.KeyPress, chk1099.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Enter, txtDate.Enter, txtDate.Enter, txtDue.Enter, txtAmount.Enter, txtInvoice.Enter, chk1099.Enter
        Control_Enter_Handler(Me, sender, e)
    End Sub

    Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Leave, txtDate.Leave, txtDate.Leave, txtDue.Leave, txtAmount.Leave, txtInvoice.Leave, chk1099.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub

    Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Validated, txtDate.Validated, txtDate.Validated, txtDue.Validated, txtAmount.Validated, txtInvoice.Validated, chk1099.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub

    Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtMemo.Invalidated, txtDate.Invalidated, txtDate.Invalidated, txtDue.Invalidated, txtAmount.Invalidated, txtInvoice.Invalidated, chk1099.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub

    Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus, txtDate.GotFocus, txtDate.GotFocus, txtDue.GotFocus, txtAmount.GotFocus, txtInvoice.GotFocus, chk1099.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub

    Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.LostFocus, txtDate.LostFocus, txtDate.LostFocus, txtDue.LostFocus, txtAmount.LostFocus, txtInvoice.LostFocus, chk1099.LostFocus
        Control_LostFocus_Handler(Me, sender, e)
    End Sub

    Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged, txtDate.ValueChanged, txtDate.ValueChanged, txtDate.TextChanged, txtDue.ValueChanged, txtAmount.ValueChanged, txtInvoice.TextChanged, chk1099.CheckedChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub


    Private Sub fgExpense_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.EnterCell

    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Close()
        Catch oExcept As Exception
        End Try
    End Sub

    ''' <summary>
    ''' Cancels any grid edit that starts while code is filling the form.
    ''' </summary>
    Private Sub fgExpense_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.BeforeEdit
        If iLoading Then
            e.Cancel = True
            Exit Sub
        End If

    End Sub


    ''' <summary>
    ''' Asks for confirmation, showing the payable's journal_id as the voucher number, and then
    ''' voids through GLLogic.
    ''' </summary>
    Private Sub cmdVoidJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoidJournal.Click
        Try

            If MsgBox("Void Bill with Voucher # " & myPayable.journal_id & ", are you sure?", MsgBoxStyle.YesNo Or MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.Yes Then


                ' The bill is reloaded after a successful void or after an error.
                If myGL.VoidInvoice(P3_UI_Module.CoID, myPayable.payable_id, P3_UI_Module.thisUser.user_id) Then
                    LoadPayable()
                End If
            End If
        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "cmdVoidJournal_Click", "")
            ' Reloading after an error shows the bill as it is currently stored.
            LoadPayable()
        End Try
    End Sub

    ''' <summary>
    ''' Reloads myPayable from the database and shows it read-only. The save and row-clearing
    ''' buttons, the header inputs and grid editing are all disabled. Voiding is offered only when
    ''' the status is not "Void".
    ''' </summary>
    Sub LoadPayable()
        Try
            Dim i As Integer

            myPayable.GetRecord(P3_UI_Module.CoID, thisUser.user_id)

            cmdClearAllRows.Enabled = False
            cmdClearRow.Enabled = False
            cmdSave.Enabled = False
            txtMemo.Text = myPayable.description
            txtAmount.Value = myPayable.amount
            txtDate.Value = myPayable.invoice_date
            txtDue.Value = myPayable.due_date
            P3_UI_Module.SetComboItem(cboVendor, myPayable.vendor_id)
            txtID.Text = myPayable.payable_id

            If myPayable.For1099 Then
                chk1099.Checked = True
            Else
                chk1099.Checked = False
            End If

            If myPayable.status = "Void" Then
                chkVoid.Checked = True
                cmdVoidJournal.Enabled = False
            Else
                chkVoid.Checked = False
                cmdVoidJournal.Enabled = True
            End If

            If chkVoid.Checked Then
                cmdVoidJournal.Enabled = False
            End If

            i = 1
            ' Line items fill grid rows in order, starting at row 1. Column 3 is checked on every
            ' line of a voided bill.
            For Each oLineItem As clspayable_line In myPayable.LineItems
                ' read in line items
                fgExpense(i, 1) = oLineItem.account_code
                ' The description comes from the GL lookup here, not from the account map used
                ' during entry.
                fgExpense(i, 2) = myGL.GLAccountDescription(P3_UI_Module.CoID, oLineItem.account_code)
                If myPayable.status = "Void" Then
                    fgExpense(i, 3) = True
                Else
                    fgExpense(i, 3) = False
                End If

                fgExpense(i, fgExpense.Cols.Count - 1) = oLineItem.amount

                i = i + 1
            Next

            fgExpense.AllowEditing = False
            fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row


            txtMemo.Enabled = False
            txtDate.Enabled = False
            chk1099.Enabled = False
            txtDue.Enabled = False
            cboVendor.Enabled = False

            cboVendor.BackColor = SystemColors.Window
            txtMemo.BackColor = SystemColors.Window
            txtDate.BackColor = SystemColors.Window
            txtDue.BackColor = SystemColors.Window
            chkVoid.BackColor = SystemColors.Window

        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "LoadPayable", "")
        End Try
    End Sub

    ''' <summary>
    ''' Setting Row and Col to -1 removes the grid's selection when focus leaves it.
    ''' </summary>
    Private Sub fgExpense_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.LostFocus
        Try
            fgExpense.Row = -1
            fgExpense.Col = -1
        Catch oExcept As Exception

        End Try

    End Sub

    ''' <summary>
    ''' Ignored while iLoading is set. Choosing "&lt; Add New &gt;" opens the vendor screen and
    ''' resets the combo to index 0. A real vendor (index above 0) enables the line-item group, and
    ''' index 0 disables it.
    ''' </summary>
    Private Sub cboVendor_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboVendor.SelectedIndexChanged
        Try
            If iLoading Then Exit Sub


            If cboVendor.SelectedItem = "< Add New >" Then
                iAddingNewItem = True
                NewEntityScreen(Me, "vendor", True)
                cboVendor.SelectedIndex = 0
            ElseIf cboVendor.SelectedIndex > 0 Then
                grpLines.Enabled = True
            Else
                grpLines.Enabled = False

            End If

        Catch oExcept As Exception

        End Try

    End Sub

    Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub

    ''' <summary>
    ''' Validates and submits a new bill. The checks run in order and stop at the first failure with
    ''' a message: vendor, invoice date, due date, invoice number, then a non-negative amount. An
    ''' amount that cannot be compared also counts as missing.
    ''' </summary>
    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click

        Try
            Dim i As Integer
            Dim dTotal As Decimal
            Dim oItem As GLLogic.clsCheckItems

            Dim colItems As Collection

            Cursor.Current = Cursors.WaitCursor


            If cboVendor.SelectedIndex < 1 Then
                MsgBox("The Vendor was not selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            If Not P3_UI_Module.isDate(txtDate.Value) Then
                MsgBox("The Invoice Date was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            If Not P3_UI_Module.isDate(txtDue.Value) Then
                MsgBox("The Invoice Due Date was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            If Len(txtInvoice.Text) < 1 Then
                MsgBox("The Invoice Number was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            Else
                Try
                    If txtAmount.Value < 0 Then
                        MsgBox("The Invoice Amount was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End If
                Catch oExcept As Exception
                    MsgBox("The Invoice Amount was not specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                    Exit Sub
                End Try
            End If

            dTotal = 0

            colItems = New Microsoft.VisualBasic.Collection
            For i = 1 To fgExpense.Rows.Count - 1

                ' A row takes part when either its account cell or its amount cell has text. Such
                ' a row then needs both cells filled and an amount that is not negative.
                If Len(CStr(fgExpense(i, 1))) > 0 Or Len(CStr(fgExpense(i, fgExpense.Cols.Count - 1))) > 0 Then

                    If Len(CStr(fgExpense(i, 1))) < 1 Then
                        MsgBox("The Expense Account was not specified for row # " & i, MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End If
                    If Len(CStr(fgExpense(i, fgExpense.Cols.Count - 1))) < 1 Then
                        MsgBox("The Line Item Amount was not specified for row # " & i, MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    Else
                        If fgExpense(i, fgExpense.Cols.Count - 1) < 0 Then
                            MsgBox("The Line Item Amount is invalid for row # " & i, MsgBoxStyle.Exclamation, Application.ProductName)
                            Exit Sub
                        End If
                    End If

                    Try
                        ' Zero-amount rows add nothing to the total and are not sent; only amounts
                        ' above 0 become clsCheckItems.
                        dTotal = dTotal + CDec(fgExpense(i, fgExpense.Cols.Count - 1))

                        If CDec(fgExpense(i, fgExpense.Cols.Count - 1)) > 0 Then
                            oItem = New GLLogic.clsCheckItems

                            oItem.account_code = CLng(fgExpense(i, 1))
                            oItem.amount = CDec(fgExpense(i, fgExpense.Cols.Count - 1))
                            oItem.description = CStr(fgExpense(i, 2))
                            ' The reference takes column 3's value as text; this is the check box
                            ' column that LoadPayable writes.
                            oItem.reference = CStr(fgExpense(i, 3))

                            colItems.Add(oItem)
                        End If
                    Catch ex As Exception
                        MsgBox("The Line Item Amount is invalid for row # " & i, MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End Try

                End If
            Next

            ' The total must equal the bill amount and be above zero. Example: an amount of 150
            ' with lines of 100 and 50 passes. Lines of 100 and 40 give 140 and show the mismatch
            ' message. A bill of 0 with no lines fails because its total is 0.
            If dTotal <> txtAmount.Value Or dTotal <= 0 Then
                MsgBox("The Line Item Amount " & Format(dTotal, "c") & " does not match the Invoice Amount of " & Format(txtAmount.Value, "c") & "! Please correct the amounts accordingly.", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            Else
                ' Each date goes through ToShortDateString and back to Date, so only the date part
                ' is sent. GetComboKey takes the vendor key from the selected combo item. On
                ' success the form is cleared for the next bill.
                If Me.myGL.SubmitInvoice(P3_UI_Module.CoID, GetComboKey(CStr(cboVendor.SelectedItem)), CDate(txtDate.Value.ToShortDateString), CDate(txtDue.Value.ToShortDateString), CDec(txtAmount.Value), txtInvoice.Text, "", txtMemo.Text, chk1099.Checked, thisUser.user_id, colItems) Then
                    ClearAllControls()
                End If
            End If

        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default

        End Try
    End Sub

#End Region

    Private Sub GroupBox2_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox2.Enter

    End Sub

    ''' <summary>
    ''' When this form is activated again after the vendor entry screen, the vendor list is reloaded
    ''' if no vendor is selected, so a newly added vendor appears. iLoading suppresses the selection
    ''' handler during the reload. The add flag is cleared in Finally, so the reload happens once
    ''' per add.
    ''' </summary>
    Private Sub frmEnterBills_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            iLoading = True

            If iAddingNewItem Then
                If cboVendor.SelectedIndex < 1 Then
                    Dim strSQL As String

                    strSQL = "exec p3_ui_get_vendor_all '" _
                       & P3_UI_Module.CoID & "'," _
                       & SiteID

                    PopulateCombo(cboVendor, "vendor_id", "t_name", "vendor", strSQL, P3_UI_Module.comboBlankEntries.sAddNewAndNoneStrings, "", "")

                End If
            End If
        Catch oExcept As Exception
            UIErrorMessage(Me, oExcept, "frmCheckbook_Activated", "")
        Finally
            iAddingNewItem = False
            iLoading = False
        End Try
    End Sub

End Class
