' Holds one lease_status row in memory and moves it to and from the database through classDataLib,
' building each SQL statement as concatenated text. Every property setter stores its field and
' raises the matching Changed event, so loading a row through GetRecord fires those events too.
' GetRecord must run before UpdateRecord, because it stores the server time of the read in
' snapshot_time, and UpdateRecord compares that time with the stored lastupdated to refuse
' overwriting a newer change. Every public method first requires a site_id of at least 1 and a
' non-empty co_id, and it wraps any failure in a new exception that carries the original as its
' inner exception.
Option Strict Off
Option Explicit On
Imports P3DataLib

Public Class clslease_status
    ''' <summary>
    ''' Each event is raised on every assignment through its property, even when the value is
    ''' unchanged, and that includes each assignment GetRecord makes while loading a row.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event lease_status_code_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event lease_status_id_Changed As EventHandler

    ''' <summary>
    ''' String fields start as "" and numeric fields start as 0, so Len checks such as the one in
    ''' InsertRecord treat an unset lease_status_id as empty.
    ''' </summary>
    Private m_lease_status_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_lease_status_code As Long = 0
    Private m_description As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' GetRecord and a successful UpdateRecord set this to True, while InsertRecord and
    ''' DeleteRecord leave it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False



    'local variable(s) to hold property value(s)
    Private snapshot_time As String

    ''' <summary>
    ''' UpdateRecord, DeleteRecord and GetRecord use this value, together with co_id and site_id, as
    ''' the key in their WHERE clauses.
    ''' </summary>
    Public Property lease_status_id() As String
        Get
            lease_status_id = m_lease_status_id
        End Get
        Set(ByVal Value As String)
            m_lease_status_id = Value
            RaiseEvent lease_status_id_Changed(Me, New System.EventArgs())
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

    Public Property lease_status_code() As Long
        Get
            lease_status_code = m_lease_status_code
        End Get
        Set(ByVal Value As Long)
            m_lease_status_code = Value
            RaiseEvent lease_status_code_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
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
    ''' With iLen &gt; 0 the input is trimmed and cut to iLen characters before quotes are doubled,
    ''' so the result can be longer than iLen. For example, FixSQL("  O'Neil ", 4) gives "O'Ne" and
    ''' then "O''Ne". With iLen of 0 or less nothing is cut, and the trim happens after the quotes
    ''' are doubled.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    '**************************************************************************
    ' Sets parameters for date type fields
    '**************************************************************************
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' An empty input becomes the bare word NULL without quotes, while any other input is
        ' quoted after FixSQL.
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    '**************************************************************************
    ' NAME: InsertRecord()
    '
    ' INPUT: co_id, site_id, user_id
    '
    ' RETURNS: none
    '
    ' FUNCTION: Write values in lease_status structure into to DB
    '**************************************************************************
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        ' Each call opens its own classDataLib on ConnectionString, and nothing is shared between
        ' the methods.
        Dim objDBAccess As New classDataLib(ConnectionString)
        Dim strSQL As String

        Try

            'DOMAIN LIMITS....
            If site_id < 1 Or Len(co_id) < 1 Then
                ' Because this Throw sits inside the Try, the Catch below wraps it again, so the
                ' caller sees the domain message nested inside the InsertRecord message.
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            'Generate an ID if one hasn't been assinged
            If Len(lease_status_id) < 1 Then
                Dim objIDGen As New clsP3IDGen
                ' An ID is generated only when none is set, and assigning it through the property
                ' raises lease_status_id_Changed.
                lease_status_id = objIDGen.SetEntityID(co_id, site_id, "lease_status", "lease_status_id")
            End If

            'Set the entered by flag
            m_enteredby = user_id


            ' INSERT ... SELECT with a list of literals and no FROM inserts exactly one row. The
            ' column lengths passed to FixSQL cut the values to 15 characters for the ID and user
            ' names, 4 for co_id and 25 for description.
            strSQL = "    INSERT INTO lease_status ("
            strSQL = strSQL & "lease_status_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "lease_status_code,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            strSQL = strSQL & " SELECT "

            strSQL = strSQL & "'" & FixSQL(m_lease_status_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            ' Numeric values are appended without quotes, so site_id and lease_status_code appear
            ' as plain digits.
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "" & m_lease_status_code & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 25) & "',"
            ' Both creationdate and lastupdated take the server's GETDATE(), so m_creationdate and
            ' m_lastupdated are never written, and they are not refreshed after the insert.
            strSQL = strSQL & "GETDATE(),"
            ' m_enteredby was just set to user_id, so enteredby and lastuser_id receive the same
            ' user.
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            objDBAccess.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classlease_status::InsertRecord::Error occured." & ex.ToString(), ex)
        End Try

    End Sub

    '**************************************************************************
    ' NAME: Update_Record()
    '
    ' INPUT: co_id, site_id, user_id
    '
    ' RETURNS: none
    '
    ' FUNCTION: Write values in a lease_status veriable to the database . A check is performed
    '           to prevent overwriting a record that was changed since it was read.
    '**************************************************************************
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDBAccess As New classDataLib(ConnectionString)
        Dim strSQL As String
        Dim rsTemp As DataTable
        Try


            'DOMAIN LIMITS....
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            'VERIFY THAT THIS RECORD HASN'T CHANGED....
            strSQL = "SELECT lastupdated, lastuser_id FROM lease_status "
            ' This check reads with the same three-part key as the UPDATE below, so it looks at
            ' the exact row that would be overwritten.
            strSQL = strSQL & " WHERE lease_status_id = '" & Replace(lease_status_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            rsTemp = objDBAccess.GetDataTable(strSQL)
            If rsTemp.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If
            ' A NULL lastupdated becomes "" through & "", which skips the time comparison and lets
            ' the update proceed.
            If Len(rsTemp.Rows(0).Item("lastupdated") & "") > 1 Then
                ' CDate keeps the time of day on both sides. So the update is refused when the
                ' stored lastupdated is later than snapshot_time, including later the same day.
                If CDate(rsTemp.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Dim ex As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & rsTemp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            ' The UPDATE sets lastupdated to GETDATE(), which is later than the old snapshot_time.
            ' A second UpdateRecord on the same object is therefore refused unless GetRecord runs
            ' again first.
            rsTemp = Nothing


            strSQL = "UPDATE lease_status SET "

            ' lease_status_id is written back with the same value the WHERE clause matches. co_id,
            ' site_id and creationdate are not in the SET list, and enteredby is rewritten with
            ' whatever value the object holds.
            strSQL = strSQL & "lease_status_id = '" & FixSQL(m_lease_status_id, 15) & "',"
            strSQL = strSQL & "lease_status_code = " & m_lease_status_code & "  ,"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 25) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            strSQL = strSQL & " WHERE lease_status_id = '" & Replace(lease_status_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            objDBAccess.ExecuteSQL(strSQL)

            ' InDatabase is set only after ExecuteSQL returns without an exception.
            Me.InDatabase = True

        Catch ex As Exception
            Throw New Exception("classlease_status::UpdateRecord::Error occured." & ex.ToString(), ex)
        Finally

        End Try

    End Sub



    '**************************************************************************
    ' NAME: Delete_Record()
    '
    ' INPUT: co_id, site_id, user_id
    '
    ' RETURNS: none
    '
    ' FUNCTION: Delete the lease_status record from the database
    '**************************************************************************
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDBAccess As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try


            'DOMAIN LIMITS....
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If


            ' The row is matched on m_lease_status_id plus the co_id and site_id arguments, and
            ' the affected row count is not checked here.
            strSQL = "DELETE FROM  lease_status"
            strSQL = strSQL & " WHERE lease_status_id = '" & Replace(m_lease_status_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            objDBAccess.ExecuteSQL(strSQL)


        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString(), ex)
        Finally

        End Try

    End Sub


    '**************************************************************************
    ' NAME: Get_Record()
    '
    ' INPUT: co_id, site_id, user_id
    '
    ' RETURNS: none
    '
    ' FUNCTION: Get values from the database and write to m_lease_status Class
    '**************************************************************************
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDBAccess As New classDataLib(ConnectionString)
        Dim strSQL As String
        Dim rsTemp As DataTable
        Try


            'DOMAIN LIMITS....
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If


            ' Reading GETDATE() in the same query captures the server's time of the read, so the
            ' later check in UpdateRecord compares two server-clock values.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM lease_status WHERE lease_status_id = '" & Replace(lease_status_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            rsTemp = objDBAccess.GetDataTable(strSQL)
            If rsTemp.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
            End If

            ' The time is kept as text and parsed back with CDate in UpdateRecord, so both
            ' conversions depend on the same date format.
            snapshot_time = rsTemp.Rows(0).Item("snapshot_time") & ""

            ' Each of these assignments goes through a property and raises its Changed event,
            ' while snapshot_time above is set directly and raises none.
            lease_status_id = rsTemp.Rows(0).Item("lease_status_id") & ""
            Me.co_id = rsTemp.Rows(0).Item("co_id") & ""
            ' IIf evaluates both branches, and a DBNull site_id or lease_status_code becomes 0.
            Me.site_id = IIf(IsDBNull(rsTemp.Rows(0).Item("site_id")), 0, rsTemp.Rows(0).Item("site_id"))
            lease_status_code = IIf(IsDBNull(rsTemp.Rows(0).Item("lease_status_code")), 0, rsTemp.Rows(0).Item("lease_status_code"))
            description = rsTemp.Rows(0).Item("description") & ""
            creationdate = rsTemp.Rows(0).Item("creationdate") & ""
            enteredby = rsTemp.Rows(0).Item("enteredby") & ""
            lastupdated = rsTemp.Rows(0).Item("lastupdated") & ""
            lastuser_id = rsTemp.Rows(0).Item("lastuser_id") & ""

            Me.InDatabase = True

        Catch ex As Exception
            Throw New Exception("clslease_status::GetRecord::Error occured." & ex.ToString(), ex)
        Finally
            ' If GetDataTable threw, rsTemp is still Nothing, which is why it is checked before
            ' Dispose.
            If Not rsTemp Is Nothing Then
                rsTemp.Dispose()
            End If

        End Try

    End Sub

    '**************************************************************************
    ' Name: Setlease_statusID
    ' Assumes: Reads the next available lease status ID from the lease_status table
    '**************************************************************************
    Public Function Setlease_statusID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim rsTemp As DataTable
        Dim objDBAccess As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' For each row, the SQL strips a prefix as long as the stored co_id plus the digits of
            ' site_id, converts the rest to int and returns the maximum plus one. With co_id "AB",
            ' site 12 and IDs "AB121" and "AB129", the prefix length is 4, the suffixes are 1 and
            ' 9, and Total is 10.
            strSQL = "SELECT ISNULL(max(convert(int,right(lease_status_id,(len(lease_status_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM lease_status WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rsTemp = objDBAccess.GetDataTable(strSQL)

            ' With no rows for this company and site, Total is 1, e.g. "AB121". The prefix here
            ' uses the co_id argument, while the SQL measures the stored co_id column.
            Setlease_statusID = UCase(Trim(co_id) & Trim(site_id) & Trim(rsTemp.Rows(0).Item("Total") & ""))


        Catch ex As Exception
            Throw New Exception("classlease_status::Setlease_status::Error occured." & ex.ToString(), ex)
        Finally
            If Not rsTemp Is Nothing Then
                rsTemp.Dispose()
            End If
        End Try

    End Function

End Class
