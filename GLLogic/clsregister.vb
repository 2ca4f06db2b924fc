' Holds one row of the register table in memory and can load it, insert it and update it. It
' builds the SQL text by concatenation, passing text values through FixSQL. Each property setter
' stores its value and then raises the matching Changed event, so listeners also see every
' assignment GetRecord makes while loading a row. GetRecord must run before UpdateRecord.
' GetRecord stores the server's read time in snapshot_time, and UpdateRecord compares that with
' the row's lastupdated to refuse a save over another user's change. GetRecord also loads the
' linked journal into myJournal and its gl_trx lines into LineItems, and errors raised inside each
' method's Try block are rethrown wrapped with the inner error's text.
Option Strict Off
Option Explicit On
Imports P3DataLib
Public Class clsregister
    Public event bank_account_id_Changed as System.EventHandler
    public event lastuser_id_Changed as System.EventHandler
    public event lastupdated_Changed as System.EventHandler
    Public event memo_Changed as System.EventHandler
    Public event co_id_Changed as System.EventHandler
    Public event check_number_Changed as System.EventHandler
    Public event amt_words_Changed as System.EventHandler
    Public event account_code_Changed as System.EventHandler
    Public event amount_Changed as System.EventHandler
    Public event payee_address_Changed as System.EventHandler
    Public event enteredby_Changed as System.EventHandler
    Public event payee_Changed as System.EventHandler
    Public event check_date_Changed as System.EventHandler
    public event to_print_Changed as System.EventHandler
    public event check_status_Changed as System.EventHandler
    Public event journal_id_Changed as System.EventHandler
    public event print_status_Changed as System.EventHandler
    public event entity_site_id_Changed as System.EventHandler
    public event operation_Changed as System.EventHandler
    public event entity_id_Changed as System.EventHandler
    public event entity_type_Changed as System.EventHandler
    public event register_id_Changed as System.EventHandler
    public event creationdate_Changed as System.EventHandler
    ''' <summary>
    ''' LoadLineItems fills this with one clsgl_trx per non-Asset line of the journal. It stays
    ''' Nothing until GetRecord or LoadLineItems has run.
    ''' </summary>
    public LineItems as Collection    
    ''' <summary>
    ''' GetRecord creates a new clsjournal here on every load, keyed by this register's journal_id.
    ''' Until then it is Nothing.
    ''' </summary>
    public myJournal as clsjournal
    ''' <summary>
    ''' These backing fields are what InsertRecord and UpdateRecord write into their SQL, so any
    ''' value set through a property is saved as it stands at call time.
    ''' </summary>
    Dim m_register_id as string ="" 
    Dim m_co_id as string =""
    ''' <summary>
    ''' account_code and entity_site_id are written unquoted as numbers. Where GetRecord finds NULL
    ''' in either column, it loads 0.
    ''' </summary>
    Dim m_account_code as long =0 
    Dim m_bank_account_id as string =""
    Dim m_operation as string =""
    Dim m_journal_id as string =""
    Dim m_entity_type as string =""
    Dim m_entity_id as string =""
    Dim m_entity_site_id as long =0 
    ''' <summary>
    ''' The two Boolean flags go to the database as -1 for True and 0 for False, and GetRecord
    ''' converts the stored values back implicitly.
    ''' </summary>
    Dim m_print_status as boolean =false 
    Dim m_check_status as string =""
    Dim m_to_print as boolean = false
    ''' <summary>
    ''' amount is formatted with the invariant culture whenever it is written to SQL.
    ''' </summary>
    Dim m_amount as decimal = 0 
    ''' <summary>
    ''' check_date is held and saved as plain text, with no length limit.
    ''' </summary>
    Dim m_check_date as string =""
    Dim m_payee as string =""
    Dim m_check_number as string =""
    Dim m_payee_address as string =""
    Dim m_amt_words as string =""
    Dim m_memo as string =""
    Dim m_creationdate as string =""
    Dim m_enteredby as string =""
    Dim m_lastupdated as string =""
    Dim m_lastuser_id as string =""
    ''' <summary>
    ''' Becomes True once GetRecord has loaded a row or UpdateRecord has saved one.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Text form of a server timestamp. GetRecord sets it to GETDATE() at read time, and a
    ''' successful UpdateRecord replaces it with the row's new lastupdated. UpdateRecord parses it
    ''' with CDate to detect conflicting saves.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Every property below follows the same pattern: assign the field, then raise its Changed
    ''' event. The event fires even when the new value equals the old one.
    ''' </summary>
    Public Property register_id() As String
        Get
            Return m_register_id
        End Get
        Set(ByVal Value As String)
                 m_register_id = Value
            RaiseEvent register_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
                m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property account_code() As Long
        Get
            Return m_account_code
        End Get
        Set(ByVal Value As Long)
                 m_account_code = Value
            RaiseEvent account_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property bank_account_id() As String
        Get
            Return m_bank_account_id
        End Get
        Set(ByVal Value As String)
                 m_bank_account_id = Value
            RaiseEvent bank_account_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property operation() As String
        Get
            Return m_operation
        End Get
        Set(ByVal Value As String)
                 m_operation = Value
            RaiseEvent operation_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property journal_id() As String
        Get
            Return m_journal_id
        End Get
        Set(ByVal Value As String)
                 m_journal_id = Value
            RaiseEvent journal_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property entity_type() As String
        Get
            Return m_entity_type
        End Get
        Set(ByVal Value As String)
                 m_entity_type = Value
            RaiseEvent entity_type_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property entity_id() As String
        Get
            Return m_entity_id
        End Get
        Set(ByVal Value As String)
                 m_entity_id = Value
            RaiseEvent entity_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property entity_site_id() As Long
        Get
            Return m_entity_site_id
        End Get
        Set(ByVal Value As Long)
                 m_entity_site_id = Value
            RaiseEvent entity_site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property print_status() As Boolean
        Get
            Return m_print_status
        End Get
        Set(ByVal Value As Boolean)
                 m_print_status = Value
            RaiseEvent print_status_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property check_status() As String
        Get
            Return m_check_status
        End Get
        Set(ByVal Value As String)
                 m_check_status = Value
            RaiseEvent check_status_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property to_print() As Boolean
        Get
            Return m_to_print
        End Get
        Set(ByVal Value As Boolean)
                 m_to_print = Value
            RaiseEvent to_print_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property amount() As Decimal
        Get
            Return m_amount
        End Get
        Set(ByVal Value As Decimal)
                 m_amount = Value
            RaiseEvent amount_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property check_date() As String
        Get
            Return m_check_date
        End Get
        Set(ByVal Value As String)
                 m_check_date = Value
            RaiseEvent check_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property payee() As String
        Get
            Return m_payee
        End Get
        Set(ByVal Value As String)
                 m_payee = Value
            RaiseEvent payee_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property check_number() As String
        Get
            Return m_check_number
        End Get
        Set(ByVal Value As String)
                 m_check_number = Value
            RaiseEvent check_number_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property payee_address() As String
        Get
            Return m_payee_address
        End Get
        Set(ByVal Value As String)
                 m_payee_address = Value
            RaiseEvent payee_address_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property amt_words() As String
        Get
            Return m_amt_words
        End Get
        Set(ByVal Value As String)
                 m_amt_words = Value
            RaiseEvent amt_words_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property memo() As String
        Get
            Return m_memo
        End Get
        Set(ByVal Value As String)
                 m_memo = Value
            RaiseEvent memo_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
                m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
                m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
             m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
                 m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a quoted SQL literal, and trims
    ''' surrounding spaces. Callers pass the column's width as iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            ' The value is cut before quotes are doubled, so a doubled quote is never split:
            ' "O'Neil" with iLen 5 gives "O''Nei". An iLen of zero or less only trims
            ' surrounding spaces and keeps the full length.
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else : Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' An empty input yields the bare keyword NULL, with no quotes, so the column gets a database
    ''' null instead of an empty string. Any other input is quoted after FixSQL cleans it.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then Return "NULL"
        Return "'" & FixSQL(strIn, iLen) & "'"
    End Function
    ''' <summary>
    ''' Requires a company id and fills in register_id when it is empty, then inserts one row built
    ''' from the fields. The co_id argument, not the co_id property, is what gets stored, and
    ''' user_id is recorded as both enteredby and lastuser_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim My_P3DataLib As New classDataLib(ConnectionString)
        Try
            ' Len returns 0 for Nothing as well as for an empty string, so both are refused before
            ' any SQL runs.
            If Len(co_id) < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
            End If
            'GENERATE NEW register if NOT SPECIFIED
            If Len(register_id) < 1 Then
                ' The id is assigned through the property, so register_id_Changed fires. The
                ' INSERT below then reads the new value from m_register_id.
                Dim clstemp As New clsP3IDGen
                register_id = clstemp.SetEntityID(co_id, 0, "register", "register_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised for this change.
            m_enteredby = user_id
            Dim sSQL As String = "    INSERT INTO register ("
            sSQL = sSQL & "register_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "account_code,"
            sSQL = sSQL & "bank_account_id,"
            sSQL = sSQL & "operation,"
            sSQL = sSQL & "journal_id,"
            sSQL = sSQL & "entity_type,"
            sSQL = sSQL & "entity_id,"
            sSQL = sSQL & "entity_site_id,"
            sSQL = sSQL & "print_status,"
            sSQL = sSQL & "check_status,"
            sSQL = sSQL & "to_print,"
            sSQL = sSQL & "amount,"
            sSQL = sSQL & "check_date,"
            sSQL = sSQL & "payee,"
            sSQL = sSQL & "check_number,"
            sSQL = sSQL & "payee_address,"
            sSQL = sSQL & "amt_words,"
            sSQL = sSQL & "memo,"
            sSQL = sSQL & "creationdate,"
            sSQL = sSQL & "enteredby,"
            sSQL = sSQL & "lastupdated,"
            sSQL = sSQL & "lastuser_id) "
            ' INSERT ... SELECT with a list of literal values and no FROM clause inserts exactly
            ' one row.
            sSQL = sSQL & " SELECT "
            ' Each text value is cut to its column width before quoting. For example, a
            ' 20-character register_id keeps its first 15 characters, and co_id keeps 4.
            sSQL = sSQL & "'" & FixSQL(m_register_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
            sSQL = sSQL & "" & m_account_code & ","
            sSQL = sSQL & "'" & FixSQL(m_bank_account_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_operation, 50) & "',"
            sSQL = sSQL & "'" & FixSQL(m_journal_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_entity_type, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_entity_id, 15) & "',"
            sSQL = sSQL & "" & m_entity_site_id & ","
            ' True is written as -1 and False as 0, matching UpdateRecord.
            If print_status = True Then sSQL = sSQL & -1 & "," Else sSQL = sSQL & 0 & ","
            sSQL = sSQL & "'" & FixSQL(m_check_status, 15) & "',"
            If to_print = True Then sSQL = sSQL & -1 & "," Else sSQL = sSQL & 0 & ","
            ' The invariant culture keeps a "." as the decimal separator on any machine locale, so
            ' 1234.5 is written as 1234.5 and never as 1234,5, which SQL would read as two values.
            sSQL = sSQL & "" & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' An iLen of -1 tells FixSQL not to truncate the date text.
            sSQL = sSQL & "'" & FixSQL(m_check_date, -1) & "',"
            sSQL = sSQL & "'" & FixSQL(m_payee, 50) & "',"
            sSQL = sSQL & "'" & FixSQL(m_check_number, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_payee_address, 400) & "',"
            sSQL = sSQL & "'" & FixSQL(m_amt_words, 200) & "',"
            sSQL = sSQL & "'" & FixSQL(m_memo, 100) & "',"
            ' creationdate and lastupdated both come from the database server's clock. The
            ' object's own creationdate and lastupdated properties are left unchanged.
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(user_id, 15) & "'"
            My_P3DataLib.ExecuteSQL(sSQL)
        Catch myErr As Exception
            Throw New System.Exception("classregister::InsertRecord::Error occured." & myErr.ToString(), myErr)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the in-memory values over the existing row with optimistic concurrency. It first
    ''' checks that the row has not been saved since GetRecord took its snapshot, then rewrites
    ''' every column except co_id and creationdate. Finally it reloads lastupdated as the new
    ''' snapshot.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim My_P3DataLib As New classDataLib(ConnectionString)
        Try
            If Len(co_id) < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
            End If
            'Check to see if record is still the same since the Get_Record
            Dim sSQL As String
            Dim oDataTable As DataTable
            ' Reads only the audit columns, keyed by the current register_id property and the
            ' co_id argument.
            sSQL = "SELECT lastupdated, lastuser_id FROM register "
            sSQL = sSQL & " WHERE register_id = '" & Replace(register_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            oDataTable = My_P3DataLib.GetDataTable(sSQL)
            ' No row means either that register_id does not exist or that it belongs to another
            ' company.
            If oDataTable.Rows.Count < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", myErr)
            End If
            ' A NULL or empty lastupdated becomes an empty string here, which skips the conflict
            ' check and lets the save go ahead.
            If Len(oDataTable.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Date and time are both compared. A save counts as a conflict when its
                ' lastupdated is later than the snapshot.
                If CDate(oDataTable.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim myErr As New Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & oDataTable.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", myErr)
                End If
            End If
            oDataTable = Nothing
            sSQL = "UPDATE register SET "
            sSQL = sSQL & "register_id = '" & FixSQL(m_register_id, 15) & "',"
            ' The numeric columns are written unquoted, in the same form InsertRecord uses.
            sSQL = sSQL & "account_code = " & m_account_code & "  ,"
            sSQL = sSQL & "bank_account_id = '" & FixSQL(m_bank_account_id, 15) & "',"
            sSQL = sSQL & "operation = '" & FixSQL(m_operation, 50) & "',"
            sSQL = sSQL & "journal_id = '" & FixSQL(m_journal_id, 15) & "',"
            sSQL = sSQL & "entity_type = '" & FixSQL(m_entity_type, 15) & "',"
            sSQL = sSQL & "entity_id = '" & FixSQL(m_entity_id, 15) & "',"
            sSQL = sSQL & "entity_site_id = " & m_entity_site_id & "  ,"
            If print_status = True Then
                sSQL = sSQL & "print_status = -1  ,"
            Else
                sSQL = sSQL & "print_status = 0   ,"
            End If
            sSQL = sSQL & "check_status = '" & FixSQL(m_check_status, 15) & "',"
            If to_print = True Then
                sSQL = sSQL & "to_print = -1  ,"
            Else
                sSQL = sSQL & "to_print = 0   ,"
            End If
            sSQL = sSQL & "amount = " & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL = sSQL & "check_date = '" & FixSQL(m_check_date, -1) & "',"
            sSQL = sSQL & "payee = '" & FixSQL(m_payee, 50) & "',"
            sSQL = sSQL & "check_number = '" & FixSQL(m_check_number, 15) & "',"
            sSQL = sSQL & "payee_address = '" & FixSQL(m_payee_address, 400) & "',"
            sSQL = sSQL & "amt_words = '" & FixSQL(m_amt_words, 200) & "',"
            sSQL = sSQL & "memo = '" & FixSQL(m_memo, 100) & "',"
            ' enteredby is rewritten from the current property. lastupdated takes the server
            ' clock, which is what the next conflict check compares against.
            sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & "lastupdated = GETDATE(),"
            sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The row is located by the untrimmed register_id and co_id, escaped only by doubling
            ' quotes, exactly as in the check query above.
            sSQL = sSQL & " WHERE register_id = '" & Replace(register_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            My_P3DataLib.ExecuteSQL(sSQL)
            ' This save's own stamp becomes the snapshot, so a later save from this object is
            ' not refused because of it.
            Dim oCmd As SqlClient.SqlCommand = My_P3DataLib.GetSQLCommand("SELECT lastupdated FROM register WHERE register_id = @register_id AND co_id = @co_id")
            oCmd.Parameters.AddWithValue("@register_id", register_id)
            oCmd.Parameters.AddWithValue("@co_id", co_id)
            ' Concatenating with "" turns the returned value into text, and a Nothing result
            ' becomes an empty string.
            snapshot_time = oCmd.ExecuteScalar() & ""
            ' Closes the connection that came with the command once the scalar has been read.
            oCmd.Connection.Close()
            InDatabase = True
        Catch myErr As Exception
            Throw New System.Exception("classregister::UpdateRecord::Error occured." & myErr.ToString(), myErr)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Returns every register row for a company and site. An empty result is raised as an error,
    ''' with the SQL text in the message, so callers get an exception instead of an empty table.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim My_P3DataLib As New classDataLib(ConnectionString)
        Try

            Dim sSQL As String
            sSQL = "SELECT * FROM register WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
            GetAllInDataTable = My_P3DataLib.GetDataTable(sSQL)
            If GetAllInDataTable.Rows.Count < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, myErr)
            End If

        Catch myErr As Exception
            Throw New System.Exception("classregister::GetAllInDataTable::Error occured." & myErr.ToString(), myErr)
        Finally
            ' Only the local reference is cleared here. The returned table is not disposed.
            My_P3DataLib = Nothing
        End Try
    End Function
    ''' <summary>
    ''' Loads the row named by the register_id property, which the caller must set first, together
    ''' with the co_id argument. It then fills every property, records the snapshot time, and loads
    ''' the linked journal and its line items.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        Dim My_P3DataLib As New classDataLib(ConnectionString)
        Dim oDataTable As DataTable
        Try
            If Len(co_id) < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
            End If
            Dim sSQL As String
            ' Taking GETDATE() in the same SELECT stamps the read with the server's clock. That is
            ' the same clock UpdateRecord uses when it writes lastupdated, so the two can be
            ' compared directly.
            sSQL = "SELECT *,GETDATE() AS snapshot_time FROM register WHERE register_id = '" & Replace(register_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            oDataTable = My_P3DataLib.GetDataTable(sSQL)
            If oDataTable.Rows.Count < 1 Then
                Dim myErr As New Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, myErr)
            End If
            ' Stored as text. UpdateRecord later parses it with CDate for the comparison.
            snapshot_time = oDataTable.Rows(0).Item("snapshot_time") & ""
            ' Loading goes through the properties, so every field raises its Changed event during
            ' the read.
            register_id = oDataTable.Rows(0).Item("register_id") & ""
            Me.co_id = oDataTable.Rows(0).Item("co_id") & ""
            ' IIf maps a NULL column to 0. With Option Strict Off, the Object result converts
            ' implicitly to Long.
            account_code = IIf(IsDBNull(oDataTable.Rows(0).Item("account_code")), 0, oDataTable.Rows(0).Item("account_code"))
            bank_account_id = oDataTable.Rows(0).Item("bank_account_id") & ""
            operation = oDataTable.Rows(0).Item("operation") & ""
            journal_id = oDataTable.Rows(0).Item("journal_id") & ""
            entity_type = oDataTable.Rows(0).Item("entity_type") & ""
            entity_id = oDataTable.Rows(0).Item("entity_id") & ""
            entity_site_id = IIf(IsDBNull(oDataTable.Rows(0).Item("entity_site_id")), 0, oDataTable.Rows(0).Item("entity_site_id"))
            print_status = oDataTable.Rows(0).Item("print_status") & ""
            check_status = oDataTable.Rows(0).Item("check_status") & ""
            ' A NULL to_print becomes 0, which loads as False.
            to_print = IIf(IsDBNull(oDataTable.Rows(0).Item("to_print")), 0, oDataTable.Rows(0).Item("to_print"))
            Try
                ' Any failure in the conversion to Decimal loads 0 instead of aborting the whole
                ' read.
                amount = IIf(IsDBNull(oDataTable.Rows(0).Item("amount")), 0, oDataTable.Rows(0).Item("amount"))
            Catch ex As Exception
                amount = 0
            End Try
            check_date = oDataTable.Rows(0).Item("check_date") & ""
            payee = oDataTable.Rows(0).Item("payee") & ""
            check_number = oDataTable.Rows(0).Item("check_number") & ""
            payee_address = oDataTable.Rows(0).Item("payee_address") & ""
            amt_words = oDataTable.Rows(0).Item("amt_words") & ""
            memo = oDataTable.Rows(0).Item("memo") & ""
            creationdate = oDataTable.Rows(0).Item("creationdate") & ""
            enteredby = oDataTable.Rows(0).Item("enteredby") & ""
            lastupdated = oDataTable.Rows(0).Item("lastupdated") & ""
            lastuser_id = oDataTable.Rows(0).Item("lastuser_id") & ""
            'Record is in database
            InDatabase = True
            ' A fresh journal object is read with the same co_id argument, and the loaded
            ' enteredby is passed as its user.
            Me.myJournal = New clsjournal
            myJournal.journal_id = Me.journal_id
            myJournal.GetRecord(co_id, Me.enteredby)
            ' Uses the journal_id just loaded, so line items always match the row that was read.
            LoadLineItems(co_id, Me.journal_id)
        Catch myErr As Exception
            Throw New System.Exception("clsregister::GetRecord::Error occured." & myErr.ToString(), myErr)
        Finally
            ' oDataTable is still Nothing if the query itself failed, so it is checked before
            ' Dispose.
            If Not oDataTable Is Nothing Then oDataTable.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Computes the next id for a company and site as co_id, then site_id, then one more than the
    ''' highest numeric suffix already used. The result is upper-cased.
    ''' </summary>
    Public Function SetregisterID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim oDataTable As DataTable
        Dim My_P3DataLib As New classDataLib(ConnectionString)
        Try
            Dim sSQL As String
            ' The suffix length is the id's length minus the length of co_id plus site_id. For
            ' example, with co_id "AB", site_id 1 and an existing "AB17", that is 4 - 3 = 1, so
            ' the suffix is "7", the max is 7, and Total is 8, giving "AB18".
            sSQL = "SELECT ISNULL(max(convert(int,right(register_id,(len(register_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM register WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            oDataTable = My_P3DataLib.GetDataTable(sSQL)
            ' With no matching rows, ISNULL starts the count at 1, so the result is "AB11" in the
            ' example above.
            SetregisterID = UCase(Trim(co_id) & Trim(site_id) & Trim(oDataTable.Rows(0).Item("Total") & ""))
        Catch myErr As Exception
            Throw New System.Exception("classregister::Setregister::Error occured." & myErr.ToString(), myErr)
        Finally
            ' Disposes the lookup table whether or not the id was built.
            If Not oDataTable Is Nothing Then oDataTable.Dispose()
        End Try
    End Function
    ''' <summary>
    ''' Loads the journal's lines that are not on Asset accounts. It joins gl_trx to account on
    ''' account_code and limits both tables to the company. A NULL account_type also fails the
    ''' &lt;&gt; test, so those lines are left out as well.
    ''' </summary>
    Public Sub LoadLineItems(ByVal co_id As String, ByVal journal_id As String)
        Try
            Dim My_P3DataLib As New classDataLib(ConnectionString)
            Dim sSQL As String
            sSQL = "select * from gl_trx,account where gl_trx.account_code = account.account_code and journal_id = '" & Replace(journal_id, "'", "''") _
            & "' and account.co_id ='" & Replace(co_id, "'", "''") & "' and gl_trx.co_id ='" & Replace(co_id, "'", "''") & "' and account_type <> 'Asset'"

            Dim oDataTable As DataTable = My_P3DataLib.GetDataTable(sSQL)
            ' The collection is replaced before the empty check, so a journal with no matching
            ' lines leaves LineItems empty instead of holding lines from an earlier load.
            Me.LineItems = New Collection
            If oDataTable.Rows.Count < 1 Then Exit Sub
            For Each oRow As DataRow In oDataTable.Rows
                Dim mygl_trx As New clsgl_trx
                ' Only the id is taken from the join. Each line is then re-read through its own
                ' GetRecord, which costs one more query per row.
                mygl_trx.gl_trx_id = oRow("gl_trx_id")
                mygl_trx.GetRecord(co_id, "")
                Me.LineItems.Add(mygl_trx)
            Next
        Catch ex As Exception
            ' Only the inner message is kept in the new text, and the full exception is attached
            ' as the inner exception.
            Throw New System.Exception("clsJournal::LoadLineItems:: " & ex.Message, ex)
        End Try
    End Sub

End Class
