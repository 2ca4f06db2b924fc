''' <summary>
''' Holds one job_status row in memory, raising a change event on every property set, and reads,
''' inserts, updates and deletes that row through SQL strings run by P3DataLib.classDataLib. The
''' four record methods first require a non-empty co_id and a site_id of at least 1, and filter by
''' the current job_status_id plus those two values. GetRecord must run before UpdateRecord, because
''' it stores the server's read time in snapshot_time, and UpdateRecord compares the row's
''' lastupdated against it so that a later save by someone else is not overwritten. Text is trimmed,
''' cut to its column length and has its quotes doubled by FixSQL before it goes into SQL.
''' </summary>
Public Class clsjob_status


    ''' <summary>
    ''' Set True when GetRecord loads a row and after UpdateRecord saves one; InsertRecord and
    ''' DeleteRecord leave it as it is.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time text taken by GetRecord in the same query as the row. It is unset until
    ''' GetRecord runs, and UpdateRecord does not refresh it.
    ''' </summary>
    Dim snapshot_time As String

    ''' <summary>
    ''' Each setter raises its event on every assignment, even when the value is the same, so
    ''' GetRecord fires all of them except co_id_Changed and site_id_Changed while loading.
    ''' </summary>
    Public Event lastupdated_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event Description_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event job_status_code_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event job_status_id_Changed As EventHandler
    'local copy of data properties
    Dim m_job_status_id As String = ""
    ''' <summary>
    ''' Defaults mean a new object starts with an empty id, which makes InsertRecord generate one.
    ''' </summary>
    Dim m_job_status_code As Long = 0
    Dim m_co_id As String = ""
    Dim m_site_id As String = ""
    Dim m_Description As String = ""
    Dim m_creationdate As String = ""
    Dim m_enteredby As String = ""
    Dim m_lastupdated As String = ""
    Dim m_lastuser_id As String = ""


    Public Property job_status_id() As String
        Get
            Return m_job_status_id
        End Get
        Set(ByVal Value As String)
            m_job_status_id = Value
            RaiseEvent job_status_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property job_status_code() As Long
        Get
            Return m_job_status_code
        End Get
        Set(ByVal Value As Long)
            m_job_status_code = Value
            RaiseEvent job_status_code_Changed(Me, New EventArgs())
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

    Public Property site_id() As String
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As String)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
            RaiseEvent Description_Changed(Me, New EventArgs())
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
    ''' Trims, cuts to iLen, then doubles single quotes. For example, "  O'Brien " with iLen 15
    ''' becomes "O''Brien". Cutting happens before doubling, so the result can be longer than iLen.
    ''' An iLen of 0 or less skips the cut.
    ''' </summary>
    Private Function FixSQL(strIn As String, iLen As Integer) As String
        'Remove single quotes from text
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' An empty input gives the bare word NULL, so the caller must not quote it; any other input
    ''' comes back already quoted.
    ''' </summary>
    Private Function FixDate(strIn As String, iLen As Integer) As String
        'Remove single quotes from text
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function


    ''' <summary>
    ''' The domain comes from the parameters, not the co_id and site_id properties, so the inserted
    ''' row takes the caller's values.
    ''' </summary>
    Public Sub InsertRecord(co_id As String, site_id As Long, user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String

        Try
            'DOMAIN Security Restrictions
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim MyException As New System.Exception()
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ",
                     MyException)
            End If
            'Generate a job_status_id
            If Len(job_status_id) < 1 Then
                Dim objIDGen As New clsP3IDGen
                ' The id is generated only when none was set beforehand; assigning the property
                ' also raises job_status_id_Changed.
                job_status_id = objIDGen.SetEntityID(co_id, site_id, "job_status", "job_status_id")
            End If
            'This needs to set to local user
            m_enteredby = user_id   '<-- NOTE: Must explicitly set the user_id like this, or truncate will cause an error.


            ' INSERT ... SELECT with no FROM inserts exactly one row. creationdate and lastupdated
            ' both take the server clock, so the matching properties are not written.
            strSQL = "    INSERT INTO job_status ("
            strSQL &= "job_status_id,"
            strSQL &= "job_status_code,"
            strSQL &= "co_id,"
            strSQL &= "site_id,"
            strSQL &= "Description,"
            strSQL &= "creationdate,"
            strSQL &= "enteredby,"
            strSQL &= "lastupdated,"
            strSQL &= "lastuser_id) "
            strSQL &= " SELECT "
            strSQL &= "'" & FixSQL(m_job_status_id, 15) & "',"
            ' Numeric values go in unquoted and are not passed through FixSQL.
            strSQL &= "" & m_job_status_code & ","
            strSQL &= "'" & FixSQL(co_id, 15) & "',"
            strSQL &= "" & site_id & ","
            strSQL &= "'" & FixSQL(m_Description, 50) & "',"
            strSQL &= "GETDATE(),"
            strSQL &= "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL &= "GETDATE(),"
            strSQL &= "'" & FixSQL(user_id, 15) & "'"

            objDataLib.ExecuteSQL(strSQL)

        Catch myException As Exception
            ' Every failure, including the domain check above, is rewrapped with the inner
            ' exception's text in the message.
            Throw New System.Exception(
                 "classjob_status::InsertRecord::Error occured." & myException.ToString, myException)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the in-memory values with an optimistic concurrency check. Call GetRecord first so
    ''' snapshot_time exists, and call it again before each further update, because this save moves
    ''' lastupdated past the old snapshot.
    ''' </summary>
    Public Sub UpdateRecord(co_id As String, site_id As Long, user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String
        Dim objRS As DataTable

        Try
            '---------------------------------------------------
            'DOMAIN Security Restrictions
            '---------------------------------------------------     
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim MyException As New System.Exception()
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ",
                     MyException)
            End If

            ' Reads the row's current save stamp and user under the same key and domain the UPDATE
            ' will use.
            strSQL = "SELECT lastupdated, lastuser_id FROM job_status "
            strSQL &= " WHERE job_status_id = '" & Replace(job_status_id, "'", "''") & "'"
            strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL &= " AND site_id = " & site_id & " "

            objRS = objDataLib.GetDataTable(strSQL)
            If objRS.Rows.Count < 1 Then
                Dim MyException As New System.Exception()
                Throw New System.Exception("Update_Record: Record not found in database! ",
                    MyException)
            Else
                'Check to see if another user has changed the record. 
                'If so, throw an error back to client and do not save the record!
                If Len(objRS.Rows(0)("lastupdated") & "") > 1 Then
                    ' Compares two dates. If another user saved after this object's GetRecord,
                    ' their GETDATE() stamp is later than snapshot_time and the save is refused,
                    ' naming that user.
                    If CDate(CStr(objRS.Rows(0)("lastupdated") & "")) > CDate(snapshot_time) Then
                        Dim MyException As New System.Exception()
                        Throw New System.Exception("Update_Record: This record has been changed by [" & objRS.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.",
                            MyException)
                    End If
                End If
            End If
            objRS = Nothing

            ' Only job_status_code, Description, enteredby and the two audit columns really
            ' change. job_status_id is set to its own value, and co_id, site_id and creationdate
            ' are not touched.
            strSQL = "UPDATE job_status SET "
            strSQL &= "job_status_id = '" & FixSQL(m_job_status_id, 15) & "',"
            strSQL &= "job_status_code = " & m_job_status_code & "  ,"
            strSQL &= "Description = '" & FixSQL(m_Description, 50) & "',"
            strSQL &= "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL &= "lastupdated = GETDATE(),"
            ' lastuser_id records the caller, not the property, and lastupdated takes the server
            ' clock.
            strSQL &= "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL &= " WHERE job_status_id = '" & Replace(job_status_id, "'", "''") & "'"
            strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL &= " AND site_id = " & site_id & " "

            objDataLib.ExecuteSQL(strSQL)

            InDatabase = True

        Catch myException As Exception
            Throw New System.Exception(
                 "classjob_status::UpdateRecord::Error occured." & myException.ToString, myException)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Unlike UpdateRecord, there is no concurrency check before the row is removed.
    ''' </summary>
    Public Sub DeleteRecord(co_id As String, site_id As Long, user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String

        Try
            'DOMAIN Security Restrictions
            If site_id < 1 Or Len(co_id) < 1 Then 'Domain restrictions must be present to proceed!
                Dim MyException As New System.Exception()
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ",
                     MyException)
            End If


            strSQL = "DELETE FROM  job_status"
            ' The key is read from the backing field, which holds the same value as the
            ' job_status_id property.
            strSQL &= " WHERE job_status_id = '" & Replace(m_job_status_id, "'", "''") & "'"
            strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL &= " AND site_id = " & site_id & " "

            objDataLib.ExecuteSQL(strSQL)


        Catch myException As Exception
            Throw New System.Exception(
                 "classm_company::DeleteRecord::Error occured." & myException.ToString, myException)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' job_status_id must be set before calling; co_id and site_id come from the parameters.
    ''' </summary>
    Public Sub GetRecord(co_id As String, site_id As Long, user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim objRS As DataTable = Nothing
        Dim strSQL As String

        Try
            '---------------------------------------------------
            'DOMAIN Security Restrictions
            '--------------------------- ------------------------      
            If site_id < 1 Or Len(co_id) < 1 Then 'Domain restrictions must be present to proceed!
                Dim MyException As New System.Exception()
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ",
                     MyException)
            End If

            ' GETDATE() is read in the same statement as the row, so snapshot_time is the server
            ' time of this read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM job_status WHERE job_status_id = '" & Replace(job_status_id, "'", "''") & "'"
            strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL &= " AND site_id = " & site_id & " "

            objRS = objDataLib.GetDataTable(strSQL)
            If objRS.Rows.Count < 1 Then
                Dim MyException As New System.Exception()
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf _
                    & "SQL -> " & strSQL,
                     MyException)
            Else
                'Load all vars back into the class attributes (fields)                
                snapshot_time = CStr(objRS.Rows(0)("snapshot_time") & "")
                job_status_id = CStr(objRS.Rows(0)("job_status_id") & "")
                ' Both IIf branches are evaluated; a DB null becomes 0, and any other value is
                ' converted to Long by the setter.
                job_status_code = IIf(IsDBNull(objRS.Rows(0)("job_status_code")), 0, objRS.Rows(0)("job_status_code"))
                Me.co_id = CStr(objRS.Rows(0)("co_id") & "")
                ' The numeric site_id column is stored as text in the String property.
                Me.site_id = CStr(objRS.Rows(0)("site_id") & "")
                Description = CStr(objRS.Rows(0)("Description") & "")
                creationdate = CStr(objRS.Rows(0)("creationdate") & "")
                enteredby = CStr(objRS.Rows(0)("enteredby") & "")
                lastupdated = CStr(objRS.Rows(0)("lastupdated") & "")
                lastuser_id = CStr(objRS.Rows(0)("lastuser_id") & "")
                InDatabase = True
            End If


        Catch myException As Exception
            Throw New System.Exception(
                 "clsjob_status::GetRecord::Error occured." & myException.ToString, myException)
        Finally
            ' Runs whether or not the load succeeded; objRS stays Nothing if GetDataTable failed.
            If objRS IsNot Nothing Then objRS.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the next id as co_id, then site_id, then a running number. Unlike the record methods,
    ''' it does not check the domain values first.
    ''' </summary>
    Function Setjob_statusID(co_id As String, site_id As Long) As String
        Dim objDataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String
        Dim objRS As DataTable = Nothing

        Try
            ' For each id in the domain, drops the first len(co_id + site_id) characters, takes
            ' the rest as an int, and adds 1 to the maximum. With co_id "AB", site_id 3 and ids
            ' "AB31" and "AB32", the prefix length is 3, the suffixes are 1 and 2, and Total is 3.
            ' With no rows, ISNULL gives 0 and Total is 1.
            strSQL = "SELECT ISNULL(max(convert(int,right(job_status_id,(len(job_status_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM job_status " &
                    "WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            objRS = objDataLib.GetDataTable(strSQL)


            ' Continuing the example, this gives "AB33", or "AB31" for an empty table. The whole
            ' id is upper-cased, so a lower-case co_id changes case here.
            Setjob_statusID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(objRS.Rows(0)("Total") & "")))
            Exit Function

        Catch myException As Exception
            Throw New System.Exception(
                 "classjob_status::Setjob_status::Error occured." & myException.ToString, myException)
        Finally
            If objRS IsNot Nothing Then objRS.Dispose()
        End Try
    End Function

End Class
