Option Strict Off
Option Explicit On
Imports P3DataLib
''' <summary>
''' Holds one unit_type row in memory and moves it to and from the database. Every public method
''' takes co_id and site_id as its scope and rejects a zero site_id or an empty co_id before
''' touching the table. GetRecord, InsertRecord and UpdateRecord store server time in snapshot_time,
''' so a later UpdateRecord can detect changes made by someone else.
''' </summary>
Public Class clsunit_type
#Region " Member Variables and Properties "

    Private m_unit_type_id As String = ""
    Private m_co_id As String = ""
    ''' <summary>
    ''' Zero means no site. The public methods refuse a site_id argument of 0, though they check the
    ''' argument and not this field.
    ''' </summary>
    Private m_site_id As Long = 0
    Private m_description As String = ""
    ''' <summary>
    ''' Date columns are kept as text, as read from the row. GetRecord fills them, while
    ''' InsertRecord and UpdateRecord let the server set creationdate and lastupdated with GETDATE()
    ''' without copying the values back here.
    ''' </summary>
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time of this object's last read or write, as text. UpdateRecord compares the row's
    ''' lastupdated against it with CDate, so it has to hold a date string before UpdateRecord is
    ''' called.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Each setter below raises its Changed event on every assignment, even when the new value
    ''' equals the old one, so GetRecord fires all eight events when it loads a row.
    ''' </summary>
    Public Event creationdate_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event description_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event site_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event unit_type_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event co_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event lastuser_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event lastupdated_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event enteredby_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Property unit_type_id() As String
        Get
            Return m_unit_type_id
        End Get
        Set(ByVal Value As String)
            m_unit_type_id = Value
            RaiseEvent unit_type_id_Changed(Me, New System.EventArgs)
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
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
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
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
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
#End Region
#Region " Private Functions "
    ''' <summary>
    ''' Trims, truncates to iLen, then doubles single quotes for a SQL literal. Because the doubling
    ''' happens after truncation, the result can exceed iLen: " O'Neil" with 5 gives O''Nei, six
    ''' characters. An iLen of zero or less skips truncation.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Empty input yields the unquoted keyword NULL and anything else yields a quoted literal, so
    ''' the caller must not add its own quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

