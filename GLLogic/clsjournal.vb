' Holds one journal header as string properties that raise a change event on every set, plus a
' collection of its line items. GetRecord loads the header by journal_id and co_id, keeps the
' server's read time in snapshot_time, fills LineItems through LoadLineItems and sets OtherOrigin
' from the register table. InsertRecord fills journal_id through SetID when it is empty, then
' writes a new row. UpdateRecord compares the stored lastupdated with snapshot_time before it
' overwrites, so the object is normally read with GetRecord first. All SQL text except one query
' is built by concatenation, with FixSQL doubling quotes and trimming or truncating values.
Option Explicit On 

Imports P3DataLib

''' <summary>
''' Journal header with its line items. Saves are refused when another user updated the row
''' after it was read.
''' </summary>
Public Class clsjournal

    ''' <summary>
    ''' Holds clsgl_trx objects; it stays Nothing until LoadLineItems runs, and each run replaces it
    ''' with a new Collection.
    ''' </summary>
    Public LineItems As Collection
    ''' <summary>
    ''' Set by GetRecord: True when at least one register row has this journal_id and co_id,
    ''' otherwise False.
    ''' </summary>
    Public OtherOrigin As Boolean = False
    ''' <summary>
    ''' Each event is raised by the matching property setter, so GetRecord also fires one event per
    ''' field as it loads a row.
    ''' </summary>
    Public Event lastupdated_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event journal_id_Changed As System.EventHandler
    Public Event origin_Changed As System.EventHandler
    Public Event status_Changed As System.EventHandler
    Public Event reference_Changed As System.EventHandler
    Public Event journal_date_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event journal_type_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler

    ''' <summary>
    ''' Backing fields start as "" rather than Nothing, so Len checks and SQL concatenation see
    ''' empty text for fields that were never set.
    ''' </summary>
    Private m_journal_id As String = ""
    Private m_co_id As String = ""
    Private m_description As String = ""
    Private m_journal_date As String = ""
    Private m_journal_type As String = ""
    Private m_status As String = ""
    Private m_origin As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Private m_reference As String = ""


    Public Property journal_id() As String
        Get
            journal_id = m_journal_id
        End Get
        Set(ByVal Value As String)
            m_journal_id = Value
            ' Raised on every assignment, even when the new value equals the old one.
            RaiseEvent journal_id_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property reference() As String
        Get
            reference = m_reference
        End Get
        Set(ByVal Value As String)
            m_reference = Value
            RaiseEvent reference_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property journal_date() As String
        Get
            journal_date = m_journal_date
        End Get
        Set(ByVal Value As String)
            m_journal_date = Value
            RaiseEvent journal_date_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property journal_type() As String
        Get
            journal_type = m_journal_type
        End Get
        Set(ByVal Value As String)
            m_journal_type = Value
            RaiseEvent journal_type_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property status() As String
        Get
            status = m_status
        End Get
        Set(ByVal Value As String)
            m_status = Value
            RaiseEvent status_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property origin() As String
        Get
            origin = m_origin
        End Get
        Set(ByVal Value As String)
            m_origin = Value
            RaiseEvent origin_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property


    ''' <summary>
    ''' Trims, then cuts to iLen characters, then doubles each quote, so the result can be longer
    ''' than iLen: "O'Neil" with iLen 4 becomes "O'Ne", then "O''Ne" (5 characters). An iLen of 0 or
    ''' less skips truncation.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function


    ''' <summary>
    ''' An empty input gives the unquoted literal NULL; anything else goes through FixSQL and is
    ''' wrapped in quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function


    ''' <summary>
    ''' Writes the row with INSERT ... SELECT of literal values; creationdate and lastupdated come
    ''' from the server's GETDATE(). InDatabase and snapshot_time are left as they were.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim p3 As New classDataLib(ConnectionString)
        Dim strSQLCommand As String

        Try
            'Ensure we have a co_id
            If Len(co_id) < 1 Then
                ' The inner exception is a new empty Exception, so it carries no underlying cause.
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            'Generate the journal_id if it is not already set
            If Len(Me.journal_id) < 1 Then
                ' journal_id must be filled here because it is the first value in the INSERT.
                SetID(co_id)
            End If

            ' Assigned to the field directly, so enteredby_Changed is not raised.
            Me.m_enteredby = user_id

            strSQLCommand = "    INSERT INTO journal ("
            strSQLCommand = strSQLCommand & "journal_id,"
            strSQLCommand = strSQLCommand & "co_id,"
            strSQLCommand = strSQLCommand & "description,"
            strSQLCommand = strSQLCommand & "journal_date,"
            strSQLCommand = strSQLCommand & "journal_type,"
            strSQLCommand = strSQLCommand & "reference,"
            strSQLCommand = strSQLCommand & "status,"
            strSQLCommand = strSQLCommand & "origin,"
            strSQLCommand = strSQLCommand & "creationdate,"
            strSQLCommand = strSQLCommand & "enteredby,"
            strSQLCommand = strSQLCommand & "lastupdated,"
            strSQLCommand = strSQLCommand & "lastuser_id) "
            strSQLCommand = strSQLCommand & " SELECT " '-- Record data
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_journal_id, 15) & "',"
            ' The co_id argument is stored, not Me.co_id, cut to 4 characters.
            strSQLCommand = strSQLCommand & "'" & FixSQL(co_id, 4) & "',"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_description, 50) & "',"
            ' journal_date is not truncated and is always quoted, so an empty date is sent as ''.
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_journal_date, -1) & "',"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_journal_type, 50) & "',"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_reference, 50) & "',"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_status, 15) & "',"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_origin, 15) & "',"
            strSQLCommand = strSQLCommand & "GETDATE(),"
            strSQLCommand = strSQLCommand & "'" & FixSQL(Me.m_enteredby, 15) & "',"
            strSQLCommand = strSQLCommand & "GETDATE(),"
            strSQLCommand = strSQLCommand & "'" & FixSQL(user_id, 15) & "'"

            p3.ExecuteSQL(strSQLCommand)

        Catch ex As Exception
            ' ex.ToString puts the inner exception's full text, stack trace included, into the new
            ' message as well as into InnerException.
            Throw New Exception("classjournal::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Overwrites the stored header only if no other save landed after this object's read. A
    ''' missing row throws rather than inserting.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim p3 As New classDataLib(ConnectionString)
        Dim dRS As DataTable
        Dim strSQLCommand As String
        Try
            'Ensure we have a co_id
            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            'Check if someone else has changed this record
            strSQLCommand = "SELECT lastupdated, lastuser_id FROM journal "
            ' The key is Me.journal_id with the co_id argument, not Me.co_id.
            strSQLCommand = strSQLCommand & " WHERE journal_id = '" & Replace(Me.journal_id, "'", "''") & "'"
            strSQLCommand = strSQLCommand & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dRS = p3.GetDataTable(strSQLCommand)

            If dRS.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If
            'Check if someelse has changed this record
            If Len(dRS.Rows(0)("lastupdated") & "") > 1 Then
                ' Date and time are both compared, so a save is refused when the stored
                ' lastupdated is later than the read.
                If CDate(dRS.Rows(0)("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Dim ex As New Exception
                    ' The stored lastuser_id names the user who made the conflicting save.
                    Throw New Exception("Update_Record: This record has been changed by [" & dRS.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            dRS = Nothing

            'UPDATE Record syntax
            strSQLCommand = "UPDATE journal SET "
            ' journal_id is set to the object's value, trimmed and cut to 15 characters, while the
            ' WHERE clause matches the untrimmed value.
            strSQLCommand = strSQLCommand & "journal_id = '" & FixSQL(Me.m_journal_id, 15) & "',"
            strSQLCommand = strSQLCommand & "description = '" & FixSQL(Me.m_description, 50) & "',"
            strSQLCommand = strSQLCommand & "journal_date = '" & FixSQL(Me.m_journal_date, -1) & "',"
            strSQLCommand = strSQLCommand & "journal_type = '" & FixSQL(Me.m_journal_type, 50) & "',"
            strSQLCommand = strSQLCommand & "reference = '" & FixSQL(Me.m_reference, 50) & "',"
            strSQLCommand = strSQLCommand & "status = '" & FixSQL(Me.m_status, 15) & "',"
            strSQLCommand = strSQLCommand & "origin = '" & FixSQL(Me.m_origin, 15) & "',"
            ' co_id and creationdate are not in the SET list, so they keep the values from the
            ' insert.
            strSQLCommand = strSQLCommand & "enteredby = '" & FixSQL(Me.m_enteredby, 15) & "',"
            ' The stamp and GetRecord's snapshot both come from the server clock, so the conflict
            ' check does not depend on the client's clock.
            strSQLCommand = strSQLCommand & "lastupdated = GETDATE(),"
            strSQLCommand = strSQLCommand & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            strSQLCommand = strSQLCommand & " WHERE journal_id = '" & Replace(Me.journal_id, "'", "''") & "'"
            strSQLCommand = strSQLCommand & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            p3.ExecuteSQL(strSQLCommand)

            ' Take this save's own stamp as the new read time, so a later save from this
            ' object is not refused because of it.
            Dim oCmd As SqlClient.SqlCommand = p3.GetSQLCommand("SELECT lastupdated FROM journal WHERE journal_id = @journal_id AND co_id = @co_id")
            oCmd.Parameters.AddWithValue("@journal_id", Me.journal_id)
            oCmd.Parameters.AddWithValue("@co_id", co_id)
            ' & "" turns a NULL result into an empty string.
            snapshot_time = oCmd.ExecuteScalar() & ""
            oCmd.Connection.Close()

            'Set the InDatabase flag to true to reflect the fact that this record can
            'now be found in the database, if it hadn't been saved before
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("classjournal::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Returns every journal row for co_id and site_id. An empty result throws instead of returning
    ''' an empty table. site_id is placed in the SQL unquoted because it is numeric.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim p3 As New classDataLib(ConnectionString)
        Dim strSQLCommand As String
        Dim dRS As DataTable

        Try
            strSQLCommand = "SELECT * FROM journal WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
            dRS = p3.GetDataTable(strSQLCommand)

            If dRS.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record(s) not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQLCommand, ex)
            End If

            GetAllInDataTable = dRS

        Catch ex As Exception
            Throw New Exception("classjournal::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            p3 = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Reads by the current Me.journal_id, so journal_id must be set before the call. The co_id
    ''' argument must be non-empty.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        Dim p3 As New classDataLib(ConnectionString)
        Dim strSQLCommand As String
        Dim dRS As DataTable = Nothing

        Try
            'Ensure we have a co_id
            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' GETDATE() is taken in the same query as the row, so snapshot_time is the server time
            ' of this read.
            strSQLCommand = "SELECT *,GETDATE() AS snapshot_time FROM journal WHERE journal_id = '" & Replace(Me.journal_id, "'", "''") & "'"
            strSQLCommand = strSQLCommand & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dRS = p3.GetDataTable(strSQLCommand)

            If dRS.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQLCommand, ex)
            End If

            ' Stored as text; UpdateRecord turns it back into a date with CDate.
            snapshot_time = dRS.Rows(0)("snapshot_time") & ""

            ' Read the record's attributes into the object's properties
            journal_id = dRS.Rows(0)("journal_id") & ""
            Me.co_id = dRS.Rows(0)("co_id") & ""
            description = dRS.Rows(0)("description") & ""
            journal_date = dRS.Rows(0)("journal_date") & ""
            journal_type = dRS.Rows(0)("journal_type") & ""
            reference = dRS.Rows(0)("reference") & ""
            status = dRS.Rows(0)("status") & ""
            origin = dRS.Rows(0)("origin") & ""
            creationdate = dRS.Rows(0)("creationdate") & ""
            enteredby = dRS.Rows(0)("enteredby") & ""
            lastupdated = dRS.Rows(0)("lastupdated") & ""
            lastuser_id = dRS.Rows(0)("lastuser_id") & ""

            'Set the InDatabase flag so that we can later test if a save should
            'lead to an insert or an update statement
            InDatabase = True

            ' Runs after journal_id has been reloaded from the row, with the co_id argument.
            Call LoadLineItems(co_id, journal_id)

            ' Only the existence of register rows for this journal is used; their columns are not
            ' read.
            strSQLCommand = "SELECT * FROM register WHERE journal_id = '" & Replace(Me.journal_id, "'", "''") & "'"
            strSQLCommand = strSQLCommand & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            dRS = p3.GetDataTable(strSQLCommand)

            If dRS.Rows.Count < 1 Then
                OtherOrigin = False
            Else
                OtherOrigin = True
            End If

        Catch ex As Exception
            Throw New Exception("clsjournal::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' dRS was reassigned by the register query, so only that last table is disposed here.
            If Not dRS Is Nothing Then
                dRS.Dispose()
            End If
        End Try
    End Sub


    ''' <summary>
    ''' Does nothing when journal_id already has non-blank text. Otherwise it asks
    ''' clsP3IDGen.SetEntityID for an id for the journal table's journal_id column and assigns it
    ''' through the property, so journal_id_Changed fires.
    ''' </summary>
    Public Sub SetID(ByVal co_id As String)
        Dim IDGen As clsP3IDGen

        If Me.journal_id.Trim.Length < 1 Then

            IDGen = New clsP3IDGen()
            Me.journal_id = IDGen.SetEntityID(co_id, 0, "journal", "journal_id")

        End If
    End Sub


    ''' <summary>
    ''' Takes only gl_trx_id from each gl_trx row; every clsgl_trx then loads itself with its own
    ''' GetRecord, so there is one extra query per line item. No ORDER BY is given, so the item
    ''' order is the order the rows are returned.
    ''' </summary>
    Public Sub LoadLineItems(ByVal co_id As String, ByVal journal_id As String)


        Try
            Dim TempData As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
            Dim strSql As String = "select * from gl_trx where journal_id = '" & Replace(journal_id, "'", "''") & "' and co_id ='" & Replace(co_id, "'", "''") & "'"
            Dim dtData As DataTable = TempData.GetDataTable(strSql)

            Dim gl_trx As clsgl_trx
            Dim dr As DataRow

            ' Created before the empty check, so a journal with no lines ends with an empty
            ' collection rather than Nothing.
            LineItems = New Collection

            If dtData.Rows.Count < 1 Then
                Exit Sub
            End If

            For Each dr In dtData.Rows
                gl_trx = New clsgl_trx
                gl_trx.gl_trx_id = dr("gl_trx_id")
                ' An empty user_id is passed because only the row's key and co_id matter for
                ' loading here.
                gl_trx.GetRecord(co_id, "")
                LineItems.Add(gl_trx)
            Next

        Catch ex As Exception
            ' Unlike the other methods, only the inner Message goes into the new text; the full
            ' exception stays in InnerException.
            Throw New Exception("clsJournal::LoadLineItems:: " & ex.Message, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Server time of the last GetRecord, kept as text and parsed with CDate in
    ''' UpdateRecord.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Set True by GetRecord and after a successful UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False

End Class
