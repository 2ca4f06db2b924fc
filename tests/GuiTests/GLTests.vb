Imports p3_gui
Imports C1.Win.C1FlexGrid

''' <summary>The general ledger: chart of accounts, bank accounts, journals, bills, checks, deposits.</summary>
Public Class GLTests

    ''' <summary>Types text into a grid cell as a user does: onto the cell, open the editor, type, Enter.</summary>
    Private Shared Sub TypeCell(ByVal grid As C1FlexGrid, ByVal row As Integer, ByVal col As Integer, ByVal text As String)
        ' Row and Col move the cursor before StartEditing, so the editor opens on the wanted cell.
        ' The first visible child control of the grid is taken to be that open editor.
        ' FinishEditing commits the text, so the grid's own after-edit handling runs before the
        ' caller reads cells or saves.
        grid.Row = row
        grid.Col = col
        grid.StartEditing()
        Dim editor As Control = grid.Controls.Cast(Of Control).First(Function(c) c.Visible)
        editor.Text = text
        grid.FinishEditing()
        Dialogs.Pump()
    End Sub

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
        ' The code the form chose is read back from its text box, must fall between 6300 and 6999,
        ' and must be stored with the Expense type.
        Dim code As Long = CLng(acct.txtaccount_code.Text)
        Assert.InRange(code, 6300L, 6999L)
        Assert.Equal("Expense", Registered.Scalar("SELECT account_type FROM account WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & code))
        acct.Close()

        Dim list As New accountList
        list.Show()
        Dialogs.Pump()
        ' In accountList rows, SubItems(3) holds the account description.
        Assert.Contains(list.lvwaccount.Items.Cast(Of ListViewItem), Function(i) i.SubItems(3).Text = "Snow removal")
        list.Close()
        Dim tree As New TreeView
        ' Only the children of top-level nodes are searched, so the new account must appear one
        ' level down, labelled as code, " - ", then description.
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
        ' Install leaves this company with a single bank account, so Rows(0) is the one just
        ' saved; its account_code is the GL account that the save created.
        Dim row As DataRow = Registered.Sql("SELECT account_code, account_name FROM bank_account WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)
        Assert.Equal("Operating", row("account_name"))
        Assert.StartsWith("Cash in Bank - Checking: Operating", CStr(Registered.Scalar("SELECT description FROM account WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & row("account_code"))))
        ' The beginning balance of 2500 typed into the form must be posted to that GL account, so
        ' its balance reads 2500.
        Assert.Equal(2500D, New GLLogic.GLLogic().GLAccountBalance(P3_UI_Module.CoID, CLng(row("account_code"))))
        bank.Close()
        Dim banks As New bank_accountList
        banks.Show()
        Dialogs.Pump()
        Dim item As ListViewItem = banks.lvwbank_account.Items.Cast(Of ListViewItem).Single()
        Assert.Equal("Operating", item.SubItems(1).Text)
        ' Format "currency" uses the current culture, so the expected text matches however the
        ' list formats its money.
        Assert.Equal(Format(2500D, "currency"), item.SubItems(3).Text)
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        banks.Close()
    End Sub

    <Fact>
    Public Sub BalancedJournalEntryIsPostedAndUnbalancedOrAccountlessOneRefused()
        Registered.Install()
        Dialogs.Watch()
        Dim je As New frmJournalEntry
        je.Show()
        Dialogs.Pump()
        je.txtMemo.Text = "Accrue rent"
        ' Row 1 debits 1006 by 100 in column 5. Naming 4001 on row 2 makes the grid fill its
        ' credit column 6 with 100 to balance, as the assert checks, before the user types 60 over
        ' it.
        TypeCell(je.fgExpense, 1, 1, "1006")
        TypeCell(je.fgExpense, 1, 5, "100")
        TypeCell(je.fgExpense, 2, 1, "4001")
        Assert.Equal(100D, je.fgExpense(2, 6))
        TypeCell(je.fgExpense, 2, 6, "60")
        ' With 100 debited against 60 credited, the save is expected to be refused with the
        ' not-balanced message.
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.StartsWith("The Journal Entry is not Balanced.", Dialogs.Seen.Last())

        ' Crediting 100 again balances rows 1 and 2, but row 3 gets a debit of 25 with no account.
        ' The entry is then also 25 out of balance, yet the expected message names the missing
        ' account on row 3, and gl_trx stays empty.
        TypeCell(je.fgExpense, 2, 6, "100")
        TypeCell(je.fgExpense, 3, 5, "25")
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.Equal("The General Ledger Account was not specified for row # 3", Dialogs.Seen.Last())
        Assert.Equal(0, Registered.Sql("SELECT * FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows.Count)

        ' Clearing row 3 leaves the balanced pair. Seen then holds only the two earlier refusals,
        ' so this successful save must add no message.
        je.fgExpense.Row = 3
        je.cmdClearRow.PerformClick()
        je.txtRef.Text = "R-1"
        je.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 2, String.Join("|", Dialogs.Seen))
        ' The form is reset for the next entry, which must not carry this one's reference.
        Assert.Equal("", je.txtRef.Text)
        ' Ordering by account_code puts 1006, the debit, in row 0 and 4001, the credit, in row 1.
        Dim rows As DataTable = Registered.Sql("SELECT account_code, debit, credit, journal_id FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "' ORDER BY account_code")
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal(1006L, CLng(rows.Rows(0)("account_code")))
        Assert.Equal(100D, CDec(rows.Rows(0)("debit")))
        Assert.Equal(100D, CDec(rows.Rows(1)("credit")))
        ' Both gl_trx rows share a journal_id, and that journal row stores the memo as its
        ' description and txtRef as its reference.
        Assert.Equal("Accrue rent", Registered.Scalar("SELECT description FROM journal WHERE co_id = '" & P3_UI_Module.CoID & "' AND journal_id = '" & CStr(rows.Rows(0)("journal_id")) & "'"))
        Assert.Equal("R-1", Registered.Scalar("SELECT reference FROM journal WHERE co_id = '" & P3_UI_Module.CoID & "' AND journal_id = '" & CStr(rows.Rows(0)("journal_id")) & "'"))
        je.Close()
    End Sub

    ''' <summary>A bank account on a new GL account, made through the bank account window's own calls.</summary>
    Private Shared Function NewBank() As GLLogic.clsbank_account
        ' account_code is made by NewBankAccountGLAccount before InsertRecord, so the bank row
        ' points at a new GL account. last_check_num 1001 makes the next printed check 1002, as
        ' the check test expects. No beginning balance is set, so the GL account starts at 0.
        Dim gl As New GLLogic.GLLogic
        Dim bank As New GLLogic.clsbank_account
        bank.account_name = "Operating"
        bank.bank_name = "First Bank"
        bank.account_type = "C"
        bank.check_type = 1110
        bank.last_check_num = 1001
        bank.account_code = gl.NewBankAccountGLAccount(P3_UI_Module.CoID, "Checking", "Operating", Registered.UserID)
        bank.InsertRecord(P3_UI_Module.CoID, Registered.UserID)
        Return bank
    End Function

    ''' <summary>
    ''' The company name is what Choose later looks for, by prefix, in the bill and checkbook payee
    ''' lists.
    ''' </summary>
    Private Shared Function NewVendor(ByVal name As String) As GLLogic.clsvendor
        Dim v As New GLLogic.clsvendor
        v.company_name = name
        v.address = "2 Elm St"
        v.city = "Springfield"
        v.state = "IL"
        v.zip = "62701"
        v.InsertRecord(P3_UI_Module.CoID, Registered.UserID)
        Return v
    End Function

    ''' <summary>
    ''' A bill's outstanding amount is read as the sum of the balance column over all of its
    ''' payable_line rows.
    ''' </summary>
    Private Shared Function BillBalance(ByVal payableId As String) As Decimal
        Return CDec(Registered.Scalar("SELECT SUM(balance) FROM payable_line WHERE co_id = '" & P3_UI_Module.CoID & "' AND payable_id = '" & payableId & "'"))
    End Function

    <Fact>
    Public Sub BillIsEnteredThenPaidInPartAndInFull()
        Registered.Install()
        Dim bank As GLLogic.clsbank_account = NewBank()
        Dim vendor As GLLogic.clsvendor = NewVendor("Acme Plumbing")
        Dialogs.Watch()

        Dim bills As New frmEnterBills
        bills.Show()
        Dialogs.Pump()
        Choose(bills.cboVendor, "Acme Plumbing")
        bills.txtInvoice.Text = "INV-77"
        bills.txtMemo.Text = "Pipes"
        bills.txtAmount.Text = "300"
        ' Two lines of 180 and 120 on account 6031 (column 1 is the account, column 4 the amount)
        ' add up to the 300 typed as the bill's amount.
        TypeCell(bills.fgExpense, 1, 1, "6031")
        TypeCell(bills.fgExpense, 1, 4, "180")
        TypeCell(bills.fgExpense, 2, 1, "6031")
        TypeCell(bills.fgExpense, 2, 4, "120")
        bills.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        bills.Close()
        ' Only one bill exists in this company, so Rows(0) is the bill just entered.
        Dim payable As DataRow = Registered.Sql("SELECT payable_id, amount FROM payable WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)
        Dim id As String = CStr(payable("payable_id"))
        Assert.Equal(300D, CDec(payable("amount")))
        Assert.Equal(2, Registered.Sql("SELECT * FROM payable_line WHERE co_id = '" & P3_UI_Module.CoID & "' AND payable_id = '" & id & "'").Rows.Count)
        Assert.Equal(300D, BillBalance(id))

        Dim pay As New frmPayBills
        pay.Show()
        Dialogs.Pump()
        ' The pay window lists the open bill with its id in column 3 and its balance in column 6.
        Assert.Equal(id, CStr(pay.fgExpense(1, 3)))
        Assert.Equal(300D, CDec(pay.fgExpense(1, 6)))
        Choose(pay.cboBankAccount, "Operating")
        pay.optNoPrint.Checked = True
        ' Starting an edit on column 1 of the bill's row ticks it, after which column 7, the
        ' amount to pay, is expected to hold the full 300.
        pay.fgExpense.Row = 1
        pay.fgExpense.Col = 1
        pay.fgExpense.StartEditing()
        Assert.Equal(300D, CDec(pay.fgExpense(1, 7)))
        ' Paying only 200 of 300 must leave 100 owed, both in payable_line and in the grid's
        ' balance column.
        TypeCell(pay.fgExpense, 1, 7, "200")
        pay.cmdPayBills.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        Assert.Equal(100D, BillBalance(id))
        Assert.Equal(100D, CDec(pay.fgExpense(1, 6)))

        ' Ticking the row again fills in the remaining 100. Paying it brings the bill to 0 and
        ' drops it from the grid, which then holds only its header row.
        pay.fgExpense.Row = 1
        pay.fgExpense.Col = 1
        pay.fgExpense.StartEditing()
        pay.cmdPayBills.PerformClick()
        Dialogs.Pump()
        Assert.Equal(0D, BillBalance(id))
        Assert.Equal(1, pay.fgExpense.Rows.Count)
        ' The two payments of 200 and 100 add up to 300 in the register. With no deposit, the
        ' bank's GL balance is that 300 as a credit: -300.
        Assert.Equal(300D, CDec(Registered.Scalar("SELECT SUM(amount) FROM register WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & bank.account_code)))
        Assert.Equal(-300D, New GLLogic.GLLogic().GLAccountBalance(P3_UI_Module.CoID, bank.account_code))

        ' Two more bills; the first is ticked, then paid elsewhere: back in the window, the next bill on its line is not ticked.
        Dim gl As New GLLogic.GLLogic
        ' Bills of 40 and 60 are entered through GLLogic, not through the window, each with one
        ' line on 6031.
        For Each amount As Decimal In {40D, 60D}
            Dim items As New Collection
            items.Add(New GLLogic.clsCheckItems With {.account_code = 6031, .amount = amount, .description = "Pipes"})
            gl.SubmitInvoice(P3_UI_Module.CoID, vendor.vendor_id, Today, Today, amount, "INV-" & amount, "", "", False, Registered.UserID, items)
        Next
        ' After the window is activated again, row 1 is expected to be the 40 bill, and ticking it
        ' fills its amount to pay with 40.
        WorkOrderTests.Activated(pay)
        pay.fgExpense.Row = 1
        pay.fgExpense.Col = 1
        pay.fgExpense.StartEditing()
        Assert.Equal(40D, CDec(pay.fgExpense(1, 7)))
        ' The ticked 40 bill is paid behind the window's back, using the id shown in row 1, column
        ' 3.
        gl.PayInvoice(P3_UI_Module.CoID, CStr(pay.fgExpense(1, 3)), bank.bank_account_id, bank.account_code, 0, Today, 40D, "Forty", "Acme Plumbing", "", vendor.vendor_id, 0, "Vendor", "Bill Pay", Registered.UserID, False)
        WorkOrderTests.Activated(pay)
        ' On the next activation, the 60 bill has moved to row 1. Column 1 must be unticked, so
        ' the tick of the paid bill does not carry over to it.
        Assert.Equal(60D, CDec(pay.fgExpense(1, 6)))
        Assert.False(CBool(pay.fgExpense(1, 1)))
        pay.Close()
    End Sub

    Private Shared Sub Choose(ByVal combo As ComboBox, ByVal text As String)
        ' Selects the first item whose text starts with the given text, with each item converted
        ' by CStr. When nothing matches, FindIndex gives -1, which leaves the combo with no
        ' selection.
        combo.SelectedIndex = combo.Items.Cast(Of Object).ToList().FindIndex(Function(i) CStr(i).StartsWith(text))
        Dialogs.Pump()
    End Sub

    <Fact>
    Public Sub CheckWrittenLandsInRegisterAndGLAndIsPrinted()
        Registered.Install()
        Dim bank As GLLogic.clsbank_account = NewBank()
        NewVendor("Lawn Care Co")
        Dialogs.Watch()

        Dim book As New frmCheckbook
        book.Show()
        Dialogs.Pump()
        Choose(book.cboBankAccount, "Operating")
        Choose(book.cboPayee, "Lawn Care Co")
        ' The total of 150 is split into 90 on 6031 and 60 on 4001.
        book.txtAmount.Text = "150"
        book.txtMemo.Text = "Mowing"
        TypeCell(book.fgExpense, 1, 1, "6031")
        TypeCell(book.fgExpense, 1, 4, "90")
        TypeCell(book.fgExpense, 2, 1, "4001")
        TypeCell(book.fgExpense, 2, 4, "60")
        book.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        book.Close()

        Dim reg As DataRow = Registered.Sql("SELECT register_id, journal_id, amount, payee, to_print FROM register WHERE co_id = '" & P3_UI_Module.CoID & "'").Rows(0)
        Assert.Equal(150D, CDec(reg("amount")))
        Assert.Equal("Lawn Care Co", reg("payee"))
        ' The check's journal must hold three rows: the bank account credited with the whole 150,
        ' and each line debited with its own amount.
        Dim gl As DataTable = Registered.Sql("SELECT account_code, debit, credit FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "' AND journal_id = '" & CStr(reg("journal_id")) & "' ORDER BY account_code")
        Assert.Equal(3, gl.Rows.Count)
        Assert.Equal(150D, CDec(gl.Select("account_code = " & bank.account_code)(0)("credit")))
        Assert.Equal(90D, CDec(gl.Select("account_code = 6031")(0)("debit")))
        Assert.Equal(60D, CDec(gl.Select("account_code = 4001")(0)("debit")))

        Dim print As New frmPrintChecks
        print.Show()
        Dialogs.Pump()
        Choose(print.cboBankAccount, "Operating")
        ' In the print window, column 3 holds the register id and column 8 the amount.
        Assert.Equal(CStr(reg("register_id")), CStr(print.fgExpense(1, 3)))
        Assert.Equal(150D, CDec(print.fgExpense(1, 8)))
        print.cmdSelectAll.PerformClick()
        print.cmdPrint.PerformClick()
        Dialogs.Pump()
        ' Printing opens one frmReportViewer. The text of its first child control is checked for
        ' the check report's file name and the register_id parameter.
        Dim viewer As frmReportViewer = Application.OpenForms.OfType(Of frmReportViewer).Single()
        Dim shown As String = viewer.cViewer.Controls(0).Text
        Assert.Contains("Standard_Check.rpt", shown)
        Assert.Contains("@register_id = " & CStr(reg("register_id")), shown)
        ' The printed check gets number 1002, one past the bank's last_check_num of 1001.
        Assert.Equal(1002L, CLng(Registered.Scalar("SELECT check_number FROM register WHERE register_id = '" & CStr(reg("register_id")) & "' AND co_id = '" & P3_UI_Module.CoID & "'")))
        viewer.Close()
        ' Marking all as printed must clear the entry's to_print flag.
        print.cmdMarkAll.PerformClick()
        Dialogs.Pump()
        print.Close()
        Dim toPrint As String = "SELECT to_print FROM register WHERE register_id = '" & CStr(reg("register_id")) & "' AND co_id = '" & P3_UI_Module.CoID & "'"
        Assert.False(CBool(Registered.Scalar(toPrint)))

        ' Opening the printed check to look at it leaves it off the print queue.
        Dim opened As New frmCheckbook
        ' KeyValue is set before Show, so the checkbook loads this existing register entry instead
        ' of starting a new check.
        opened.KeyValue = CStr(reg("register_id"))
        opened.Show()
        Dialogs.Pump()
        Assert.False(opened.chkPrintCheck.Checked)
        Assert.False(CBool(Registered.Scalar(toPrint)))
        opened.Close()
    End Sub

    <Fact>
    Public Sub StoredBankAccountWithAShortIdIsUpdatedInPlace()
        Registered.Install()
        NewBank()
        Dim co As String = P3_UI_Module.CoID
        ' Replacing the stored id with the short "BA1" makes the window open a row whose id is not
        ' one it made. Saving must then update that row in place rather than insert a second one.
        Registered.Sql("UPDATE bank_account SET bank_account_id = 'BA1' WHERE co_id = '" & co & "'")
        ' The GL accounts are counted before the save, so a save that made another GL account
        ' would show up as one extra row.
        Dim accounts As Integer = Registered.Sql("SELECT account_code FROM account WHERE co_id = '" & co & "'").Rows.Count
        Dialogs.Watch()

        Dim bank As New bank_account
        bank.KeyValue = "BA1"
        bank.Show()
        Dialogs.Pump()
        bank.txtbank_name.Text = "Second Bank"
        bank.txtaccount_number.Text = "12345"
        bank.txtaddress.Text = "1 Main St"
        bank.txtcity.Text = "Springfield"
        bank.txtzip.Text = "12345"
        bank.txtrouting_number.Text = "011000015"
        bank.cmdSave.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        Dim rows As DataTable = Registered.Sql("SELECT bank_account_id, bank_name FROM bank_account WHERE co_id = '" & co & "'")
        Assert.Equal(1, rows.Rows.Count)
        Assert.Equal("Second Bank", rows.Rows(0)("bank_name"))
        Assert.Equal(accounts, Registered.Sql("SELECT account_code FROM account WHERE co_id = '" & co & "'").Rows.Count)
        bank.Close()
    End Sub

    <Fact>
    Public Sub DepositOfTwoPaymentsLandsInRegisterAndReconciliationShowsTheDifference()
        Registered.Install()
        Dim bank As GLLogic.clsbank_account = NewBank()
        Dim bus As New P3Logic.clsBusinessLogic
        Dim t As P3Logic.clstenant = NewTenant(bus)
        For Each amount As Decimal In {400D, 250D}
            ' Two undeposited tenant payments of 400 and 250 are recorded by check ("CH"). The
            ' deposit window is expected to list both.
            bus.ProcessTrans(P3_UI_Module.CoID, 1, t.tenant_id, CStr(P3Logic.clsBusinessLogic.P3TransType.Tenant_Payment), "CH", amount, Now, "77", "rent", "", "", Registered.UserID, "", "", "")
        Next
        Dialogs.Watch(DialogResult.No)

        Dim dep As New frmGDeposit
        dep.Show()
        Dialogs.Pump()
        Assert.Equal(2, dep.lvwPayments.Items.Count)
        Choose(dep.cboBank, "Operating")
        dep.cmdAll.PerformClick()
        dep.cmdMakeDeposit.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 1, String.Join("|", Dialogs.Seen))
        ' Depositing all of them must give one register entry of 400 + 250 = 650 on the bank
        ' account, leave no trans with deposited = 0, and show exactly one message, containing
        ' "has been created".
        Assert.Contains("has been created", Dialogs.Seen(0))
        Assert.Equal(650D, CDec(Registered.Scalar("SELECT amount FROM register WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & bank.account_code)))
        Assert.Equal(0, Registered.Sql("SELECT * FROM trans WHERE co_id = '" & P3_UI_Module.CoID & "' AND deposited = 0").Rows.Count)

        ' A check of 150 after the deposit: the register runs 650, then 500.
        Dim items As New Collection
        items.Add(New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 150D})
        ' The check is dated a minute after the deposit, so it comes second in the register. The
        ' last grid column, the running balance, reads 650 and then 650 − 150 = 500, below the
        ' header row.
        Call New GLLogic.GLLogic().SubmitCheck(P3_UI_Module.CoID, bank.bank_account_id, bank.account_code, 0, Now.AddMinutes(1), 150D, "", "Gas Co", "", "", 0, "Vendor", "Gas", Registered.UserID, False, False, items)
        Dim register As New frmRegister
        register.Show()
        Dialogs.Pump()
        Choose(register.cboBankAccount, "Operating")
        Assert.Equal(3, register.fgExpense.Rows.Count)
        Assert.Equal(650D, CDec(register.fgExpense(1, register.fgExpense.Cols.Count - 1)))
        Assert.Equal(500D, CDec(register.fgExpense(2, register.fgExpense.Cols.Count - 1)))
        register.Close()

        Dim recon As New frmBankRecon
        recon.Show()
        Dialogs.Pump()
        ' The statement balance is typed in before the account is chosen. The deposit grid and the
        ' check grid each show a header plus one row.
        recon.txtSBalance.Text = "650"
        Choose(recon.cboBankAccount, "Operating")
        Assert.Equal(2, recon.fgDeposit.Rows.Count)
        Assert.Equal(2, recon.fgChecks.Rows.Count)
        ' On load the cleared balance reads 500 against the statement's 650, a difference of 150.
        ' After the edit on column 1 of the check row, it reads 650 and the difference reads 0.
        Assert.Equal(Format(500D, "currency"), recon.txtClearedBal.Text)
        Assert.Equal(Format(150D, "currency"), recon.txtDifference.Text)
        recon.fgChecks.Row = 1
        recon.fgChecks.Col = 1
        recon.fgChecks.StartEditing()
        Assert.Equal(Format(650D, "currency"), recon.txtClearedBal.Text)
        Assert.Equal(Format(0D, "currency"), recon.txtDifference.Text)
        recon.Close()
    End Sub

    <Fact>
    Public Sub ReconciliationOfAnOverdrawnAccountStartsFromItsNegativeBalance()
        Registered.Install()
        Dim bank As GLLogic.clsbank_account = NewBank()
        Dim gl As New GLLogic.GLLogic
        ' A journal entry dated three months back credits the bank 300 against a debit on 6031, so
        ' the account starts at −300. Today's deposit of 500 then brings it to 200.
        gl.AddJournalEntry(P3_UI_Module.CoID, "Bank fee", Now.AddMonths(-3), Registered.UserID, Lines(bank.account_code, 0D, 300D, 6031, 300D, 0D))
        gl.AddBankDeposit(P3_UI_Module.CoID, bank.bank_account_id, bank.account_code, Now, 500D, 500D, 0D, Registered.UserID)
        Dialogs.Watch()

        Dim recon As New frmBankRecon
        recon.Show()
        Dialogs.Pump()
        recon.txtSBalance.Text = "200"
        Choose(recon.cboBankAccount, "Operating")
        ' With a statement of 200, the cleared balance must also read 200 (−300 + 500), with no
        ' difference. This only holds if the reconciliation starts from the negative opening
        ' balance.
        Assert.Equal(Format(200D, "currency"), recon.txtClearedBal.Text)
        Assert.Equal(Format(0D, "currency"), recon.txtDifference.Text)
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        recon.Close()
    End Sub

    <Fact>
    Public Sub DepositedSecurityDepositIsLinkedToTheDepositsJournal()
        Registered.Install()
        Dim bank As GLLogic.clsbank_account = NewBank()
        Dim bus As New P3Logic.clsBusinessLogic
        Dim t As P3Logic.clstenant = NewTenant(bus)
        ' A single security-deposit payment of 500, not yet deposited.
        bus.ProcessTrans(P3_UI_Module.CoID, 1, t.tenant_id, CStr(P3Logic.clsBusinessLogic.P3TransType.Security_Deposit_Liability), "CH", 500D, Now, "78", "deposit", "", "", Registered.UserID, "", "", "")
        Dialogs.Watch(DialogResult.No)

        Dim dep As New frmGDeposit
        dep.Show()
        Dialogs.Pump()
        Choose(dep.cboBank, "Operating")
        dep.cmdAll.PerformClick()
        dep.cmdMakeDeposit.PerformClick()
        Dialogs.Pump()
        Assert.True(Dialogs.Seen.Count = 1, String.Join("|", Dialogs.Seen))
        Dim journal As String = CStr(Registered.Scalar("SELECT journal_id FROM register WHERE co_id = '" & P3_UI_Module.CoID & "' AND account_code = " & bank.account_code))
        ' The trans that was deposited must carry the same journal_id as the register entry for
        ' the bank deposit.
        Assert.Equal(journal, CStr(Registered.Scalar("SELECT journal_id FROM trans WHERE co_id = '" & P3_UI_Module.CoID & "' AND deposited = 1")))
    End Sub

    Private Shared Function NewTenant(ByVal bus As P3Logic.clsBusinessLogic) As P3Logic.clstenant
        Dim t As New P3Logic.clstenant
        t.first_name = "Ann"
        t.last_name = "Lee"
        t.tenant_status_code = P3Logic.clsBusinessLogic.P3TenantStatus.statusNew
        ' The status id is looked up from the status code before the insert, so the tenant row
        ' carries both.
        t.tenant_status_id = bus.GetTenantStatusIDByCode(t.tenant_status_code, 1, P3_UI_Module.CoID)
        t.InsertRecord(P3_UI_Module.CoID, 1, Registered.UserID)
        Return t
    End Function

    ''' <summary>
    ''' Reads its arguments as triples of account code, debit and credit. For example, Lines(1006,
    ''' 100, 0, 4001, 0, 100) gives a 100 debit on 1006 and a 100 credit on 4001. A count that is
    ''' not a multiple of three makes sides(i + 1) or sides(i + 2) fall past the end of the array.
    ''' </summary>
    Private Shared Function Lines(ByVal ParamArray sides() As Object) As Collection
        Dim items As New Collection
        For i As Integer = 0 To sides.Length - 1 Step 3
            items.Add(New GLLogic.clsgl_trx With {.account_code = CLng(sides(i)), .debit = CDec(sides(i + 1)), .credit = CDec(sides(i + 2))})
        Next
        Return items
    End Function

    <Fact>
    Public Sub LedgerViewListsAnAccountsEntriesForThePeriod()
        Registered.Install()
        Dim gl As New GLLogic.GLLogic
        ' Three entries on 1006: a debit of 40 two years back, a debit of 100 today and a credit
        ' of 30 today.
        gl.AddJournalEntry(P3_UI_Module.CoID, "Old accrual", Now.AddYears(-2), Registered.UserID, Lines(1006, 40D, 0D, 4001, 0D, 40D))
        gl.AddJournalEntry(P3_UI_Module.CoID, "Accrual", Now, Registered.UserID, Lines(1006, 100D, 0D, 4001, 0D, 100D))
        gl.AddJournalEntry(P3_UI_Module.CoID, "Refund", Now, Registered.UserID, Lines(1006, 0D, 30D, 4001, 30D, 0D))
        Dialogs.Watch()

        Dim list As New accountList
        list.Show()
        Dialogs.Pump()
        ' The selection is cleared first, so only the row for 1006 (SubItems(2) is the code) is
        ' selected when the ledger view opens.
        list.lvwaccount.SelectedItems.Clear()
        list.lvwaccount.Items.Cast(Of ListViewItem).First(Function(i) i.SubItems(2).Text = "1006").Selected = True
        list.cmdViewLedgerRegister.PerformClick()
        Dialogs.Pump()
        Dim view As frmGL = Application.OpenForms.OfType(Of frmGL).Single(Function(f) f.Visible)
        ' The default period shows only today's two entries below the header. The second-last
        ' column holds debits (100) and the last column credits (30).
        Assert.Equal(3, view.fgExpense.Rows.Count)
        Assert.Equal(100D, CDec(view.fgExpense(1, view.fgExpense.Cols.Count - 2)))
        Assert.Equal(30D, CDec(view.fgExpense(2, view.fgExpense.Cols.Count - 1)))
        ' The balance is 40 + 100 − 30 = 110, so it counts the two-year-old entry even though that
        ' entry is outside the shown period.
        Assert.Equal(Format(110D, "c"), view.txtBankBal.Text)
        ' Moving the start three years back brings in the old entry as the first row, with its
        ' debit of 40.
        view.txtStart.Value = Now.AddYears(-3)
        Assert.Equal(4, view.fgExpense.Rows.Count)
        Assert.Equal(40D, CDec(view.fgExpense(1, view.fgExpense.Cols.Count - 2)))
        Assert.True(Dialogs.Seen.Count = 0, String.Join("|", Dialogs.Seen))
        view.Close()
        list.Close()
    End Sub

    <Fact>
    Public Sub PostingATenantChargeWritesItsLedgerRowsOnce()
        Registered.Install()
        Dim bus As New P3Logic.clsBusinessLogic
        Dim t As P3Logic.clstenant = NewTenant(bus)
        Dim charge As P3Logic.clstrans = bus.ProcessTrans(P3_UI_Module.CoID, 1, t.tenant_id, CStr(P3Logic.clsBusinessLogic.P3TransType.Parking_Charge), "", 75D, Now, "", "parking", "", "", Registered.UserID, "", "", "")
        bus.ProcessTrans(P3_UI_Module.CoID, 1, t.tenant_id, CStr(P3Logic.clsBusinessLogic.P3TransType.Tenant_Payment), "CH", 75D, Now, "12", "", "", "", Registered.UserID, "", "", "")
        Dim rows As DataTable = Registered.Sql("SELECT account_code, debit, credit, journal_id FROM gl_trx WHERE co_id = '" & P3_UI_Module.CoID & "' ORDER BY account_code")
        ' Only the charge's journal writes ledger rows: 1006 debited 75 and 4002 credited 75. The
        ' payment of 75 adds no gl_trx rows, and the charge's journal takes the trans_id as its
        ' reference.
        Assert.Equal(2, rows.Rows.Count)
        Assert.Equal(charge.journal_id, CStr(rows.Rows(0)("journal_id")))
        Assert.Equal(75D, CDec(rows.Select("account_code = 1006")(0)("debit")))
        Assert.Equal(75D, CDec(rows.Select("account_code = 4002")(0)("credit")))
        Assert.Equal(charge.trans_id, Registered.Scalar("SELECT reference FROM journal WHERE co_id = '" & P3_UI_Module.CoID & "' AND journal_id = '" & charge.journal_id & "'"))
    End Sub

    <Fact>
    Public Sub LedgerFormsOpenForAdministratorsOfALicenceWithTheModule()
        Registered.Install()
        ' With a 40-unit minimum for the ledger, the module switched off and a 20-unit licence,
        ' frmGL closes itself during Show. Turning the module on, or raising the licence to 40
        ' units with the module off, lets it stay open.
        P3_UI_Module.MinGLUnits = 40
        P3_UI_Module.GLModuleOn = False
        P3_UI_Module.MaxUnits = 20
        Dim small As New frmGL
        small.Show()
        Assert.True(small.IsDisposed)
        P3_UI_Module.GLModuleOn = True
        Dim addOn As New frmGL
        addOn.Show()
        Assert.False(addOn.IsDisposed)
        addOn.Close()
        P3_UI_Module.GLModuleOn = False
        P3_UI_Module.MaxUnits = 40
        Dim large As New frmGL
        large.Show()
        Assert.False(large.IsDisposed)
        large.Close()

        ' For a standard user, frmGL is disposed during Show whatever the licence settings are.
        Registered.Install(P3Logic.clsco_user.P3UserType.StandardUser)
        Dim standard As New frmGL
        standard.Show()
        Assert.True(standard.IsDisposed)
    End Sub

    <Fact>
    Public Sub LedgerRulesRefuseUnbalancedEntriesAndOverpaymentsAndVoidsLeaveTheRunningBalance()
        Registered.Install()
        Dim gl As New GLLogic.GLLogic
        Dim co As String = P3_UI_Module.CoID
        ' A debit of 100 against a credit of 90 is refused. The message is read from
        ' InnerException, so the refusal reaches the caller wrapped in another exception.
        Dim ex As Exception = Assert.ThrowsAny(Of Exception)(Function() gl.AddJournalEntry(co, "x", Now, Registered.UserID, Lines(1006, 100D, 0D, 4001, 0D, 90D)))
        Assert.Equal("Journal Entry is not in balance!", ex.InnerException.Message)
        Dim bank As GLLogic.clsbank_account = NewBank()
        Dim items As New Collection
        items.Add(New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 60D})
        ' A check of 70 whose lines total only 60 must also be refused.
        Assert.ThrowsAny(Of Exception)(Function() gl.SubmitCheck(co, bank.bank_account_id, bank.account_code, 0, Now, 70D, "", "P", "", "", 0, "Vendor", "", Registered.UserID, False, False, items))

        Dim vendor As GLLogic.clsvendor = NewVendor("Roof Co")
        Dim bill As New Collection
        bill.Add(New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 300D})
        bill.Add(New GLLogic.clsCheckItems With {.account_code = 6031, .amount = 200D})
        gl.SubmitInvoice(co, vendor.vendor_id, Now, Now, 500D, "R1", "", "", False, Registered.UserID, bill)
        Dim id As String = CStr(Registered.Scalar("SELECT payable_id FROM payable WHERE co_id = '" & co & "'"))
        ' Paying 501 on a bill of 500 (lines of 300 and 200) is refused with "overpaid".
        ex = Assert.ThrowsAny(Of Exception)(Function() gl.PayInvoice(co, id, bank.bank_account_id, bank.account_code, 0, Now, 501D, "", "Roof Co", "", vendor.vendor_id, 0, "Vendor", "", Registered.UserID, False))
        Assert.Contains("overpaid", ex.InnerException.Message)
        ' A payment of 400 clears the 300 line and takes 100 off the 200 line. Read largest line
        ' first, the balances are 0 and 100, and the vendor still owes 500 − 400 = 100.
        gl.PayInvoice(co, id, bank.bank_account_id, bank.account_code, 0, Now, 400D, "", "Roof Co", "", vendor.vendor_id, 0, "Vendor", "", Registered.UserID, False)
        Dim balances As DataTable = Registered.Sql("SELECT balance FROM payable_line WHERE co_id = '" & co & "' AND payable_id = '" & id & "' ORDER BY amount DESC")
        Assert.Equal({0D, 100D}, balances.Rows.Cast(Of DataRow).Select(Function(r) CDec(r(0))).ToArray())
        Assert.Equal(100D, gl.GetVendorBalance(co, vendor.vendor_id))

        ' Voiding the check puts the bill back and drops it from the register's running balance.
        gl.AddBankDeposit(co, bank.bank_account_id, bank.account_code, Now.AddDays(-1), 1000D, 1000D, 0D, Registered.UserID)
        Dim check As String = CStr(Registered.Scalar("SELECT register_id FROM register WHERE co_id = '" & co & "' AND operation = 'Check'"))
        ' After the void, the vendor again owes the full 500. The register for the three days
        ' shows two rows, with running balances of 1000 and 0. The bank's GL balance is 1000: the
        ' deposit minus 400 for the check, plus 400 back for the void.
        gl.VoidRegisterItem(co, check, Registered.UserID)
        Assert.Equal(500D, gl.GetVendorBalance(co, vendor.vendor_id))
        Dim reg As DataTable = gl.GetRegisterDT(co, bank.account_code, Now.AddDays(-2), Now.AddDays(1))
        Assert.Equal(2, reg.Rows.Count)
        Assert.Equal(1000D, CDec(reg.Rows(0)("Balance")))
        Assert.Equal(0D, CDec(reg.Rows(1)("Balance")))
        Assert.Equal(1000D, gl.GLAccountBalance(co, bank.account_code))

        ' A second void of the check puts nothing back twice; the bill's expense is a debit
        ' balance; a voided bill is no longer owed.
        gl.VoidRegisterItem(co, check, Registered.UserID)
        Assert.Equal(500D, gl.GetVendorBalance(co, vendor.vendor_id))
        ' The bill's two lines put 300 + 200 = 500 on 6031 as a debit, and that balance is
        ' unchanged by paying or voiding the check.
        Assert.Equal(500D, gl.GLAccountBalance(co, 6031))
        gl.VoidInvoice(co, id, Registered.UserID)
        Assert.Equal(0, gl.GetBillsDueDT(co).Rows.Count)
        Assert.Equal(0D, gl.GetVendorBalance(co, vendor.vendor_id))

        ' The code above the highest asset code, taken by an account of another type, is skipped.
        Dim taken As New GLLogic.clsaccount With {.account_code = bank.account_code + 1, .account_type = "Liability", .description = "Loan"}
        taken.InsertRecord(co, Registered.UserID)
        ' The new bank GL account is made on another task that is given 30 seconds, so a search
        ' for a free code that never ends fails the test instead of hanging it. The expected code
        ' skips the taken one: bank code + 2.
        Dim made As Threading.Tasks.Task(Of Long) = Threading.Tasks.Task.Run(Function() gl.NewBankAccountGLAccount(co, "Savings", "Reserve", Registered.UserID))
        Assert.True(made.Wait(30000))
        Assert.Equal(bank.account_code + 2, made.Result)
    End Sub

    <Fact>
    Public Sub JournalTypeRenamedAfterItIsReadIsSaved()
        Registered.Install()
        Dim co As String = P3_UI_Module.CoID
        Dim jt As New GLLogic.clsjournal_type With {.description = "Checks"}
        jt.InsertRecord(co, 1, Registered.UserID)
        jt.GetRecord(co, 1, Registered.UserID)
        jt.description = "Cheques"
        jt.UpdateRecord(co, 1, Registered.UserID)
        ' The array holds one element, so exactly one journal_type row must exist, renamed after
        ' the read, not a second one inserted.
        Assert.Equal({"Cheques"}, Registered.Sql("SELECT description FROM journal_type WHERE co_id = '" & co & "'").Rows.Cast(Of DataRow).Select(Function(r) CStr(r(0))).ToArray())
    End Sub

    <Fact>
    Public Sub LedgerSetupSavedByAnotherUserSinceItWasReadIsRefused()
        Registered.Install()
        Dim co As String = P3_UI_Module.CoID
        Dim mine As New GLLogic.clsentity_prefix With {.entity = "vendor", .prefix = "VN"}
        mine.InsertRecord(co, 1, Registered.UserID)
        ' "theirs" and "theirType" are read as the user "other", so two users hold the same stored
        ' rows.
        Dim theirs As New GLLogic.clsentity_prefix With {.entity = "vendor"}
        Dim myType As New GLLogic.clsjournal_type With {.description = "Checks"}
        myType.InsertRecord(co, 1, Registered.UserID)
        Dim theirType As New GLLogic.clsjournal_type With {.description = "Checks"}
        mine.GetRecord(co, 1, Registered.UserID)
        theirs.GetRecord(co, 1, "other")
        myType.GetRecord(co, 1, Registered.UserID)
        theirType.GetRecord(co, 1, "other")
        ' The other saves come a second after the reads, as the stored times count whole seconds.
        Threading.Thread.Sleep(1100)
        theirs.prefix = "VD"
        theirs.UpdateRecord(co, 1, "other")
        theirType.description = "CHECKS"
        theirType.UpdateRecord(co, 1, "other")
        mine.prefix = "VE"
        ' Both of the other user's updates were saved after this user's reads, so this user's
        ' update must fail with a message naming "other". The stored value must stay the other
        ' user's ("VD" and "CHECKS").
        Assert.Contains("changed by [other]", Assert.ThrowsAny(Of Exception)(Sub() mine.UpdateRecord(co, 1, Registered.UserID)).Message)
        Assert.Equal("VD", Registered.Scalar("SELECT prefix FROM entity_prefix WHERE co_id = '" & co & "'"))
        myType.description = "Cheques"
        Assert.Contains("changed by [other]", Assert.ThrowsAny(Of Exception)(Sub() myType.UpdateRecord(co, 1, Registered.UserID)).Message)
        Assert.Equal("CHECKS", Registered.Scalar("SELECT description FROM journal_type WHERE co_id = '" & co & "'"))
    End Sub

End Class
