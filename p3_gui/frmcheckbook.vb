' Lets a user write a check against a bank account, or view and void an existing one, with the
' expense split entered in a grid. Loading fills the bank and vendor combos and the account map,
' then either opens the record bound through KeyValue or resets the screen for a new check.
' Picking a bank loads myBank and its GL balance, and picking a vendor fills the payee fields.
' cmdSave_Click checks those fields and the grid rows, then hands them to GLLogic.SubmitCheck. The
' iLoading flag is shared by the handlers so that values set by code do not fire the user-driven
' logic.
Imports P3DataLib
Imports P3Logic
Imports GLLogic
Imports p3_gui.P3_UI_Module

Public Class frmCheckbook
    Inherits clsP3DetailForm

    Private strKeyValue As String   'holds the register number for the journal entry
    Public strKeyName As String = "register_id"    'holds the name of the key field
    Public strKeyName2 As String = ""               'holds the name of the secondary key field
    Public strEntity As String = "register"      'holds the name of the DB entity
    ''' <summary>
    ''' Set by the KeyValue setter or created empty during Load; InDatabase decides whether the form
    ''' opens in view mode through LoadCheck or in entry mode.
    ''' </summary>
    Public myRegister As clsregister        'holds the register record bound to the header fields

    Private iLoading As Boolean = False           'true if screen is loading
    Private iAddingNewItem As Boolean = False     'true if adding new item from linked form
    ''' <summary>
    ''' One GLLogic instance serves every ledger call on the form: balances, words for the amount,
    ''' account descriptions, submitting and voiding checks.
    ''' </summary>
    Private myGL As New GLLogic.GLLogic
    ''' <summary>
    ''' Maps an account code, held as Long, to the text "code - type : description"; it is the
    ''' drop-down for grid column 1 and the source of the description copied into column 2.
    ''' </summary>
    Private dtExpenseMap As New Hashtable
    ''' <summary>
    ''' Loaded when a bank is picked; cmdSave_Click reads its bank_account_id and account_code, so a
    ''' save depends on a prior bank selection.
    ''' </summary>
    Private myBank As New clsbank_account
    ''' <summary>
    ''' The payee fields are filled by cboPayee_SelectedIndexChanged and passed as they stand to
    ''' SubmitCheck.
    ''' </summary>
    Private sPayee As String                      'holds the current payee code
    Private sPayeeAddress As String
    Private sPayeeID As String
    Private sPayeeSiteID As Integer
    Private sPayeeType As String
#Region " Windows Form Designer generated code "

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

