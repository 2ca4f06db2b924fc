' Holds one occupant row in private fields behind properties, and each setter raises a change
' event. The database methods build SQL text by concatenation, escape quotes through FixSQL or
' Replace, and run it through a classDataLib opened with basLogic.ConnectionString. Each method
' needs a nonzero site_id and a non-empty co_id, and wraps any failure in a new exception.
' GetRecord must run before UpdateRecord: it stores the server time of the read as snapshot_time,
' and UpdateRecord compares that time with the row's lastupdated to refuse saving over changes
' made since. InsertRecord gets an occupant_id from clsP3IDGen when none is set, while
' SetoccupantID works out the next number from the stored ids for the same company and site.
Imports P3DataLib
Public Class clsoccupant
    Public InDatabase As Boolean
    ''' <summary>
    ''' Server time captured by GetRecord in the same query that read the row; UpdateRecord treats
    ''' it as the moment of reading in its conflict check.
    ''' </summary>
    Private snapshot_time As String
    Private m_occupant_id As String = ""
    Private m_tenant_id As String = ""
    Private m_co_id As String = ""
    ''' <summary>
    ''' Zero is also the value that every database method rejects as a missing site.
    ''' </summary>
    Private m_site_id As Long = 0
    Private m_relationship_id As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastuser_id As String = ""
    Private m_lastupdated As String = ""
    ''' <summary>
    ''' Each setter raises its event on every assignment, with no check against the old value, so
    ''' loading a row in GetRecord fires all nine events.
    ''' </summary>
    Public Event lastupdated_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event tenant_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event relationship_id_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event occupant_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler

    Public Property occupant_id() As String
        Get
            Return m_occupant_id
        End Get
        Set(ByVal Value As String)
            m_occupant_id = Value
            RaiseEvent occupant_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property tenant_id() As String
        Get
            Return m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs)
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

    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property relationship_id() As String
        Get
            Return m_relationship_id
        End Get
        Set(ByVal Value As String)
            m_relationship_id = Value
            RaiseEvent relationship_id_Changed(Me, New System.EventArgs)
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

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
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

    ''' <summary>
    ''' Trims, cuts to iLen when iLen is above zero, then doubles single quotes. The cut comes
    ''' before the doubling, so each quote counts as one character, e.g. "O'Neil" with iLen 6
    ''' becomes "O''Neil".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            ' With no length limit, quotes are doubled before trimming and nothing is cut.
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' An empty input becomes the unquoted literal NULL; any other value is passed through FixSQL
    ''' and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
            Exit Function
        End If
        FixDate = "'" & FixSQL(strIn, iLen) & "'"
    End Function

    ''' <summary>
    ''' Writes a new row with INSERT ... SELECT of literal values; creationdate and lastupdated both
    ''' come from the server's GETDATE(), and enteredby and lastuser_id both end up as user_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim lobjDataLib As New classDataLib(basLogic.ConnectionString)

        Dim strSQL As String

        Try
            ' This Throw sits inside the Try, so the Catch below wraps it again, and callers see
            ' the method prefix followed by this message.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myException As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", myException)
            End If

            ' An id is generated only when none is set, from SetEntityID called with the company,
            ' site, table name and column name.
            If Len(occupant_id) < 1 Then
                Dim lobjP3IDGen As New clsP3IDGen
                occupant_id = lobjP3IDGen.SetEntityID(co_id, site_id, "occupant", "occupant_id")
            End If

            ' Assigns the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id

            strSQL = "    INSERT INTO occupant ("
            strSQL = strSQL & "occupant_id,"
            strSQL = strSQL & "tenant_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "relationship_id,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastuser_id,"
            strSQL = strSQL & "lastupdated) "
            strSQL = strSQL & " SELECT "
            ' Each text value is cut to 15 characters (co_id to 4) before quotes are doubled, so a
            ' 20-character tenant_id keeps only its first 15.
            strSQL = strSQL & "'" & FixSQL(m_occupant_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
            ' The company and site written come from the parameters, not from the object's co_id
            ' and site_id properties.
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_relationship_id, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "GETDATE()"

            lobjDataLib.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classoccupant::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads the row's current lastupdated first and throws if the row is missing or has changed
    ''' since GetRecord; only then does it write the editable columns.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim lobjDataLib As New classDataLib(basLogic.ConnectionString)

        Dim ldtbMyTable As System.Data.DataTable
        Dim strSQL As String

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myException As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", myException)
            End If

            strSQL = "SELECT lastupdated, lastuser_id FROM occupant "
            strSQL = strSQL & " WHERE occupant_id = '" & Replace(occupant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ldtbMyTable = lobjDataLib.GetDataTable(strSQL)
            If ldtbMyTable.Rows.Count < 1 Then
                Dim myException As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", myException)
            End If

            ' A NULL lastupdated becomes "" through the & "" conversion, which skips the conflict
            ' check.
            If Len(ldtbMyTable.Rows(0)("lastupdated") & "") > 1 Then
                ' For example, snapshot_time is 10:00 from GetRecord, and another user saves at
                ' 10:05; lastupdated is then 10:05, which is later than 10:00, so the save is
                ' refused and that user's lastuser_id is named. Both times come from the server
                ' clock, but they are compared after a round trip through text and CDate.
                If CDate(ldtbMyTable.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim myException As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & ldtbMyTable.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", myException)
                End If
            End If
            ldtbMyTable = Nothing

            strSQL = "UPDATE occupant SET "
            ' The SET values are truncated to 15 characters, while the WHERE clause below matches
            ' the untruncated occupant_id; co_id, site_id and creationdate are never changed.
            strSQL = strSQL & "occupant_id = '" & FixSQL(m_occupant_id, 15) & "',"
            strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "relationship_id = '" & FixSQL(m_relationship_id, 15) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            ' snapshot_time stays at the earlier read, so GetRecord should run again before
            ' another UpdateRecord, or the check may treat this save as someone else's change.
            strSQL = strSQL & "lastupdated = GETDATE()"
            strSQL = strSQL & " WHERE occupant_id = '" & Replace(occupant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            lobjDataLib.ExecuteSQL(strSQL)

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classoccupant::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Removes the row matched by m_occupant_id together with the given co_id and site_id.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim lobjDataLib As New classDataLib(basLogic.ConnectionString)

        Dim strSQL As String

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myException As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", myException)
            End If

            strSQL = "DELETE FROM  occupant"
            strSQL = strSQL & " WHERE occupant_id = '" & Replace(m_occupant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            lobjDataLib.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' occupant_id must already be set, because it is the key of the lookup; the row's columns and
    ''' the read time are then copied into the object.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim lobjDataLib As New classDataLib(basLogic.ConnectionString)
        Dim ldtbMyTable As System.Data.DataTable
        Dim strSQL As String

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myException As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", myException)
            End If

            ' Taking GETDATE() in the same SELECT ties snapshot_time to the server clock that also
            ' stamps lastupdated on saves.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM occupant WHERE occupant_id = '" & Replace(occupant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ldtbMyTable = lobjDataLib.GetDataTable(strSQL)

            If ldtbMyTable.Rows.Count < 1 Then
                Dim myException As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, myException)
            End If

            ' Concatenating with "" turns DBNull into an empty string and dates into text in the
            ' current culture's format.
            snapshot_time = ldtbMyTable.Rows(0)("snapshot_time") & ""

            occupant_id = ldtbMyTable.Rows(0)("occupant_id") & ""
            tenant_id = ldtbMyTable.Rows(0)("tenant_id") & ""
            ' The Me qualifier is needed because the co_id and site_id parameters hide the
            ' properties of the same name.
            Me.co_id = ldtbMyTable.Rows(0)("co_id") & ""
            ' A NULL site_id is loaded as 0; IIf evaluates both branches before choosing one.
            Me.site_id = IIf(IsDBNull(ldtbMyTable.Rows(0)("site_id")) = True, 0, _
                                      ldtbMyTable.Rows(0)("site_id"))
            relationship_id = ldtbMyTable.Rows(0)("relationship_id") & ""
            creationdate = ldtbMyTable.Rows(0)("creationdate") & ""
            enteredby = ldtbMyTable.Rows(0)("enteredby") & ""
            lastuser_id = ldtbMyTable.Rows(0)("lastuser_id") & ""
            lastupdated = ldtbMyTable.Rows(0)("lastupdated") & ""

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsoccupant::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The table is still Nothing when the failure happens before GetDataTable returns,
            ' which is why it is tested before disposing.
            If Not ldtbMyTable Is Nothing Then
                ldtbMyTable.Dispose()
            End If
        End Try

    End Sub

    ''' <summary>
    ''' Builds the next id as co_id, then site_id, then one more than the largest number found after
    ''' that prefix in stored ids. For example, co_id "AB" and site 12 with stored ids AB121 and
    ''' AB127 give suffixes 1 and 7, so the result is "AB128".
    ''' </summary>
    Public Function SetoccupantID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim ldtbMyTable As System.Data.DataTable
        Dim lobjDataLib As New classDataLib(basLogic.ConnectionString)
        Dim strSQL As String
        Try
            ' Every stored id for the site must end in an integer, or the convert fails and the
            ' call throws. With no rows, ISNULL turns max's NULL into 0, so Total is 1.
            strSQL = "SELECT ISNULL(max(convert(int,right(occupant_id,(len(occupant_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM occupant WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            ldtbMyTable = lobjDataLib.GetDataTable(strSQL)

            ' UCase also upper-cases the co_id prefix, and Trim on the Long site_id turns it into
            ' plain digits.
            SetoccupantID = UCase(Trim(co_id) & Trim(site_id) & Trim(ldtbMyTable.Rows(0)("Total") & ""))

        Catch ex As Exception
            Throw New Exception("classoccupant::Setoccupant::Error occured." & ex.ToString, ex)
        Finally
            If Not ldtbMyTable Is Nothing Then
                ldtbMyTable.Dispose()
            End If
        End Try
    End Function

End Class
