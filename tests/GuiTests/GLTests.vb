Imports p3_gui
Imports C1.Win.C1FlexGrid

''' <summary>The general ledger: chart of accounts, bank accounts, journals, bills, checks, deposits.</summary>
Public Class GLTests

    ''' <summary>Types text into a grid cell as a user does: onto the cell, open the editor, type, Enter.</summary>
    Private Shared Sub TypeCell(ByVal grid As C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        grid.Row = row
        grid.Col = col
        grid.StartEditing()
        Dim editor As Control = grid.Controls.Cast(Of Control).First(Function(c) c.Visible)
        editor.Text = text
        grid.FinishEditing()
        Dialogs.Pump()
    End Sub

    Private Shared Function Scalar(ByVal text As String) As Object
        Return Registered.Sql(text).Rows(0)(0)
    End Function

    <Fact>
    Public Sub AccountAddedShowsInChartAndTreeAndBankAccountIsCreatedOnIt()
        Registered.Install()
        Dialogs.Watch()

        Dim acct As New account
        acct.Show()
        Dialogs.Pump()
        acct.cboAccountType.SelectedIndex = 3    ' Expense
        acct.txtdescription.Text = "Snow removal"
        acct.cmdSave.PerformClick()
        Dialogs.Pump()
        Dim code As Long = CLng(acct.txtaccount_code.Text)
        Assert.InRange(code, 6300L, 6999L)
        Assert.Equal("Expense", Scalar("SELECT account_type FROM account WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & code))
        acct.Close()

        Dim list As New accountList
        list.Show()
        Dialogs.Pump()
        Assert.Contains(list.lvwaccount.Items.Cast(Of ListViewItem), Function(i) i.SubItems(3).Text = "Snow removal")
        list.Close()
        Dim tree As New TreeView
        P3_UI_Module.LoadAccountTree(list, tree)
        Assert.Contains(tree.Nodes.Cast(Of TreeNode).SelectMany(Function(n) n.Nodes.Cast(Of TreeNode)), Function(n) n.Text = code & " - Snow removal")

        Dim bank As New bank_account
        bank.Show()
        Dialogs.Pump()
        bank.txtaccount_name.Text = "Operating"
        bank.txtbank_name.Text = "First Bank"
        bank.txtaccount_number.Text = "12345"
        bank.txtaddress.Text = "1 Main St"
        bank.txtcity.Text = "Springfield"
        bank.txtzip.Text = "12345"
        bank.txtrouting_number.Text = "011000015"
        bank.txtBegBalance.Text = "2500"
        bank.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Empty(Dialogs.Seen)
        Dim row As DataRow = Registered.Sql("SELECT account_code, account_name FROM bank_account WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)
        Assert.Equal("Operating", row("account_name"))
        Assert.StartsWith("Cash in Bank - Checking: Operating", CStr(Scalar("SELECT description FROM account WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & row("account_code"))))
        Assert.Equal(2500D, New GLLogic.GLLogic().GLAccountBalance(P3_UI_Module.CoID, CLng(row("account_code"))))
        bank.Close()
    End Sub

    <Fact>
    Public Sub BalancedJournalEntryIsPostedAndUnbalancedOrAccountlessOneRefused()
        Registered.Install()
        Dialogs.Watch()
        Dim je As New frmJournalEntry
        je.Show()
        Dialogs.Pump()
        je.txtMemo.Text = "Accrue rent"
        TypeCell(je.fgExpense, 1, 1, "1006")
        TypeCell(je.fgExpense, 1, 5, "100")
        TypeCell(je.fgExpense, 2, 1, "4001")
        Assert.Equal(100D, je.fgExpense(2, 6))
        TypeCell(je.fgExpense, 2, 6, "60")
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.StartsWith("The Journal Entry is not Balanced.", Dialogs.Seen.Last())

        TypeCell(je.fgExpense, 2, 6, "100")
        TypeCell(je.fgExpense, 3, 5, "25")
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Equal("The General Ledger Account was not specified for row # 3", Dialogs.Seen.Last())
        Assert.Equal(0, Registered.Sql("SELECT * FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows.Count)

        je.fgExpense.Row = 3
        je.cmdClearRow.PerformClick()
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 2, String.Join("|", Dialogs.Seen))
        Dim rows As DataTable = Registered.Sql("SELECT account_code, debit, credit, journal_id FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "' ORDER BY account_code")
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal(1006L, CLng(rows.Rows(0)("account_code")))
        Assert.Equal(100D, CDec(rows.Rows(0)("debit")))
        Assert.Equal(100D, CDec(rows.Rows(1)("credit")))
        Assert.Equal("Accrue rent", Scalar("SELECT description FROM journal WHERE co_id = '" & P3_UI_Module.CoID & "' AND journal_id = '" & CStr(rows.Rows(0)("journal_id")) & "'"))
        je.Close()
    End Sub

End Class
