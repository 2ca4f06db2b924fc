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

End Class
