''' <summary>
''' Reads and writes one entity_prefix row, an entity and its two-character prefix scoped by co_id
''' and site_id, through SQL text built by concatenation. GetRecord loads the row and keeps the
''' server time of that read. UpdateRecord compares that time with the row's lastupdated to refuse
''' overwriting a newer save, so GetRecord must run before UpdateRecord. Insert, update, delete and
''' single-row reads reject a zero site_id or empty co_id. Every method rewraps errors with its
''' method name.
''' </summary>
Public Class clsentity_prefix

#Region "Public Properties"

    Private m_entity As String = ""
    Private m_prefix As String = ""

    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False


#End Region

#Region "Public Events"


    Public Event prefix_Changed As System.EventHandler
    Public Event entity_Changed As System.EventHandler

#End Region

#Region "Private Properties"
    ''' <summary>
    ''' Server time string captured by GetRecord; UpdateRecord uses it as the baseline for its
    ''' concurrency check.
    ''' </summary>
    Private snapshot_time As String

#End Region

#Region "Public Properties"

    Public Property entity() As String
        Get
            entity = m_entity
        End Get
        Set(ByVal Value As String)
            m_entity = Value
            RaiseEvent entity_Changed(Me, New System.EventArgs())

        End Set
    End Property

    Public Property prefix() As String
        Get
            prefix = m_prefix
        End Get
        Set(ByVal Value As String)
            m_prefix = Value
            RaiseEvent prefix_Changed(Me, New System.EventArgs())

        End Set
    End Property

#End Region

#Region "Private Functions"
    ''' <summary>
    ''' Trims and cuts the value, then doubles single quotes so it fits inside a '...' literal. An
    ''' iLen of zero or less means no length limit.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' The value is cut before quotes are doubled, so the result can exceed iLen: with iLen 2,
        ' " O'Neil" trims to "O'Neil", cuts to "O'" and becomes "O''".
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Empty input yields the bare word NULL; any other value comes back cut, escaped and wrapped
    ''' in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

#End Region

#Region "Public Functions"
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim SQL As String
            ' Either a zero site_id or an empty co_id throws here, and the Catch below rewraps it.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", pException)
            End If
            ' The values are sent as literals in an INSERT ... SELECT: entity is cut to 50
            ' characters, prefix to 2 and co_id to 4.
            SQL = "    INSERT INTO entity_prefix ("
            SQL = SQL & "entity,"
            SQL = SQL & "prefix,co_id,site_id) "
            SQL = SQL & " SELECT "
            SQL = SQL & "'" & FixSQL(m_entity, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_prefix, 2) & "',"
            SQL = SQL & "'" & FixSQL(co_id, 4) & "'," & site_id


            DataLib.ExecuteSQL(SQL)
        Catch ex As Exception
            Throw New Exception("classentity_prefix::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", pException)
            End If
            Dim SQL As String
            SQL = "SELECT lastupdated, lastuser_id FROM entity_prefix "
            SQL = SQL & " WHERE entity = '" & Replace(entity, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            ' Reads the stored change stamp and the user who made it, for the concurrency check
            ' below.
            Dim dt As DataTable = DataLib.GetDataTable(SQL)
            If dt.Rows.Count < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Update_Record: Record not found in database! ", pException)
            ElseIf Len(dt.Rows.Item(0).Item("lastupdated") & "") > 1 Then
                ' If the row was saved after this object's read, the update stops. For example,
                ' with a snapshot of 10:00 and a stored stamp of 10:05, it throws and names
                ' lastuser_id.
                If CDate(dt.Rows.Item(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim pException As New Exception()
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows.Item(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", pException)
                End If
            End If
            dt = Nothing

            SQL = "UPDATE entity_prefix SET "
            SQL = SQL & "entity = '" & FixSQL(m_entity, 50) & "',"
            SQL = SQL & "prefix = '" & FixSQL(m_prefix, 2) & "',"
            ' Stamps the row with server time, the same clock that GetRecord's snapshot comes
            ' from.
            SQL = SQL & "lastupdated = GETDATE(),"
            SQL = SQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The row is matched on the current entity value, so this update cannot move the row
            ' to a different entity key.
            SQL = SQL & " WHERE entity = '" & Replace(entity, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            DataLib.ExecuteSQL(SQL)
            Me.InDatabase = True
        Catch ex As Exception
            Throw New Exception("classentity_prefix::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)

        Try
            Dim SQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", pException)
            End If
            SQL = "DELETE FROM  entity_prefix"
            ' Targets the row by the entity value held in the object, within the given company and
            ' site.
            SQL = SQL & " WHERE entity = '" & Replace(m_entity, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            DataLib.ExecuteSQL(SQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub

    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)

        Try

            Dim SQL As String
            ' No domain check runs here; a site_id of 0 simply queries site 0.
            SQL = "SELECT * FROM entity_prefix WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""

            GetAllInDataTable = DataLib.GetDataTable(SQL)
            ' An empty result is treated as an error, so callers get an exception that includes
            ' the SQL rather than an empty table.
            If GetAllInDataTable.Rows.Count < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, pException)
            End If

        Catch ex As Exception
            Throw New Exception("classentity_prefix::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            DataLib = Nothing
        End Try

    End Function

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, _
    ByVal user_id As String)

        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable = Nothing

        Try
            Dim SQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", pException)
            End If
            ' GETDATE() in the same query records the server time of the read, which is later
            ' compared with lastupdated.
            SQL = "SELECT *,GETDATE() AS snapshot_time FROM entity_prefix WHERE entity = '" & Replace(entity, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            dt = DataLib.GetDataTable(SQL)
            If dt.Rows.Count < 1 Then
                Dim pException As New Exception()
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, pException)
            End If
            'load into properties
            snapshot_time = dt.Rows.Item(0).Item("snapshot_time") & ""

            ' Assigning through the properties raises entity_Changed and prefix_Changed; & ""
            ' turns a NULL column into an empty string.
            entity = dt.Rows.Item(0).Item("entity") & ""
            prefix = dt.Rows.Item(0).Item("prefix") & ""


            Me.InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsentity_prefix::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub


    Public Function Setentity_prefixID(ByVal co_id As String, ByVal site_id As Long) As String

        Dim dt As DataTable = Nothing
        Dim DataLib As New P3DataLib.classDataLib(ConnectionString)

        Try
            Dim SQL As String
            ' Strips the co_id-plus-site_id length from each entity, converts the remaining digits
            ' to int and adds one to the maximum. For example, with co_id "AB" and site_id 7,
            ' "AB73" loses 3 characters, leaving 3, so Total is 4.
            SQL = "SELECT ISNULL(max(convert(int,right(entity,(len(entity) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM entity_prefix WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ' Only reads the next number; nothing is written, so the caller must store the ID
            ' itself.
            dt = DataLib.GetDataTable(SQL)
            ' With no rows, ISNULL starts the count at 1, so the result is co_id and site_id
            ' followed by 1. The whole ID is upper-cased.
            Setentity_prefixID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows.Item(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classentity_prefix::Setentity_prefix::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try

    End Function

#End Region

End Class
