Option Explicit On
Imports Microsoft.VisualBasic
Imports System.Data.SqlClient
Public Class clsvendor_type

    ''' <summary>
    ''' Each _Changed event is raised by its property's setter after the backing field is stored, so
    ''' handlers see the new value; GetRecord assigns through these setters and so raises all eight
    ''' events for every loaded row.
    ''' </summary>
    Public Event vendor_type_id_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event vendor_type_Changed As System.EventHandler


    ''' <summary>
    ''' Key value that GetRecord, UpdateRecord and DeleteRecord match on, together with the co_id
    ''' and site_id passed to them; set it before calling those methods.
    ''' </summary>
    Public Property vendor_type_id() As String
        Get
            Return m_vendor_type_id
        End Get
        Set(ByVal Value As String)
            m_vendor_type_id = Value
            RaiseEvent vendor_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return Me.m_co_id
        End Get
        Set(ByVal Value As String)
            Me.m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            Return Me.m_site_id
        End Get
        Set(ByVal Value As Long)
            Me.m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property vendor_type() As String
        Get
            Return Me.m_vendor_type
        End Get
        Set(ByVal Value As String)
            Me.m_vendor_type = Value
            RaiseEvent vendor_type_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return Me.m_creationdate
        End Get
        Set(ByVal Value As String)
            Me.m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return Me.m_enteredby
        End Get
        Set(ByVal Value As String)
            Me.m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return Me.m_lastupdated
        End Get
        Set(ByVal Value As String)
            Me.m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return Me.m_lastuser_id
        End Get
        Set(ByVal Value As String)
            Me.m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Backing fields start as empty strings or 0, so the getters return "" rather than Nothing on
    ''' a fresh object unless a caller assigns Nothing.
    ''' </summary>
    Private m_vendor_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_vendor_type As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord; InsertRecord and DeleteRecord leave it unchanged,
    ''' and no method here sets it back to False.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Database server time captured by GetRecord and compared by UpdateRecord, so both sides of
    ''' the concurrency check use the server clock rather than the client's.
    ''' </summary>
    Dim snapshot_time As String
    ''' <summary>
    ''' Trims the input, cuts it to iLen characters when iLen is positive, then doubles single
    ''' quotes so the value stays inside a quoted T-SQL literal; e.g. "O'Brien" with iLen 4 becomes
    ''' "O'Br" and then "O''Br", so the result can be longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        Dim strOut As String

        If iLen > 0 Then
            strOut = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            strOut = Trim(Replace(strIn, "'", "''"))
        End If

        FixSQL = strOut

    End Function
    ''' <summary>
    ''' Returns the unquoted word NULL for an empty string, otherwise the cleaned value wrapped in
    ''' single quotes, ready to drop into SQL text.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            FixDate = "NULL"
            Exit Function
        End If

        FixDate = "'" & FixSQL(strIn, iLen) & "'"

    End Function

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbData As New P3DataLib.classDataLib(ConnectionString)
        Dim thisSQL As String
        Try
            ' Or evaluates both sides, which works here because Len of a Nothing string is 0.
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If
            ' An empty key is filled from clsP3IDGen before building the SQL, and the assignment
            ' goes through the property, so vendor_type_id_Changed fires.
            If Len(vendor_type_id) < 1 Then
                Dim setvendor_type_idGen As New clsP3IDGen
                vendor_type_id = setvendor_type_idGen.SetEntityID(co_id, site_id, "vendor_type", "vendor_type_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id

            thisSQL = "    INSERT INTO vendor_type ("
            thisSQL = thisSQL & "vendor_type_id,"
            thisSQL = thisSQL & "co_id,"
            thisSQL = thisSQL & "site_id,"
            thisSQL = thisSQL & "vendor_type,"
            thisSQL = thisSQL & "creationdate,"
            thisSQL = thisSQL & "enteredby,"
            thisSQL = thisSQL & "lastupdated,"
            thisSQL = thisSQL & "lastuser_id) "

            ' INSERT ... SELECT with literal values inserts exactly one row; creationdate and
            ' lastupdated come from GETDATE() on the server, so whatever the creationdate and
            ' lastupdated properties hold is not written.
            thisSQL = thisSQL & " SELECT "


            thisSQL = thisSQL & "'" & FixSQL(Me.m_vendor_type_id, 15) & "',"

            thisSQL = thisSQL & "'" & FixSQL(co_id, 4) & "',"

            ' site_id is a Long and is concatenated as a bare number without quotes.
            thisSQL = thisSQL & "" & site_id & ","

            thisSQL = thisSQL & "'" & FixSQL(Me.m_vendor_type, 40) & "',"

            thisSQL = thisSQL & "GETDATE(),"

            thisSQL = thisSQL & "'" & FixSQL(Me.m_enteredby, 15) & "',"

            thisSQL = thisSQL & "GETDATE(),"

            thisSQL = thisSQL & "'" & FixSQL(user_id, 15) & "'"


            dbData.ExecuteSQL(thisSQL)
        Catch ex As Exception
            ' Every failure, including the validation throw above, is rewrapped with the inner
            ' exception's full text in the message.
            Throw New System.Exception("classvendor_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbData As New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If

            Dim thisDatatable As System.Data.DataTable
            Dim strsql As String

            ' Optimistic concurrency check: re-read the row's lastupdated and compare it with the
            ' snapshot_time that GetRecord stored, so GetRecord must run on this object before
            ' UpdateRecord.
            strsql = "SELECT lastupdated, lastuser_id FROM vendor_type "
            strsql = strsql & " WHERE vendor_type_id = '" & Replace(vendor_type_id, "'", "''") & "'"
            strsql = strsql & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strsql = strsql & " AND site_id = " & site_id & " "
            thisDatatable = dbData.GetDataTable(strsql)
            ' An UPDATE that matched nothing would raise no error, so a missing row is reported
            ' here instead.
            If thisDatatable.Rows.Count < 1 Then
                Throw New System.Exception("Update_Record: Record not found in database! ", New System.Exception())
            End If

            ' Appending "" turns DBNull into "", so a row with no lastupdated skips the check;
            ' e.g. if the row shows 10:05 and the snapshot was taken at 10:00, the save is refused
            ' and the message names lastuser_id.
            If Len(thisDatatable.Rows(0)("lastupdated") & "") > 1 Then
                If CDate(thisDatatable.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New System.Exception("Update_Record: This record has been changed by [" & thisDatatable.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", New System.Exception())
                End If
            End If
            thisDatatable = Nothing

            ' Only vendor_type_id, vendor_type, enteredby, lastupdated and lastuser_id are
            ' written; co_id, site_id and creationdate are left as stored. The WHERE uses the same
            ' vendor_type_id value, so the key is rewritten to itself.
            strsql = "UPDATE vendor_type SET "

            strsql = strsql & "vendor_type_id = '" & FixSQL(Me.m_vendor_type_id, 15) & "',"

            strsql = strsql & "vendor_type = '" & FixSQL(Me.m_vendor_type, 40) & "',"

            strsql = strsql & "enteredby = '" & FixSQL(Me.m_enteredby, 15) & "',"

            strsql = strsql & "lastupdated = " & "GETDATE(),"

            strsql = strsql & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            strsql = strsql & " WHERE vendor_type_id = '" & Replace(vendor_type_id, "'", "''") & "'"
            strsql = strsql & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strsql = strsql & " AND site_id = " & site_id & " "
            dbData.ExecuteSQL(strsql)

            ' snapshot_time is not refreshed here, and lastupdated now holds a later server time,
            ' so a second UpdateRecord on the same object without a new GetRecord fails the
            ' concurrency check.
            Me.InDatabase = True
        Catch ex As Exception
            Throw New System.Exception("classvendor_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
            dbData = Nothing
        End Try
    End Sub
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbData As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim thisSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception())
            End If

            ' The row is matched on the stored key plus the co_id and site_id arguments; user_id
            ' is not used, and deleting a row that is already gone raises no error.
            thisSQL = "DELETE FROM  vendor_type"
            thisSQL = thisSQL & " WHERE vendor_type_id = '" & Replace(m_vendor_type_id, "'", "''") & "'"
            thisSQL = thisSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            thisSQL = thisSQL & " AND site_id = " & site_id & " "
            dbData.ExecuteSQL(thisSQL)

        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
            dbData = Nothing
        End Try

    End Sub
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbData As New P3DataLib.classDataLib(ConnectionString)
        Dim thisDatatable As System.Data.DataTable
        Dim strsql As String
        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New System.Exception())
            End If
            ' GETDATE() is selected alongside the row so the snapshot time comes from the same
            ' server clock that later writes lastupdated.
            strsql = "SELECT *,GETDATE() AS snapshot_time FROM vendor_type WHERE vendor_type_id = '" & Replace(vendor_type_id, "'", "''") & "'"
            strsql = strsql & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strsql = strsql & " AND site_id = " & site_id & " "
            thisDatatable = dbData.GetDataTable(strsql)
            If thisDatatable.Rows.Count < 1 Then
                ' The message includes the SQL text that was run, to show which key, company and
                ' site found no match.
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strsql, New System.Exception())
            End If
            snapshot_time = "" & thisDatatable.Rows(0)("snapshot_time")
            Me.vendor_type_id = "" & thisDatatable.Rows(0)("vendor_type_id")
            Me.co_id = "" & thisDatatable.Rows(0)("co_id")
            ' A null site_id becomes 0; every string column gets "" appended, which turns DBNull
            ' into "".
            Me.site_id = IIf(IsDBNull(thisDatatable.Rows(0)("site_id")), 0, thisDatatable.Rows(0)("site_id"))
            Me.vendor_type = "" & thisDatatable.Rows(0)("vendor_type")
            Me.creationdate = "" & thisDatatable.Rows(0)("creationdate")
            Me.enteredby = "" & thisDatatable.Rows(0)("enteredby")
            Me.lastupdated = "" & thisDatatable.Rows(0)("lastupdated")
            Me.lastuser_id = "" & thisDatatable.Rows(0)("lastuser_id")
            Me.InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("clsvendor_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            If Not thisDatatable Is Nothing Then
                thisDatatable.Dispose()
            End If
            thisDatatable = Nothing
            dbData = Nothing
        End Try
    End Sub
    ''' <summary>
    ''' Computes the next sequential key but does not assign it: the SQL strips the co_id plus
    ''' site_id prefix from each key, converts the rest to int, takes the maximum and adds 1, or
    ''' uses 1 when no rows exist. E.g. co_id "AB" and site_id 7 with keys "AB71" and "AB72" give a
    ''' prefix length of 3, a maximum suffix of 2, and the result "AB73".
    ''' </summary>
    Public Function Setvendor_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim thisDatatable As System.Data.DataTable
        Dim dbData As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            strSQL = "SELECT ISNULL(max(convert(int,right(vendor_type_id,(len(vendor_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM vendor_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            thisDatatable = dbData.GetDataTable(strSQL)
            ' The prefix is built from the trimmed co_id and site_id and then uppercased, so a
            ' lowercase co_id still produces an uppercase key.
            Setvendor_typeID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim("" & thisDatatable.Rows(0)("Total")))
        Catch ex As Exception
            Throw New System.Exception("classvendor_type::Setvendor_type::Error occured." & ex.ToString, ex)
        Finally
            If Not thisDatatable Is Nothing Then
                thisDatatable.Dispose()
            End If
            thisDatatable = Nothing
            dbData = Nothing
        End Try
    End Function
End Class
