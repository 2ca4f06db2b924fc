' Lets the user pay due vendor bills from a chosen bank account. LoadBills fills a grid with the
' bills GetBillsDueDT returns, one per row below the header row. Ticking a row's Pay box copies
' its second-to-last column into the last column as the pay amount, and SetTotals sums both
' columns into the due and pay totals. cmdPayBills_Click checks the ticked rows, the bank account
' and the print choice, then calls PayInvoice once per ticked bill and reloads the grid. The grid
' is also reloaded on every activation, and a row keeps its tick and amount only while it still
' holds the same bill.
Option Strict On
Option Explicit On 
Imports System.Windows.Forms

Partial Public Class frmPayBills

	' Form Member.
    Private strKeyValue As String
	Public strKeyName As String = "payable_id"
	Public strKeyName2 As String = ""
	Public strEntity As String = "payable"
    Public myPayable As GLLogic.clspayable


    ''' <summary>
    ''' The one GLLogic instance used both to read the bills due and to post each payment.
    ''' </summary>
    Private myGL As New GLLogic.GLLogic()
    ' Form Member to track the row Account codes on the expense grid.
    Private dtExpenseMap As New System.Collections.Specialized.ListDictionary()
    Private iLoading As Boolean = False

    Private Sub frmPayBills_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' When the GL module is not enabled the form closes and disposes itself, ignoring any
            ' error from that, and the Finally below still runs.
            If P3_UI_Module.GLModuleEnabled(Me) = False Then
                Try
                    Me.Close()
                    Me.Dispose()
                Catch ex As Exception
                End Try
                Exit Sub
            End If

            ' Setup the Bank Account Combo box.  

            P3_UI_Module.PopulateCombo(cboBankAccount, "bank_account_id", "account_name", "bank_account", "", P3_UI_Module.comboBlankEntries.sNoneString, "", "")

            ' Setup the Column numbers for Expense grid selector
            Dim i As Integer
            ' Numbers column 0 of the non-fixed rows present at this point; LoadBills runs next
            ' and sets the row count from the bills, so rows it adds get no number here.
            For i = Me.fgExpense.Rows.Fixed To Me.fgExpense.Rows.Count - 1
                Me.fgExpense.Item(i, 0) = i
            Next
            LoadBills()
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "frmJournalEntry_Load", "")
        Finally
            iLoading = False
        End Try
    End Sub

    Private Sub grpLines_Enter(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles grpLines.Enter

    End Sub

    Private Sub cmdSelectAll_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectAll.Click
        Try
            Dim i As Integer
            ' Starts at row 1, treating row 0 as the only header row, as LoadBills does; this loop
            ' writes only the tick column.
            For i = 1 To Me.fgExpense.Rows.Count - 1
                Me.fgExpense.Item(i, 1) = True
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdSelectNone_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSelectNone.Click
        Try
            Dim i As Integer
            For i = 1 To Me.fgExpense.Rows.Count - 1
                Me.fgExpense.Item(i, 1) = False
            Next
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

    End Sub

    Private Sub fgExpense_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.AfterEdit
        Try
            ' Only edits of the Pay column matter: ticking copies the row's second-to-last column
            ' into the last column, unticking sets it to 0. This is the same rule
            ' fgExpense_CellChanged applies, but this handler does not refresh the totals.
            If e.Col = 1 Then
                If CBool(Me.fgExpense.GetData(e.Row, 1)) Then
                    Me.fgExpense.Item(e.Row, Me.fgExpense.Cols.Count - 1) = Me.fgExpense.GetData(e.Row, Me.fgExpense.Cols.Count - 2)
                Else
                    Me.fgExpense.Item(e.Row, Me.fgExpense.Cols.Count - 1) = 0
                End If
            End If
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "fgExpense_AfterEdit", "")
        End Try
    End Sub

    Public Sub SetTotals()
        Dim i As Integer
        Dim dAmount As Decimal
        Dim dBalance As Decimal
        ' Sums the second-to-last column into Total Due and the last column into Total Pay over
        ' rows 1 onward, skipping DBNull cells. For example, balances of 100 and 50 with only the
        ' first row ticked give 150 due and 100 to pay. With no bill rows both show zero, and a
        ' conversion error is swallowed, so the boxes keep their old text.
        Try
            dAmount = Decimal.Zero
            dBalance = Decimal.Zero
            For i = 1 To Me.fgExpense.Rows.Count - 1
                If Not IsDBNull(Me.fgExpense.Item(i, Me.fgExpense.Cols.Count - 2)) Then
                    dBalance = dBalance + CType(Me.fgExpense.Item(i, Me.fgExpense.Cols.Count - 2), Decimal)
                End If

                If Not IsDBNull(Me.fgExpense.Item(i, Me.fgExpense.Cols.Count - 1)) Then
                    dAmount = dAmount + CType(Me.fgExpense.Item(i, Me.fgExpense.Cols.Count - 1), Decimal)
                End If

            Next
            Me.txtTotalDue.Text = Format(dBalance, "currency")
            Me.txtTotalPay.Text = Format(dAmount, "currency")
        Catch ex As Exception
        End Try
    End Sub

    Private Sub fgExpense_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.CellChanged
        Try
            ' Unlike AfterEdit, this handler recomputes the totals after a change to any cell, not
            ' just after a tick change.
            If e.Col = 1 Then
                If CBool(Me.fgExpense.GetData(e.Row, 1)) Then
                    Me.fgExpense.Item(e.Row, Me.fgExpense.Cols.Count - 1) = Me.fgExpense.GetData(e.Row, Me.fgExpense.Cols.Count - 2)
                Else
                    Me.fgExpense.Item(e.Row, Me.fgExpense.Cols.Count - 1) = 0
                End If
            End If
            SetTotals()
        Catch ex As Exception
        End Try
    End Sub

    Private Sub cmdPayBills_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPayBills.Click
        Try
            Dim i As Integer
            Dim iCount As Integer
            Dim Vendor As GLLogic.clsvendor
            Dim BankAccount As GLLogic.clsbank_account
            Dim oPayable As GLLogic.clspayable
            Dim CheckItem As GLLogic.clsCheckItems
            Dim colCheck As Collection
            ' Every Exit Sub below still passes through the Finally, so the wait cursor is always
            ' reset.
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor

            ' First count the number of selected rows
            iCount = 0
            For i = 1 To (Me.fgExpense.Rows.Count - 1)
                If CBool(Me.fgExpense.GetData(i, 1)) Then
                    iCount = iCount + 1
                    ' A ticked row with a pay amount of 0 or less stops the whole run before any
                    ' payment is posted, and the message names its grid row.
                    If CType(Me.fgExpense.GetData(i, Me.fgExpense.Cols.Count - 1), Decimal) <= Decimal.Zero Then
                        MsgBox("The Bill on line " & i & " is selected to be paid but has no amount specified!", MsgBoxStyle.Exclamation, Application.ProductName)
                        Exit Sub
                    End If
                End If
            Next
            If iCount < 1 Then
                MsgBox("No Bills were selected to be paid. Please select the bills you wish to pay!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            ' Index 0, the entry PopulateCombo adds for sNoneString, is rejected along with -1 (no
            ' selection).
            If Me.cboBankAccount.SelectedIndex < 1 Then
                MsgBox("The Bank Account was not selected!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If
            If Me.optNoPrint.Checked = False And optPrint.Checked = False Then
                MsgBox("You did not specify whether or not to setup the checks for printing!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End If

            ' Create a new Bank Account object.
            BankAccount = New GLLogic.clsbank_account()
            BankAccount.bank_account_id = P3_UI_Module.GetComboKey(CStr(Me.cboBankAccount.SelectedItem))
            ' Get the Bank Account record that we want.
            Try
                ' The bank account is loaded once, before the loop; if that fails, the click ends
                ' with no bill paid.
                BankAccount.GetRecord(P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)
            Catch ex As Exception
                MsgBox("Error [" & ex.Message & "] retrieving Bank Account record!", MsgBoxStyle.Exclamation, Application.ProductName)
                Exit Sub
            End Try

            colCheck = New Collection
            Vendor = New GLLogic.clsvendor()
            For i = 1 To (Me.fgExpense.Rows.Count - 1)
                If CBool(Me.fgExpense.GetData(i, 1)) Then
                    CheckItem = New GLLogic.clsCheckItems()
                    CheckItem.account_code = GLLogic.GLLogic.Accounts_Payable_Liability_Account
                    ' The amount passed to PayInvoice is the row's last grid column, the value the
                    ' Pay tick copied in.
                    CheckItem.amount = CType(Me.fgExpense.GetData(i, Me.fgExpense.Cols.Count - 1), Decimal)
                    CheckItem.description = "Bill Pay"

                    ' Get rest of the info belongs to the payable.
                    oPayable = New GLLogic.clspayable()
                    ' The payable_id comes from column 3, where LoadBills writes it. It loads the
                    ' bill, and the bill's vendor_id then loads the vendor whose name and address
                    ' go on the check.
                    oPayable.payable_id = CStr(Me.fgExpense.GetData(i, 3))

                    oPayable.GetRecord(P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)

                    ' Get the Vendor info
                    Vendor = New GLLogic.clsvendor()
                    Vendor.vendor_id = oPayable.vendor_id
                    Vendor.GetRecord(P3_UI_Module.CoID, P3_UI_Module.thisUser.user_id)

                    ' Bills are posted one call at a time. If a call throws, earlier calls are not
                    ' undone here, but their rows are unticked so a retry does not pay them twice.
                    ' The date goes through ToShortDateString and CDate so only the date part is
                    ' passed. The vendor
                    ' address is built as three lines: address, city, then state and zip.
                    myGL.PayInvoice(P3_UI_Module.CoID, oPayable.payable_id, BankAccount.bank_account_id, BankAccount.account_code, 0, CDate(Me.txtDate.Value.ToShortDateString), CheckItem.amount, myGL.CheckAmountToWords(CheckItem.amount), Vendor.company_name, Vendor.address & vbCrLf & Vendor.city & vbCrLf & Vendor.state & " " & Vendor.zip, Vendor.vendor_id, 0, "Vendor", "Bill Pay", P3_UI_Module.thisUser.user_id, Me.optPrint.Checked)
                    Me.fgExpense.Item(i, 1) = False
                End If
            Next

            ' Now refresh the grid and the screen.
            LoadBills()
            ' Now clear the selected check marks from the grid.
            cmdSelectNone.PerformClick()


        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdPayBills_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Public Sub LoadBills()
        Dim i As Integer
        Dim dt As DataTable
        Dim row As DataRow
        Try
            System.Windows.Forms.Cursor.Current = Cursors.WaitCursor
            ' Starts at 1 because row 0 is the header. The row count is set to the number of bills
            ' plus one, so an empty result leaves only the header row.
            i = 1
            ' Get the Bills
            dt = myGL.GetBillsDueDT(P3_UI_Module.CoID)

            ' Size the grid to the bills
            Me.fgExpense.Rows.Count = dt.Rows.Count + 1
            ' Only columns 2 to 6 are written here. Any Pay tick or pay amount already in a row is
            ' left as it was, unless the row now holds a different bill.
            For Each row In dt.Rows
                ' If row 2 held bill A and now holds bill B, its tick is cleared and its pay
                ' amount set to 0. A row that still holds A keeps both. A newly added row has an
                ' empty id, so it is reset as well.
                If CStr(Me.fgExpense.GetData(i, 3)) <> CStr(row.Item("payable_id")) Then
                    Me.fgExpense.Item(i, 1) = False
                    Me.fgExpense.Item(i, Me.fgExpense.Cols.Count - 1) = 0
                End If

                Me.fgExpense.Item(i, 2) = row.Item("due_date")
                Me.fgExpense.Item(i, 3) = row.Item("payable_id")
                Me.fgExpense.Item(i, 4) = row.Item("company_name")
                Me.fgExpense.Item(i, 5) = row.Item("amount")
                Me.fgExpense.Item(i, 6) = row.Item("balance")
                i = i + 1
            Next
        Catch ex As Exception
            P3_UI_Module.UIErrorMessage(Me, ex, "cmdPayBills_Click", "")
        Finally
            System.Windows.Forms.Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub

    Private Sub frmPayBills_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        ' Reloads on each activation, for example when the user comes back from another window, so
        ' new or paid bills show. LoadBills reports its own errors, and any other error here is
        ' ignored.
        Try
            LoadBills()
        Catch ex As Exception
        End Try
    End Sub
End Class