#End Region
#Region " Public Functions "

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim DataLib As New classDataLib(ConnectionString)
        Try
            'Security Check
            If site_id = 0 Or Len(co_id) < 1 Then
                ' The domain check throws inside Try, so the Catch below wraps this message again
                ' with the method name.
                Dim ex As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            'Create Keys
            If Len(Me.unit_type_id) < 1 Then
                ' Only a blank unit_type_id gets a generated one; a preset id is inserted as it
                ' is.
                Dim clsIDgen As New clsP3IDGen
                ' Assigning through the property rather than the field raises
                ' unit_type_id_Changed.
                Me.unit_type_id = clsIDgen.SetEntityID(co_id, site_id, "unit_type", "unit_type_id")
            End If
            'Set mandatory database values
            Me.m_enteredby = user_id
            'Create the SQL Statement
            strSQL = "    INSERT INTO unit_type ("

            strSQL = strSQL & "unit_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "

            ' INSERT with a SELECT of literal values inserts exactly one row, the same as a VALUES
            ' list.
            strSQL = strSQL & " SELECT "

            strSQL = strSQL & "'" & FixSQL(Me.m_unit_type_id, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(Me.m_description, 35) & "',"
            ' creationdate and lastupdated come from the server clock, not from the member fields.
            strSQL = strSQL & "GETDATE(),"
            ' m_enteredby was just set to user_id, so enteredby and lastuser_id carry the same
            ' user on insert.
            strSQL = strSQL & "'" & FixSQL(Me.m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            DataLib.ExecuteSQL(strSQL)
            ' A separate query after the insert fetches server time for the concurrency check in
            ' UpdateRecord; the & "" turns the value into text.
            Me.snapshot_time = DataLib.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
        Catch ex As System.Exception
            Throw New System.Exception("classunit_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim dt As DataTable
        Dim DataLib As New classDataLib(ConnectionString)
        Try
            'Security Check
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            'check to make sure this record is in the database
            strSQL = "SELECT lastupdated, lastuser_id FROM unit_type "
            ' The lookup uses the same three-part key as the UPDATE below, so a row belonging to
            ' another company or site is reported as not found.
            strSQL = strSQL & " WHERE unit_type_id = '" & Replace(Me.unit_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = DataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", ex)
            End If
            ' An empty lastupdated (length 0 or 1 after & "") skips the check. Otherwise, a stored
            ' time later than snapshot_time means another save happened after this object last
            ' read or wrote the row, and the update stops.
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Dim ex As New System.Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            dt = Nothing
            'Create the SQL Statement
            strSQL = "UPDATE unit_type SET "
            ' unit_type_id is written with its own value, since the WHERE clause matches on it.
            ' co_id, site_id and creationdate are left unchanged.
            strSQL = strSQL & "unit_type_id = '" & FixSQL(m_unit_type_id, 50) & "',"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 35) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            'Where Clause
            strSQL = strSQL & " WHERE unit_type_id = '" & Replace(Me.unit_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            DataLib.ExecuteSQL(strSQL)
            ' Refreshing snapshot_time after the write lets this same object save again without
            ' tripping its own check.
            Me.snapshot_time = DataLib.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            Me.InDatabase = True
        Catch ex As System.Exception
            Throw New System.Exception("classunit_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim DataLib As New classDataLib(ConnectionString)
        Try
            'Security Check
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            'Create the SQL Statement
            strSQL = "DELETE FROM  unit_type"
            'Where Clause
            strSQL = strSQL & " WHERE unit_type_id = '" & Replace(Me.m_unit_type_id, "'", "''") & "'"
            ' Scoping by co_id and site_id means only a row in the caller's company and site can
            ' be removed.
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            'Delete the Record
            DataLib.ExecuteSQL(strSQL)
        Catch ex As System.Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim dt As DataTable
        Dim DataLib As New classDataLib(ConnectionString)
        Try
            'Security Check
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If
            'Create the SQL Statement
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM unit_type WHERE unit_type_id = '" & Replace(Me.unit_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ' GETDATE() is read in the same SELECT, so snapshot_time matches the moment the row
            ' was read.
            dt = DataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
            End If
            Me.snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            Me.unit_type_id = dt.Rows(0).Item("unit_type_id") & ""
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            ' A null site_id becomes 0. The text columns use & "" so that DBNull becomes an empty
            ' string.
            Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
            Me.description = dt.Rows(0).Item("description") & ""
            Me.creationdate = dt.Rows(0).Item("creationdate") & ""
            Me.enteredby = dt.Rows(0).Item("enteredby") & ""
            Me.lastupdated = dt.Rows(0).Item("lastupdated") & ""
            Me.lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
            Me.InDatabase = True
        Catch ex As System.Exception
            Throw New System.Exception("clsunit_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' dt stays Nothing if the query fails before assignment, hence the guard.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    Public Function Setunit_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim strSQL As String
        Dim dt As DataTable
        Dim DataLib As New classDataLib(ConnectionString)
        Try
            ' Takes the numeric tail of each id in this company and site by stripping a prefix as
            ' long as co_id plus site_id, then returns the highest tail plus one, or 1 when no
            ' rows exist. Example: co_id AB, site 12, ids AB127 and AB125 give tails 7 and 5, so
            ' the max is 7 and Total is 8.
            strSQL = "SELECT ISNULL(max(convert(int,right(unit_type_id,(len(unit_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM unit_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = DataLib.GetDataTable(strSQL)
            ' The prefix is rebuilt from the arguments and upper-cased, so the example above
            ' returns AB128.
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))
        Catch ex As System.Exception
            Throw New System.Exception("classunit_type::Setunit_type::Error occured." & ex.ToString, ex)
        Finally
            ' dt stays Nothing if the query throws, so it is disposed only when it was assigned.
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Function
#End Region
End Class
