' Provides a form for entering and viewing general ledger journal entries, where each grid row is
' one debit or credit line against an account. When the form loads, it builds an account lookup
' for the grid. A new entry opens blank, and an entry already in the database opens read-only.
' Editing the grid moves focus between the debit and credit cells and keeps the running totals
' current. Saving checks every row and requires debits to equal credits before passing the
' collected lines to the GL logic; voiding and reloading work on the journal held in myJournal.
Option Strict Off
Option Explicit On

Imports MagicLibrary
Imports System.Collections.Specialized
Imports GLLogic
Imports C1.Win.C1FlexGrid
Imports P3DataLib

Public Class frmJournalEntry
	Inherits clsP3DetailForm

	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

		'Add any initialization after the InitializeComponent() call

	End Sub

	Private strKeyValue As String
	Public strKeyName As String = "journal_id"
	Public strKeyName2 As String = ""
	Public strEntity As String = "journal"

	Public myJournal As clsjournal
	Private myGL As New GLLogic.GLLogic
	''' <summary>
	''' Maps each account code (as Long) to the text "code - type : description". Grid column 1 uses
	''' it as its DataMap, so the cell stores the code but shows the text; AfterEdit reads the
	''' description back out of it.
	''' </summary>
	Private dtExpenseMap As New ListDictionary
	''' <summary>
	''' Set while the form loads, so the grid edit handlers skip their focus logic and cancel edits
	''' during that time.
	''' </summary>
	Private iLoading As Boolean = False

	''' <summary>
	''' Setting this loads the journal record straight away. Set it before the form loads so Load
	''' sees InDatabase and opens the record read-only; otherwise Load starts a new entry.
	''' </summary>
	Public Property KeyValue() As String
		Get
			KeyValue = strKeyValue
		End Get
		Set(ByVal Value As String)
			strKeyValue = Value
			myJournal = New clsjournal
			myJournal.journal_id = strKeyValue
			myJournal.GetRecord(CoID, thisUser.user_id)
		End Set
	End Property

	Private Sub frmJournalEntry_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
		Try
			' If the GL module is off, the form closes and disposes itself before any loading
			' starts.
			If Not GLModuleEnabled(Me) Then
				Try
					close()
					Me.Dispose()
				Catch ex As Exception
					Exit Sub
				End Try

				Exit Sub
			End If
			iLoading = True
			SetAccountMap()
			chkVoid.Checked = False
			' Add line numbers to the detail grid
			Dim i As Integer
			' Numbers the data rows in column 0, starting at 1 with a single fixed row.
			For i = fgExpense.Rows.Fixed To fgExpense.Rows.Count - 1
				fgExpense(i, 0) = i

			Next i
			fgExpense.Cols(4).AllowEditing = False
			fgExpense.Cols(2).AllowEditing = False

			Me.ActiveControl = txtJDate

			' A form opened without KeyValue gets a fresh journal, which is not in the database,
			' so it takes the new-entry path.
			If myJournal Is Nothing Then myJournal = New clsjournal

			If myJournal.InDatabase Then
				LoadJournal()
			Else
				cmdVoidJournal.Enabled = False
				ClearAllControls()
			End If
		Catch ex As Exception
			UIErrorMessage(Me, ex, "frmJournalEntry_Load", "")
		Finally
			iLoading = False
		End Try
	End Sub

	Public Sub SetAccountMap()
		Try
			' The query returns every account. A duplicate account_code makes ListDictionary.Add
			' throw, so the error is reported and column 1 never gets the map. Calling this a
			' second time on the same form hits that duplicate case.
			Dim objP3Lib As New P3DataLib.classDataLib(ConnectionString)
			Dim dtExpAccounts As DataTable
			Dim dtExpName As DataRow
			Dim strSQL As String
			strSQL = "select account_code,account_type ,description from account order by account_type asc"

			dtExpAccounts = objP3Lib.GetDataTable(strSQL)
			For Each dtExpName In dtExpAccounts.Rows
				dtExpenseMap.Add(CType(dtExpName("account_code"), Long), dtExpName("account_code") & " - " & dtExpName("account_type") & " : " & dtExpName("description"))
			Next dtExpName
			fgExpense.Cols(1).DataMap = dtExpenseMap
		Catch ex As Exception
			UIErrorMessage(Me, ex, "SetAccountMap", "")
		End Try
	End Sub

	Private Sub fgExpense_AfterEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.AfterEdit
		Try
			If iLoading Then Exit Sub
			If e.Col = 1 Then
				' Drops the first six characters of the mapped text and keeps the rest. For
				' example, code 100 mapped to "100 - Asset : Cash" puts "Asset : Cash" in the
				' description column.
				fgExpense(e.Row, 2) = Mid(CStr(dtExpenseMap(CType(fgExpense(e.Row, 1), Long))), 7, Len(dtExpenseMap(CType(fgExpense(e.Row, 1), Long)))).Trim
				' Blank debit and credit cells become 0, so the comparisons below and in Save work
				' on numbers.
				If Len(fgExpense(e.Row, fgExpense.Cols.Count - 2)) < 1 Then fgExpense(e.Row, fgExpense.Cols.Count - 2) = 0
				If Len(fgExpense(e.Row, fgExpense.Cols.Count - 1)) < 1 Then fgExpense(e.Row, fgExpense.Cols.Count - 1) = 0
				' On the second data row, the credit defaults to the first row's debit, so a
				' two-line entry balances at once. For example, a debit of 250 on row 1 gives row
				' 2 a credit of 250.
				If e.Row = 2 Then
					fgExpense(e.Row, fgExpense.Cols.Count - 1) = fgExpense(e.Row - 1, fgExpense.Cols.Count - 2)
					fgExpense.Col = fgExpense.Cols.Count - 1
				Else
					fgExpense.Col = fgExpense.Cols.Count - 2
					fgExpense.StartEditing()
				End If
				Exit Sub
			End If
			If e.Col = fgExpense.Cols.Count - 2 Then
				' A positive debit ends the line. A zero debit sends focus on to the credit cell.
				If fgExpense(e.Row, fgExpense.Cols.Count - 2) > 0 Then Exit Sub
				fgExpense.Col = fgExpense.Cols.Count - 1
				Exit Sub
			End If
			If e.Col = fgExpense.Cols.Count - 1 Then
				If fgExpense(e.Row, fgExpense.Cols.Count - 1) <= 0 Then
					' If both amounts are zero, focus goes back to the debit cell, so the line
					' cannot be left empty.
					If (fgExpense(e.Row, fgExpense.Cols.Count - 1) <= 0) And (fgExpense(e.Row, fgExpense.Cols.Count - 2) <= 0) Then
						fgExpense.Col = fgExpense.Cols.Count - 2
					End If
				End If
			End If
		Catch ex As Exception
			ErrorMessage(ex, "fgExpense_AfterEdit", "")
		End Try
	End Sub

	Private Sub cmdClearRow_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearRow.Click
		Try
			If fgExpense.Row >= fgExpense.Rows.Fixed Then
				' Removes the row itself instead of blanking it, so the grid has one row fewer
				' afterwards.
				fgExpense.RemoveItem(fgExpense.Row)
				SetTotals()
			Else
				MsgBox("Please select the row(s) to clear!", MsgBoxStyle.Information, System.Windows.Forms.Application.ProductName)
			End If
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdClearAllRows_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClearAllRows.Click
		Try
			' Cutting down to the single fixed row throws away all data rows; growing back to 100
			' gives empty rows.
			fgExpense.Rows.Count = 1
			fgExpense.Refresh()
			fgExpense.Rows.Count = 100
			SetTotals()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub cmdSave_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdSave.Click
		Try
			' The cursor is reset in Finally, which also runs on every Exit Sub below.
			Cursor.Current = Cursors.WaitCursor
			If txtMemo.Text.Trim.Length < 1 Then
				MsgBox("The Memo is required for a Journal Entry!", MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
				Exit Sub
			End If
			Dim decDebitTotal As Decimal = 0
			Dim decCreditTotal As Decimal = 0
			Dim colLineTrxs As New Collection
			Dim LineItem As clsgl_trx
			Dim iRow As Integer
			For iRow = 1 To fgExpense.Rows.Count - 1
				' Only rows with an account, a debit or a credit are checked; fully blank rows are
				' skipped.
				If Len(CStr(fgExpense(iRow, 1))) > 0 Or Len(CStr(fgExpense(iRow, fgExpense.Cols.Count - 1))) > 0 Or Len(CStr(fgExpense(iRow, fgExpense.Cols.Count - 2))) > 0 Then
					If Len(CStr(fgExpense(iRow, 1))) < 1 And (fgExpense(iRow, fgExpense.Cols.Count - 1) > 0 Or fgExpense(iRow, fgExpense.Cols.Count - 2) > 0) Then
						MsgBox("The General Ledger Account was not specified for row # " & CStr(iRow), MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
						Exit Sub
					End If
					If Len(CStr(fgExpense(iRow, fgExpense.Cols.Count - 1))) < 1 And Len(CStr(fgExpense(iRow, fgExpense.Cols.Count - 2))) < 1 Then
						MsgBox("The Debit or Credit Amount was not specified for row # " & CStr(iRow), MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
						Exit Sub
					End If
					' Negative amounts are rejected, so a credit is entered as a positive number
					' in the credit column, never as a negative debit.
					If fgExpense(iRow, fgExpense.Cols.Count - 1) < 0 Or fgExpense(iRow, fgExpense.Cols.Count - 2) < 0 Then
						MsgBox("The Line Item Amount is invalid (positive numbers only allowed) for row # " & CStr(iRow), MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
						Exit Sub
					End If
					Try
						decDebitTotal += CType(fgExpense(iRow, fgExpense.Cols.Count - 2), Decimal)
						decCreditTotal += CType(fgExpense(iRow, fgExpense.Cols.Count - 1), Decimal)
						' Rows with zero in both amounts count toward the totals but produce no
						' line item.
						If (CType(fgExpense(iRow, fgExpense.Cols.Count - 1), Decimal) > 0) Or (CType(fgExpense(iRow, fgExpense.Cols.Count - 2), Decimal) > 0) Then
							LineItem = New clsgl_trx()
							LineItem.account_code = CType(fgExpense(iRow, 1), Decimal)
							LineItem.debit = CType(fgExpense(iRow, fgExpense.Cols.Count - 2), Decimal)
							LineItem.credit = CType(fgExpense(iRow, fgExpense.Cols.Count - 1), Decimal)
							LineItem.note = CType(fgExpense(iRow, 3), String)
							colLineTrxs.Add(LineItem)
						End If
					Catch ex As Exception
						MsgBox("The Line Item Debit or Credit Column is invalid for row # " & iRow, MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
						Exit Sub
					End Try

				End If
			Next
			' For example, a debit of 150 on one row against credits of 100 and 50 on two others
			' balances; 150 against 100 stops the save.
			If decDebitTotal <> decCreditTotal Then
				MsgBox("The Journal Entry is not Balanced. Total for all Debits (" & Format(decDebitTotal, "c") & ") does not equal Total Credits " & Format(decCreditTotal, "c") & "! Please correct the amounts accordingly.", MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
				Exit Sub
			End If
			' Catches an entry whose only rows all have zero amounts, because those pass the
			' balance check at 0 = 0.
			If colLineTrxs.Count < 1 Then
				MsgBox("The Journal Line Items were not found. Cannot post the Journal Entry.", MsgBoxStyle.Exclamation, System.Windows.Forms.Application.ProductName)
				Exit Sub
			End If
			' Only the date part of the picker value is posted. After a successful post, the form
			' resets for the next new entry.
			myGL.AddJournalEntry(CoID, txtMemo.Text, CDate(txtJDate.Value().ToShortDateString), thisUser.user_id, colLineTrxs, txtRef.Text, "")
			ClearAllControls()
		Catch ex As Exception
			UIErrorMessage(Me, ex, "cmdSave_Click", "")
		Finally
			Cursor.Current = Cursors.Default
		End Try
	End Sub

	Public Sub ClearAllControls()
		Try
			' A new journal gets its ID from SetID, and the ID is shown in txtID before anything
			' is entered.
			myJournal = New clsjournal
			myJournal.SetID(CoID)
			txtJDate.Value = CDate(Now.ToShortDateString)
			txtID.Text = myJournal.journal_id
			txtMemo.Text = ""
			txtRef.Text = ""
			txtDebits.Text = ""
			txtCredits.Text = ""
			Try
				fgExpense.Rows.Count = 1
				fgExpense.Refresh()
				fgExpense.Rows.Count = 100
				fgExpense.FinishEditing()
				' Row -1 leaves no cell selected, so nothing is in edit mode after the reset.
				fgExpense.Row = -1
				fgExpense.Col = fgExpense.Cols.Count - 1
			Catch ex As Exception
			End Try
			Me.ActiveControl = txtJDate

		Catch ex As Exception

			UIErrorMessage(Me, ex, "ClearAllControls", "")
		End Try
	End Sub
	''' <summary>
	''' Form key presses go to the shared form handler; the memo, date and reference controls use
	''' the shared control handlers below.
	''' </summary>
	Private Sub lease_status_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
		Form_KeyPress_Handler(Me, sender, e)
	End Sub
	Public Sub KeyPressHandler(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles txtMemo.KeyPress, txtJDate.KeyPress, txtRef.KeyPress
		Control_KeyPress_Handler(Me, sender, e)

	End Sub
	Public Sub Control_Enter(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Enter, txtJDate.Enter, txtRef.Enter
		Control_Enter_Handler(Me, sender, e)
	End Sub
	Public Sub Control_Leave(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Leave, txtJDate.Leave, txtRef.Leave
		Control_Leave_Handler(Me, sender, e)
	End Sub
	Public Sub Control_Validated(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.Validated, txtJDate.Validated, txtRef.Validated
		Control_Validated_Handler(Me, sender, e)
	End Sub
	Public Sub Control_InValidated(ByVal sender As Object, ByVal e As System.Windows.Forms.InvalidateEventArgs) Handles txtMemo.Invalidated, txtJDate.Invalidated, txtRef.Invalidated
		Control_Invalidated_Handler(Me, sender, e)
	End Sub
	Public Sub Control_GotFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.GotFocus, txtJDate.GotFocus, txtRef.GotFocus
		Control_GotFocus_Handler(Me, sender, e)
	End Sub
	Public Sub Control_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.LostFocus, txtJDate.LostFocus, txtRef.LostFocus
		Control_LostFocus_Handler(Me, sender, e)
	End Sub
	Public Sub Control_TextChanged(ByVal sender As Object, ByVal e As System.EventArgs) Handles txtMemo.TextChanged, txtJDate.ValueChanged, txtJDate.TextChanged, txtRef.TextChanged
		Control_TextChanged_Handler(Me, sender, e)

	End Sub

	Private Sub fgExpense_EnterCell(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.EnterCell

	End Sub

	Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
		Try
			Me.Close()
		Catch ex As Exception

		End Try
	End Sub

	Private Sub fgExpense_BeforeEdit(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.BeforeEdit
		' Grid edits are blocked while loading. The void flag in column 4 is never edited by hand;
		' focus moves on to column 5.
		If iLoading Then e.Cancel = True : Exit Sub
		If e.Col = 4 Then
			e.Cancel = True
			If e.Col = 4 Then
				fgExpense.Col = 5
			End If
		End If
	End Sub

	Private Sub cmdVoidJournal_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdVoidJournal.Click
		Try
			' A void goes ahead only after a Yes answer and a True result from VoidJournalEntry.
			' The reload then shows the void status.
			If MsgBox("Void Journal Entry with Voucher # " & myJournal.journal_id & ", are you sure?", MsgBoxStyle.Question + MsgBoxStyle.YesNo, System.Windows.Forms.Application.ProductName) = MsgBoxResult.Yes Then
				If myGL.VoidJournalEntry(CoID, myJournal.journal_id, thisUser.user_id) Then
					LoadJournal()
				End If
			End If
		Catch ex As Exception
			UIErrorMessage(Me, ex, "cmdVoidJournal_Click", "")
		End Try
	End Sub
	Public Sub LoadJournal()
		Try
			' Reads the record again, so a void just made through the GL logic shows up here.
			myJournal.GetRecord(CoID, thisUser.user_id)
			cmdClearAllRows.Enabled = False
			cmdClearRow.Enabled = False
			cmdSave.Enabled = False
			txtMemo.Text = myJournal.description
			txtJDate.Value = CDate(myJournal.journal_date)
			txtRef.Text = myJournal.reference
			txtID.Text = myJournal.journal_id
			If myJournal.status = "Void" Then
				chkVoid.Checked = True
				cmdVoidJournal.Enabled = False
			Else
				chkVoid.Checked = False
				cmdVoidJournal.Enabled = True

			End If
			' Entries that came from elsewhere, or whose origin is "P3", cannot be voided from
			' this form, even when they are not void yet.
			If myJournal.OtherOrigin Or myJournal.origin = "P3" Then
				cmdVoidJournal.Enabled = False
			End If
			Dim i As Integer = 1
			Dim LineItem As clsgl_trx
			' Line items fill the grid from row 1 in the order of the collection.
			For Each LineItem In myJournal.LineItems
				fgExpense(i, 1) = LineItem.account_code
				fgExpense(i, 2) = myGL.GLAccountDescription(CoID, Convert.ToInt64(LineItem.account_code))
				fgExpense(i, 3) = LineItem.note
				If LineItem.status = "Void" Then
					fgExpense(i, 4) = True
				Else
					fgExpense(i, 4) = False
				End If
				' Only positive amounts are written, so the other amount cell on the line stays
				' blank.
				If LineItem.debit > 0 Then fgExpense(i, fgExpense.Cols.Count - 2) = LineItem.debit
				If LineItem.credit > 0 Then fgExpense(i, fgExpense.Cols.Count - 1) = LineItem.credit

				i += 1
			Next LineItem
			' Loaded entries are view-only: the grid and header fields are locked, and Save and
			' the clear buttons were disabled above.
			fgExpense.AllowEditing = False
			fgExpense.SelectionMode = SelectionModeEnum.Row
			txtMemo.Enabled = False
			txtJDate.Enabled = False
			txtRef.Enabled = False

			txtMemo.BackColor = SystemColors.Window
			txtJDate.BackColor = SystemColors.Window
			txtRef.BackColor = SystemColors.Window
			chkVoid.BackColor = SystemColors.Window

		Catch ex As Exception
			UIErrorMessage(Me, ex, "LoadJournal", "")

		End Try

	End Sub
	Private Sub fgExpense_LostFocus(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.LostFocus
		Try
			' Clears the grid selection when focus leaves it.
			fgExpense.Row = -1
			fgExpense.Col = -1
		Catch ex As Exception

		End Try
	End Sub
	Public Sub SetTotals()
		Try
			Dim dCTotal As Decimal = 0
			Dim dDTotal As Decimal = 0
			Dim i As Integer
			' Adds up the debit and credit columns, skipping DBNull cells. Any conversion error is
			' swallowed and the totals shown stay as they were.
			For i = 1 To fgExpense.Rows.Count - 1
				If IsDBNull(fgExpense(i, fgExpense.Cols.Count - 2)) = False Then
					dDTotal += CType(fgExpense(i, fgExpense.Cols.Count - 2), Decimal)
				End If
				If IsDBNull(fgExpense(i, fgExpense.Cols.Count - 1)) = False Then
					dCTotal += CType(fgExpense(i, fgExpense.Cols.Count - 1), Decimal)
				End If
			Next
			txtDebits.Text = Format(dDTotal, "currency")
			txtCredits.Text = Format(dCTotal, "currency")
		Catch ex As Exception
		End Try
	End Sub
	Private Sub fgExpense_CellChanged(ByVal sender As Object, ByVal e As C1.Win.C1FlexGrid.RowColEventArgs) Handles fgExpense.CellChanged
		Try
			' Runs on every cell change, including the cells filled by LoadJournal, so the totals
			' match the grid.
			SetTotals()
		Catch ex As Exception
		End Try
	End Sub

	Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click

	End Sub

	Private Sub cmdPrint_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdPrint.Click
		Try
			' Prints the grid fitted to the page width, with the journal ID shown in txtID as the
			' title.
			fgExpense.PrintGrid("Journal Entry: " & txtID.Text, PrintGridFlags.FitToPageWidth)
		Catch ex As Exception

		End Try

	End Sub
End Class