#End Region

    ''' <summary>
    ''' Must be set before the form loads if an existing check is to be shown, because Load only
    ''' calls LoadCheck when myRegister is already in the database.
    ''' </summary>
    Public Property KeyValue() As String
        Get
            Return strKeyValue
        End Get
        Set(ByVal Value As String)
            'bind to the control
            strKeyValue = Value
            ' A new register object is built for every assignment and read at once with the
            ' current company and user.
            myRegister = New clsregister
            myRegister.register_id = strKeyValue
            myRegister.GetRecord(CoID, thisUser.user_id)
        End Set
    End Property

    Private Sub frmRegister_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try

            'make sure we have the GL module
            If Not GLModuleEnabled(Me) Then
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception

                End Try
                Return
            End If
            ' Stays true until the Finally block, so the combo and print-check handlers fired by
            ' the setup below return early.
            iLoading = True

            'initialize various values

            chkVoid.Checked = False

            'populate combos
            PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
            ' Clears the screen with the bank combo filled but the payee combo not yet filled;
            ' ClearAllControls is called again later for new checks.
            ClearAllControls()

            txtCompany.Text = thisConfig.description
            ' The company address is built into a three-line check header: street, city, then
            ' state and zip.
            txtCheckHeader.Text = thisConfig.address & vbNewLine
            txtCheckHeader.Text &= thisConfig.city & vbNewLine
            txtCheckHeader.Text &= thisConfig.state & " " & thisConfig.zip & vbNewLine

            fgExpense.Cols(2).AllowEditing = False
            Dim iRow As Integer
            Dim sSQL As String
            ' Single quotes in CoID are doubled so the company id fits inside the SQL string
            ' literal passed to the vendor procedure.
            sSQL = "exec p3_ui_get_vendor_all '" & Replace(CoID, "'", "''") & "'," & SiteID
            PopulateCombo(cboPayee, "vendor_id", "t_name", "vendor", sSQL, comboBlankEntries.sNoneString, "", "")
            ' The account map must exist before rows are typed, because fgExpense_AfterEdit and
            ' the column 1 drop-down both read dtExpenseMap.
            SetAccountMap()
            ' Column 0 of each data row holds the row number, starting at the first non-fixed row.
            For iRow = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
                fgExpense(iRow, 0) = iRow
            Next
            If myRegister Is Nothing Then myRegister = New clsregister
            'if this is an existing record then load it
            If myRegister.InDatabase Then
                chkPrintCheck.Checked = False
                LoadCheck()
            Else
                cmdVoidCheck.Enabled = False
                chkPrintCheck.Checked = True
                ClearAllControls()
            End If
            Me.ActiveControl = cboBankAccount

        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmRegister_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub


    'allow user to scroll thru check numbers
    Private Sub CheckNumber_Scroll(ByVal sender As System.Object, ByVal e As System.Windows.Forms.ScrollEventArgs)

        Try

            'if the check number is all numbers then change 
            'the check number by one depending on what action took place
            If txtCheckNumber.Text.Length > 0 Then
                If e.Type = ScrollEventType.LargeIncrement Or e.Type = ScrollEventType.SmallIncrement Then
                    txtCheckNumber.Text = CLng(txtCheckNumber.Text) - 1
                Else
                    txtCheckNumber.Text = CLng(txtCheckNumber.Text) + 1

                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "CheckNumber_Scroll", "")
        End Try
    End Sub

    Private Sub cboBankAccount_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboBankAccount.SelectedIndexChanged

        Try
            ' Index 0 is ignored; setting the index back to 0 further down re-enters this handler
            ' and stops here.
            If iLoading Then Return
            If cboBankAccount.SelectedIndex = 0 Then
                Return
            End If
            ' The add-new entry opens the bank-account entry screen and marks iAddingNewItem so
            ' that frmCheckbook_Activated refills this combo when the form regains focus.
            If cboBankAccount.SelectedItem = "< Add New >" Then
                iAddingNewItem = True
                NewEntityScreen(Me, "bank_account", True)
                cboBankAccount.SelectedIndex = 0
                Return
            End If

            myBank.bank_account_id = GetComboKey(cboBankAccount.SelectedItem)
            Try
                ' If the bank record cannot be read, the handler stops after the message and
                ' txtBankBal keeps its earlier text.
                myBank.GetRecord(CoID, thisUser.user_id)
            Catch ex As Exception
                MsgBox("Error [" & ex.Message & "] retrieving Bank Account record!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End Try
            ' The balance shown is the GL balance of the bank's ledger account, formatted as
            ' currency.
            txtBankBal.Text = Format(myGL.GLAccountBalance(CoID, myBank.account_code, ""), "c")

            'reset the check #
            txtCheckNumber.Value = 0
            'set date to current date
            txtCheckDate.Value = Now.ToShortDateString

            'set focus to amount field
            Me.ActiveControl = txtAmount

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboBankAccount_SelectedIndexChanged", "")
        End Try
    End Sub

    Private Sub frmCheckbook_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            iLoading = True
            ' Only the first activation after a new-entity screen does this work, because Finally
            ' clears iAddingNewItem.
            If iAddingNewItem Then
                ' The bank combo is refilled only while nothing is chosen, so a newly added
                ' account shows up without wiping a selection the user already made.
                If cboBankAccount.SelectedIndex = 0 Then
                    PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", comboBlankEntries.sAddNewAndNoneStrings, "", "")
                End If
                If cboPayee.SelectedIndex < 1 Then
                    cboPayee_SelectedIndexChanged(Me, New System.EventArgs)
                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "frmCheckbook_Activated", "")
        Finally
            iAddingNewItem = False
            iLoading = False
        End Try
    End Sub

    Private Sub txtAmount_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtAmount.TextChanged
        'convert amount in words
        Try
            ' Any text that CDec cannot convert is ignored, and txtWordAmount keeps its previous
            ' wording.
            txtWordAmount.Text = myGL.CheckAmountToWords(CDec(txtAmount.Text))
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cboPayee_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cboPayee.SelectedIndexChanged
        Try
            If iLoading Then Return
            ' Payee state is cleared before the checks below, so a rejected or blank choice leaves
            ' nothing from the previous vendor for cmdSave_Click to use.
            sPayeeAddress = ""
            sPayee = ""
            sPayeeID = ""
            sPayeeType = ""
            'vendor case
            txtPayeeAddress.Text = ""
            Dim oVendor As clsvendor
            If cboPayee.SelectedIndex = 0 Then Return

            If cboPayee.SelectedItem = "< Add New >" Then
                iAddingNewItem = True
                NewEntityScreen(Me, "vendor", True)
                cboPayee.SelectedIndex = 0
                Return
            End If


            'see if the vendor has any bills outstanding.  
            oVendor = New clsvendor
            oVendor.vendor_id = GetComboKey(cboPayee.SelectedItem)
            oVendor.GetRecord(CoID, "")
            ' A vendor with a positive balance is turned away; resetting the index to 0 re-enters
            ' this handler, which clears the payee fields again.
            If myGL.GetVendorBalance(CoID, oVendor.vendor_id) > 0 Then
                cboPayee.SelectedIndex = 0

                MsgBox("This Vendor has outstanding Bills. Please use the Pay Bills options to settle these items.", _
                     MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If
            ' The payee name is the company name when it is not blank; otherwise it is first and
            ' last name joined by a space.
            If oVendor.company_name.Trim.Length > 0 Then
                sPayee = oVendor.company_name
            Else
                sPayee = oVendor.first_name & " " & oVendor.last_name
            End If
            ' The address has three lines: street, city, then state and zip. The same text goes
            ' into sPayeeAddress and txtPayeeAddress.
            sPayeeAddress = oVendor.address
            sPayeeAddress &= vbNewLine & oVendor.city
            sPayeeAddress = sPayeeAddress & vbNewLine & oVendor.state & " " & oVendor.zip
            sPayeeID = oVendor.vendor_id
            sPayeeType = "Vendor"
            txtPayeeAddress.Text = sPayeeAddress

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cboPayee_SelectedIndexChanged", "")
        End Try


    End Sub

    Private Sub lease_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' These handlers pass the keyboard, focus and validation events of the four entry fields to
    ''' the shared handlers in P3_UI_Module.
    ''' </summary>
    Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtAmount.KeyPress, _
       txtCheckDate.KeyPress, txtCheckNumber.KeyPress, txtMemo.KeyPress
        Control_KeyPress_Handler(Me, sender, e)
    End Sub

    Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.Enter, _
         txtCheckDate.Enter, txtAmount.Enter, txtMemo.Enter
        Control_Enter_Handler(Me, sender, e)

    End Sub
    Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.Leave, _
       txtCheckDate.Leave, txtAmount.Leave, txtMemo.Leave
        Control_Leave_Handler(Me, sender, e)
    End Sub
    Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.Validated, _
        txtCheckDate.Validated, txtAmount.Validated, txtMemo.Validated
        Control_Validated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtCheckNumber.Invalidated, _
      txtCheckDate.Invalidated, txtAmount.Invalidated, txtMemo.Invalidated
        Control_Invalidated_Handler(Me, sender, e)
    End Sub
    Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.GotFocus, _
        txtCheckDate.GotFocus, txtAmount.GotFocus, txtMemo.GotFocus
        Control_GotFocus_Handler(Me, sender, e)
    End Sub
    Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.LostFocus, _
        txtCheckDate.LostFocus, txtAmount.LostFocus, txtMemo.LostFocus

        Control_LostFocus_Handler(Me, sender, e)

    End Sub
    Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtCheckNumber.TextChanged, _
        txtCheckDate.TextChanged, txtAmount.TextChanged, txtMemo.TextChanged
        Control_TextChanged_Handler(Me, sender, e)
    End Sub

    Public Sub SetAccountMap()
        'set the available account map
        Try

            Dim myLib As New classDataLib(ConnectionString)
            Dim dtAccountGroups As DataTable
            Dim sSQL As String
            Dim drRow As DataRow
            ' Every account is loaded, ordered by account type, so the drop-down groups accounts
            ' by type.
            sSQL = "select account_code,account_type ,description from account order by account_type asc"
            dtAccountGroups = myLib.GetDataTable(sSQL)

            For Each drRow In dtAccountGroups.Rows
                ' Hashtable.Add throws on a duplicate code; the error is reported, and the map
                ' keeps only the entries added before that row.
                dtExpenseMap.Add(CLng(drRow.Item("account_code")), drRow.Item("account_code") & " - " & drRow.Item("account_type") & " : " & drRow.Item("description"))
            Next
            Me.fgExpense.Cols.Item(1).DataMap = dtExpenseMap
        Catch ex As Exception
            UIErrorMessage(Me, ex, "SetAccountMap", "")
        End Try
    End Sub

    Private Sub fgExpense_ComboCloseUp(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.ComboCloseUp

    End Sub

    Private Sub fgExpense_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.AfterEdit
        Try
            If e.Col = 1 Then
                ' Copies the map text from its seventh character on into the description cell; for
                ' a map value of "4000 - Expense : Rent" the cell gets " Expense : Rent".
                fgExpense.Item(e.Row, 2) = Mid(CStr(dtExpenseMap.Item(CLng(fgExpense.Item(e.Row, 1)))), 7, Len(dtExpenseMap.Item(CLng(fgExpense.Item(e.Row, 1)))))
                'update amount too
                If e.Row = 1 Then
                    fgExpense.Item(e.Row, fgExpense.Cols.Count - 1) = Me.txtAmount.Value
                End If
                ' Focus moves to the amount column in edit mode, so picking an account leads
                ' straight into typing its amount.
                fgExpense.Col = fgExpense.Cols.Count - 1
                fgExpense.StartEditing()
            End If

        Catch ex As Exception
            ErrorMessage(ex, "fgExpense_AfterEdit", "")

        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Try
            Me.Close()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub fgExpense_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.EnterCell

    End Sub

    Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
        Try
            Cursor.Current = Cursors.WaitCursor

            'before submitting make sure that:
            '1. a bank account was selected
            If cboBankAccount.SelectedIndex < 2 Then
                MsgBox("The Bank Account was not selected!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If

            '2. a valid date was entered
            If Not isDate(CStr(txtCheckDate.Value)) Then
                MsgBox("The Check Date was not specified!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If

            '3. a valid amount was entered
            Try
                ' A zero amount gets past this check but is rejected later, when the line total is
                ' compared with the check amount.
                If txtAmount.Value < 0 Then
                    MsgBox("The Check Amount was not specified!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                    Return
                End If
            Catch ex As Exception
                MsgBox("The Check Amount was not specified!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End Try

            '4. the payee has been selected
            'vendor case

            If cboPayee.SelectedIndex < 1 Then
                MsgBox("The Payee was not specified!", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If

            'loop thru the items in the grid adding each line item as a check item object
            Dim iRow As Integer
            Dim cAmount As Decimal = 0
            Dim oCheckItem As clsCheckItems
            Dim colCheckItems As New Collection
            ' Starts at row 1, the first row below the header. Rows with neither an account nor an
            ' amount are skipped, and a row with only one of them stops the save.
            For iRow = 1 To fgExpense.Rows.Count - 1
                If Len(CStr(fgExpense.Item(iRow, 1))) > 0 Or Len(CStr(fgExpense.Item(iRow, fgExpense.Cols.Count - 1))) > 0 Then

                    '5. make sure all lines have accounts
                    If Len(CStr(fgExpense.Item(iRow, 1))) < 1 Then
                        MsgBox("The Expense Account was not specified for row # " & iRow, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                        Return
                    End If
                    '6. make sure all line have amounts
                    If Len(CStr(fgExpense.Item(iRow, fgExpense.Cols.Count - 1))) < 1 Then
                        MsgBox("The Line Item Amount was not specified for row # " & iRow, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                        Return
                    End If
                    '7. make sure all line item amounts are valid 
                    If fgExpense.Item(iRow, fgExpense.Cols.Count - 1) < 0 Then
                        MsgBox("The Line Item Amount is invalid for row # " & iRow, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                        Return
                    End If

                    '8. make sure that line item amounts Total match the header amount this is automatic since we will just total things up later.
                    Try
                        ' Every amount adds to the total, but only rows above zero become check
                        ' items; a row of 0 passes the checks and is left out of the submitted
                        ' items.
                        cAmount += CDec(fgExpense.Item(iRow, fgExpense.Cols.Count - 1))
                        If CDec(fgExpense.Item(iRow, fgExpense.Cols.Count - 1)) > 0 Then
                            oCheckItem = New clsCheckItems
                            oCheckItem.account_code = CLng(fgExpense.Item(iRow, 1))
                            oCheckItem.amount = CDec(fgExpense.Item(iRow, fgExpense.Cols.Count - 1))
                            oCheckItem.description = CStr(fgExpense.Item(iRow, 2))
                            oCheckItem.reference = CStr(fgExpense.Item(iRow, 3))

                            colCheckItems.Add(oCheckItem)
                        End If
                    Catch ex As Exception
                        MsgBox("The Line Item Amount is invalid for row # " & iRow, MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                        Return
                    End Try
                End If
            Next iRow
            ' The lines must add up exactly to the header amount and be above zero; for a check of
            ' 150, lines of 100 and 50 pass, while 100 and 40 stop here with the message.
            If cAmount <> txtAmount.Value Or cAmount <= 0 Then
                MsgBox("The Line Item Amount " & Format(cAmount, "c") & " does not match the Check Amount of " & Format(txtAmount.Value, "c") & "! Please correct the amounts accordingly.", MsgBoxStyle.OkOnly + MsgBoxStyle.Exclamation, Application.ProductName)
                Return
            End If


            Dim oJournal As clsjournal
            ' The check number comes from the text box through CLng, and the time is stripped from
            ' the date. Bank details come from myBank and the payee from the fields set by the
            ' payee handler.
            oJournal = myGL.SubmitCheck(CoID, myBank.bank_account_id, myBank.account_code, CLng(txtCheckNumber.Text), CDate(txtCheckDate.Value.ToShortDateString), _
                            CDec(txtAmount.Value), txtWordAmount.Text, sPayee, txtPayeeAddress.Text, sPayeeID, sPayeeSiteID, sPayeeType, txtMemo.Text, _
                            thisUser.user_id, chkPrintCheck.Checked, chkVoid.Checked, colCheckItems, "")


            'all is done - clear all controls
            ClearAllControls()
            Return

        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdSave_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try


    End Sub

    Public Sub ClearAllControls()
        Try

            ' Setting the combos to index 0 fires their change handlers if the index really
            ' changes; outside loading, the payee handler then also clears sPayee.
            If cboBankAccount.Items.Count > 0 Then cboBankAccount.SelectedIndex = 0

            txtCheckNumber.Value = 0
            txtWordAmount.Text = ""
            txtAmount.Value = 0
            txtCheckDate.Value = Now.ToShortDateString
            txtMemo.Text = ""
            txtPayeeAddress.Text = ""

            txtBankBal.Text = ""
            chkPrintCheck.Checked = True
            chkVoid.Checked = False
            sPayeeAddress = ""
            sPayeeID = ""
            sPayeeSiteID = 0
            sPayeeType = ""
            If cboPayee.Items.Count > 0 Then cboPayee.SelectedIndex = 0


            'reset the grid rows and number them
            Dim iRow As Integer

            Try
                ' Cutting the grid to one row removes every data row; growing it back to 50 gives
                ' empty rows, which are then numbered again in column 0.
                fgExpense.Rows.Count = 1
                Me.fgExpense.Refresh()
                fgExpense.Rows.Count = 50
                For iRow = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
                    fgExpense(iRow, 0) = iRow
                Next
                fgExpense.FinishEditing()
                ' Row and column -1 leave no cell selected, so no edit is left open on the cleared
                ' grid.
                fgExpense.Row = -1
                fgExpense.Col = -1
            Catch ex As Exception

            End Try

            Me.ActiveControl = cboBankAccount

        Catch ex As Exception
            UIErrorMessage(Me, ex, "ClearAllControls", "")
        End Try
    End Sub

    Private Sub GroupBox1_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles GroupBox1.Enter

    End Sub

    Private Sub cmdClearRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearRow.Click
        Try
            ' Any data row below the fixed header can be removed. RemoveItem shortens the grid by one row.
            If fgExpense.Row >= fgExpense.Rows.Fixed Then
                fgExpense.RemoveItem(fgExpense.Row)
            End If
        Catch ex As Exception

        End Try
    End Sub

    Private Sub cmdClearAllRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAllRows.Click
        Try
            ' Cuts the grid to its header row and grows it back to 50 empty rows.
            fgExpense.Rows.Count = 1
            Me.fgExpense.Refresh()
            fgExpense.Rows.Count = 50
        Catch ex As Exception

        End Try
    End Sub
    Public Sub LoadCheck()
        'opens a check and display it to the user
        Try

            ' Reads the record again, so calling this after a void shows the new status.
            myRegister.GetRecord(CoID, thisUser.user_id)
            'lock down the edit screen
            cmdClearAllRows.Enabled = False
            cmdClearRow.Enabled = False
            cmdSave.Enabled = False
            ' The fields are first enabled and filled, then all locked further down, which leaves
            ' the saved check read-only.
            cboBankAccount.Enabled = True
            txtCheckNumber.Enabled = True
            txtCheckDate.Enabled = True
            txtAmount.Enabled = True

            txtPayee.Visible = True
            cboPayee.Visible = True

            txtMemo.Enabled = True
            txtPayee.Enabled = True

            'set bank
            SetComboItem(cboBankAccount, myRegister.bank_account_id)

            'set check #
            txtCheckNumber.Text = myRegister.check_number
            'set check date
            txtCheckDate.Value = CDate(myRegister.check_date)
            'set amount
            txtAmount.Value = myRegister.amount

            'set payee
            txtPayee.Text = myRegister.payee.Trim
            'set vendor select or payee address
            txtPayeeAddress.Text = myRegister.payee_address
            'set memo
            txtMemo.Text = myRegister.memo

            'check if not void then let the user void the check
            cboBankAccount.Enabled = False
            txtCheckNumber.Enabled = False
            txtCheckDate.Enabled = False
            txtAmount.Enabled = False

            txtPayee.Visible = True
            ' In view mode the payee is shown as stored text in txtPayee; the vendor combo is
            ' hidden because it lists selectable vendors only.
            cboPayee.Visible = False
            txtMemo.Enabled = False
            txtPayee.Enabled = False
            ' The void button is enabled only for checks whose status is not "Void"; the origin
            ' test below also disables it for journals whose origin is "P3".
            If myRegister.check_status = "Void" Then
                chkVoid.Checked = True
                cmdVoidCheck.Enabled = False
            Else
                chkVoid.Checked = False
                cmdVoidCheck.Enabled = True
            End If
            'set print check checkbox
            If myRegister.to_print Then
                chkPrintCheck.Checked = True
            Else
                chkPrintCheck.Checked = False
            End If
            'set print status
            If myRegister.print_status Then
                chkPrinted.Checked = True
            Else
                chkPrinted.Checked = False
            End If
            'now do not allow void if from p3
            If myRegister.myJournal.origin = "P3" Then cmdVoidCheck.Enabled = False

            'load any check items
            Dim iRow As Integer = 1
            Dim oLineItem As clsgl_trx
            For Each oLineItem In myRegister.LineItems
                fgExpense.Item(iRow, 1) = oLineItem.account_code
                fgExpense.Item(iRow, 2) = myGL.GLAccountDescription(CoID, Convert.ToInt64(oLineItem.account_code))
                fgExpense.Item(iRow, 3) = oLineItem.note
                ' A line shows its debit when it is positive, otherwise its credit, so column 4
                ' always shows the amount of the side that was posted.
                If oLineItem.debit > 0 Then
                    fgExpense.Item(iRow, 4) = oLineItem.debit
                Else
                    fgExpense.Item(iRow, 4) = oLineItem.credit
                End If

                iRow += 1
            Next
            ' The total is recalculated after all rows are in, from the last grid column.
            SetTotals()
            fgExpense.AllowEditing = False
            fgExpense.SelectionMode = C1.Win.C1FlexGrid.SelectionModeEnum.Row
            fgExpense.FocusRect = C1.Win.C1FlexGrid.FocusRectEnum.None
            ' The locked controls are repainted with the normal window background.
            cboBankAccount.BackColor = SystemColors.Window
            txtCheckNumber.BackColor = SystemColors.Window
            txtCheckDate.BackColor = SystemColors.Window
            txtAmount.BackColor = SystemColors.Window
            txtPayee.BackColor = SystemColors.Window
            cboPayee.BackColor = SystemColors.Window
            txtMemo.BackColor = SystemColors.Window
            chkVoid.BackColor = SystemColors.Window
            txtPayee.BackColor = SystemColors.Window
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadRegister", "")
        End Try
    End Sub

    Private Sub cmdVoidCheck_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoidCheck.Click
        Try
            ' Nothing is changed unless the user answers Yes. VoidRegisterItem must return True
            ' before the check is reloaded to show its void status.
            If MsgBox("Void Check with Check # " & myRegister.check_number & ", are you sure?", MsgBoxStyle.YesNo + MsgBoxStyle.Question, Application.ProductName) = MsgBoxResult.Yes Then
                If myGL.VoidRegisterItem(CoID, myRegister.register_id, thisUser.user_id) Then

                    LoadCheck()

                End If
            End If
        Catch ex As Exception
            UIErrorMessage(Me, ex, "cmdVoidCheck_Click", "")
        End Try
    End Sub

    Public Sub SetTotals()
        Dim cTotal As Decimal = 0
        Dim iRow As Integer
        Try

            ' Sums the last column of each row below the header; DBNull cells are skipped, and
            ' empty cells convert to 0.
            For iRow = 1 To fgExpense.Rows.Count - 1
                If Not IsDBNull(fgExpense.Item(iRow, fgExpense.Cols.Count - 1)) Then
                    cTotal += CType(fgExpense.Item(iRow, fgExpense.Cols.Count - 1), Decimal)
                End If
            Next
            txtTotal.Text = Format(cTotal, "currency")

        Catch ex As Exception

        End Try
    End Sub
    Private Sub fgExpense_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.CellChanged
        'calc totals based on column 4 amount
        Try
            ' Runs on every cell change, including the row numbering and the rows filled by
            ' LoadCheck, so the total follows each edit.
            SetTotals()
        Catch ex As Exception

        End Try
    End Sub

    Private Sub chkPrintCheck_CheckedChanged(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles chkPrintCheck.CheckedChanged
        Try
            ' The box only writes to the database for a check that already exists; a new check
            ' passes its value to SubmitCheck instead. Load is skipped through iLoading, but
            ' LoadCheck after a void writes back the value it just read.
            If iLoading Then Return
            If myRegister.InDatabase Then
                myRegister.to_print = chkPrintCheck.Checked
                myRegister.UpdateRecord(CoID, thisUser.user_id)
            End If
        Catch ex As Exception

        End Try
    End Sub
End Class
