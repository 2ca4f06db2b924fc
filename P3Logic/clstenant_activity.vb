Option Strict Off
Option Explicit On

Imports P3DataLib

''' <summary>
''' Holds one tenant_activity row in memory and reads and writes it through classDataLib. Every
''' query is limited to the co_id and site_id passed in, and UpdateRecord uses the server time
''' captured by GetRecord or InsertRecord to refuse changes made by other users in the meantime.
''' </summary>
Public Class clstenant_activity

    ''' <summary>
    ''' Set to True after a successful InsertRecord, UpdateRecord or GetRecord. No shown method sets
    ''' it back to False, including DeleteRecord.
    ''' </summary>
    Public InDatabase As Boolean

    ''' <summary>
    ''' Each setter raises its event on every assignment, even when the value is unchanged.
    ''' GetRecord assigns all ten properties, so loading a row raises all ten events.
    ''' </summary>
    Public Event tenant_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event activity_type_id_Changed As EventHandler
    Public Event tenant_activity_id_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event comment_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    ''' <summary>
    ''' Backing fields start as empty strings or 0. InsertRecord and UpdateRecord write these
    ''' fields, not the properties, into the SQL text.
    ''' </summary>
    Private m_tenant_activity_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_tenant_id As String = ""

    Private m_activity_type_id As String = ""

    Private m_comment As String = ""

    Private m_creationdate As String = ""
    Private m_enteredby As String = ""

    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' Server time from GETDATE(), stored as text. GetRecord fills it in the same query that reads
    ''' the row, and InsertRecord fills it just after inserting. UpdateRecord compares the stored
    ''' lastupdated against it.
    ''' </summary>
    Private snapshot_time As String

    Public Property tenant_activity_id() As String
        Get
            tenant_activity_id = m_tenant_activity_id
        End Get
        Set(ByVal Value As String)
            ' Stores first, then raises the event, so handlers already see the new value.
            m_tenant_activity_id = Value
            RaiseEvent tenant_activity_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_id() As String
        Get
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property activity_type_id() As String
        Get
            activity_type_id = m_activity_type_id
        End Get
        Set(ByVal Value As String)
            m_activity_type_id = Value
            RaiseEvent activity_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property comment() As String
        Get
            comment = m_comment
        End Get
        Set(ByVal Value As String)
            m_comment = Value
            RaiseEvent comment_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Trims the input, cuts it to iLen characters when iLen is positive, and then doubles each
    ''' single quote. For "  O'Neil " with iLen 3, trimming and cutting give "O'N", which becomes
    ''' "O''N". Because quotes are doubled after the cut, the result can be longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If
    End Function
    ''' <summary>
    ''' An empty input becomes the bare SQL keyword NULL, not a quoted string. Any other input is
    ''' cleaned by FixSQL and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If

    End Function

    ''' <summary>
    ''' Needs a nonzero site_id and a non-empty co_id. Fills in a generated id when none is set,
    ''' records user_id as both creator and last user, and lets the server supply creationdate and
    ''' lastupdated.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objDataClass As New classDataLib(ConnectionString)

        Try

            Dim strSQL As String
            ' Or evaluates both tests, and either one failing throws. The Catch below wraps this
            ' exception again, so the caller sees both messages.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            ' Assigning through the property raises tenant_activity_id_Changed. The new id comes
            ' from clsP3IDGen, not from Settenant_activityID in this class.
            If Len(tenant_activity_id) < 1 Then
                Dim objIDGen As New clsP3IDGen
                tenant_activity_id = objIDGen.SetEntityID(co_id, site_id, "tenant_activity", "tenant_activity_id")
            End If

            ' Written to the field directly, so enteredby_Changed is not raised.
            m_enteredby = user_id

            strSQL = "    INSERT INTO tenant_activity ("
            strSQL = strSQL & "tenant_activity_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "tenant_id,"
            strSQL = strSQL & "activity_type_id,"
            strSQL = strSQL & "comment,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT ... SELECT with literal values and no FROM inserts exactly one row.
            strSQL = strSQL & " SELECT "
            ' Ids and user names are cut to 15 characters and co_id to 4. The comment passes
            ' Integer.MaxValue, so in practice it is never shortened.
            strSQL = strSQL & "'" & FixSQL(m_tenant_activity_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            ' co_id and site_id come from the arguments, which hide the properties of the same
            ' name. The object's own m_co_id and m_site_id are neither used nor updated.
            strSQL = strSQL & "" & CStr(site_id) & ","
            strSQL = strSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_activity_type_id, 15) & "',"

            strSQL = strSQL & "'" & FixSQL(m_comment, Integer.MaxValue) & "',"

            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            objDataClass.ExecuteSQL(strSQL)

            ' Read in a second query after the insert, so the snapshot is not earlier than the
            ' lastupdated just written. An UpdateRecord that follows therefore passes its change
            ' check. Appending "" turns DBNull into an empty string.
            snapshot_time = CStr(objDataClass.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & "")
            InDatabase = True

        Catch excep As Exception
            ' The message embeds excep.ToString, so nested failures pile up their full text in the
            ' outer message.
            Throw New Exception("classtenant_activity::InsertRecord::Error occured." & excep.ToString, excep)
        End Try

    End Sub

    ''' <summary>
    ''' Optimistic concurrency. It reads the stored lastupdated and throws if it is later than
    ''' snapshot_time, and only otherwise rewrites the row.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objDataClass As New classDataLib(ConnectionString)
        Dim rsData As DataTable
        Try

            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            strSQL = "SELECT lastupdated, lastuser_id FROM tenant_activity "
            ' The key is only quote-escaped here, not trimmed or cut, so it must match the stored
            ' id exactly.
            strSQL = strSQL & " WHERE tenant_activity_id = '" & Replace(tenant_activity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            rsData = objDataClass.GetDataTable(strSQL)

            If rsData.Rows.Count < 1 Then
                Dim err As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", err)
            End If
            ' The Len > 1 test skips the check when the stored lastupdated is null or empty, and
            ' AndAlso keeps CDate from seeing an empty string. For example, stored 10:05 against a
            ' snapshot of 10:00 throws, naming lastuser_id.
            If Len(CStr(rsData.Rows(0).Item("lastupdated") & "")) > 1 AndAlso CDate(CStr(rsData.Rows(0).Item("lastupdated") & "")) > CDate(snapshot_time) Then
                Dim err As New Exception
                Throw New Exception("Update_Record: This record has been changed by [" & rsData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", err)
            End If

            rsData = Nothing

            ' co_id, site_id and creationdate are not in the SET list, so they keep their stored
            ' values.
            strSQL = "UPDATE tenant_activity SET "
            strSQL = strSQL & "tenant_activity_id = '" & FixSQL(m_tenant_activity_id, 15) & "',"
            strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "activity_type_id = '" & FixSQL(m_activity_type_id, 15) & "',"
            strSQL = strSQL & "comment = '" & FixSQL(m_comment, Integer.MaxValue) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' snapshot_time is not refreshed after this update. A second UpdateRecord on the same
            ' object would find lastupdated later than the old snapshot and throw, so call
            ' GetRecord again between updates.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE tenant_activity_id = '" & Replace(tenant_activity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            objDataClass.ExecuteSQL(strSQL)

            InDatabase = True

        Catch excep As Exception
            Throw New Exception("classtenant_activity::UpdateRecord::Error occured." & excep.ToString, excep)
        Finally
            objDataClass = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' Deletes by m_tenant_activity_id within the given co_id and site_id, with no lastupdated
    ''' check. InDatabase and the in-memory fields are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objDataClass As New classDataLib(ConnectionString)

        Try

            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            strSQL = "DELETE FROM  tenant_activity"
            strSQL = strSQL & " WHERE tenant_activity_id = '" & Replace(m_tenant_activity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            objDataClass.ExecuteSQL(strSQL)

        Catch excep As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & excep.ToString, excep)
        Finally
            objDataClass = Nothing
        End Try

    End Sub

    ''' <summary>
    ''' tenant_activity_id must already be set, because it is the lookup key. The row and the server
    ''' time come back in one query, so snapshot_time matches the moment the row was read.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDataClass As New classDataLib(ConnectionString)
        Dim rsData As DataTable

        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", err)
            End If
            ' SELECT * brings back every column, and the properties below read the columns by
            ' name.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM tenant_activity WHERE tenant_activity_id = '" & Replace(tenant_activity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            rsData = objDataClass.GetDataTable(strSQL)

            If rsData.Rows.Count < 1 Then
                Dim err As New Exception
                ' The not-found message includes the full SQL text, which helps trace which key
                ' was used.
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, err)
            End If
            snapshot_time = CStr(rsData.Rows(0).Item("snapshot_time") & "")
            tenant_activity_id = CStr(rsData.Rows(0).Item("tenant_activity_id") & "")
            Me.co_id = CStr(rsData.Rows(0).Item("co_id") & "")
            ' A null site_id becomes 0. Otherwise the value is converted to Long implicitly, which
            ' Option Strict Off allows. IIf evaluates both branches, which is harmless here.
            Me.site_id = IIf(IsDBNull(rsData.Rows(0).Item("site_id")), 0, rsData.Rows(0).Item("site_id"))
            tenant_id = CStr(rsData.Rows(0).Item("tenant_id") & "")
            activity_type_id = CStr(rsData.Rows(0).Item("activity_type_id") & "")
            comment = CStr(rsData.Rows(0).Item("comment") & "")
            ' Dates arrive as text in whatever format the DataRow value's string conversion gives.
            ' UpdateRecord later parses them back with CDate.
            creationdate = CStr(rsData.Rows(0).Item("creationdate") & "")
            enteredby = CStr(rsData.Rows(0).Item("enteredby") & "")
            lastupdated = CStr(rsData.Rows(0).Item("lastupdated") & "")
            lastuser_id = CStr(rsData.Rows(0).Item("lastuser_id") & "")

            InDatabase = True

        Catch excep As Exception
            Throw New Exception("clstenant_activity::GetRecord::Error occured." & excep.ToString, excep)
        Finally
            ' Releases the DataTable whether the load succeeded or failed.
            If rsData IsNot Nothing Then rsData.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the next id for a company and site, which is co_id, then site_id, then one more than
    ''' the highest numeric suffix, in upper case. SQL finds each suffix by dropping as many leading
    ''' characters as co_id plus site_id has as text. For co_id "AB", site 7 and ids AB71, AB72 and
    ''' AB710, the suffixes are 1, 2 and 10, so the result is "AB711". With no rows, ISNULL gives 0
    ''' and the result is "AB71". A suffix that is not numeric makes the convert fail, and that
    ''' error is wrapped below.
    ''' </summary>
    Public Function Settenant_activityID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim rsCount As DataTable
        Dim objDataClass As New classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            strSQL = "SELECT ISNULL(max(convert(int,right(tenant_activity_id,(len(tenant_activity_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM tenant_activity WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            rsCount = objDataClass.GetDataTable(strSQL)

            ' Trim applies only on this side. On the SQL side, the column co_id is used as stored.
            Settenant_activityID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(rsCount.Rows(0).Item("Total") & "")))


        Catch excep As Exception
            Throw New Exception("classtenant_activity::Settenant_activity::Error occured." & excep.ToString, excep)
        Finally
            If rsCount IsNot Nothing Then rsCount.Dispose()
        End Try
    End Function

End Class
