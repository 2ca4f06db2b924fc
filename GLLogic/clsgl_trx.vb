Option Strict Off
Option Explicit On

Imports P3DataLib
''' <summary>
''' Holds one gl_trx row in memory and moves it to and from the database. GetRecord fills the fields
''' and stores the server time of the read in snapshot_time. UpdateRecord compares that time with
''' the row's current lastupdated to refuse overwriting a newer change, so a record must be loaded
''' with GetRecord before it is updated. Every data method needs a non-empty co_id and uses it, not
''' the co_id property, to scope its SQL.
''' </summary>
Public Class clsgl_trx

    ''' <summary>
    ''' Each Changed event is raised by its property's setter right after the new value is stored,
    ''' even when the value is the same. GetRecord assigns through the properties, so loading a
    ''' record raises every one of these events.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event exchange_rate_Changed As EventHandler
    Public Event currency_Changed As EventHandler
    Public Event note_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event operation_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event reference_Changed As EventHandler
    Public Event gl_trx_id_Changed As EventHandler
    Public Event t_date_Changed As EventHandler
    Public Event journal_id_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event debit_Changed As EventHandler

''' <summary>
''' Backing fields start as empty strings or zero, so a new instance inserts blanks and zeros rather
''' than NULLs.
''' </summary>
Private m_gl_trx_id As String = ""
Private m_co_id As String = ""
Private m_t_date As String = ""
Private m_journal_id As String = ""
''' <summary>
''' account_code is a Decimal, so it is written into SQL unquoted, like the amounts.
''' </summary>
Private m_account_code As Decimal = 0
Private m_debit As Decimal = 0
Private m_credit As Decimal = 0
Private m_status As String = ""
Private m_operation As String = ""
Private m_note As String = ""
Private m_currency As String = ""
Private m_exchange_rate As Decimal = 0
Private m_reference As String = ""
Private m_creationdate As String = ""
Private m_enteredby As String = ""
Private m_lastupdated As String = ""
Private m_lastuser_id As String = ""
''' <summary>
''' Set to True by GetRecord and by a successful UpdateRecord; InsertRecord leaves it unchanged.
''' </summary>
Public InDatabase As Boolean = False
''' <summary>
''' Server time string taken in GetRecord's query. UpdateRecord parses it with CDate as the
''' reference point for its concurrency check.
''' </summary>
Private snapshot_time As String

    ''' <summary>
    ''' credit_Changed and status_Changed follow the same setter pattern as the events declared
    ''' above.
    ''' </summary>
    Public Event credit_Changed As EventHandler

    Public Event status_Changed As EventHandler

   ''' <summary>
   ''' Key used in the WHERE clauses of GetRecord and UpdateRecord. InsertRecord generates one when
   ''' it is empty.
   ''' </summary>
   Public Property gl_trx_id() As String
      Get
         gl_trx_id = m_gl_trx_id
      End Get
      Set(ByVal Value As String)
         m_gl_trx_id = Value
         RaiseEvent gl_trx_id_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property co_id() As String
      Get
         co_id = m_co_id
      End Get
      Set(ByVal Value As String)
         m_co_id = Value
         RaiseEvent co_id_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property t_date() As String
      Get
         t_date = m_t_date
      End Get
      Set(ByVal Value As String)
         m_t_date = Value
         RaiseEvent t_date_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property journal_id() As String
      Get
         journal_id = m_journal_id
      End Get
      Set(ByVal Value As String)
         m_journal_id = Value
         RaiseEvent journal_id_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property account_code() As Decimal
      Get
         account_code = m_account_code
      End Get
      Set(ByVal Value As Decimal)
         m_account_code = Value
         RaiseEvent account_code_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property debit() As Decimal
      Get
         debit = m_debit
      End Get
      Set(ByVal Value As Decimal)
         m_debit = Value
         RaiseEvent debit_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property credit() As Decimal
      Get
         credit = m_credit
      End Get
      Set(ByVal Value As Decimal)
         m_credit = Value
         RaiseEvent credit_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property status() As String
      Get
         status = m_status
      End Get
      Set(ByVal Value As String)
         m_status = Value
         RaiseEvent status_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property operation() As String
      Get
         operation = m_operation
      End Get
      Set(ByVal Value As String)
         m_operation = Value
         RaiseEvent operation_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property note() As String
      Get
         note = m_note
      End Get
      Set(ByVal Value As String)
         m_note = Value
         RaiseEvent note_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property currency() As String
      Get
         currency = m_currency
      End Get
      Set(ByVal Value As String)
         m_currency = Value
         RaiseEvent currency_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property exchange_rate() As Decimal
      Get
         exchange_rate = m_exchange_rate
      End Get
      Set(ByVal Value As Decimal)
         m_exchange_rate = Value
         RaiseEvent exchange_rate_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property reference() As String
      Get
         reference = m_reference
      End Get
      Set(ByVal Value As String)
         m_reference = Value
         RaiseEvent reference_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property creationdate() As String
      Get
         creationdate = m_creationdate
      End Get
      Set(ByVal Value As String)
         m_creationdate = Value
         RaiseEvent creationdate_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property enteredby() As String
      Get
         enteredby = m_enteredby
      End Get
      Set(ByVal Value As String)
         m_enteredby = Value
         RaiseEvent enteredby_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property lastupdated() As String
      Get
         lastupdated = m_lastupdated
      End Get
      Set(ByVal Value As String)
         m_lastupdated = Value
         RaiseEvent lastupdated_Changed(Me, New EventArgs)
      End Set
   End Property

   Public Property lastuser_id() As String
      Get
         lastuser_id = m_lastuser_id
      End Get
      Set(ByVal Value As String)
         m_lastuser_id = Value
         RaiseEvent lastuser_id_Changed(Me, New EventArgs)
      End Set
   End Property

   ''' <summary>
   ''' Trims the input, cuts it to iLen characters, then doubles each single quote so the value can
   ''' sit inside a quoted SQL literal. For example, FixSQL("  O'Neil ", 4) gives "O'Ne" after trim
   ''' and cut, then "O''Ne". Because the cut happens before the doubling, the result can be longer
   ''' than iLen. When iLen is 0 or less, nothing is cut.
   ''' </summary>
   Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
      If iLen > 0 Then
         FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
      Else
         FixSQL = Trim(Replace(strIn, "'", "''"))
      End If
   End Function

   ''' <summary>
   ''' Gives the unquoted word NULL for an empty input; otherwise it gives the FixSQL result wrapped
   ''' in single quotes.
   ''' </summary>
   Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
      If strIn = "" Then
         FixDate = "NULL"
      Else
         FixDate = "'" & FixSQL(strIn, iLen) & "'"
      End If
   End Function

    ''' <summary>
    ''' Inserts the current field values as a new row under the given company. creationdate and
    ''' lastupdated come from the server clock, and user_id becomes both enteredby and lastuser_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim db As New classDataLib(ConnectionString)
        Try
            ' Len of Nothing is 0, so a missing co_id is rejected the same way as an empty one.
            If Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)
            End If
            ' An id is generated only when none was assigned. A preset gl_trx_id is inserted as
            ' given after FixSQL cuts it to 15 characters.
            If Len(Me.gl_trx_id) < 1 Then
                Dim ids As New clsP3IDGen
                Me.gl_trx_id = ids.SetEntityID(co_id, 0, "gl_trx", "gl_trx_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            Me.m_enteredby = user_id
            Dim strSQL As String
            ' INSERT ... SELECT with literal values and no FROM produces exactly one row. The
            ' value list below must stay in the same order as this column list.
            strSQL = "    INSERT INTO gl_trx ("
            strSQL = strSQL & "gl_trx_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "t_date,"
            strSQL = strSQL & "journal_id,"
            strSQL = strSQL & "account_code,"
            strSQL = strSQL & "debit,"
            strSQL = strSQL & "credit,"
            strSQL = strSQL & "status,"
            strSQL = strSQL & "operation,"
            strSQL = strSQL & "note,"
            strSQL = strSQL & "currency,"
            strSQL = strSQL & "exchange_rate,"
            strSQL = strSQL & "reference,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_gl_trx_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            ' t_date is passed with -1, so it is only trimmed and quote-escaped, never cut. An
            ' empty t_date is sent as '' rather than NULL.
            strSQL = strSQL & "'" & FixSQL(m_t_date, -1) & "',"
            strSQL = strSQL & "'" & FixSQL(m_journal_id, 15) & "',"
            ' Invariant culture keeps "." as the decimal separator whatever the machine's locale.
            ' For example, 1234.5 is written as 1234.5; a comma form would split it into two SQL
            ' values.
            strSQL = strSQL & "" & m_account_code.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_debit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_credit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "'" & FixSQL(m_status, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_operation, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_note, 100) & "',"
            strSQL = strSQL & "'" & FixSQL(m_currency, 3) & "',"
            strSQL = strSQL & "" & m_exchange_rate.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "'" & FixSQL(m_reference, 50) & "',"
            ' GETDATE() is evaluated by the database, so creationdate and lastupdated use the
            ' server clock, not the client clock.
            strSQL = strSQL & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            db.ExecuteSQL(strSQL)
        Catch Exp As Exception
            ' Wraps any failure, including the validation exception above. The message carries the
            ' inner exception's full text.
            Throw New Exception("classgl_trx::InsertRecord::Error occured." & Exp.ToString, Exp)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the fields back to the existing row, with an optimistic concurrency check. If the
    ''' row's lastupdated is later than the snapshot_time taken in GetRecord, the update is refused.
    ''' For example, a read at 10:00:00 followed by someone else's save at 10:05:00 makes this call
    ''' throw.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim db As New classDataLib(ConnectionString)
        Try
            If Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)
            End If


            Dim ds As DataTable
            Dim strSQL As String
            strSQL = "SELECT lastupdated, lastuser_id FROM gl_trx "
            ' The property gl_trx_id returns the same value as m_gl_trx_id, so this lookup targets
            ' the row that the UPDATE below rewrites.
            strSQL = strSQL & " WHERE gl_trx_id = '" & Replace(gl_trx_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            ds = db.GetDataTable(strSQL)
            If ds.Rows.Count < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex2)
            ElseIf Len(ds.Rows(0)("lastupdated") & "") > 1 AndAlso CDate(ds.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                Dim ex3 As New Exception
                ' The message names the lastuser_id stored on the conflicting row.
                Throw New Exception("Update_Record: This record has been changed by [" & ds.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex3)
            End If
            ds = Nothing


            ' gl_trx_id is rewritten with its own value. co_id and creationdate are not in the SET
            ' list, so they keep their stored values.
            strSQL = "UPDATE gl_trx SET "
            strSQL = strSQL & "gl_trx_id = '" & FixSQL(m_gl_trx_id, 15) & "',"
            strSQL = strSQL & "t_date = '" & FixSQL(m_t_date, -1) & "',"
            strSQL = strSQL & "journal_id = '" & FixSQL(m_journal_id, 15) & "',"
            strSQL = strSQL & "account_code = " & m_account_code.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "debit = " & m_debit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "credit = " & m_credit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "status = '" & FixSQL(m_status, 15) & "',"
            strSQL = strSQL & "operation = '" & FixSQL(m_operation, 50) & "',"
            strSQL = strSQL & "note = '" & FixSQL(m_note, 100) & "',"
            strSQL = strSQL & "currency = '" & FixSQL(m_currency, 3) & "',"
            strSQL = strSQL & "exchange_rate = " & m_exchange_rate.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "reference = '" & FixSQL(m_reference, 50) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Refreshing lastupdated on the server means any other instance still holding an older
            ' snapshot_time will now fail the check above.
            strSQL = strSQL & "lastupdated = GETDATE()" & ","
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE gl_trx_id = '" & Replace(gl_trx_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            db.ExecuteSQL(strSQL)
            Me.InDatabase = True
        Catch Exp As Exception
            Throw New Exception("classgl_trx::UpdateRecord::Error occured." & Exp.ToString, Exp)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row matching the m_gl_trx_id field and the given co_id. There is no existence
    ''' check here, and no concurrency check.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim db As New classDataLib(ConnectionString)
        Try
            If Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)
            End If

            Dim strSQL As String
            strSQL = "DELETE FROM  gl_trx"
            strSQL = strSQL & " WHERE gl_trx_id = '" & Replace(m_gl_trx_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            db.ExecuteSQL(strSQL)
        Catch Exp As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & Exp.ToString, Exp)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Returns every gl_trx row for the company and site. site_id is a Long, so it is concatenated
    ''' unquoted.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim db As New classDataLib(ConnectionString)
        Try
            Dim strSQL As String = "SELECT * FROM gl_trx WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
            Dim ds As DataTable = db.GetDataTable(strSQL)
            ' An empty result throws rather than returning an empty table, so callers must treat
            ' "no rows" as an exception. The message includes the SQL text.
            If ds.Rows.Count < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex1)
            End If
            Return ds
        Catch ex As Exception
            Throw New Exception("classgl_trx::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            ' Only releases the local reference; the table itself has already been returned.
            db = Nothing
        End Try

    End Function


    ''' <summary>
    ''' Loads the row identified by the current gl_trx_id and the given co_id into this instance.
    ''' The gl_trx_id property must therefore be set before calling. GETDATE() is selected in the
    ''' same query, so snapshot_time records the server time at which the data was read.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        Dim db As New classDataLib(ConnectionString)
        Dim ds As DataTable
        Try
            If Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)
            End If

            Dim strSQL As String
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM gl_trx WHERE gl_trx_id = '" & Replace(gl_trx_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            ds = db.GetDataTable(strSQL)
            If ds.Rows.Count < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex1)
            Else
                ' & "" turns DBNull into an empty string, so text columns that are NULL load as
                ' "".
                snapshot_time = ds.Rows(0)("snapshot_time") & ""
                Me.gl_trx_id = ds.Rows(0)("gl_trx_id") & ""
                Me.co_id = ds.Rows(0)("co_id") & ""
                Me.t_date = ds.Rows(0)("t_date") & ""
                Me.journal_id = ds.Rows(0)("journal_id") & ""
                Try
                    ' A NULL numeric column loads as 0. Any conversion failure is also caught and
                    ' replaced with 0, so a bad value never aborts the load.
                    Me.account_code = IIf(IsDBNull(ds.Rows(0)("account_code")), 0, ds.Rows(0)("account_code"))
                Catch mye1 As Exception
                    Me.account_code = 0
                End Try
                Try
                    Me.debit = IIf(IsDBNull(ds.Rows(0)("debit")), 0, ds.Rows(0)("debit"))
                Catch mye2 As Exception
                    Me.debit = 0
                End Try
                Try
                    Me.credit = IIf(IsDBNull(ds.Rows(0)("credit")), 0, ds.Rows(0)("credit"))
                Catch mye3 As Exception
                    Me.credit = 0
                End Try
                Me.status = ds.Rows(0)("status") & ""
                Me.operation = ds.Rows(0)("operation") & ""
                Me.note = ds.Rows(0)("note") & ""
                Me.currency = ds.Rows(0)("currency") & ""
                Try
                    Me.exchange_rate = IIf(IsDBNull(ds.Rows(0)("exchange_rate")), 0, ds.Rows(0)("exchange_rate"))
                Catch mye4 As Exception
                    Me.exchange_rate = 0
                End Try
                Me.reference = ds.Rows(0)("reference") & ""
                Me.creationdate = ds.Rows(0)("creationdate") & ""
                Me.enteredby = ds.Rows(0)("enteredby") & ""
                Me.lastupdated = ds.Rows(0)("lastupdated") & ""
                Me.lastuser_id = ds.Rows(0)("lastuser_id") & ""
                ' Marks the instance as loaded only after every field has been assigned.
                Me.InDatabase = True
            End If
        Catch Exp As Exception
            Throw New Exception("clsgl_trx::GetRecord::Error occured." & Exp.ToString, Exp)
        Finally
            ' ds is still Nothing if the failure happened before the query returned, hence the
            ' check before Dispose.
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
        End Try
    End Sub
   ''' <summary>
   ''' Computes the next id for a company and site as co_id, then site_id, then a running number,
   ''' all in upper case.
   ''' </summary>
   Public Function Setgl_trxID(ByVal co_id As String, ByVal site_id As Long) As String
      Dim db As New classDataLib(ConnectionString)
      Dim ds As DataTable

      Try
            Dim strSQL As String
            ' For each existing row, the query removes a prefix as long as that row's co_id plus
            ' site_id and converts the rest to int. It then takes the maximum plus 1, or 1 when no
            ' rows match. For example, co_id "AB" and site_id 7 with ids AB71, AB72 and AB710 give
            ' suffixes 1, 2 and 10, so the total is 11 and the result is "AB711".
            strSQL = "SELECT ISNULL(max(convert(int,right(gl_trx_id,(len(gl_trx_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM gl_trx WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ds = db.GetDataTable(strSQL)
            ' Trim on the Long site_id converts it to text before concatenation, so site 7 adds
            ' "7".
            Setgl_trxID = UCase(Trim(co_id) & Trim(site_id) & Trim(ds.Rows(0)("Total") & ""))
        Catch Exp As Exception
            Throw New Exception("classgl_trx::Setgl_trx::Error occured." & Exp.ToString, Exp)
        Finally
            If Not ds Is Nothing Then
                ds.Dispose()
            End If
        End Try
    End Function
End Class
