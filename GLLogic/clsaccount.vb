''' <summary>
''' Represents one row of the account table and moves it to and from the database with SQL text
''' built by string concatenation. Every property setter raises its own change event, and the
''' insert, update, delete and read methods build statements from the private fields, escaping
''' quotes through FixSQL. GetRecord loads a row by the current account_id and the given co_id and
''' keeps the server's time as snapshot_time. UpdateRecord compares that time against the row's
''' lastupdated column and refuses to save over a newer change. Each method wraps any failure in a
''' new exception whose message includes the inner one.
''' </summary>
Public Class clsaccount
    '( Standard Properties - Do not change!
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event notes_Changed As EventHandler
    Public Event balance_Changed As EventHandler
    '********************************************************************************
    Public Event account_id_Changed As EventHandler
    Public Event account_type_Changed As EventHandler
    Public Event account_type_code_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event active_Changed As EventHandler
    '  Member variables for account
    Private m_account_id As String = ""
    Private m_co_id As String = ""
    Private m_account_code As Long = 0
    Private m_description As String = ""
    Private m_account_type_code As Long = 0
    Private m_account_type As String = ""
    Private m_balance As Decimal = 0.0
    Private m_active As Boolean = False
    Private m_notes As String = ""
    ''' <summary>
    ''' Date fields are kept as text; GetRecord fills them by appending an empty string to the
    ''' database value, so a NULL column becomes an empty string.
    ''' </summary>
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    Public Property account_id() As String
        Get
            Return m_account_id
        End Get
        Set(ByVal Value As String)
            m_account_id = Value
            RaiseEvent account_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property account_code() As Long
        Get
            Return m_account_code
        End Get
        Set(ByVal Value As Long)
            m_account_code = Value
            RaiseEvent account_code_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property account_type_code() As Long
        Get
            Return m_account_type_code
        End Get
        Set(ByVal Value As Long)
            m_account_type_code = Value
            RaiseEvent account_type_code_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property account_type() As String
        Get
            Return m_account_type
        End Get
        Set(ByVal Value As String)
            m_account_type = Value
            RaiseEvent account_type_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property balance() As Decimal
        Get
            Return m_balance
        End Get
        Set(ByVal Value As Decimal)
            m_balance = Value
            RaiseEvent balance_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property active() As Boolean
        Get
            Return m_active
        End Get
        Set(ByVal Value As Boolean)
            m_active = Value
            RaiseEvent active_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property notes() As String
        Get
            Return m_notes
        End Get
        Set(ByVal Value As String)
            m_notes = Value
            RaiseEvent notes_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Prepares a value for a quoted SQL literal. With iLen above zero it trims, cuts to iLen
    ''' characters and then doubles each single quote, so FixSQL("  O'Brien ", 5) gives "O''Bri",
    ''' which can be longer than iLen. With iLen zero or below it doubles quotes first and trims
    ''' last, without cutting.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")

        Else
            Return Trim(Replace(strIn, "'", "''"))

        End If
    End Function
    ''' <summary>
    ''' Returns the bare word NULL for an empty string so the column becomes SQL NULL, otherwise the
    ''' FixSQL result wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            Return "NULL"

        Else
            Return "'" & FixSQL(strIn, iLen) & "'"

        End If
    End Function

    ''' <summary>
    ''' Writes the current field values as a new row under the given co_id; the co_id parameter, not
    ''' the co_id property, is what gets stored.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)

        Try
            Dim sSQL As String

            ' An empty co_id stops the insert before any SQL runs; the thrown exception is then
            ' wrapped again by the Catch below.
            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing " &
                                "(site_id and or co_id)! ", ex)
            End If

            'Let's make sure a number is assigned to this record

            If Len(account_id) < 1 Then
                ' The key is assigned before the statement is built because the SQL reads
                ' m_account_id, which the account_id setter fills.
                Dim clsidgen As New clsP3IDGen
                account_id = clsidgen.SetEntityID(co_id, 0, "account", "account_id")
            End If

            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id

            sSQL = "    INSERT INTO account ("
            sSQL = sSQL & "account_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "account_code,"
            sSQL = sSQL & "description,"
            sSQL = sSQL & "account_type_code,"
            sSQL = sSQL & "account_type,"
            sSQL = sSQL & "balance,"
            sSQL = sSQL & "active,"
            sSQL = sSQL & "notes,"
            sSQL = sSQL & "creationdate,"
            sSQL = sSQL & "enteredby,"
            sSQL = sSQL & "lastupdated,"
            sSQL = sSQL & "lastuser_id) "

            ' INSERT with a SELECT and no FROM adds one row built from the listed values.
            sSQL = sSQL & " SELECT "
            sSQL = sSQL & "'" & FixSQL(m_account_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
            sSQL = sSQL & "" & CStr(m_account_code) & ","
            sSQL = sSQL & "'" & FixSQL(m_description, 35) & "',"
            sSQL = sSQL & "" & CStr(m_account_type_code) & ","
            sSQL = sSQL & "'" & FixSQL(m_account_type, 50) & "',"
            ' Invariant culture keeps a period as the decimal separator, so a balance of 1234.5 is
            ' written as 1234.5 even where the local culture uses a comma.
            sSQL = sSQL & "" & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","

            ' The Boolean is stored as -1 for True and 0 for False.
            If active = True Then
                sSQL = sSQL & -1 & ","
            Else
                sSQL = sSQL & 0 & ","
            End If

            sSQL = sSQL & "'" & FixSQL(m_notes, 50) & "',"
            ' creationdate and lastupdated take the database server's current time; the
            ' creationdate and lastupdated properties are not written.
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(user_id, 15) & "'"

            clsData.ExecuteSQL(sSQL)
        Catch ex As Exception
            Throw New Exception("classaccount::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves the current fields over the row matching account_id and co_id, after checking the row
    ''' has not changed since GetRecord read it.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)

        Try
            Dim sSQL As String
            Dim dt As DataTable

            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing " &
                                "(site_id and or co_id)! ", ex)
            End If
            'MAY BE SAFER TO COMPARE "SNAPSHOT_TIME" PROPERTY AGAINST DB COL "lastupdated"
            'THE PROBLEM IS NEW OBJECT METHODS WILL NOT HAVE A SNAPHOT AND BE UPDATEABLE.
            '*******************************************************************
            'This check gets only the time stamp and user ID of last change
            'this is the "old version" of the record trying to be updated in the db...
            'Select m_lastupdated from database to determine if the current record
            'is a new one (m_lastupdated will equal "" in this case) or if someone has
            'changed the record since we read it (so m_lastupdated <> "" and
            'CDate(lastupdated from db) > snapshot_time in this case.

            sSQL = "SELECT lastupdated, lastuser_id FROM account "

            sSQL = sSQL & " WHERE account_id = '" & Replace(account_id, "'", "''") & "'"

            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dt = clsData.GetDataTable(sSQL)

            ' A missing row is an error here; UpdateRecord does not fall back to inserting.
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If
            'This next edit condition is only necessary on manual tables
            'mainly the sequence table...

            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then

                ' Both times come from the server's GETDATE, so client clock differences do not
                ' matter. For example, a snapshot taken at 10:00 and a lastupdated of 10:05 from
                ' another save make this throw. A lastupdated shorter than two characters skips
                ' the check.
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" &
                                        dt.Rows(0).Item("lastuser_id") & "] since it was read! " &
                                        "Changes cannot be saved.", ex)
                End If
            End If

            'OK, the old record has passed the edit test. So an Update is in order!

            dt = Nothing

            ' creationdate is left out of the SET list, so the original creation time is kept,
            ' while lastupdated is reset to server time.
            sSQL = "UPDATE account SET "
            sSQL = sSQL & "account_id = '" & FixSQL(m_account_id, 15) & "',"
            sSQL = sSQL & "account_code = " & CStr(m_account_code) & "  ,"
            sSQL = sSQL & "description = '" & FixSQL(m_description, 35) & "',"
            sSQL = sSQL & "account_type_code = " & CStr(m_account_type_code) & "  ,"
            sSQL = sSQL & "account_type = '" & FixSQL(m_account_type, 50) & "',"
            sSQL = sSQL & "balance = " & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            If active = True Then

                sSQL = sSQL & "active = -1  ,"

            Else

                sSQL = sSQL & "active = 0   ,"

            End If

            sSQL = sSQL & "notes = '" & FixSQL(m_notes, 50) & "',"
            sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & "lastupdated = GETDATE(),"
            sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' The WHERE clause uses the account_id property; since the SET list writes the same
            ' value, an update does not change the key.
            sSQL = sSQL & " WHERE account_id = '" & Replace(account_id, "'", "''") & "'"

            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            clsData.ExecuteSQL(sSQL)

            ' snapshot_time is not refreshed here. A second UpdateRecord on the same object
            ' therefore finds the new lastupdated later than the old snapshot and throws, unless
            ' GetRecord is called in between.
            InDatabase = True

        Catch ex As Exception
            ' A lock conflict or missing row thrown above is also caught here and comes back
            ' wrapped in this message.
            Throw New Exception("classaccount::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Removes the row matching m_account_id and the given co_id; no check is made on how many rows
    ''' were removed.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)

        Try
            Dim sSQL As String

            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing " &
                                "(site_id and or co_id)! ", ex)
            End If

            sSQL = "DELETE FROM  account"

            sSQL = sSQL & " WHERE account_id = '" & Replace(m_account_id, "'", "''") & "'"

            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            clsData.ExecuteSQL(sSQL)

        Catch ex As Exception

            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Set True after a successful GetRecord or UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time captured by GetRecord; it stays Nothing on an object that was never loaded.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Returns every account row for the company and site; an empty result is thrown as an error
    ''' rather than returned as an empty table.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)
        Dim sSQL As String

        Try
            Dim dt As DataTable
            Try
                sSQL = "SELECT * FROM account WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & CStr(site_id) & ""

                dt = clsData.GetDataTable(sSQL)

                If dt.Rows.Count < 1 Then
                    Dim ex As New Exception
                    Throw New Exception("Record(s) not found in database! " & vbNewLine _
                                        & vbNewLine & "SQL -> " & sSQL, ex)
                End If
            Catch ex As Exception
                ' The not-found exception thrown just above is caught here and wrapped again, so
                ' its message is nested inside this one.
                Throw New Exception("classaccount::GetAllInDataTable::Error occured." & ex.ToString, ex)

            End Try

            Return dt

        Finally

            ' Only drops the data-library reference; the table itself is returned to the caller
            ' undisposed.
            clsData = Nothing

        End Try

    End Function
    ''' <summary>
    ''' Loads the row keyed by the current account_id property within the given co_id, so account_id
    ''' must be set before the call.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)

        Dim dt As DataTable
        Dim sSQL As String
        Try


            If Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing " &
                                "(site_id and or co_id)! ", ex)
            End If

            'In this routine we have to prep the snapshot_time variable for our optimistic locking
            'scheme.

            sSQL = "SELECT *,GETDATE() AS snapshot_time FROM account WHERE account_id = '" & Replace(account_id, "'", "''") & "'"

            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            ' GETDATE is read in the same query as the row, so the snapshot marks the server time
            ' at which these values were read.
            dt = clsData.GetDataTable(sSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record not found in database! " & vbNewLine _
                                    & vbNewLine & "SQL -> " & sSQL, ex)
            End If

            'This first prep statement is the main key to making this "auto-lock" feature work!
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""

            account_id = dt.Rows(0).Item("account_id") & ""
            ' Me is needed because the co_id parameter hides the property of the same name.
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            ' A NULL numeric column is loaded as 0.
            account_code = IIf(IsDBNull(dt.Rows(0).Item("account_code")), 0, dt.Rows(0).Item("account_code"))
            description = dt.Rows(0).Item("description") & ""
            account_type_code = IIf(IsDBNull(dt.Rows(0).Item("account_type_code")), 0, dt.Rows(0).Item("account_type_code"))
            account_type = dt.Rows(0).Item("account_type") & ""
            Try
                ' This read has its own Try so that a value which cannot be converted to Decimal
                ' sets 0 instead of failing the whole load.
                balance = IIf(IsDBNull(dt.Rows(0).Item("balance")), 0, dt.Rows(0).Item("balance"))
            Catch ex As Exception
                balance = 0
            End Try
            ' A NULL active column becomes 0, which converts to False; a stored -1 converts to
            ' True.
            active = IIf(IsDBNull(dt.Rows(0).Item("active")), 0, dt.Rows(0).Item("active"))
            notes = dt.Rows(0).Item("notes") & ""
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("clsaccount::GetRecord::Error occured." & ex.ToString, ex)

        Finally
            ' dt is checked because an exception before the query leaves it Nothing.
            If Not dt Is Nothing Then
                dt.Dispose()
            End If

        End Try

    End Sub

    ''' <summary>
    ''' Computes the next account_id for a company and site: co_id, then site_id, then one more than
    ''' the highest numeric suffix already used.
    ''' </summary>
    Public Function SetaccountID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim clsData As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable

        Try
            Dim sSQL As String

            Try
                ' The suffix is whatever follows the first len(co_id plus site number) characters
                ' of account_id. For co_id AB, site 3 and ids AB31 and AB312, the suffixes are 1
                ' and 12, so Total is 13 and the result is AB313. With no rows, ISNULL gives 0 and
                ' the first id ends in 1.
                sSQL = "SELECT ISNULL(max(convert(int,right(account_id,(len(account_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM account WHERE site_id = " & CStr(site_id) & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

                dt = clsData.GetDataTable(sSQL)
                ' The parts are trimmed and upper-cased; this only computes the id and stores
                ' nothing.
                Return UCase(Trim(co_id) & Trim(CStr(site_id)) _
                             & Trim(dt.Rows(0).Item("Total") & ""))
            Catch ex As Exception
                Throw New Exception("classaccount::Setaccount::Error occured." & ex.ToString, ex)

            End Try

        Finally

            If Not dt Is Nothing Then dt.Dispose()

        End Try

    End Function

End Class
