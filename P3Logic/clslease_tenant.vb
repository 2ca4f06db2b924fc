''' <summary>
''' Holds one lease_tenant row in memory and moves it to and from the database by building SQL text
''' and handing it to P3DataLib.classDataLib. Each property setter stores its value and raises the
''' matching _Changed event. GetRecord loads the row keyed by the lease_id property plus the given
''' co_id and site_id, and keeps the server time of that read in snapshot_time; UpdateRecord
''' compares the row's stored timestamp against it before writing, so GetRecord must run first.
''' Setlease_tenantID builds the next key from co_id, site_id and a counter, and each database
''' method wraps failures in a new Exception carrying the original as inner exception.
''' </summary>
Public Class clslease_tenant

    Public Event relationship_id_Changed As EventHandler
    Public Event lastupdate_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event occupant_rel_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event tenant_id_Changed As EventHandler
    Public Event occupant_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    ''' <summary>
    ''' Fields start as empty strings, 0 or False, so an unloaded object inserts empty text rather
    ''' than NULL for every column except lastupdate, which FixDate turns into NULL.
    ''' </summary>
    Private m_lease_id As String = ""
    Private m_tenant_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_roommate As Boolean = False
    Private m_occupant As Boolean = False
    Private m_occupant_rel_id As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdate As String = ""
    Private m_lastuser_id As String = ""
    Private m_relationship_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time captured by GetRecord and compared with the row's timestamp in UpdateRecord;
    ''' nothing else assigns it.
    ''' </summary>
    Private snapshot_time As String

    Public Event roommate_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler

    Public Event lease_id_Changed As EventHandler
    Public Event site_id_Changed As EventHandler

    ''' <summary>
    ''' Every setter raises its event unconditionally, even when the new value equals the old one,
    ''' so GetRecord fires all of them on each load.
    ''' </summary>
    Public Property lease_id() As String
        Get
            Return m_lease_id
        End Get
        Set(ByVal Value As String)
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_id() As String
        Get
            Return m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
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
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property roommate() As Boolean
        Get
            Return m_roommate
        End Get
        Set(ByVal Value As Boolean)
            m_roommate = Value
            RaiseEvent roommate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property occupant() As Boolean
        Get
            Return m_occupant
        End Get
        Set(ByVal Value As Boolean)
            m_occupant = Value
            RaiseEvent occupant_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property occupant_rel_id() As String
        Get
            Return m_occupant_rel_id
        End Get
        Set(ByVal Value As String)
            m_occupant_rel_id = Value
            RaiseEvent occupant_rel_id_Changed(Me, New System.EventArgs())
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
    Public Property lastupdate() As String
        Get
            Return m_lastupdate
        End Get
        Set(ByVal Value As String)
            m_lastupdate = Value
            RaiseEvent lastupdate_Changed(Me, New System.EventArgs())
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
    Public Property relationship_id() As String
        Get
            Return m_relationship_id
        End Get
        Set(ByVal Value As String)
            m_relationship_id = Value
            RaiseEvent relationship_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Trims, cuts to iLen characters when iLen is positive, then doubles single quotes. Because
    ''' truncation happens before doubling, the result can exceed iLen: with iLen 4, "AB'CD" becomes
    ''' "AB'C" and then "AB''C", five characters. A zero or negative iLen applies no length limit.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return (Replace(Left(Trim(strIn), iLen), "'", "''"))
        Else
            Return (Trim(Replace(strIn, "'", "''")))
        End If
    End Function
    ''' <summary>
    ''' Returns the bare word NULL for an empty string so the column gets a real NULL; any other
    ''' text is quoted. Callers pass -1, so the text is not length-limited.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return ("NULL")
        Else
            Return ("'" + FixSQL(strIn, iLen) + "'")
        End If
    End Function
    ''' <summary>
    ''' Inserts a new row using the co_id and site_id arguments, not the co_id and site_id
    ''' properties. user_id is written both as enteredby and lastuser_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim sSQL As String
        Dim objDL As P3DataLib.classDataLib
        ' The data object is created before the Try, so a failure here reaches the caller without
        ' the class's wrapping message.
        objDL = New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If

            ' Overwrites the property's backing field, so after the insert the object reports the
            ' inserting user as enteredby.
            m_enteredby = user_id

            sSQL = "    INSERT INTO lease_tenant ("
            sSQL = sSQL & "lease_id,"
            sSQL = sSQL & "tenant_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "site_id,"
            sSQL = sSQL & "roommate,"
            sSQL = sSQL & "occupant,"
            sSQL = sSQL & "occupant_rel_id,"
            sSQL = sSQL & "creationdate,"
            sSQL = sSQL & "enteredby,"
            sSQL = sSQL & "lastupdate,"
            sSQL = sSQL & "lastuser_id,"
            sSQL = sSQL & "relationship_id) "

            ' INSERT with a SELECT that has no FROM yields exactly one row of literal values.
            sSQL = sSQL & " SELECT "
            ' Key and id columns are cut to 15 characters and co_id to 4; a longer lease_id is
            ' stored truncated, which then no longer matches the untruncated value used later in
            ' WHERE clauses.
            sSQL = sSQL & "'" & FixSQL(m_lease_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
            sSQL = sSQL & "" & site_id & ","

            ' Booleans are written as -1 for True and 0 for False.
            If roommate Then
                sSQL = sSQL & -1 & ","
            Else
                sSQL = sSQL & 0 & ","
            End If

            If occupant Then
                sSQL = sSQL & -1 & ","
            Else
                sSQL = sSQL & 0 & ","
            End If

            sSQL = sSQL & "'" & FixSQL(m_occupant_rel_id, 15) & "',"
            ' creationdate comes from the server clock; whatever the creationdate property holds
            ' is ignored on insert.
            sSQL = sSQL & "GETDATE()" & ","
            sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & FixDate(m_lastupdate, -1) & ","
            sSQL = sSQL & "'" & FixSQL(user_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(m_relationship_id, 15) & "'"

            objDL.ExecuteSQL(sSQL)

        Catch ex As Exception
            Throw New System.Exception("classlease_tenant::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Re-reads the row's timestamp and last user, refuses to save if the row changed after
    ''' GetRecord's snapshot, then rewrites the editable columns. co_id, site_id and creationdate
    ''' are not in the SET list; they only select the row.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim sSQL As String
        Dim objDL As P3DataLib.classDataLib
        Dim dt As DataTable
        objDL = New P3DataLib.classDataLib(ConnectionString)

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If

            '############################################################################################
            'Check for Changes made to the record since it was read!
            sSQL = "SELECT lastupdated, lastuser_id FROM lease_tenant "
            ' Key values here only have quotes doubled, without the trim and truncation FixSQL
            ' applies, so lease_id must match the stored key exactly.
            sSQL = sSQL & " WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "

            dt = objDL.GetDataTable(sSQL)
            ' Zero matching rows aborts before any write.
            If dt.Rows.Count < 1 Then Throw New System.Exception("Update_Record: Record not found in database! ", New System.Exception())
            ' A stored timestamp of one character or less, including NULL (which becomes "" after
            ' concatenation), skips the check; otherwise a stored time later than snapshot_time
            ' throws and names the user who last saved.
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New System.Exception())
                End If
            End If

            dt = Nothing
            '############################################################################################

            sSQL = "UPDATE lease_tenant SET "
            sSQL = sSQL & "lease_id = '" & FixSQL(m_lease_id, 15) & "',"
            sSQL = sSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"

            ' Same -1/0 encoding of booleans as InsertRecord.
            If roommate Then
                sSQL = sSQL & "roommate = -1  ,"
            Else
                sSQL = sSQL & "roommate = 0   ,"
            End If

            If occupant Then
                sSQL = sSQL & "occupant = -1  ,"
            Else
                sSQL = sSQL & "occupant = 0   ,"
            End If

            sSQL = sSQL & "occupant_rel_id = '" & FixSQL(m_occupant_rel_id, 15) & "',"
            sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' lastupdate is written from the property, so an empty property clears the column to
            ' NULL.
            sSQL = sSQL & "lastupdate = " & FixDate(m_lastupdate, -1) & ","
            sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            sSQL = sSQL & "relationship_id = '" & FixSQL(m_relationship_id, 15) & "'"

            ' The WHERE clause repeats the key lookup used by the concurrency check, so both
            ' statements address the same row.
            sSQL = sSQL & " WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "

            objDL.ExecuteSQL(sSQL)
            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("classlease_tenant::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes rows matching the lease_id field plus the co_id and site_id arguments; no count of
    ''' deleted rows is checked, so a missing row does not raise here.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim sSQL As String
        Dim objDL As P3DataLib.classDataLib
        objDL = New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If

            sSQL = "DELETE FROM  lease_tenant"
            sSQL = sSQL & " WHERE lease_id = '" & Replace(m_lease_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "
            objDL.ExecuteSQL(sSQL)

        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Loads the row whose key is the current lease_id property, so lease_id must be assigned
    ''' before calling.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim sSQL As String
        Dim objDL As P3DataLib.classDataLib
        objDL = New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New System.Exception())
            End If

            ' GETDATE() is returned with the row so snapshot_time reflects the database server's
            ' clock rather than the client's.
            sSQL = "SELECT *,GETDATE() AS snapshot_time FROM lease_tenant WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "

            dt = objDL.GetDataTable(sSQL)

            ' The error text includes the full SQL statement for diagnosis.
            If dt.Rows.Count < 1 Then
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, New System.Exception())
            End If

            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            lease_id = dt.Rows(0).Item("lease_id") & ""
            tenant_id = dt.Rows(0).Item("tenant_id") & ""
            ' Me. is required because the co_id and site_id parameters hide the properties of the
            ' same name.
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            ' NULL columns become 0, which converts to False for the Boolean properties; a stored
            ' -1 converts to True.
            Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
            roommate = IIf(IsDBNull(dt.Rows(0).Item("roommate")), 0, dt.Rows(0).Item("roommate"))
            occupant = IIf(IsDBNull(dt.Rows(0).Item("occupant")), 0, dt.Rows(0).Item("occupant"))
            occupant_rel_id = dt.Rows(0).Item("occupant_rel_id") & ""
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdate = dt.Rows(0).Item("lastupdate") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
            relationship_id = dt.Rows(0).Item("relationship_id") & ""

            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("clslease_tenant::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Runs on success and failure; dt is only disposed if the query returned a table.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Computes the next lease_id for a company and site: for each row it drops a prefix as long as
    ''' that row's co_id plus site_id text, converts the remaining digits to int, takes the maximum
    ''' (0 when there are no rows) and adds 1. With co_id "AB" and site_id 7, existing keys "AB71"
    ''' and "AB72" give suffixes 1 and 2, so Total is 3 and the result is "AB73"; with no rows it is
    ''' "AB71".
    ''' </summary>
    Public Function Setlease_tenantID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim sSQL As String
        Dim dt As DataTable
        Dim objDL As P3DataLib.classDataLib
        objDL = New P3DataLib.classDataLib(ConnectionString)
        Try
            sSQL = "SELECT isnull(max(convert(int,right(lease_id,(len(lease_id) - len(co_id + convert(varchar(15),site_id)))))),0) + 1 AS Total FROM lease_tenant " & _
                "WHERE site_id = " & CStr(site_id) & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = objDL.GetDataTable(sSQL)
            ' The returned key is uppercased, so lowercase letters in co_id become uppercase in
            ' the new lease_id.
            Return (UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0).Item("Total") & "")))
        Catch Ex As Exception
            Throw New System.Exception("classlease_tenant::Setlease_tenant::Error occured." & Ex.ToString, Ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
