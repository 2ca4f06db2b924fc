' Holds one reason_type row in memory and moves it to and from the database by building SQL text
' and passing it to a P3DataLib.classDataLib data object. GetRecord loads a row by its id within a
' company and site, copies every column into the properties and stores the server time of the read
' in snapshot_time. UpdateRecord checks that the row still exists and that its lastupdated is not
' later than that snapshot before writing, so GetRecord must run on the same instance first.
' InsertRecord and DeleteRecord need only the id already set, and Setreason_typeID works out the
' next sequential id for a company and site.
Imports Microsoft.VisualBasic
Imports System
Imports System.Math
Imports System.Data


Public Class clsreason_type

    ''' <summary>
    ''' Each setter below raises its matching event every time it runs, even when the new value
    ''' equals the old one, so handlers also fire for every column GetRecord loads.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event Description_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event reason_type_code_Changed As EventHandler
    Public Event reason_type_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler


    ''' <summary>
    ''' Dates are kept as strings exactly as the database text conversion gives them, and the
    ''' database column values are what count, because inserts and updates write GETDATE() rather
    ''' than these fields.
    ''' </summary>
    Dim m_reason_type_id As String = ""
    Dim m_reason_type_code As Long = 0
    Dim m_co_id As String = ""
    Dim m_site_id As Long = 0
    Dim m_Description As String = ""
    Dim m_creationdate As String = ""
    Dim m_lastuser_id As String = ""
    Dim m_enteredby As String = ""
    Dim m_lastupdated As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and by a successful UpdateRecord; no method shown here sets it back
    ''' to False.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Filled only by GetRecord from the server's GETDATE() in the same query that reads the row,
    ''' so the stale-data check in UpdateRecord compares two values from the database clock.
    ''' </summary>
    Private snapshot_time As String

    Public Property reason_type_id() As String
        Get
            Return m_reason_type_id
        End Get
        Set(ByVal Value As String)
            m_reason_type_id = Value
            RaiseEvent reason_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property reason_type_code() As Long
        Get
            Return m_reason_type_code
        End Get
        Set(ByVal Value As Long)
            m_reason_type_code = Value
            RaiseEvent reason_type_code_Changed(Me, New System.EventArgs)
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

    Public Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
            RaiseEvent Description_Changed(Me, New System.EventArgs)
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

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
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

    ''' <summary>
    ''' Trims, cuts to iLen characters, then doubles apostrophes. An iLen of 0 or less keeps the
    ''' full length. The cut comes before doubling, so "O'Neil" with iLen 4 gives "O''Ne".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        'doubles apostrophes to guard against SQL injection attacks
        If iLen > 0 Then
            Return Replace(Microsoft.VisualBasic.Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            'return NULL
            Return "NULL"
        Else
            Return "'" & Me.FixSQL(strIn, iLen) & "'"
        End If
    End Function

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String

            ' A zero site_id or an empty co_id fails this test.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            'check if we need to generate the reason_type_id
            If Len(Me.reason_type_id) < 1 Then
                Dim genid As New clsP3IDGen
                ' An id is generated only when none has been set, and it is assigned through the
                ' property, so reason_type_id_Changed is raised before the insert runs.
                Me.reason_type_id = genid.SetEntityID(co_id, site_id, "reason_type", "reason_type_id")
            End If

            'set the enteredby to the user_id passed in
            m_enteredby = user_id
            ' INSERT ... SELECT with a list of literals and no FROM inserts exactly one row. The
            ' text values are trimmed, cut to 15, 4 or 25 characters and quoted by FixSQL, so a
            ' longer Description is saved shortened with no error raised.
            strSQL = "    INSERT INTO reason_type ("
            strSQL = strSQL & "reason_type_id,"
            strSQL = strSQL & "reason_type_code,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "Description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "lastuser_id,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & Me.FixSQL(m_reason_type_id, 15) & "',"
            ' Numeric values are added unquoted, so a reason_type_code of 7 and a site_id of 3
            ' appear in the SQL as 7 and 3.
            strSQL = strSQL & "" & m_reason_type_code & ","
            ' co_id and site_id are written from the arguments, not from the instance fields, so
            ' the row is placed under whichever company and site the caller passes.
            strSQL = strSQL & "'" & Me.FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & Me.FixSQL(m_Description, 25) & "',"
            ' Both dates are stamped by the server; creationdate and lastupdated on this instance
            ' are left unchanged, and the user_id argument fills lastuser_id and enteredby alike.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & Me.FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "'" & Me.FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE()"
            dl.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' Every method wraps any failure, including its own validation exceptions, in a new
            ' exception whose message carries the method name and the full text of the inner
            ' exception.
            Throw New System.Exception("classreason_type::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable
        Try
            Dim strSQL As String

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If


            'check that the record exists
            strSQL = "SELECT lastupdated, lastuser_id FROM reason_type "
            ' The lookup only doubles apostrophes and does not trim or cut the id, so the id must
            ' match the stored value exactly for the row to be found.
            strSQL = strSQL & " WHERE reason_type_id = '" & Replace(Me.reason_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = dl.GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", ex)
            End If

            'check if the record has been updated since it was loaded into the UI
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                ' CDate keeps the date and time. A change is refused when lastupdated is later
                ' than the snapshot.
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    'the record in the database was changed after this instance was snapshotted
                    Dim ex As New System.Exception
                    ' The message names the user stored in lastuser_id on the newer row. The
                    ' snapshot is not refreshed here, so every later save from this instance fails
                    ' the same way until GetRecord is called again.
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            dt = Nothing

            ' co_id, site_id and creationdate are not in the SET list, so an update cannot move
            ' the row to another company or site or change its creation date.
            strSQL = "UPDATE reason_type SET "
            strSQL = strSQL & "reason_type_id = '" & Me.FixSQL(m_reason_type_id, 15) & "',"
            strSQL = strSQL & "reason_type_code = " & m_reason_type_code & "  ,"
            strSQL = strSQL & "Description = '" & Me.FixSQL(m_Description, 25) & "',"
            strSQL = strSQL & "lastuser_id = '" & Me.FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "enteredby = '" & Me.FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE()"
            strSQL = strSQL & " WHERE reason_type_id = '" & Replace(Me.reason_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            dl.ExecuteSQL(strSQL)
            ' Reached only after ExecuteSQL returns without an exception.
            Me.InDatabase = True
        Catch ex As Exception
            Throw New System.Exception("classreason_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' Matches on the stored id and the company and site passed in; the user_id argument is
            ' not used in the statement.
            strSQL = "DELETE FROM  reason_type"
            strSQL = strSQL & " WHERE reason_type_id = '" & Replace(m_reason_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dl.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If
            ' GETDATE() is returned with the row so that the snapshot time and the row come from
            ' the same database read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM reason_type WHERE reason_type_id = '" & Replace(Me.reason_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = dl.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If
            ' Appending "" turns a DBNull column into an empty string, which is how each text
            ' property below gets "" rather than an error for a NULL column.
            Me.snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            Me.reason_type_id = dt.Rows(0).Item("reason_type_id") & ""
            ' IIf evaluates both branches and returns an Object, which is then converted to Long;
            ' a NULL code or site gives 0.
            Me.reason_type_code = IIf(IsDBNull(dt.Rows(0).Item("reason_type_code")), 0, dt.Rows(0).Item("reason_type_code"))
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
            Me.Description = dt.Rows(0).Item("Description") & ""
            Me.creationdate = dt.Rows(0).Item("creationdate") & ""
            Me.lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
            Me.enteredby = dt.Rows(0).Item("enteredby") & ""
            Me.lastupdated = dt.Rows(0).Item("lastupdated") & ""
            Me.InDatabase = True
        Catch ex As Exception
            Throw New System.Exception("clsreason_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Runs on success and on failure; dt stays Nothing if the query itself threw.
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Sub

    Public Function Setreason_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable
        Dim dl As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' Each existing id is taken to be co_id, then site_id, then a number, so the query
            ' drops that prefix and takes the highest remaining number. For co_id "AB" and site 3
            ' with ids "AB31" and "AB32", the prefix "AB3" is 3 characters long, the tails are 1
            ' and 2, and the result is 2 + 1 = 3, giving "AB33".
            strSQL = "SELECT ISNULL(max(convert(int,right(reason_type_id,(len(reason_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM reason_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = dl.GetDataTable(strSQL)
            ' MAX over no rows yields one row holding NULL, which ISNULL turns into 0, so the first
            ' id for a company and site ends in 1, e.g. "AB31".
            Setreason_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw New System.Exception("classreason_type::Setreason_type::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed whether the query succeeded or not; the id is built before
            ' this runs, so disposing does not affect the returned string.
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Function

End Class
