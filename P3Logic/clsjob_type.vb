' Maps one row of the job_type table, keyed by job_type_id, co_id and site_id, onto an object
' whose properties raise a change event on each assignment. GetRecord fills the properties from
' the database and records the server time of that read. UpdateRecord later compares that time
' with the row's lastupdated and refuses to save over a newer change. InsertRecord, UpdateRecord
' and DeleteRecord build literal SQL text, escape strings through FixSQL, and send it through a
' P3DataLib.classDataLib, rethrowing any failure wrapped in a new exception that carries the inner
' exception's text. Setjob_typeID derives the next sequential id for a company and site.
Imports GLLogic
Imports P3DataLib



Public Class clsjob_type

    ''' <summary>
    ''' Each setter below raises its matching event after storing the value, even when the new value
    ''' equals the old one. GetRecord assigns through the setters, so loading a row raises every one
    ''' of these events.
    ''' </summary>
    Public Event non_maint_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event cost_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event job_type_code_Changed As System.EventHandler
    Public Event job_type_id_Changed As System.EventHandler


    ''' <summary>
    ''' Defaults are empty strings, zero and False, so a new instance reads as blank. The date
    ''' columns are held as strings taken from the database, not as dates.
    ''' </summary>
    Private m_job_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_job_type_code As Long = 0
    Private m_non_maint As Boolean = False
    Private m_description As String = ""
    Private m_cost As Decimal = 0.0#
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' GetRecord and UpdateRecord set this to True; InsertRecord and DeleteRecord leave it as it
    ''' was.
    ''' </summary>
    Public InDatabase As Boolean = False


    Public Property job_type_id() As String
        Get
            job_type_id = m_job_type_id
        End Get
        Set(ByVal Value As String)
            m_job_type_id = Value


            RaiseEvent job_type_id_Changed(Me, New System.EventArgs)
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


    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value

            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property


    Public Property job_type_code() As Long
        Get
            job_type_code = m_job_type_code
        End Get
        Set(ByVal Value As Long)
            m_job_type_code = Value

            RaiseEvent job_type_code_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property non_maint() As Boolean
        Get
            non_maint = m_non_maint
        End Get
        Set(ByVal Value As Boolean)
            m_non_maint = Value
            RaiseEvent non_maint_Changed(Me, New System.EventArgs)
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

    Public Property cost() As Decimal
        Get
            cost = m_cost
        End Get
        Set(ByVal Value As Decimal)
            m_cost = Value

            RaiseEvent cost_Changed(Me, New System.EventArgs)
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
    ''' Prepares text for a quoted SQL literal. With iLen above zero it trims, cuts to iLen
    ''' characters and then doubles each single quote, so O'Brien with 15 becomes O''Brien, and the
    ''' doubling can make the result longer than iLen. With iLen zero or less it doubles quotes and
    ''' trims without cutting.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Returns the bare word NULL for an empty string so the column receives a database null;
    ''' otherwise it returns the FixSQL result wrapped in single quotes. In VB a Nothing string also
    ''' compares equal to an empty one.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Writes a new row using the co_id and site_id arguments rather than the matching properties,
    ''' and the current property values for the other columns. creationdate and lastupdated come
    ''' from the server's GETDATE, so the properties of those names are not used here.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String

        Try

            ' Rejects a missing domain before any SQL runs: a site_id of zero or less, or an empty
            ' co_id, throws, and the Catch below wraps that throw like any other error.
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            'create a generic job type id for the database
            If Len(job_type_id) < 1 Then
                ' Only a blank job_type_id gets a generated one, and assigning it through the
                ' property raises job_type_id_Changed. An id the caller set is inserted as given.
                Dim oID As New clsP3IDGen
                job_type_id = oID.SetEntityID(co_id, site_id, "job_type", "job_type_id")
            End If

            ' The field is set directly, so enteredby_Changed is not raised; the inserting user
            ' becomes both enteredby and lastuser_id.
            m_enteredby = user_id

            strSQL = "    INSERT INTO job_type ("
            strSQL += "job_type_id,"
            strSQL += "co_id,"
            strSQL += "site_id,"
            strSQL += "job_type_code,"
            strSQL += "non_maint,"
            strSQL += "description,"
            strSQL += "cost,"
            strSQL += "creationdate,"
            strSQL += "enteredby,"
            strSQL += "lastupdated,"
            strSQL += "lastuser_id) "
            ' An INSERT ... SELECT over a list of literals inserts exactly one row, just as a
            ' VALUES clause would.
            strSQL += " SELECT "
            strSQL += "'" & FixSQL(m_job_type_id, 15) & "',"
            strSQL += "'" & FixSQL(co_id, 15) & "',"
            strSQL += "" & site_id & ","
            strSQL += "" & m_job_type_code & ","
            ' The Boolean is written as -1 for True and 0 for False, matching VB's numeric value
            ' of True.
            If non_maint = True Then
                strSQL += "" & CShort(-1) & ","
            Else
                strSQL += "" & CShort(0) & ","
            End If
            strSQL += "'" & FixSQL(m_description, 50) & "',"
            ' The invariant culture keeps a period as the decimal separator, so 12.5 is written as
            ' 12.5 even where the current culture would write 12,5 and split the value into two
            ' SQL list items.
            strSQL += "" & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL += "GETDATE(),"
            strSQL += "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL += "GETDATE(),"
            strSQL += "'" & FixSQL(user_id, 15) & "'"

            DataLib.ExecuteSQL(strSQL)

        Catch excep As System.Exception
            Throw New System.Exception("classjob_type::InsertRecord::Error occured." & excep.ToString, excep)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current properties over the row matched by job_type_id and the co_id and site_id
    ''' arguments, but only after a concurrency check against snapshot_time. Only GetRecord sets
    ''' snapshot_time, so call GetRecord on this instance first.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String
        Dim dt As DataTable

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            strSQL = "SELECT lastupdated, lastuser_id FROM job_type "
            strSQL += " WHERE job_type_id = '" & Replace(job_type_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL += " AND site_id = " & site_id & " "

            dt = DataLib.GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                Throw New System.Exception("Update_Record: Record not found in database! ", New Exception)
            End If

            ' A null or near-empty lastupdated skips the check. Otherwise, if the row was read at
            ' 10:00 and another save set lastupdated to 10:05, then 10:05 is later than 10:00 and
            ' the update is refused, naming that row's lastuser_id. Both times come from the
            ' server's GETDATE, so client clocks play no part.
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
                End If
            End If

            dt = Nothing
            '   update job_type table
            strSQL = "UPDATE job_type SET "
            ' For an id of at most 15 characters this rewrites the key to the same value used in
            ' the WHERE clause. creationdate, co_id and site_id are not touched by this UPDATE.
            strSQL += "job_type_id = '" & FixSQL(m_job_type_id, 15) & "',"
            strSQL += "job_type_code = " & m_job_type_code & "  ,"
            If non_maint = True Then
                strSQL += "non_maint = " & CShort(-1) & "  ,"
            Else
                strSQL += "non_maint = " & CShort(0) & "   ,"
            End If
            strSQL += "description = '" & FixSQL(m_description, 50) & "',"
            strSQL += "cost = " & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL += "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL += "lastupdated = GETDATE(),"

            strSQL += "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The WHERE clause only doubles quotes and does not trim or cut, so it matches the
            ' stored id exactly as the property holds it.
            strSQL += " WHERE job_type_id = '" & Replace(job_type_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL += " AND site_id = " & site_id & " "

            DataLib.ExecuteSQL(strSQL)

            InDatabase = True
        Catch excep As System.Exception
            Throw New System.Exception("classjob_type::UpdateRecord::Error occured." & excep.ToString, excep)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the current job_type_id together with the co_id and site_id arguments, after the
    ''' same domain check as the other writes.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            'delete job_type
            strSQL = "DELETE FROM  job_type"
            strSQL += " WHERE job_type_id = '" & Replace(m_job_type_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL += " AND site_id = " & site_id & " "

            DataLib.ExecuteSQL(strSQL)
        Catch excep As System.Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & excep.ToString, excep)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Holds the server time returned with the row by GetRecord, kept as text. UpdateRecord
    ''' compares the row's lastupdated against it to detect saves made after the read.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Loads the row for the current job_type_id and the given co_id and site_id, so job_type_id
    ''' must be set before calling. A missing row throws, and the SQL text is included in the
    ''' message.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim datalib As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable = Nothing
        Dim strSQL As String
        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception)
            End If

            ' GETDATE() is returned alongside the row so that the snapshot and any later
            ' lastupdated value come from the same server clock.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM job_type WHERE job_type_id = '" & Replace(job_type_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL += " AND site_id = " & site_id & " "

            dt = datalib.GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception)
            End If

            ' Concatenating with an empty string turns a DBNull into an empty string; each text
            ' column below is read the same way.
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""

            job_type_id = dt.Rows(0).Item("job_type_id") & ""
            Me.co_id = dt.Rows(0).Item("co_id") & ""

            ' IIf evaluates both branches and returns Object. A null column becomes 0, and the
            ' result is converted to the property's type on assignment, so a null non_maint reads
            ' as False.
            Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
            job_type_code = IIf(IsDBNull(dt.Rows(0).Item("job_type_code")), 0, dt.Rows(0).Item("job_type_code"))
            non_maint = IIf(IsDBNull(dt.Rows(0).Item("non_maint")), 0, dt.Rows(0).Item("non_maint"))
            description = dt.Rows(0).Item("description") & ""
            Try
                ' If the stored value cannot be turned into a Decimal, the inner
                ' Catch leaves cost at 0 instead of failing the whole read.
                cost = IIf(IsDBNull(dt.Rows(0).Item("cost")), 0, dt.Rows(0).Item("cost"))
            Catch excep As Exception
                cost = 0.0
            End Try
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""

            ' Set only after every column has been copied, so a failed load leaves it unchanged.
            InDatabase = True
        Catch excep As System.Exception
            Throw New System.Exception("clsjob_type::GetRecord::Error occured." & excep.ToString, excep)
        Finally
            ' Disposing in Finally releases the table on both the success and the error path; the
            ' values already copied into the fields remain.
            If dt IsNot Nothing Then
                dt.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Reads the table only. The returned id is neither stored on this instance nor written
    ''' anywhere.
    ''' </summary>
    Public Function Setjob_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' The new id takes the highest numeric suffix after the co_id and site_id prefix, plus
            ' one. For example, with co_id "AB", site_id 3 and ids AB31 and AB32, the suffix
            ' lengths are 4 - 3 = 1 and the max is 2, so this returns "AB33". With no rows for
            ' that company and site, Total is 1.
            Dim strSQL As String = "SELECT ISNULL(max(convert(int,right(job_type_id,(len(job_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total" & _
                               " FROM job_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = DataLib.GetDataTable(strSQL)

            ' Builds the prefix the same way the SQL measures it, co_id followed by site_id as
            ' text, and then uppercases it. For co_id ab, site 3 and Total 5 this returns AB35.
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))
        Catch excep As System.Exception
            Throw New System.Exception("classjob_type::Setjob_type::Error occured." & excep.ToString, excep)
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
            End If
        End Try
    End Function

End Class
