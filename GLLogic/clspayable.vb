Imports System
Imports P3DataLib

''' <summary>
''' Holds one payable row in private fields and exposes each through a property whose setter raises
''' its Changed event on every assignment, even when the value is the same. Database work is done
''' with SQL text built by concatenation and run through classDataLib. GetRecord must run before
''' UpdateRecord, because the update's conflict check compares against the snapshot_time that only
''' GetRecord fills in.
''' </summary>
Public Class clspayable

    'generated code 
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event amount_Changed As EventHandler
    Public Event vendor_id_Changed As EventHandler
    Public Event status_Changed As EventHandler
    Public Event co_id_Changed As EventHandler                 'pk:
    Public Event payable_id_Changed As EventHandler           'pk:
    Public Event For1099_Changed As EventHandler
    Public Event journal_id_Changed As EventHandler
    Public Event discount_amt_Changed As EventHandler
    Public Event terms_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event due_date_Changed As EventHandler
    Public Event invoice_date_Changed As EventHandler
    Public Event invoice_number_Changed As EventHandler
    Public Event po_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event po_number_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    ''' <summary>
    ''' Stays Nothing until LoadLineItems runs. Each call replaces it with a new Collection, so a
    ''' payable with no lines ends up with an empty collection rather than Nothing.
    ''' </summary>
    Public LineItems As Collection

    Private m_payable_id As String = ""
    Private m_co_id As String = ""
    Private m_vendor_id As String = ""
    Private m_journal_id As String = ""
    Private m_po_number As String = ""
    Private m_po As Boolean = False
    Private m_account_code As Long = 0
    Private m_invoice_number As String = ""
    Private m_invoice_date As String = ""
    Private m_status As String = ""
    Private m_amount As Decimal = 0
    Private m_due_date As String = ""
    Private m_terms As String = ""
    Private m_discount_amt As Decimal = 0
    Private m_description As String = ""
    Private m_For1099 As Boolean = False
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and by a successful UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Server time from the same SELECT that GetRecord uses to read the row, kept as text.
    ''' UpdateRecord parses it with CDate and compares it to the row's current lastupdated, so both
    ''' sides come from the database clock rather than the client's.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' The key used in the WHERE clauses of GetRecord, UpdateRecord, DeleteRecord, LoadLineItems
    ''' and InvoiceBalance. Set it before calling GetRecord to choose which row is read.
    ''' </summary>
    Public Property payable_id() As String
        Get
            Return m_payable_id
        End Get

        Set(ByVal Value As String)
            m_payable_id = Value
            RaiseEvent payable_id_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get

        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property vendor_id() As String
        Get
            Return m_vendor_id
        End Get

        Set(ByVal Value As String)
            m_vendor_id = Value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property journal_id() As String
        Get
            Return m_journal_id
        End Get

        Set(ByVal Value As String)
            m_journal_id = Value
            RaiseEvent journal_id_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property po_number() As String
        Get
            Return m_po_number
        End Get

        Set(ByVal Value As String)
            m_po_number = Value
            RaiseEvent po_number_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property po() As Boolean
        Get
            Return m_po
        End Get

        Set(ByVal Value As Boolean)
            m_po = Value
            RaiseEvent po_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property account_code() As Long
        Get
            Return m_account_code
        End Get

        Set(ByVal Value As Long)
            m_account_code = Value
            RaiseEvent account_code_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property invoice_number() As String
        Get
            Return m_invoice_number
        End Get

        Set(ByVal Value As String)
            m_invoice_number = Value
            RaiseEvent invoice_number_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property invoice_date() As String
        Get
            Return m_invoice_date
        End Get

        Set(ByVal Value As String)
            m_invoice_date = Value
            RaiseEvent invoice_date_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property status() As String
        Get
            Return m_status
        End Get

        Set(ByVal Value As String)
            m_status = Value
            RaiseEvent status_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property amount() As Decimal
        Get
            Return m_amount
        End Get

        Set(ByVal Value As Decimal)
            m_amount = Value
            RaiseEvent amount_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property due_date() As String
        Get
            Return m_due_date
        End Get

        Set(ByVal Value As String)
            m_due_date = Value
            RaiseEvent due_date_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property terms() As String
        Get
            Return m_terms
        End Get

        Set(ByVal Value As String)
            m_terms = Value
            RaiseEvent terms_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property discount_amt() As Decimal
        Get
            Return m_discount_amt
        End Get

        Set(ByVal Value As Decimal)
            m_discount_amt = Value
            RaiseEvent discount_amt_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property description() As String
        Get
            Return m_description
        End Get

        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property For1099() As Boolean
        Get
            Return m_For1099
        End Get

        Set(ByVal Value As Boolean)
            m_For1099 = Value
            RaiseEvent For1099_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get

        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get

        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get

        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set

    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get

        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set

    End Property

    ''' <summary>
    ''' With iLen &gt; 0 the value is trimmed, cut to iLen characters and then has its apostrophes
    ''' doubled, so the result can be longer than iLen. For example, "O'Neil" with iLen 3 becomes
    ''' "O'N" and then "O''N", which is 4 characters. With iLen of 0 or less there is no truncation,
    ''' and the doubling happens before the trim.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If (iLen > 0) Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Only an exactly empty string becomes the unquoted keyword NULL, which stores SQL NULL in a
    ''' date column. A string of spaces is not empty; FixSQL trims it to nothing and the result is
    ''' the quoted empty literal ''.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If (strIn = "") Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Requires a non-empty co_id, assigns a payable_id if none is set, and records user_id as both
    ''' enteredby and lastuser_id. It then writes one row with INSERT ... SELECT, where both
    ''' creationdate and lastupdated come from the server's GETDATE().
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)

        Dim objDatalib As New classDataLib(basGL.ConnectionString)

        Try

            'validate required attributes
            If Len(co_id) < 1 Then
                Throw (New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If

            ' An id the caller has already set is kept as it is. A new id goes through the
            ' property setter, so payable_id_Changed is raised.
            If (Len(payable_id) < 1) Then
                Dim idgen As New clsP3IDGen
                payable_id = idgen.SetEntityID(co_id, 0, "payable", "payable_id")
            End If
            ' Assigns the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id

            'build sql insert statement 
            Dim strSQL As String
            strSQL = "    INSERT INTO payable ("
            strSQL = strSQL & "payable_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "vendor_id,"
            strSQL = strSQL & "journal_id,"
            strSQL = strSQL & "po_number,"
            strSQL = strSQL & "po,"
            strSQL = strSQL & "account_code,"
            strSQL = strSQL & "invoice_number,"
            strSQL = strSQL & "invoice_date,"
            strSQL = strSQL & "status,"
            strSQL = strSQL & "amount,"
            strSQL = strSQL & "due_date,"
            strSQL = strSQL & "terms,"
            strSQL = strSQL & "discount_amt,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "For1099,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' Each value below must appear in the same position as its column in the list above. A
            ' new column has to be added to both lists in the same order.
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_payable_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "'" & FixSQL(m_vendor_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_journal_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_po_number, 20) & "',"

            ' Boolean columns are written as the literal -1 for True and 0 for False.
            If po Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If

            strSQL = strSQL & "" & m_account_code & ","

            strSQL = strSQL & "'" & FixSQL(m_invoice_number, 20) & "',"
            ' With -1 there is no truncation, and an empty date becomes NULL without quotes.
            strSQL = strSQL & FixDate(m_invoice_date, -1) & ","
            strSQL = strSQL & "'" & FixSQL(m_status, 15) & "',"
            ' Invariant culture keeps the decimal point as a period whatever the machine's locale.
            ' For example, 1234.5 is written as 1234.5; a comma-decimal locale would give
            ' "1234,5", which the statement would read as two values.
            strSQL = strSQL & "" & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & FixDate(m_due_date, -1) & ","
            strSQL = strSQL & "'" & FixSQL(m_terms, 25) & "',"
            strSQL = strSQL & "" & m_discount_amt.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 100) & "',"

            If For1099 Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If

            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            objDatalib.ExecuteSQL(strSQL)



        Catch ex As Exception
            ' The new message carries the full ex.ToString, and the original exception is kept as
            ' the inner exception.
            Throw (New Exception("classpayable::InsertRecord::Error occured." & ex.ToString, ex))
        End Try

    End Sub

    ''' <summary>
    ''' Uses optimistic concurrency. It first reads the row's current lastupdated and lastuser_id,
    ''' and refuses to save if another save happened after this object's GetRecord. Otherwise it
    ''' rewrites every column except co_id and creationdate and stamps lastupdated with GETDATE()
    ''' and lastuser_id with user_id.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)

        Dim objDatalib As New classDataLib(basGL.ConnectionString)

        Try
            Dim dt As DataTable

            'validate required attributes
            If Len(co_id) < 1 Then
                Throw (New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If

            Dim strSQL As String

            'check for update conflict 
            strSQL = "SELECT lastupdated, lastuser_id FROM payable "
            strSQL = strSQL & " WHERE payable_id = '" & Replace(payable_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dt = objDatalib.GetDataTable(strSQL)

            ' A row that has been deleted or never existed stops the update here, before any
            ' write.
            If dt.Rows.Count < 1 Then
                Throw (New Exception("Update_Record: Record not found in database! ", New Exception))
            End If

            ' A NULL lastupdated concatenates to an empty string, so the comparison is skipped and
            ' the update goes ahead without a conflict check.
            If (Len(dt.Rows(0).Item("lastupdated") & "") > 1) Then
                ' For example, if GetRecord captured 10:00:00 and another user saved at 10:05:00,
                ' then lastupdated 10:05:00 is later than the snapshot and this throws, naming
                ' that user.
                If (CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time)) Then
                    Throw (New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception))
                End If
            End If
            dt = Nothing

            strSQL = "UPDATE payable SET "
            ' The key column is set to its own value, because the WHERE clause below selects the
            ' row by the same payable_id.
            strSQL = strSQL & "payable_id = '" & FixSQL(m_payable_id, 15) & "',"
            strSQL = strSQL & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
            strSQL = strSQL & "journal_id = '" & FixSQL(m_journal_id, 15) & "',"
            strSQL = strSQL & "po_number = '" & FixSQL(m_po_number, 20) & "',"

            If po Then
                strSQL = strSQL & "po = -1  ,"
            Else
                strSQL = strSQL & "po = 0   ,"
            End If
            strSQL = strSQL & "account_code = " & CStr(m_account_code) & "  ,"

            strSQL = strSQL & "invoice_number = '" & FixSQL(m_invoice_number, 20) & "',"
            strSQL = strSQL & "invoice_date = " & FixDate(m_invoice_date, -1) & ","
            strSQL = strSQL & "status = '" & FixSQL(m_status, 15) & "',"
            strSQL = strSQL & "amount = " & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "due_date = " & FixDate(m_due_date, -1) & ","
            strSQL = strSQL & "terms = '" & FixSQL(m_terms, 25) & "',"
            strSQL = strSQL & "discount_amt = " & m_discount_amt.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 100) & "',"

            If For1099 Then
                strSQL = strSQL & "For1099 = -1  ,"
            Else
                strSQL = strSQL & "For1099 = 0   ,"
            End If

            ' enteredby is written back from the object, while creationdate is left out of the SET
            ' list and keeps its stored value.
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The row is matched on the co_id argument, not on the co_id property loaded by
            ' GetRecord.
            strSQL = strSQL & " WHERE payable_id = '" & Replace(payable_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            objDatalib.ExecuteSQL(strSQL)
            InDatabase = True

        Catch ex As Exception
            Throw (New Exception("classpayable::UpdateRecord::Error occured." & ex.ToString, ex))

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes only the payable row matched by m_payable_id and the co_id argument; this method
    ''' neither touches the payable_line rows nor clears LineItems.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)

        Dim objDatalib As New classDataLib(basGL.ConnectionString)

        Try

            'validate required attributes
            If Len(co_id) < 1 Then
                Throw (New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If

            'build SQL Delete statement and execute it 
            Dim strSQL As String
            strSQL = "DELETE FROM  payable"
            strSQL = strSQL & " WHERE payable_id = '" & Replace(m_payable_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            objDatalib.ExecuteSQL(strSQL)


        Catch ex As Exception
            Throw (New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex))
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Reads the row selected by payable_id and co_id together with the server time, stored as
    ''' snapshot_time. It copies each column into its property, which raises each Changed event,
    ''' then sets InDatabase and loads the line items.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

        Dim objDatalib As New classDataLib(basGL.ConnectionString)
        Dim dt As DataTable

        Try

            'validate required attributes
            If Len(co_id) < 1 Then
                Throw (New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception))
            End If

            'build sql 
            Dim strSQL As String
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM payable WHERE payable_id = '" & Replace(payable_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dt = objDatalib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Throw (New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception))
            End If

            'load up class variables from the record set. 
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            ' Appending "" turns a DBNull text or date column into an empty string; dates are kept
            ' as their string form.
            payable_id = dt.Rows(0).Item("payable_id") & ""
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            vendor_id = dt.Rows(0).Item("vendor_id") & ""
            journal_id = dt.Rows(0).Item("journal_id") & ""
            po_number = dt.Rows(0).Item("po_number") & ""
            ' IIf evaluates both branches. A NULL column gives 0, which converts to False for the
            ' Boolean po.
            po = IIf(IsDBNull(dt.Rows(0).Item("po")), 0, dt.Rows(0).Item("po"))
            account_code = IIf(IsDBNull(dt.Rows(0).Item("account_code")), 0, dt.Rows(0).Item("account_code"))
            invoice_number = dt.Rows(0).Item("invoice_number") & ""
            invoice_date = dt.Rows(0).Item("invoice_date") & ""
            status = dt.Rows(0).Item("status") & ""
            ' Any failure converting the stored amount leaves it at 0 instead of stopping the
            ' whole load.
            Try
                amount = IIf(IsDBNull(dt.Rows(0).Item("amount")), 0, dt.Rows(0).Item("amount"))
            Catch ex As Exception
                amount = 0
            End Try
            due_date = dt.Rows(0).Item("due_date") & ""
            terms = dt.Rows(0).Item("terms") & ""
            Try
                discount_amt = IIf(IsDBNull(dt.Rows(0).Item("discount_amt")), 0, dt.Rows(0).Item("discount_amt"))
            Catch ex As Exception
                discount_amt = 0
            End Try
            description = dt.Rows(0).Item("description") & ""
            For1099 = IIf(IsDBNull(dt.Rows(0).Item("For1099")), 0, dt.Rows(0).Item("For1099"))
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""


            InDatabase = True

            ' Runs after all properties are set and uses the co_id argument. Each line then issues
            ' its own query, so loading is one query plus one per line.
            LoadLineItems(co_id)

        Catch ex As Exception
            Throw (New Exception("clspayable::GetRecord::Error occured." & ex.ToString, ex))

        Finally
            ' dt is Nothing if the query itself failed, hence the check before disposing.
            If dt IsNot Nothing Then dt.Dispose()

        End Try

    End Sub

    ''' <summary>
    ''' Finds the next number by removing the prefix of co_id followed by site_id from each stored
    ''' id, converting the remainder to int and taking the maximum plus 1, or 1 if there are none.
    ''' For example, with co_id "AB", site 1 and ids "AB17" and "AB112", the remainders are 7 and
    ''' 12, so the result is "AB113". A non-numeric remainder makes the convert fail and the call
    ''' throw.
    ''' </summary>
    Public Function SetpayableID(ByVal co_id As String, ByVal site_id As Long) As String

        Dim dt As DataTable
        Dim objDatalib As New classDataLib(basGL.ConnectionString)

        Try
            Dim strSQL As String

            strSQL = "SELECT isnull(max(convert(int,right(payable_id,(len(payable_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM payable WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            dt = objDatalib.GetDataTable(strSQL)

            ' The prefix, site number and counter are joined without separators and upper-cased.
            SetpayableID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw (New Exception("classpayable::Setpayable::Error occured." & ex.ToString, ex))

        Finally
            If dt IsNot Nothing Then dt.Dispose()

        End Try

    End Function
    ''' <summary>
    ''' Rebuilds LineItems from payable_line. It selects the rows for this payable_id and the given
    ''' co_id, then creates a clspayable_line for each one, sets its id and has it load itself
    ''' through its own GetRecord with an empty user id.
    ''' </summary>
    Public Sub LoadLineItems(ByVal co_id As String)
        Try
            Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)
            Dim dt As DataTable
            Dim strsql As String = "select * from payable_line where payable_id = '" & Replace(payable_id, "'", "''") & "' and co_id ='" & Replace(co_id, "'", "''") & "'"
            Dim line As clspayable_line
            Dim dr As DataRow

            dt = objDataLib.GetDataTable(strsql)
            ' Resetting the collection before the row-count check means an empty result leaves an
            ' empty collection, not the previous lines.
            LineItems = New Collection()

            If dt.Rows.Count < 1 Then
                Exit Sub
            End If

            For Each dr In dt.Rows

                line = New clspayable_line
                line.payable_line_id = dr("payable_line_id")
                line.GetRecord(co_id, "")
                LineItems.Add(line)

            Next

        Catch ex As Exception
            Throw (New Exception("clsJournal::LoadLineItems:: " & ex.Message, ex))
        End Try

    End Sub
    ''' <summary>
    ''' Sums the balance column of this payable's payable_line rows directly in the database, so it
    ''' does not depend on LineItems having been loaded. For example, lines with balances 100.00 and
    ''' 25.50 return 125.50. It matches on the co_id property rather than on an argument.
    ''' </summary>
    Public Function InvoiceBalance() As Decimal
        Try
            Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)
            Dim dt As DataTable
            Dim strsql As String = "select sum(balance) from payable_line where payable_id = '" & Replace(payable_id, "'", "''") & "' and co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = objDataLib.GetDataTable(strsql)
            If dt.Rows.Count < 1 Then
                InvoiceBalance = 0
                Exit Function
            End If
            ' SUM over no matching rows returns a single NULL, which is reported as 0.
            If IsDBNull(dt.Rows(0).Item(0)) Then
                InvoiceBalance = 0
                Exit Function
            End If
            InvoiceBalance = dt.Rows(0).Item(0)
        Catch ex As Exception
            Throw (New Exception("clsPayable::InvoiceBalance:: " & ex.Message, ex))
        End Try

    End Function
End Class
