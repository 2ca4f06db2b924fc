' Keeps one tenant_activity_type row in memory and reads, inserts, updates or deletes it with SQL
' text built here and run through classDataLib. Each database method first demands a nonzero
' site_id and a non-empty co_id, and the row is found by id, co_id and site_id together. GetRecord
' loads the fields through the properties and stores the server's read time in snapshot_time.
' UpdateRecord compares that time with the row's lastupdated and refuses to save over a later
' change. Every failure, the checks included, reaches the caller wrapped in a new exception whose
' message carries the inner exception text.
Imports P3DataLib
Public Class clstenant_activity_type
    

    ''' <summary>
    ''' Each of these events is raised by its property setter on every assignment, even when the
    ''' value does not change, and also while GetRecord loads a row.
    ''' </summary>
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Sub New()

    End Sub

    ''' <summary>
    ''' Backing fields start empty or 0, so a new object has no id; InsertRecord and GetRecord both
    ''' act on that id.
    ''' </summary>
    Private m_tenant_activity_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_description As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' Set True only after GetRecord or UpdateRecord finishes without error.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time as text, captured by GetRecord; UpdateRecord reads it with CDate, so it relies
    ''' on a value that GetRecord put there.
    ''' </summary>
    Private snapshot_time As String
    Public Event tenant_activity_type_id_Changed As EventHandler
    Public Property tenant_activity_type_id() As String
        Get
            Return m_tenant_activity_type_id
        End Get
        Set(ByVal Value As String)
            m_tenant_activity_type_id = Value
            RaiseEvent tenant_activity_type_id_Changed(Me, New System.EventArgs())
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
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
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
    ''' Quotes are doubled after trimming and cutting. For example, FixSQL(" ab'c ", 4) gives
    ''' "ab''c". An iLen of zero or less means no cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))

        End If
    End Function
    ''' <summary>
    ''' Wraps non-empty text in quotes for a SQL literal and gives the bare word NULL for an empty
    ''' string; for example FixDate(" a'b ", 0) gives 'a''b'.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        Dim strOut As String
        If strIn = "" Then
            strOut = "NULL"
        Else
            strOut = "'" & FixSQL(strIn, iLen) & "'"
        End If
        Return strOut
    End Function


    ''' <summary>
    ''' Writes a new row using the co_id and site_id arguments rather than the object's own co_id
    ''' and site_id properties; the object's creationdate and lastupdated strings are neither used
    ''' nor refreshed.
    ''' </summary>
    Public Shadows Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        ' Insert DB

        Dim LclDB As New classDataLib(ConnectionString)

        ' The domain checks throw inside the Try, so they come back wrapped by the Catch below
        ' like any database error.
        Try
            Dim strSQL As String
            ' A site_id of 0 or an empty co_id is refused.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", E)
            End If


            ' get next ID
            If Len(tenant_activity_type_id) < 1 Then
                Dim ID As New clsP3IDGen
                ' Runs only when no id was set beforehand; the generated value goes through the
                ' property, so tenant_activity_type_id_Changed fires.
                tenant_activity_type_id = ID.SetEntityID(co_id, site_id, "tenant_activity_type", "tenant_activity_type_id")
            End If

            ' Assigned to the field, not the property, so enteredby_Changed is not raised here.
            m_enteredby = user_id
            strSQL = "    INSERT INTO tenant_activity_type ("

            ' Insert fields
            strSQL = strSQL & "tenant_activity_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            strSQL = strSQL & " SELECT "
            ' Lengths cut here: id 15, co_id 4, description 30, user names 15; site_id is written
            ' below as an unquoted number.
            strSQL = strSQL & "'" & FixSQL(m_tenant_activity_type_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 30) & "',"
            ' creationdate and lastupdated both take the server's current time.
            strSQL = strSQL & "" & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "" & "GETDATE()" & ","

            ' The same user_id fills both enteredby and lastuser_id for a new row.
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            LclDB.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New System.Exception("classtenant_activity_type::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try



    End Sub

    ''' <summary>
    ''' Needs a prior GetRecord on this object for snapshot_time. co_id, site_id and creationdate
    ''' are never in the SET list, so those columns keep their stored values.
    ''' </summary>
    Public Shadows Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim LclDB As New classDataLib(ConnectionString)


        Try
            Dim strSQL As String
            Dim LclRS As DataTable


            If site_id = 0 Or Len(co_id) < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", E)
            End If


            ' Check last update time against changed record
            strSQL = "SELECT lastupdated, lastuser_id FROM tenant_activity_type "
            strSQL = strSQL & " WHERE tenant_activity_type_id = '" & Replace(tenant_activity_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            LclRS = LclDB.GetDataTable(strSQL)
            ' The row is sought with the caller's co_id and site_id, so a mismatch with the loaded
            ' row counts as not found.
            If LclRS.Rows.Count < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", E)
            End If

            ' A NULL lastupdated becomes an empty string here, so the concurrency check is skipped
            ' for such rows.
            If Len(LclRS.Rows(0)!lastupdated & "") > 1 Then
                ' CDate keeps the time of day. A lastupdated later than the read counts as a change
                ' by someone else.
                If CDate(LclRS.Rows(0)!lastupdated & "") > CDate(snapshot_time) Then
                    ' For example, a read at 10:00:05 and a row stamped 10:00:07 stop the save,
                    ' and the message names the user from lastuser_id.
                    Dim E As New System.Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & LclRS.Rows(0)!lastuser_id & "] since it was read! Changes cannot be saved.", E)
                End If
            End If

            LclRS = Nothing

            strSQL = "UPDATE tenant_activity_type SET "

            ' Update fields
            strSQL = strSQL & "tenant_activity_type_id = '" & FixSQL(m_tenant_activity_type_id, 15) & "',"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 30) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' After this stamp the row's lastupdated is later than the stored snapshot_time, which
            ' is not refreshed, so a second UpdateRecord on the same object is normally refused
            ' until GetRecord runs again.
            strSQL = strSQL & "lastupdated = " & "GETDATE()" & ","
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE tenant_activity_type_id = '" & Replace(tenant_activity_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            LclDB.ExecuteSQL(strSQL)
            InDatabase = True


        Catch ex As Exception
            Throw New System.Exception("classtenant_activity_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Removes the row matched by the current id and the caller's co_id and site_id. No row count
    ''' is checked, and InDatabase and the fields are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim LclDB As New classDataLib(ConnectionString)

        Try
            Dim strSQL As String

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", E)
            End If

            strSQL = "DELETE FROM  tenant_activity_type"
            strSQL = strSQL & " WHERE tenant_activity_type_id = '" & Replace(m_tenant_activity_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            LclDB.ExecuteSQL(strSQL)


        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try


    End Sub

    ''' <summary>
    ''' Looks up the row by the id already set on this object, so tenant_activity_type_id must be
    ''' assigned first.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim LclDB As New classDataLib(ConnectionString)
        Dim LclRS As DataTable = Nothing
        Try
            Dim strSQL As String

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", E)
            End If

            ' Get Table
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM tenant_activity_type WHERE tenant_activity_type_id = '" & Replace(tenant_activity_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ' snapshot_time comes from the same server clock that UpdateRecord uses for
            ' lastupdated, so the later comparison uses one clock.
            LclRS = LclDB.GetDataTable(strSQL)
            If LclRS.Rows.Count < 1 Then
                Dim E As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, E)
            End If

            ' Appending "" turns a DBNull column into an empty string; the same pattern is used
            ' for each text field below.
            snapshot_time = LclRS.Rows(0)!snapshot_time & ""

            ' Each assignment goes through its property and raises the matching Changed event.
            tenant_activity_type_id = LclRS.Rows(0)!tenant_activity_type_id & ""
            Me.co_id = LclRS.Rows(0)!co_id & ""
            ' A NULL site_id is loaded as 0.
            Me.site_id = IIf(IsDBNull(LclRS.Rows(0)!site_id), 0, LclRS.Rows(0)!site_id)
            description = LclRS.Rows(0)!description & ""
            creationdate = LclRS.Rows(0)!creationdate & ""
            enteredby = LclRS.Rows(0)!enteredby & ""
            lastupdated = LclRS.Rows(0)!lastupdated & ""
            lastuser_id = LclRS.Rows(0)!lastuser_id & ""

            InDatabase = True
        Catch ex As Exception
            Throw New System.Exception("clstenant_activity_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Runs on success and failure; the field values are already copied out by then.
            If LclRS IsNot Nothing Then LclRS.Dispose()
        End Try


    End Sub

    ' get next ID for tenant activity type
    Public Function Settenant_activity_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim LclRS As DataTable = Nothing
        Dim LclDB As New classDataLib(ConnectionString)
        Dim MyID As String
        Dim strSQL As String
        Try
            ' For each existing id the query drops as many leading characters as co_id plus the
            ' site_id text, reads the rest as an integer and adds 1 to the largest. With co_id
            ' "XY", site_id 5 and ids "XY53" and "XY59", it strips "XY5", finds 9 and returns 10.
            ' An id whose remainder is not a number makes the conversion fail, and that error is
            ' wrapped below.
            strSQL = "SELECT ISNULL(max(convert(int,right(tenant_activity_type_id,(len(tenant_activity_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM tenant_activity_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            LclRS = LclDB.GetDataTable(strSQL)
            ' With no rows, ISNULL turns the NULL MAX into 0, so the first id ends in 1, for
            ' example "AB121".
            MyID = UCase(Trim(co_id) & Trim(site_id) & Trim(LclRS.Rows(0)!Total & ""))
        Catch ex As Exception
            Throw New System.Exception("classtenant_activity_type::Settenant_activity_type::Error occured." & ex.ToString, ex)
        Finally
            If LclRS IsNot Nothing Then LclRS.Dispose()
        End Try

        ' Reached only when the query succeeded, since the Catch throws.
        Return MyID
    End Function
End Class
