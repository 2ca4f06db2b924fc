' Posts double-entry bookkeeping records and reads balances, registers and ledgers back out of the
' gl_trx, journal, register, account and payable tables. Each posting method first inserts a
' journal row, then copies its journal_id into a register or payable row and into paired gl_trx
' debit and credit lines, so the journal id ties one transaction together. Void methods change
' status to Void rather than deleting rows; balance and to-do queries exclude Void rows, while
' register and ledger listings only flag them. The enums are turned into stored text by the Get*
' functions. The fixed account-code constants supply the balancing side of system postings.
Imports P3DataLib

''' <summary>
''' The class holds no instance fields, only constants and enums. Every method that opens a
''' classDataLib reads ConnectionString, so SetConnectionString must run before the first query.
''' </summary>
Public Class GLLogic
    ''' <summary>
    ''' These numbered codes get their text from GetPrintStatus, which matches on the numbers rather
    ''' than the names, so renumbering a member changes its text.
    ''' </summary>
    Public Enum PrintStatus
        Printed = 0
        NotPrinted = 1
        DoNotPrint = 2
    End Enum

    ''' <summary>
    ''' GetStatus turns these into the words Normal, Void and Hold, which go into the status
    ''' columns. Several queries in this class compare against the literal 'Void', so that word must
    ''' stay exactly as returned.
    ''' </summary>
    Public Enum Status
        Normal = 0
        Void = 1
        Hold = 2
    End Enum

    ''' <summary>
    ''' GetGL turns these into account type text. GLAccountBalance compares it with
    ''' account.account_type to choose the balance sign, and NewBankAccountGLAccount searches by it.
    ''' </summary>
    Public Enum GL
        Expense = 0
        Income = 1
        Asset = 2
        Equity = 3
    End Enum

    ''' <summary>
    ''' GetJournalType maps each member to its name with underscores turned into spaces, and that
    ''' text is stored in journal_type and operation. GetChecksToPrintDT filters on the literal
    ''' 'Check' and VoidRegisterItem compares against GetJournalType(Check), so that text must not
    ''' change.
    ''' </summary>
    Public Enum JournalType
        Adjustment = 0
        ATM = 1
        Beginning_Balance = 2
        Cash_Sale = 3
        Check = 4
        Credit_Card_Charge = 5
        Customer_Charge = 6
        Customer_Credit = 7
        Customer_Invoice = 8
        Deposit = 9
        Estimate = 10
        Interest = 11
        Inventory_Adjustment = 12
        Item_Receipt = 13
        Journal = 14
        Liability_Payment = 15
        Other_Fees = 16
        Other_Income = 17
        Payment = 18
        Payroll_Check = 19
        Purchase_Order = 20
        Reconciliation = 21
        Returned_Check = 22
        Sales_Tax_Payment = 23
        Service_Charge = 24
        Transfer = 25
        Vendor_Bill = 26
        Vendor_Payment = 27
        Void_Check = 28
        Withdrawal = 29
        YTD_Payroll_Adjustment = 30
        Deposit_Batch = 31
    End Enum

    ''' <summary>
    ''' These fixed account codes form the other side of postings made by this class. 3005 balances
    ''' opening balances, 1006 and 2022 are credited by deposits, and 2001 is credited by vendor
    ''' bills and debited by their payments. Each company's account table is expected to hold them.
    ''' </summary>
    Public Const Opening_Bal_Equity_Account As Integer = 3005
    Public Const Accounts_Receivable_Asset_Account As Integer = 1006
    Public Const Accounts_Payable_Liability_Account As Integer = 2001
    Public Const Security_Deposit_Liability_Account As Integer = 2022
    Public Const Misc_Expense_Account As Integer = 6031

    ''' <summary>
    ''' Sums debit and credit over every non-void gl_trx row for one account code in one company,
    ''' and optionally only up to a date. For example, an Asset account with 500 of debits and 200
    ''' of credits returns 300, and an Income account with 1000 of credits and 100 of debits returns
    ''' 900.
    ''' </summary>
    Public Function GLAccountBalance(ByVal co_id As String, ByVal account_code As Long, Optional ByVal sMaxDate As String = "") As Decimal
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim acct As New clsaccount
            ' GetAccountIDByCode throws when the code is not in this company, so an unknown
            ' account ends in a wrapped exception instead of a zero balance. GetRecord then loads
            ' account_type, which picks the sign rule below.
            acct.account_id = GetAccountIDByCode(account_code, co_id)
            acct.GetRecord(co_id, "")
            Dim sSQL As String
            Dim sDateCriteria As String = ""
            ' The cutoff is added only when sMaxDate is non-blank and IsDate accepts it, and it
            ' includes that date. Text that is not a date is ignored, so the balance then covers
            ' all dates.
            If sMaxDate.Trim.Length > 0 Then
                Try
                    If IsDate(sMaxDate) = True Then
                        sDateCriteria = " and gl_trx.t_date <= '" & sMaxDate & "'"
                    End If
                Catch ex As Exception
                    'Do nothing here
                End Try
            End If
            ' Asset and Expense balances are debits minus credits; every other account type is
            ' credits minus debits.
            If acct.account_type = GetGL(GL.Asset) Or acct.account_type = GetGL(GL.Expense) Then
                sSQL = "select sum(debit) - sum(credit) as balance from gl_trx where account_code = " & account_code & " and co_id ='" & Replace(co_id, "'", "''") & "' and status <>'Void' "
            Else
                sSQL = "select sum(credit)- sum(debit) as balance from gl_trx where account_code = " & account_code & " and co_id ='" & Replace(co_id, "'", "''") & "' and status <>'Void' "
            End If

            If sDateCriteria.Trim.Length > 0 Then
                sSQL = sSQL & sDateCriteria
            End If

            Dim dt As DataTable = dp.GetDataTable(sSQL)
            ' An aggregate query normally returns one row, and its sum is NULL when no non-void
            ' rows match. Both cases come back as 0.
            If dt.Rows.Count < 1 Then
                Return 0
            End If
            If IsDBNull(dt.Rows(0).Item(0)) Then
                Return 0
            End If
            Return dt.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("GLLogic::GLAccountBalance::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Spells a check amount as words plus cents, padded with asterisks. For 1234.56 the pattern
    ''' gives "001234.56" and the first pass yields "One Thousand". The second pass adds "Two
    ''' Hundred Thirty Four". The result is "One Thousand Two Hundred Thirty Four and 56/100", 47
    ''' characters, followed by 33 asterisks to reach 80.
    ''' </summary>
    Public Function CheckAmountToWords(ByVal dAmount As Decimal) As String
        Try
            Dim strSum As String
            '       Setup the arrays for conversion
            Dim HundredTH(0 To 100) As String
            If HundredTH(1) <> "One" Then
                HundredTH(0) = ""
                HundredTH(1) = "One"
                HundredTH(2) = "Two"
                HundredTH(3) = "Three"
                HundredTH(4) = "Four"
                HundredTH(5) = "Five"
                HundredTH(6) = "Six"
                HundredTH(7) = "Seven"
                HundredTH(8) = "Eight"
                HundredTH(9) = "Nine"
                HundredTH(10) = "Ten"
                HundredTH(11) = "Eleven"
                HundredTH(12) = "Twelve"
                HundredTH(13) = "Thirteen"
                HundredTH(14) = "Fourteen"
                HundredTH(15) = "Fifteen"
                HundredTH(16) = "Sixteen"
                HundredTH(17) = "Seventeen"
                HundredTH(18) = "Eighteen"
                HundredTH(19) = "Nineteen"
                HundredTH(20) = "Twenty"
                HundredTH(30) = "Thirty"
                HundredTH(40) = "Forty"
                HundredTH(50) = "Fifty"
                HundredTH(60) = "Sixty"
                HundredTH(70) = "Seventy"
                HundredTH(80) = "Eighty"
                HundredTH(90) = "Ninety"
            End If
            Dim iChk As String
            ' With six integer digits the two three-digit passes cover the thousands group and
            ' then the units group, up to 999,999.99. Character 7 is the decimal point, so the
            ' cents are characters 8 and 9.
            iChk = Format(dAmount, "000000.00")
            Dim WordVal As Object = "" ' WordVal holds the English string
            Dim CounterThing As Object = 1      ' Loop counter
            Dim P As Object = 1
            Dim CentsVal As Object = Mid(iChk, 8, 2)
            ' For amounts under 1 both passes add only empty entries, so 0.45 becomes "Zero and
            ' 45/100" once trimmed.
            If dAmount < 1 Then WordVal = "Zero"
            While CounterThing <= 2
                ' P is 1 on the first pass, which reads the thousands group, and 4 on the second,
                ' which reads the units group. Each group is split into its hundreds digit, its
                ' last two digits (t100) and its last digit.
                Dim tmpstring As Object = Mid(iChk, P, 3)
                Dim h100 As Object = Val(Mid(tmpstring, 1, 1))
                Dim t100 As Object = Val(Mid(tmpstring, 2, 2))
                Dim u100 As Object = Val(Mid(tmpstring, 3, 1))
                ' The hundreds word is added only when the whole three-digit group is 100 or more,
                ' so "034" adds nothing here.
                If Val(tmpstring) > 99 Then
                    WordVal = WordVal & HundredTH(h100) & " Hundred "
                End If
                Dim bSetTrue As Object = False
                ' 0 to 9 use the units word alone. For 0 that word is empty, so 0 also passes the
                ' round-tens test below harmlessly, because that test appends the same empty
                ' entry.
                If t100 < 10 Then
                    WordVal = WordVal & " " & HundredTH(u100)
                    bSetTrue = True
                End If
                If (t100 >= 11) And (t100 <= 19) Then
                    WordVal = WordVal & HundredTH(t100)
                    bSetTrue = True
                End If
                ' Round tens such as 10, 20 and 90 are found by testing whether t100/10 is a whole
                ' number. They then use their single table entry, so 30 gives "Thirty" and not
                ' "Thirty" plus a units word.
                If t100 / 10 = Int(t100 / 10) Then
                    WordVal = WordVal & HundredTH(t100)
                    bSetTrue = True
                End If
                ' Only values like 34 reach here. They use the tens entry Int(34/10)*10 = 30,
                ' which is "Thirty", followed by the units entry 4, which is "Four".
                If Not bSetTrue = True Then
                    WordVal = WordVal & HundredTH(Int(t100 / 10) * 10)
                    WordVal = WordVal & " " & HundredTH(u100)
                End If
                ' "Thousand" follows the first group whenever the whole amount is above 999.99,
                ' which is exactly when that group is non-zero.
                If dAmount > (999.99) And CounterThing = 1 Then
                    WordVal = WordVal + " Thousand "
                End If
                CounterThing = CounterThing + 1
                P = 4
            End While
            ' Padding is added only when the text is under 95 characters, and it runs to 80
            ' columns. For lengths from 80 to 94 the loop bound is 0 or negative, so nothing is
            ' appended.
            Dim length As Integer = Len(Trim(WordVal) & " and " & CentsVal & "/100")
            strSum = Trim(WordVal) & " and " & CentsVal & "/100"
            If length < 95 Then
                Dim y As Integer
                For y = 1 To (80 - length)
                    strSum = strSum & "*"
                Next y
            End If
            Return strSum
        Catch ex As Exception
            Throw New Exception("GLLogic::CheckAmountToWords::", ex)
        End Try
    End Function

    ''' <summary>
    ''' This assigns the ConnectionString that the data methods of this class use when they create
    ''' classDataLib.
    ''' </summary>
    Public Sub SetConnectionString(ByVal sConn As String)
        Try
            ConnectionString = sConn
        Catch ex As Exception
            Throw New Exception("GLLogic::SetConnectionString::", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns one bank account's register for a date range, with an added Balance column holding a
    ''' running total. The total is computed in code from the Deposit (debit) and Payment (credit)
    ''' columns. It starts at 0 at dStart, so transactions before the range are not carried in.
    ''' </summary>
    Public Function GetRegisterDT(ByVal co_id As String, ByVal account_code As Long, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = " select convert(varchar(12),gl_trx.t_date,101) as [Date], gl_trx.journal_id  as [Voucher #],gl_trx.operation as [Source],ltrim(register.payee + ' ' + register.memo) as [Memo], "
            ' Void is 1 for void rows and NULL otherwise, because the subselect yields no row when
            ' the status is anything else. The loop below treats NULL as not void.
            sSQL = sSQL & " register.print_status as [Prt], (select convert(bit,1) where gl_trx.status ='Void') as [Void], register.check_number as [Check #], gl_trx.credit as [Payment], gl_trx.debit as [Deposit]"
            sSQL = sSQL & " from gl_trx, register where "
            sSQL = sSQL & " gl_trx.journal_id *=register.journal_id"
            sSQL = sSQL & " and gl_trx.account_code = " & account_code
            sSQL = sSQL & " and gl_trx.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and register.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and gl_trx.t_date >= '" & dStart & "'"
            sSQL = sSQL & " and gl_trx.t_date <= '" & dEnd & "'"
            ' Ascending date order makes the running balance follow the calendar. Rows with the
            ' same date keep whatever order the server returns.
            sSQL = sSQL & " order by t_date asc"
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Columns.Count > 0 Then
                Dim blnVoid As Boolean
                ' With DefaultValue 0, void rows, which the loop never writes, show a balance of 0
                ' instead of NULL.
                Dim col As New DataColumn("Balance", Type.GetType("System.Decimal"))
                col.DefaultValue = 0
                dt.Columns.Add(col)
                ' A positive MaxLength means the query gave Source a fixed width, and widening it
                ' by ten lets longer text be stored in that column later. A value of -1 means no
                ' limit, and that case is left alone.
                If dt.Columns("Source").MaxLength > 0 Then
                    dt.Columns("Source").MaxLength += 10
                End If

                Dim dbalance As Decimal = 0
                Dim dr As DataRow
                blnVoid = False
                ' For a deposit of 100, a void payment of 30 and a payment of 20, the balances
                ' come out as 100, 0 and 80. The void row is skipped and does not change the
                ' running total.
                For Each dr In dt.Rows
                    blnVoid = False
                    If IsDBNull(dr("Void")) Then
                        blnVoid = False
                    Else
                        If CBool(dr("Void")) = True Then
                            blnVoid = True
                        Else
                            blnVoid = False
                        End If
                    End If

                    If blnVoid = False Then
                        dbalance = dbalance + (dr("Deposit") - dr("Payment"))
                        dr("balance") = dbalance
                    End If
                Next
            End If

            Return dt
        Catch ex As Exception
            Throw New Exception("GLLogic::GetRegisterDT::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Records a check as one journal, one register row, one bank credit and one debit for each
    ''' line item. line_items must hold clsCheckItems objects, because For Each casts each element
    ''' to that type. The returned journal carries the journal_id that later void and lookup calls
    ''' use.
    ''' </summary>
    Public Function SubmitCheck(ByVal co_id As String, ByVal bank_account_id As String, ByVal account_code As Long, ByVal check_number As Long, ByVal check_date As Date, ByVal amount As Decimal, ByVal amt_words As String, ByVal payee As String, ByVal payee_address As String, ByVal payee_id As String, ByVal payee_site_id As Integer, ByVal payee_type As String, ByVal memo As String, ByVal enteredby As String, ByVal ToPrint As Boolean, ByVal ToVoid As Boolean, ByVal line_items As Collection, Optional ByVal sOrigin As String = "") As clsjournal
        Try
            Dim oLine As New clsCheckItems
            Dim decSum As Decimal = 0
            For Each oLine In line_items
                decSum = decSum + (oLine.amount)
            Next
            ' The line items must add up to the control amount, and that amount cannot be zero.
            ' For example, lines of 60 and 40 pass for an amount of 100, while 60 and 30 throw
            ' before anything is written.
            If (decSum <> amount) Or (amount = 0) Then
                Throw New Exception("GLLogic::Lineitem Amounts not balancing to control amount!", New Exception)
            End If
            ' The journal is inserted first so that its journal_id exists to copy into the
            ' register row and into every gl_trx line below.
            Dim jrnl As New clsjournal
            jrnl.journal_date = check_date
            jrnl.status = IIf(ToVoid = True, GetStatus(Status.Void), GetStatus(Status.Normal))  ' Now charges can be made regardless of good funds as banks do pre-authorize deposits and they can be bounced too.
            jrnl.description = "Check for " & Format(amount, "currency") & " to " & payee.Trim()
            jrnl.origin = sOrigin
            jrnl.journal_type = GetJournalType(JournalType.Check)
            jrnl.InsertRecord(co_id, enteredby)

            Dim regis As New clsregister
            regis.account_code = account_code
            regis.bank_account_id = bank_account_id
            regis.amount = Math.Abs(amount)
            regis.check_date = check_date
            regis.check_number = check_number
            ' When ToVoid is set, the check is still fully posted but marked Void. The gl_trx
            ' lines inherit that status below, so GLAccountBalance and GetChecksToPrintDT leave
            ' the check out.
            If ToVoid = True Then
                regis.check_status = GetStatus(Status.Void)
            Else
                regis.check_status = GetStatus(Status.Normal)
            End If
            regis.co_id = co_id
            regis.enteredby = enteredby
            regis.entity_id = payee_id
            regis.entity_site_id = payee_site_id
            regis.entity_type = payee_type
            regis.journal_id = jrnl.journal_id
            ' The stored amount words are computed from the absolute amount by CheckAmountToWords.
            regis.amt_words = CheckAmountToWords(Math.Abs(amount))
            regis.memo = memo
            regis.operation = GetJournalType(JournalType.Check)
            regis.payee = payee
            regis.payee_address = payee_address
            regis.print_status = False
            ' to_print is set only when requested. GetChecksToPrintDT lists register rows with
            ' to_print = 1, operation Check and a status other than Void.
            If ToPrint = True Then
                regis.to_print = True
            End If
            regis.InsertRecord(co_id, enteredby)

            'Post the bank End of the transaction.
            Dim gl As New clsgl_trx
            ' The bank side is a credit for the full amount. Together with the line debits below,
            ' which add up to the same amount, the journal balances.
            gl.account_code = account_code
            gl.co_id = co_id
            gl.credit = amount
            gl.debit = 0
            gl.journal_id = jrnl.journal_id
            gl.note = regis.operation & " : " & memo
            gl.operation = regis.operation
            gl.status = regis.check_status
            gl.t_date = check_date
            gl.reference = "check number: " & check_number & " journal entry #: " & jrnl.journal_id
            gl.InsertRecord(co_id, enteredby)

            'Now post each of the line items in sequence
            For Each oLine In line_items
                ' Each line debits its own account for its own amount. The lines share the journal
                ' id, date and status of the bank line, so voiding or filtering by journal covers
                ' the whole check.
                gl = New clsgl_trx
                gl.account_code = oLine.account_code
                gl.co_id = co_id
                gl.credit = 0
                gl.debit = oLine.amount
                gl.journal_id = jrnl.journal_id
                gl.note = oLine.description
                gl.operation = regis.operation
                gl.status = regis.check_status
                gl.t_date = check_date
                gl.reference = oLine.reference
                gl.InsertRecord(co_id, enteredby)
            Next

            Return jrnl
        Catch ex As Exception
            Throw New Exception("GLLogic::SubmitCheck::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Creates a new Asset account for a bank account and returns its code. The code is one more
    ''' than the company's highest Asset code, or 1050 when the company has none. The loop skips any
    ''' code that another account of any type already holds.
    ''' </summary>
    Public Function NewBankAccountGLAccount(ByVal co_id As String, ByVal acc_type As String, ByVal acc_name As String, ByVal enteredby As String) As Long
        Try
            Dim newaccount_code As Long
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String
            Dim dt As DataTable
            Dim lastTried As Long = 0
            Do
                ' Re-querying the maximum on each pass picks up an Asset account added meanwhile.
                sSQL = "select max(account_code) from account where account_type = '" & GetGL(GL.Asset) & "' and co_id = '" & Replace(co_id, "'", "''") & "'"
                dt = dp.GetDataTable(sSQL)
                If dt.Rows.Count < 1 Then
                    newaccount_code = 1050
                Else
                    If IsDBNull(dt.Rows(0).Item(0)) Then
                        newaccount_code = 1050
                    Else
                        newaccount_code = dt.Rows(0).Item(0) + 1
                    End If
                End If
                ' If max+1 is taken by an account of another type, the maximum does not change, so
                ' this bump moves past the failed code. For example, with a maximum Asset code of
                ' 1010, 1011 is tried first. If 1011 is in use, the next pass tries 1012.
                If newaccount_code <= lastTried Then
                    newaccount_code = lastTried + 1
                End If
                lastTried = newaccount_code
                sSQL = "select * from account where account_code = " & newaccount_code & " and co_id = '" & Replace(co_id, "'", "''") & "'"
                dt = dp.GetDataTable(sSQL)
            Loop While dt.Rows.Count > 0

            ' The new account is an active Asset with type code 1000 and a zero balance. Its
            ' description is built from the trimmed type and name, as in "Cash in Bank - Checking:
            ' Main".
            Dim acct As New clsaccount
            acct.account_code = newaccount_code
            acct.account_type = GetGL(GL.Asset)
            acct.account_type_code = 1000
            acct.active = True
            acct.balance = 0
            acct.co_id = co_id
            acct.description = "Cash in Bank - " & Trim(acc_type) & ": " & Trim(acc_name)
            acct.InsertRecord(co_id, enteredby)
            Return acct.account_code
        Catch ex As Exception
            Throw New Exception("GLLogic::AssignNewGLAccount::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns "code - description", for example "1050 - Cash in Bank - Checking: Main", or an
    ''' empty string when the company has no account with that code.
    ''' </summary>
    Public Function GLAccountDescription(ByVal co_id As String, ByVal account_code As Long) As String
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = "select account_code, description from account where account_code = " & account_code & " and co_id ='" & Replace(co_id, "'", "''") & "'"
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Return ""
            End If
            Return dt.Rows(0).Item(0) & " - " & dt.Rows(0).Item(1)
        Catch ex As Exception
            Throw New Exception("GLLogic::GLAccountDescription::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Callers pass a PrintStatus member, which arrives as its number in text, and Select Case
    ''' compares that text numerically with the members. A number outside the cases returns Nothing,
    ''' and only a failed conversion is caught to return an empty string.
    ''' </summary>
    Public Function GetPrintStatus(ByVal sText As String) As String
        Try
            Select Case sText
                Case PrintStatus.Printed
                    Return "Printed"
                Case PrintStatus.NotPrinted
                    Return "NotPrinted"
                Case PrintStatus.DoNotPrint
                    Return "DoNotPrint"
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' GL.Asset arrives as "2" and matches the Asset case, giving "Asset". A number with no case
    ''' returns Nothing, and text that cannot convert to a number returns an empty string.
    ''' </summary>
    Public Function GetGL(ByVal sText As String) As String
        Try
            Select Case sText
                Case GL.Expense
                    Return "Expense"
                Case GL.Income
                    Return "Income"
                Case GL.Asset
                    Return "Asset"
                Case GL.Equity
                    Return "Equity"
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' This maps a Status member's number to its word. Unlike the others, any exception here is
    ''' swallowed and the function returns Nothing, as it also does for a number with no case.
    ''' </summary>
    Public Function GetStatus(ByVal sText As String) As String
        Try
            Select Case sText
                Case Status.Normal
                    Return "Normal"
                Case Status.Void
                    Return "Void"
                Case Status.Hold
                    Return "Hold"
            End Select
        Catch ex As Exception

        End Try
    End Function

    ''' <summary>
    ''' The returned text replaces each underscore with a space, so Beginning_Balance becomes
    ''' "Beginning Balance". Stored journal_type and operation values depend on this exact wording.
    ''' </summary>
    Public Function GetJournalType(ByVal sText As String) As String
        Try
            Select Case sText
                Case JournalType.Adjustment
                    Return "Adjustment"
                Case JournalType.ATM
                    Return "ATM"
                Case JournalType.Beginning_Balance
                    Return "Beginning Balance"
                Case JournalType.Cash_Sale
                    Return "Cash Sale"
                Case JournalType.Check
                    Return "Check"
                Case JournalType.Credit_Card_Charge
                    Return "Credit Card Charge"
                Case JournalType.Customer_Charge
                    Return "Customer Charge"
                Case JournalType.Customer_Credit
                    Return "Customer Credit"
                Case JournalType.Customer_Invoice
                    Return "Customer Invoice"
                Case JournalType.Deposit
                    Return "Deposit"
                Case JournalType.Estimate
                    Return "Estimate"
                Case JournalType.Interest
                    Return "Interest"
                Case JournalType.Inventory_Adjustment
                    Return "Inventory Adjustment"
                Case JournalType.Item_Receipt
                    Return "Item Receipt"
                Case JournalType.Journal
                    Return "Journal"
                Case JournalType.Liability_Payment
                    Return "Liability Payment"
                Case JournalType.Other_Fees
                    Return "Other Fees"
                Case JournalType.Other_Income
                    Return "Other Income"
                Case JournalType.Payment
                    Return "Payment"
                Case JournalType.Payroll_Check
                    Return "Payroll Check"
                Case JournalType.Purchase_Order
                    Return "Purchase Order"
                Case JournalType.Reconciliation
                    Return "Reconciliation"
                Case JournalType.Returned_Check
                    Return "Returned Check"
                Case JournalType.Sales_Tax_Payment
                    Return "Sales Tax Payment"
                Case JournalType.Service_Charge
                    Return "Service Charge"
                Case JournalType.Transfer
                    Return "Transfer"
                Case JournalType.Vendor_Bill
                    Return "Vendor Bill"
                Case JournalType.Vendor_Payment
                    Return "Vendor Payment"
                Case JournalType.Void_Check
                    Return "Void Check"
                Case JournalType.Withdrawal
                    Return "Withdrawal"
                Case JournalType.YTD_Payroll_Adjustment
                    Return "YTD Payroll Adjustment"
                Case JournalType.Deposit_Batch
                    Return "Deposit Batch"
            End Select
        Catch ex As Exception
            Return ""
        End Try
    End Function

    ''' <summary>
    ''' Posts a bank account's opening balance against Opening Balance Equity (3005) as one journal
    ''' with two lines. It returns True when posted and False when the amount is zero.
    ''' bank_account_id is not written to any row here.
    ''' </summary>
    Public Function AddBankOpeningBalance(ByVal co_id As String, ByVal account_code As Long, ByVal bank_account_id As String, ByVal amount As Decimal, ByVal BalDate As Date, ByVal enteredby As String) As Boolean
        Try
            Dim jrnl As clsjournal
            Dim gl As clsgl_trx
            ' A zero amount posts nothing and returns False, and no journal is created.
            If amount = 0 Then Return False
            '  Create the Journal entry for the Checking account.
            jrnl = New clsjournal
            ' The journal date is stored from the short date text. Both gl_trx lines copy
            ' jrnl.journal_date, so all three rows carry the same date.
            jrnl.journal_date = BalDate.ToShortDateString
            jrnl.status = GetStatus(Status.Normal)
            jrnl.journal_type = GetJournalType(JournalType.Check)
            jrnl.InsertRecord(co_id, enteredby)
            '  Post the the CHECKING end of the transaction.
            gl = New clsgl_trx
            gl.account_code = account_code
            gl.co_id = co_id
            ' The sign picks the side. A positive amount debits the bank, and a negative one
            ' credits it for the absolute value. For example, -250 credits the bank 250 and debits
            ' 3005 250.
            If amount > 0 Then
                gl.credit = 0
                gl.debit = amount
            Else
                gl.credit = Math.Abs(amount)
                gl.debit = 0
            End If
            gl.journal_id = jrnl.journal_id
            gl.note = GetJournalType(JournalType.Beginning_Balance)
            gl.operation = GetJournalType(JournalType.Beginning_Balance)
            gl.status = GetStatus(Status.Normal)
            gl.t_date = jrnl.journal_date
            gl.reference = "Beginning Balance Adj. Journal entry #: " & jrnl.journal_id
            gl.InsertRecord(co_id, enteredby)
            '  Post the BALANCING end of the transaction.
            gl = New clsgl_trx
            ' The equity line always mirrors the bank line, so the journal's debits equal its
            ' credits.
            gl.account_code = Opening_Bal_Equity_Account
            gl.co_id = co_id
            If amount > 0 Then
                gl.credit = Math.Abs(amount)
                gl.debit = 0
            Else
                gl.credit = 0
                gl.debit = Math.Abs(amount)
            End If
            gl.journal_id = jrnl.journal_id
            gl.note = GetJournalType(JournalType.Beginning_Balance)
            gl.operation = GetJournalType(JournalType.Beginning_Balance)
            gl.status = GetStatus(Status.Normal)
            gl.t_date = jrnl.journal_date
            gl.reference = "Beginning Balance Adj. Journal entry #: " & jrnl.journal_id
            gl.InsertRecord(co_id, enteredby)
            Return True
        Catch ex As Exception
            Throw New Exception("GLLogic::AddBankOpeningBalance::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Posts a balanced general journal entry from caller-built clsgl_trx lines and returns the
    ''' journal reloaded from storage. Only account_code, debit, credit and note are taken from each
    ''' line. Company, status, date, operation and reference are all set here.
    ''' </summary>
    Public Function AddJournalEntry(ByVal co_id As String, ByVal memo As String, ByVal journal_date As Date, ByVal enteredby As String, ByVal line_items As Collection, Optional ByVal reference As String = "", Optional ByVal sOrigin As String = "") As clsjournal
        Try
            ' Make sure Debit and Credit equates:
            Dim MyLine As New clsgl_trx
            Dim dcredit, dDebit As Decimal
            dcredit = 0
            dDebit = 0
            For Each MyLine In line_items
                ' Each line needs a positive debit or a positive credit. A line with 0 and 0, or
                ' with -10 and 0, is rejected before anything is written.
                If MyLine.debit <= 0 And MyLine.credit <= 0 Then
                    Throw New Exception("GLLogic:: An invalid line-item was found this Journal!", New Exception)
                End If
                dDebit = dDebit + MyLine.debit
                dcredit = dcredit + MyLine.credit
            Next
            ' The totals must match and be non-zero. For example, a debit of 75 to 6031 and a
            ' credit of 75 to a bank account pass, while debits of 75 against credits of 70 throw.
            If (dDebit <> dcredit) Or (dDebit = 0) Then
                Throw New Exception("Journal Entry is not in balance!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_date = journal_date.ToShortDateString
            jrnl.status = GetStatus(Status.Normal)
            jrnl.description = memo
            jrnl.origin = sOrigin
            jrnl.reference = reference
            ' The journal is typed "Check" while its lines carry the operation "Journal", so
            ' searches by journal type and by line operation give different answers for these
            ' entries.
            jrnl.journal_type = GetJournalType(JournalType.Check)
            jrnl.InsertRecord(co_id, enteredby)
            Dim gl As clsgl_trx
            For Each MyLine In line_items
                gl = New clsgl_trx
                gl.account_code = MyLine.account_code
                gl.co_id = co_id
                ' Absolute values are stored, so a negative debit or credit that got past the
                ' checks above posts as positive on the same side.
                gl.credit = Math.Abs(MyLine.credit)
                gl.debit = Math.Abs(MyLine.debit)
                gl.journal_id = jrnl.journal_id
                gl.note = MyLine.note
                gl.operation = GetJournalType(JournalType.Journal)
                gl.status = GetStatus(Status.Normal)
                gl.t_date = jrnl.journal_date
                ' Each line's reference is replaced by the journal number. The reference parameter
                ' is kept only on the journal row.
                gl.reference = "General Journal Entry #: " & jrnl.journal_id
                gl.InsertRecord(co_id, enteredby)
            Next
            ' Reloading fills the returned journal with its stored values, including anything set
            ' by InsertRecord.
            jrnl.GetRecord(co_id, enteredby)
            Return jrnl
        Catch ex As Exception
            Throw New Exception("GLLogic::AddJournalEntry::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Voids a journal that was entered directly. All its gl_trx lines are set to Void first, then
    ''' the journal itself. A missing journal or one with OtherOrigin set throws, and the inner
    ''' message is carried into the wrapper.
    ''' </summary>
    Public Function VoidJournalEntry(ByVal co_id As String, ByVal journal_id As String, ByVal enteredby As String) As Boolean
        Try
            Dim jrnl As New clsjournal
            jrnl.journal_id = journal_id
            jrnl.GetRecord(co_id, enteredby)
            If jrnl.InDatabase = True Then
                ' Journals with OtherOrigin set are refused here, so the related register or
                ' payable records keep their status in step with the journal.
                If jrnl.OtherOrigin = False Then
                    Dim gl As clsgl_trx
                    For Each gl In jrnl.LineItems
                        gl.status = GetStatus(Status.Void)

                        gl.UpdateRecord(co_id, enteredby)
                    Next
                    jrnl.status = GetStatus(Status.Void)
                    jrnl.UpdateRecord(co_id, enteredby)
                    Return True
                Else
                    Throw New Exception("The Journal cannot be Voided in this context because it is related to ther Items. Please use related screens to Void this Journal.")
                End If
            Else
                Throw New Exception("Record not found")
            End If
        Catch ex As Exception
            ' Putting ex.Message into the new message lets callers show the reason, such as
            ' "Record not found", without unwrapping.
            Throw New Exception("GLLogic::VoidJournalEntry::" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Voids a register entry: it reverses any invoice payments made by a check, then sets the
    ''' journal's lines, the journal and the register row to Void. Unlike VoidJournalEntry, this
    ''' path does not test OtherOrigin.
    ''' </summary>
    Public Function VoidRegisterItem(ByVal co_id As String, ByVal register_id As String, ByVal enteredby As String) As Boolean
        Try
            Dim reg As New clsregister
            reg.register_id = register_id
            reg.GetRecord(co_id, enteredby)
            Dim jrnl As New clsjournal
            jrnl.journal_id = reg.journal_id
            jrnl.GetRecord(co_id, enteredby)
            ' Both the register row and the journal it points to must load. Otherwise nothing is
            ' changed and "Record not found" is thrown.
            If jrnl.InDatabase = True And reg.InDatabase = True Then
                ' Payments applied to bills by PayInvoice share the check's journal_id. Reversing
                ' them first restores those bill balances before the check's ledger lines are
                ' voided.
                If reg.operation = GetJournalType(JournalType.Check) Then
                    VoidCheckInvoicePaymentReversal(co_id, jrnl.journal_id, enteredby)
                End If
                Dim gl As clsgl_trx

                For Each gl In jrnl.LineItems
                    gl.status = GetStatus(Status.Void)
                    gl.UpdateRecord(co_id, enteredby)
                Next

                jrnl.status = GetStatus(Status.Void)
                jrnl.UpdateRecord(co_id, enteredby)

                reg.check_status = GetStatus(Status.Void)
                reg.UpdateRecord(co_id, enteredby)

                Return True
            Else
                Throw New Exception("Record not found")
            End If
        Catch ex As Exception
            Throw New Exception("GLLogic::VoidJournalEntry::" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the register_id of a register row with this journal_id in the company, or an empty
    ''' string when none exists. If several rows match, the first row returned is used.
    ''' </summary>
    Public Function GetRegisterIDByVoucherNumber(ByVal co_id As String, ByVal journal_id As String) As String
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = "select register_id from register where journal_id = '" & Replace(journal_id, "'", "''") & "' and co_id ='" & Replace(co_id, "'", "''") & "'"
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Return ""
            End If
            ' Appending empty text turns a NULL register_id into an empty string instead of
            ' failing the conversion to String.
            Return dt.Rows(0).Item(0) & ""
        Catch ex As Exception
            Throw New Exception("GLLogic::GetRegisterIDByVoucherNumber::" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists one account's gl_trx rows in a date range, with the account description joined in.
    ''' Void rows are included and marked by the Void column, which is 1 or NULL, and no running
    ''' balance is added, unlike GetRegisterDT.
    ''' </summary>
    Public Function GetLedgerDataTable(ByVal co_id As String, ByVal account_code As Long, ByVal dStart As Date, ByVal dEnd As Date) As DataTable
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = " select convert(varchar(12),gl_trx.t_date,101) as [Date], gl_trx.journal_id  as [Voucher #], account.description as [Description],gl_trx.note as [Memo], (select convert(bit,1) where status ='Void') as [Void], "
            sSQL = sSQL & " gl_trx.debit as [Debit], gl_trx.credit as [Credit] "
            sSQL = sSQL & " from gl_trx,account  where gl_trx.account_code = " & account_code
            sSQL = sSQL & " and gl_trx.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and gl_trx.t_date >= '" & dStart & "'"
            sSQL = sSQL & " and gl_trx.t_date <= '" & dEnd & "'"
            sSQL = sSQL & " and gl_trx.account_code = account.account_code "
            sSQL = sSQL & " and account.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " order by t_date asc"
            Return dp.GetDataTable(sSQL)
        Catch ex As Exception
            Throw New Exception("GLLogic::GetLedgerDataTable::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Looks up an account's id from its code within one company. A missing code throws, and
    ''' GLAccountBalance relies on that instead of checking for an empty result.
    ''' </summary>
    Public Function GetAccountIDByCode(ByVal account_code As Long, ByVal co_id As String) As String
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = "select account_id from account where co_id ='" & Replace(co_id, "'", "''") & "' and account_code = " & account_code
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Throw New Exception("clsBusinessLogicLogic::GetAccountIDByCode:: Account record not found for code " & account_code, New Exception)
            End If
            Return dt.Rows(0).Item("account_id")
        Catch ex As Exception
            Throw New Exception("GLLogic::GetAccountIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Overwrites a journal's reference text and returns True. It changes only the journal row, not
    ''' the reference on its gl_trx lines.
    ''' </summary>
    Public Function AddJournalReference(ByVal co_id As String, ByVal journal_id As String, ByVal reference As String, ByVal enteredby As String) As Boolean
        Try
            Dim jrnl As New clsjournal
            jrnl.journal_id = journal_id
            jrnl.GetRecord(co_id, enteredby)
            jrnl.reference = reference
            jrnl.UpdateRecord(co_id, enteredby)
            Return True
        Catch ex As Exception
            Throw New Exception("GLLogic::AddJournalReference::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Posts a batch bank deposit made up of an accounts-receivable part and a security-deposit
    ''' part. One register row holds the total, and up to two pairs of lines post, each crediting
    ''' the source account and debiting the bank. The register row is returned.
    ''' </summary>
    Public Function AddBankDeposit(ByVal co_id As String, ByVal bank_account_id As String, ByVal account_code As Long, ByVal deposit_date As Date, ByVal TotalDeposit As Decimal, ByVal ARAmount As Decimal, ByVal SecurityDepositAmount As Decimal, ByVal enteredby As String) As clsregister
        Try
            ' The total must be positive and equal to the sum of its two parts. For example, 1500
            ' = 1200 + 300 passes, while 1500 with parts of 1200 and 200 throws before any insert.
            If TotalDeposit <= 0 Or (TotalDeposit <> (SecurityDepositAmount + ARAmount)) Then
                Throw New Exception("GLLogic::Invalid Deposit Amount!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_date = deposit_date
            jrnl.status = GetStatus(Status.Normal)
            jrnl.description = "P3 Batch Deposit of " + Format(TotalDeposit, "currency") + " on " & deposit_date
            jrnl.journal_type = GetJournalType(JournalType.Deposit_Batch)
            jrnl.InsertRecord(co_id, enteredby)
            Dim regis As New clsregister
            regis.account_code = account_code
            regis.bank_account_id = bank_account_id
            regis.amount = TotalDeposit
            regis.check_date = deposit_date.ToShortDateString
            regis.check_status = GetStatus(Status.Normal)
            regis.co_id = co_id
            regis.enteredby = enteredby
            regis.journal_id = jrnl.journal_id
            regis.memo = jrnl.description
            regis.operation = GetJournalType(JournalType.Deposit_Batch)
            regis.InsertRecord(co_id, enteredby)
            ' The AR pair credits 1006 and debits the bank for the AR part. It is written only
            ' when that part is above zero, so an all-security deposit has no AR lines.
            If ARAmount > 0 Then
                Dim gl As New clsgl_trx
                gl.account_code = GLLogic.Accounts_Receivable_Asset_Account   '   Credit the Account Receivable Account for the Batch amount.
                gl.co_id = co_id
                gl.credit = ARAmount
                gl.debit = 0
                gl.journal_id = jrnl.journal_id
                gl.note = jrnl.description
                gl.operation = regis.operation
                gl.status = GetStatus(Status.Normal)
                gl.t_date = deposit_date.ToShortDateString
                gl.InsertRecord(co_id, enteredby)

                gl = New clsgl_trx  '   Debit the Bank account for the Batch amount.
                gl.account_code = account_code
                gl.co_id = co_id
                gl.credit = 0
                gl.debit = ARAmount
                gl.journal_id = jrnl.journal_id
                gl.note = jrnl.description
                gl.operation = regis.operation
                gl.status = GetStatus(Status.Normal)
                gl.t_date = deposit_date.ToShortDateString
                gl.InsertRecord(co_id, enteredby)
            End If
            ' The security pair credits the 2022 liability and debits the bank for that part,
            ' again only when that part is positive. With both parts posted, the bank debits add
            ' up to the register total.
            If SecurityDepositAmount > 0 Then
                Dim gl As New clsgl_trx
                gl.account_code = GLLogic.Security_Deposit_Liability_Account   '   Credit the Security Deposit account for the Batch amount.
                gl.co_id = co_id
                gl.credit = SecurityDepositAmount
                gl.debit = 0
                gl.journal_id = jrnl.journal_id
                gl.note = jrnl.description
                gl.operation = regis.operation
                gl.status = GetStatus(Status.Normal)
                gl.t_date = deposit_date.ToShortDateString
                gl.InsertRecord(co_id, enteredby)

                gl = New clsgl_trx  '   Debit the Bank account for the Batch amount.
                gl.account_code = account_code
                gl.co_id = co_id
                gl.credit = 0
                gl.debit = SecurityDepositAmount
                gl.journal_id = jrnl.journal_id
                gl.note = jrnl.description
                gl.operation = regis.operation
                gl.status = GetStatus(Status.Normal)
                gl.t_date = deposit_date.ToShortDateString
                gl.InsertRecord(co_id, enteredby)
            End If
            Return regis
        Catch ex As Exception
            Throw New Exception("GLLogic::AddBankDeposit::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Posts a deposit that is entirely a security deposit. It writes one journal, one register row
    ''' for the amount, a credit to 2022 and a matching bank debit. The amount must be above zero,
    ''' and the register row is returned.
    ''' </summary>
    Public Function AddSecurityDepositLiability(ByVal co_id As String, ByVal bank_account_id As String, ByVal account_code As Long, ByVal deposit_date As Date, ByVal amount As Decimal, ByVal enteredby As String) As clsregister
        Try
            If amount <= 0 Then
                Throw New Exception("GLLogic::Invalid Deposit Amount!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_date = deposit_date
            jrnl.status = GetStatus(Status.Normal)
            jrnl.description = "P3 Batch Deposit of " + Format(amount, "currency") + " on " & deposit_date.ToShortDateString
            jrnl.journal_type = GetJournalType(JournalType.Deposit_Batch)
            jrnl.InsertRecord(co_id, enteredby)
            Dim regis As New clsregister
            regis.account_code = account_code
            regis.bank_account_id = bank_account_id
            regis.amount = amount
            regis.check_date = deposit_date.ToShortDateString
            regis.check_status = GetStatus(Status.Normal)
            regis.co_id = co_id
            regis.enteredby = enteredby
            regis.journal_id = jrnl.journal_id
            regis.memo = jrnl.description
            regis.operation = GetJournalType(JournalType.Deposit_Batch)
            regis.InsertRecord(co_id, enteredby)
            Dim gl As New clsgl_trx
            gl.account_code = GLLogic.Security_Deposit_Liability_Account   '   Credit the Security Deposit account for the Batch amount.
            gl.co_id = co_id
            gl.credit = amount
            gl.debit = 0
            gl.journal_id = jrnl.journal_id
            gl.note = jrnl.description
            gl.operation = regis.operation
            gl.status = GetStatus(Status.Normal)
            gl.t_date = deposit_date.ToShortDateString
            gl.InsertRecord(co_id, enteredby)

            gl = New clsgl_trx  '   Debit the Bank account for the Batch amount.
            gl.account_code = account_code
            gl.co_id = co_id
            gl.credit = 0
            gl.debit = amount
            gl.journal_id = jrnl.journal_id
            gl.note = jrnl.description
            gl.operation = regis.operation
            gl.status = GetStatus(Status.Normal)
            gl.t_date = deposit_date.ToShortDateString
            gl.InsertRecord(co_id, enteredby)
            Return regis
        Catch ex As Exception
            Throw New Exception("GLLogic::AddBankDeposit::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists checks queued for printing for one bank account, newest first. A row qualifies when
    ''' to_print is set, its operation is Check and its status is not Void, which are the register
    ''' rows SubmitCheck or PayInvoice created with ToPrint.
    ''' </summary>
    Public Function GetChecksToPrintDT(ByVal co_id As String, ByVal account_code As Long) As DataTable
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = " select register.register_id,convert(varchar(12),check_date,101) as [check_date], register.print_status,"
            sSQL = sSQL & " register.check_number, register.payee, register.memo, register.amount"
            sSQL = sSQL & " from register "
            sSQL = sSQL & " where register.check_status <> 'Void'"
            sSQL = sSQL & " and register.to_print = 1 "
            sSQL = sSQL & " and register.operation = 'Check' "
            sSQL = sSQL & " and register.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and register.account_code = " & account_code
            sSQL = sSQL & " order by register.check_date desc"
            Return dp.GetDataTable(sSQL)
        Catch ex As Exception
            Throw New Exception("GLLogic::GetChecksToPrintDT::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Records a vendor bill. It writes a journal, a payable header, a credit to Accounts Payable
    ''' (2001) for the total, and for each line a debit to its account plus a payable line whose
    ''' open balance starts at the line amount. Lines must add up to a non-zero total, as in
    ''' SubmitCheck.
    ''' </summary>
    Public Function SubmitInvoice(ByVal co_id As String, ByVal vendor_id As String, ByVal inv_date As Date, ByVal due_date As Date, ByVal amount As Decimal, ByVal invoice_number As String, ByVal terms As String, ByVal memo As String, ByVal For1099 As Boolean, ByVal enteredby As String, ByVal line_items As Collection) As Boolean
        Try
            Dim oLine As New clsCheckItems
            Dim decSum As Decimal = 0
            For Each oLine In line_items
                decSum = decSum + (oLine.amount)
            Next
            If (decSum <> amount) Or (amount = 0) Then
                Throw New Exception("GLLogic::Lineitem Amounts not balancing to control amount!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_date = inv_date
            jrnl.status = GetStatus(Status.Normal)  ' Just post these Invoices regardless of GF
            jrnl.description = GetJournalType(JournalType.Vendor_Bill) & " for " & Format(amount, "currency") & " due " & due_date.ToShortDateString
            jrnl.journal_type = GetJournalType(JournalType.Vendor_Bill)
            jrnl.InsertRecord(co_id, enteredby)
            ' The payable is inserted before the loop so that vpay.payable_id exists to link each
            ' payable line below.
            Dim vpay As New clspayable
            vpay.vendor_id = vendor_id
            vpay.amount = amount
            vpay.invoice_date = inv_date
            vpay.invoice_number = invoice_number
            vpay.due_date = due_date
            vpay.description = memo
            vpay.status = GetStatus(Status.Normal)
            vpay.co_id = co_id
            vpay.enteredby = enteredby
            vpay.journal_id = jrnl.journal_id
            vpay.For1099 = For1099
            vpay.InsertRecord(co_id, enteredby)
            ' Post the Accounts Payable end of the transaction.
            Dim gl As New clsgl_trx
            ' The single credit to 2001 equals the sum of the line debits posted in the loop, so
            ' the journal balances.
            gl.account_code = GLLogic.Accounts_Payable_Liability_Account
            gl.co_id = co_id
            gl.credit = amount
            gl.debit = 0
            gl.journal_id = jrnl.journal_id
            gl.note = jrnl.journal_type & " : " & memo
            gl.operation = jrnl.journal_type
            gl.status = GetStatus(Status.Normal)
            gl.t_date = inv_date
            gl.reference = "Journal Entry #: " & jrnl.journal_id
            gl.InsertRecord(co_id, enteredby)
            For Each oLine In line_items
                'Now post each of the line items in sequence
                gl = New clsgl_trx
                gl.account_code = oLine.account_code
                gl.co_id = co_id
                gl.credit = 0
                gl.debit = oLine.amount
                gl.journal_id = jrnl.journal_id
                gl.note = jrnl.journal_type & " : " & memo
                gl.operation = jrnl.journal_type
                gl.status = GetStatus(Status.Normal)
                gl.t_date = inv_date
                gl.reference = "Journal Entry #: " & jrnl.journal_id
                gl.InsertRecord(co_id, enteredby)
                ' The balance starts equal to the amount. PayInvoice lowers it,
                ' VoidCheckInvoicePaymentReversal raises it, and bill listings sum it to find what
                ' is still open.
                Dim vline As New clspayable_line
                vline.account_code = oLine.account_code
                vline.amount = oLine.amount
                vline.vendor_id = vendor_id
                vline.payable_id = vpay.payable_id
                vline.balance = vline.amount
                vline.co_id = co_id
                vline.InsertRecord(co_id, enteredby)
            Next
            Return True
        Catch ex As Exception
            Throw New Exception("GLLogic::SubmitInvoice::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Voids an unpaid vendor bill by setting its ledger lines, its journal and its payable to
    ''' Void, in that order. Its payable lines are not changed.
    ''' </summary>
    Public Function VoidInvoice(ByVal co_id As String, ByVal payable_id As String, ByVal enteredby As String) As Boolean
        Try
            Dim vpay As New clspayable
            vpay.payable_id = payable_id
            vpay.GetRecord(co_id, enteredby)
            ' Any applied payment makes InvoiceBalance differ from the amount. For example, a bill
            ' of 500 with 100 paid shows 400 and is refused. This test runs before the existence
            ' check below.
            If vpay.InvoiceBalance() <> vpay.amount Then
                Throw New Exception("This Invoice cannot be Voided. It has payments that have already been applied to it!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_id = vpay.journal_id
            jrnl.GetRecord(co_id, enteredby)
            If jrnl.InDatabase = True And vpay.InDatabase = True Then
                Dim gl As clsgl_trx
                For Each gl In jrnl.LineItems
                    gl.status = GetStatus(Status.Void)
                    gl.UpdateRecord(co_id, enteredby)
                Next
                jrnl.status = GetStatus(Status.Void)
                jrnl.UpdateRecord(co_id, enteredby)
                vpay.status = GetStatus(Status.Void)
                vpay.UpdateRecord(co_id, enteredby)
                Return True
            Else
                Throw New Exception("Record not found")
            End If
        Catch ex As Exception
            Throw New Exception("GLLogic::VoidInvoice::" & ex.Message, ex)
        End Try
    End Function

    ''' <summary>
    ''' Lists the company's open bills with vendor names: those not Void whose payable lines still
    ''' have a positive balance. There is no ORDER BY, so rows come back in whatever order the
    ''' server chooses, not by due date.
    ''' </summary>
    Public Function GetBillsDueDT(ByVal co_id As String) As DataTable
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = "select  payable.due_date, payable.payable_id, "
            sSQL = sSQL & " vendor.company_name, payable.amount,"
            sSQL = sSQL & " (select sum(balance) from payable_line "
            sSQL = sSQL & " where payable_line.payable_id = payable.payable_id) as balance"
            sSQL = sSQL & " from payable, vendor"
            sSQL = sSQL & " where payable.vendor_id = vendor.vendor_id"
            sSQL = sSQL & " and payable.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and vendor.co_id = '" & Replace(co_id, "'", "''") & "'"
            ' This repeats the balance subquery as a filter, so fully paid bills with a total
            ' balance of 0, and bills with no lines (a NULL sum), are both excluded.
            sSQL = sSQL & " and (select sum(balance) from payable_line "
            sSQL = sSQL & " where payable_line.payable_id = payable.payable_id) > 0 "
            sSQL = sSQL & " and payable.status <> 'Void'"
            Return dp.GetDataTable(sSQL)
        Catch ex As Exception
            Throw New Exception("GLLogic::GetBillsDueDT::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the total still owed to one vendor in one company.
    ''' </summary>
    Public Function GetVendorBalance(ByVal co_id As String, ByVal vendor_id As String) As Decimal
        Try
            Dim dp As New classDataLib(ConnectionString)
            ' Sums open balances over the vendor's payable lines, void bills left out. A vendor
            ' with none gives a NULL sum, which is returned as 0.
            Dim sSQL As String = "select sum(balance) from payable_line where payable_line.vendor_id = '" & Replace(vendor_id, "'", "''") & "' and co_id ='" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and payable_id not in (select payable_id from payable where status = 'Void' and payable.co_id = payable_line.co_id)"
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Return 0
            End If
            If IsDBNull(dt.Rows(0).Item(0)) Then
                Return 0
            Else
                Return dt.Rows(0).Item(0)
            End If
        Catch ex As Exception
            Throw New Exception("GLLogic::GetVendorBalance::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Pays a vendor bill by check. It writes a journal and a register row, credits the bank and
    ''' debits Accounts Payable, then spreads the amount over the bill's payable lines. Each
    ''' allocation is recorded as a payable line payment under the check's journal_id.
    ''' </summary>
    Public Function PayInvoice(ByVal co_id As String, ByVal payable_id As String, ByVal bank_account_id As String, ByVal account_code As Long, ByVal check_number As Long, ByVal check_date As Date, ByVal amount As Decimal, ByVal amt_words As String, ByVal payee As String, ByVal payee_address As String, ByVal payee_id As String, ByVal payee_site_id As Integer, ByVal payee_type As String, ByVal memo As String, ByVal enteredby As String, ByVal ToPrint As Boolean) As Boolean
        Try
            Dim vpay As New clspayable
            vpay.payable_id = payable_id
            vpay.GetRecord(co_id, enteredby)
            ' The payment may not exceed the bill's open balance. For example, 450 against a
            ' balance of 400 throws before anything is written, while an exact payment is allowed.
            If amount > vpay.InvoiceBalance() Then
                Throw New Exception("This Invoice will be overpaid. Please specify a lesser amount!", New Exception)
            End If
            Dim jrnl As New clsjournal
            jrnl.journal_date = check_date
            jrnl.status = GetStatus(Status.Normal)  ' Make it normal even though void checks are a reality.
            jrnl.description = "Check for " & Format(amount, "currency") & " to " & payee.Trim
            jrnl.journal_type = GetJournalType(JournalType.Check)
            jrnl.InsertRecord(co_id, enteredby)
            Dim regis As New clsregister
            regis.account_code = account_code
            regis.bank_account_id = bank_account_id
            regis.amount = amount
            regis.check_date = check_date
            regis.check_number = check_number
            regis.check_status = GetStatus(Status.Normal)
            regis.co_id = co_id
            regis.enteredby = enteredby
            regis.entity_id = payee_id
            regis.entity_site_id = payee_site_id
            regis.entity_type = payee_type
            regis.journal_id = jrnl.journal_id
            ' Here the amount words come from the caller, while SubmitCheck computes them with
            ' CheckAmountToWords.
            regis.amt_words = amt_words
            regis.memo = memo
            regis.operation = GetJournalType(JournalType.Check)
            regis.payee = payee
            regis.payee_address = payee_address
            regis.print_status = False
            If ToPrint = True Then
                regis.to_print = True
            End If
            regis.InsertRecord(co_id, enteredby)
            Dim gl As New clsgl_trx
            gl.account_code = account_code
            gl.co_id = co_id
            gl.credit = amount
            gl.debit = 0
            gl.journal_id = jrnl.journal_id
            gl.note = regis.operation & " : " & memo
            gl.operation = regis.operation
            gl.status = GetStatus(Status.Normal)
            gl.t_date = check_date
            gl.reference = "check number: " & check_number & " journal entry #: " & jrnl.journal_id
            gl.InsertRecord(co_id, enteredby)
            gl = New clsgl_trx
            ' Debiting 2001 for the same amount as the bank credit reduces the payable liability
            ' that SubmitInvoice credited.
            gl.account_code = Accounts_Payable_Liability_Account
            gl.co_id = co_id
            gl.credit = 0
            gl.debit = amount
            gl.journal_id = jrnl.journal_id
            gl.note = regis.memo
            gl.operation = regis.operation
            gl.status = GetStatus(Status.Normal)
            gl.t_date = check_date
            gl.InsertRecord(co_id, enteredby)
            '  Now apply these funds to Payable(s)
            Dim vline As clspayable_line
            Dim vlpay As clspayable_line_payment
            Dim dFunds As Decimal
            dFunds = amount
            ' Funds go to lines in the order LineItems returns them, and each line takes the
            ' smaller of its balance and what remains. For example, with balances of 300 and 200
            ' and a payment of 450, the first line takes 300 and drops to 0. The second takes 150
            ' and keeps 50, then the loop ends.
            For Each vline In vpay.LineItems
                If dFunds = 0 Then Exit For
                If vline.balance > 0 Then   ' Just in case.
                    vlpay = New clspayable_line_payment
                    vlpay.journal_id = jrnl.journal_id
                    vlpay.payable_line_id = vline.payable_line_id
                    vlpay.co_id = vline.co_id
                    If vline.balance >= dFunds Then
                        vline.balance = vline.balance - dFunds
                        vlpay.amount = dFunds
                        dFunds = 0
                    Else
                        vlpay.amount = vline.balance
                        dFunds = dFunds - vline.balance
                        vline.balance = 0
                    End If
                    ' The payment row records how much went to each line, which is what
                    ' VoidCheckInvoicePaymentReversal later adds back.
                    vlpay.InsertRecord(co_id, enteredby)
                    vline.UpdateRecord(co_id, enteredby)
                End If
            Next
            Return True
        Catch ex As Exception
            Throw New Exception("GLLogic::PayInvoice::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Undoes the bill allocations of one check journal. For each non-void payment row it adds the
    ''' amount back to its payable line's balance and marks the payment Void. It returns True
    ''' whether or not any rows were found.
    ''' </summary>
    Private Function VoidCheckInvoicePaymentReversal(ByVal co_id As String, ByVal journal_id As String, ByVal enteredby As String) As Boolean
        Try
            Dim dp As New classDataLib(ConnectionString)
            ' Treating a NULL status as not void counts new payment rows, while skipping rows
            ' already voided keeps a second reversal from restoring the same amount twice.
            Dim sSQL As String = "select * from payable_line_payment where journal_id = '" & Replace(journal_id, "'", "''") & "' and co_id ='" & Replace(co_id, "'", "''") & "' and isnull(status,'') <> 'Void'"
            Dim dt As DataTable = dp.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Return True
            End If
            Dim vlpay As clspayable_line_payment
            Dim vline As clspayable_line
            Dim dr As DataRow
            For Each dr In dt.Rows
                vlpay = New clspayable_line_payment
                vline = New clspayable_line
                vline.payable_line_id = dr("payable_line_id")
                vline.GetRecord(co_id, enteredby)
                vlpay.payable_line_payment_id = dr("payable_line_payment_id")
                vlpay.GetRecord(co_id, enteredby)
                ' For example, a line with a balance of 50 and a 150 payment being reversed goes
                ' back to 200.
                vline.balance = vline.balance + CDec(dr("amount"))
                vline.UpdateRecord(co_id, enteredby)
                vlpay.status = GetStatus(Status.Void)
                vlpay.UpdateRecord(co_id, enteredby)
            Next
            Return True
        Catch ex As Exception
            Throw New Exception("GLLogic::VoidCheckInvoicePaymentReversal::", ex)
        End Try
    End Function


    ''' <summary>
    ''' Lists every bill of one vendor, voided ones included and flagged (1 or NULL), with each
    ''' bill's open balance summed from its payable lines.
    ''' </summary>
    Public Function GetVendorBillsDT(ByVal co_id As String, ByVal vendor_id As String) As DataTable
        Try
            Dim dp As New classDataLib(ConnectionString)
            Dim sSQL As String = "select  payable.due_date, payable.payable_id, "
            sSQL = sSQL & " (select convert(bit,1) where payable.status ='Void') as [Void],"
            sSQL = sSQL & " payable.description, payable.amount,"
            sSQL = sSQL & " (select sum(balance) from payable_line "
            sSQL = sSQL & " where payable_line.payable_id = payable.payable_id) as balance"
            sSQL = sSQL & " from payable"
            sSQL = sSQL & " where payable.co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL = sSQL & " and payable.vendor_id = '" & Replace(vendor_id, "'", "''") & "'"
            Return dp.GetDataTable(sSQL)
        Catch ex As Exception
            Throw New Exception("GLLogic::GetVendorBillsDT::", ex)
        End Try
    End Function
End Class
