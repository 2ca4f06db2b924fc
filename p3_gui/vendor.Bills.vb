' Shows a vendor's bills in the fgExpense grid and opens a chosen bill's detail. On activation the
' vendor record is reloaded, then the transaction-type combo, notes and recurring charges are
' refreshed. LoadBills writes each bill's payable id into column 2, which the detail button later
' reads.
Imports C1.Win.C1FlexGrid

Partial Public Class vendor
	Inherits clsP3DetailForm

	Private Sub vendor_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles Me.Activated
		Try
			' An empty vendor id skips the reload, but the combo, notes and charges still refresh.
			If myvendor.vendor_id.Length > 0 Then
				myvendor.GetRecord(CoID, thisUser.user_id)
			End If
            ' The extra filter leaves out tenant-related transaction codes.
            PopulateCombo(cboRTranType, "trans_code", "description", "trans_type", "", comboBlankEntries.sNoneString, "", " and tenant_related = 0")
            LoadNotes()
            LoadRecurringCharges()
        Catch ex As Exception
            UIErrorMessage(Me, ex, "vendor_Activated", "")

        End Try
	End Sub

    Public Sub LoadBills()
        Dim lRowIndex As Integer
        Dim myBills As DataTable
        Dim myRow As DataRow
        Try
            Cursor.Current = Cursors.WaitCursor
            lRowIndex = 1
            myBills = myGL.GetVendorBillsDT(CoID, myvendor.vendor_id)
            ' Row 0 is the header, so three bills give four rows, with data in rows 1 to 3.
            fgExpense.Rows.Count = myBills.Rows.Count + 1
            For Each myRow In myBills.Rows
                fgExpense(lRowIndex, 1) = myRow("due_date")
                fgExpense(lRowIndex, 2) = myRow("payable_id")
                fgExpense(lRowIndex, 3) = myRow("description")
                fgExpense(lRowIndex, 4) = myRow("Void")
                fgExpense(lRowIndex, 5) = myRow("amount")
                fgExpense(lRowIndex, 6) = myRow("balance")
                lRowIndex += 1
            Next
        Catch ex As Exception
            UIErrorMessage(Me, ex, "LoadBills", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try

    End Sub

	Private Sub cmdBilldetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdBilldetail.Click
		Try
			' This rejects the header row and any out-of-range row before column 2 is read as a
			' payable id.
			If fgExpense.Row > 0 And fgExpense.Row < fgExpense.Rows.Count Then
				View_Entity_Details(Nothing, Me, "payable_id", "payable", Me.MdiParent, CStr(fgExpense(fgExpense.Row, 2)))
			Else
				MsgBox("Please select a valid row to view!", MsgBoxStyle.Exclamation, Application.ProductName)
			End If
		Catch ex As Exception
			UIErrorMessage(Me, ex, "cmdBilldetail_Click", "")

		End Try
	End Sub

	Private Sub fgExpense_Click(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.Click
	End Sub

	Private Sub fgExpense_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles fgExpense.DoubleClick
		Try
			' This reuses the button's handler, which reports its own errors.
			Me.cmdBilldetail.PerformClick()
		Catch ex As Exception

		End Try
	End Sub
End Class
