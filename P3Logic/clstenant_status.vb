' Holds one tenant_status row in memory and moves it to and from the database through SQL text
' built by hand. Each property setter stores its value and raises that property's Changed event.
' GetRecord loads a row by tenant_status_id, co_id and site_id and keeps the server's read time in
' snapshot_time, which UpdateRecord compares with the row's lastupdated before it writes.
' InsertRecord fills an empty key from an ID generator before inserting, and Settenant_statusID
' works out the next key from the rows already stored. Each database method opens its own
' classDataLib on ConnectionString and rethrows any error wrapped in a new exception that keeps
' the original as its inner exception.
Option Strict Off
Option Explicit On

Imports System
Imports P3DataLib
Imports P3Logic.basLogic
Imports VB = Microsoft.VisualBasic
Public Class clstenant_status


    ' local variable(s) to hold property value(s)
    Private m_tenant_status_id As String = ""    ' Local copy
    Public Event tenant_status_id_Changed As EventHandler
    Private m_co_id As String = ""    ' Local copy
    Public Event co_id_Changed As EventHandler
    Private m_site_id As Long = 0    ' Local copy
    Public Event site_id_Changed As EventHandler
    Private m_tenant_status_code As Long = 0    ' Local copy
    Public Event tenant_status_code_Changed As EventHandler
    Private m_description As String = ""    ' Local copy
    Public Event description_Changed As EventHandler
    Private m_creationdate As String = ""    ' Local copy
    Public Event creationdate_Changed As EventHandler
    Private m_enteredby As String = ""    ' Local copy
    Public Event enteredby_Changed As EventHandler
    Private m_lastupdated As String = ""    ' Local copy
    Public Event lastupdated_Changed As EventHandler
    Private m_lastuser_id As String = ""    ' Local copy
    Public Event lastuser_id_Changed As EventHandler
    ''' <summary>
    ''' Set to True only by GetRecord and by a successful UpdateRecord; InsertRecord and
    ''' DeleteRecord leave it as it was.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Filled only by GetRecord, from GETDATE() on the database server, so the comparison in
    ''' UpdateRecord uses the server's clock on both sides.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' The setter raises its Changed event on every assignment, even when the new value equals the
    ''' old one, and GetRecord assigns through these properties, so loading a row raises each
    ''' Changed event once.
    ''' </summary>
    Public Property tenant_status_id() As String
        Get
            tenant_status_id = m_tenant_status_id
        End Get
        Set(ByVal Value As String)
            m_tenant_status_id = Value
            RaiseEvent tenant_status_id_Changed(Me, New System.EventArgs())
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
    Public Property tenant_status_code() As Long
        Get
            tenant_status_code = m_tenant_status_code
        End Get
        Set(ByVal Value As Long)
            m_tenant_status_code = Value
            RaiseEvent tenant_status_code_Changed(Me, New System.EventArgs())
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
    ''' The value is trimmed and cut to iLen characters, and an iLen of 0 or less means no cut.
    ''' Then single quotes are doubled so the value stays one SQL string literal. For example, "
    ''' O'Neil " becomes "O''Neil".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            FixSQL = Replace(VB.Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If

    End Function
    ''' <summary>
    ''' Only an exactly empty string gives the bare word NULL; a string of spaces is trimmed by
    ''' FixSQL to nothing and comes back as two quotes, and "abc" comes back as 'abc' with its
    ''' quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If

    End Function
    ''' <summary>
    ''' The co_id and site_id columns take the parameters, not this object's fields, and user_id
    ''' goes into both enteredby and lastuser_id, while creationdate and lastupdated come from the
    ''' server's GETDATE(). Each text value is trimmed and cut to 15 characters.
    ''' </summary>
    Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim cmdstring As String
        Dim dc As P3DataLib.classDataLib
        dc = New P3DataLib.classDataLib(ConnectionString)


        Try
            ' Or evaluates both sides, and Len of a Nothing string is 0, so a site of 0 or an
            ' empty or missing co_id is rejected before any SQL is built.
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' A new key is made only when none is set; assigning through the property raises
            ' tenant_status_id_Changed.
            If Len(Me.tenant_status_id) < 1 Then
                Dim o_ID As clsP3IDGen
                o_ID = New clsP3IDGen()
                Me.tenant_status_id = o_ID.SetEntityID(co_id, site_id, "tenant_status", "tenant_status_id")
            End If

            ' Written to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id
            cmdstring = "    INSERT INTO tenant_status ("
            cmdstring = cmdstring & "tenant_status_id,"
            cmdstring = cmdstring & "co_id,"
            cmdstring = cmdstring & "site_id,"
            cmdstring = cmdstring & "tenant_status_code,"
            cmdstring = cmdstring & "description,"
            cmdstring = cmdstring & "creationdate,"
            cmdstring = cmdstring & "enteredby,"
            cmdstring = cmdstring & "lastupdated,"
            cmdstring = cmdstring & "lastuser_id) "
            ' INSERT with a SELECT of plain values and no FROM inserts exactly one row.
            cmdstring = cmdstring & " SELECT "
            ' The value is cut to 15 characters before quotes are doubled, so "O'Neil" appears as
            ' 'O''Neil' in the SQL and is stored as O'Neil.
            cmdstring = cmdstring & "'" & FixSQL(m_tenant_status_id, 15) & "',"
            cmdstring = cmdstring & "'" & FixSQL(co_id, 15) & "',"
            ' Numbers are joined into the SQL as bare digits with no quotes.
            cmdstring = cmdstring & "" & site_id & ","
            cmdstring = cmdstring & "" & m_tenant_status_code & ","
            cmdstring = cmdstring & "'" & FixSQL(m_description, 15) & "',"
            cmdstring = cmdstring & "GETDATE(),"
            cmdstring = cmdstring & "'" & FixSQL(m_enteredby, 15) & "',"
            cmdstring = cmdstring & "GETDATE(),"
            cmdstring = cmdstring & "'" & FixSQL(user_id, 15) & "'"


            dc.ExecuteSQL(cmdstring)

            Exit Sub

        Catch e As Exception

            ' The message includes the full text of the caught exception, stack trace included,
            ' and the caught exception is also kept as the inner exception.
            Throw New Exception("classtenant_status::InsertRecord::Error occured." & e.ToString, e)

        End Try

    End Sub
    ''' <summary>
    ''' co_id, site_id and creationdate are not in the SET list, so only the code, description,
    ''' enteredby and the last-update columns change; the WHERE clause matches on the same
    ''' three-part key that GetRecord used.
    ''' </summary>
    Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim cmdstring As String
        Dim dc As P3DataLib.classDataLib
        Dim dt As DataTable
        dc = New P3DataLib.classDataLib(ConnectionString)


        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' This is an optimistic concurrency check. It needs snapshot_time from an earlier
            ' GetRecord on this object. If GetRecord was never called, CDate cannot read the
            ' value and the update fails.
            cmdstring = "SELECT lastupdated, lastuser_id FROM tenant_status "
            ' The key is only quote-doubled here, not trimmed or cut to 15 characters as FixSQL
            ' does.
            cmdstring = cmdstring & " WHERE tenant_status_id = '" & Replace(tenant_status_id, "'", "''") & "'"
            cmdstring = cmdstring & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmdstring = cmdstring & " AND site_id = " & site_id & " "

            dt = dc.GetDataTable(cmdstring)
            If dt.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception())
            ElseIf Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception())
                End If
            End If
            dt = Nothing
            cmdstring = "UPDATE tenant_status SET "
            cmdstring = cmdstring & "tenant_status_id = '" & FixSQL(m_tenant_status_id, 15) & "',"
            cmdstring = cmdstring & "tenant_status_code = " & m_tenant_status_code & "  ,"
            cmdstring = cmdstring & "description = '" & FixSQL(m_description, 15) & "',"
            cmdstring = cmdstring & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            cmdstring = cmdstring & "lastupdated = GETDATE(),"
            cmdstring = cmdstring & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            cmdstring = cmdstring & " WHERE tenant_status_id = '" & Replace(tenant_status_id, "'", "''") & "'"
            cmdstring = cmdstring & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmdstring = cmdstring & " AND site_id = " & site_id & " "

            dc.ExecuteSQL(cmdstring)

            ' Reached only when the key was found by the check above, so the row exists.
            Me.InDatabase = True
            Exit Sub

        Catch e As Exception

            Throw New Exception("classtenant_status::UpdateRecord::Error occured." & e.ToString, e)

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' The key comes from the m_tenant_status_id field together with the co_id and site_id
    ''' parameters. This object's fields keep their values afterwards, so the same data can be
    ''' inserted again with InsertRecord.
    ''' </summary>
    Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim cmdstring As String
        Dim dc As P3DataLib.classDataLib
        dc = New P3DataLib.classDataLib(ConnectionString)


        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            cmdstring = "DELETE FROM  tenant_status"
            cmdstring = cmdstring & " WHERE tenant_status_id = '" & Replace(m_tenant_status_id, "'", "''") & "'"
            cmdstring = cmdstring & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmdstring = cmdstring & " AND site_id = " & site_id & " "


            dc.ExecuteSQL(cmdstring)

            Exit Sub

        Catch e As Exception

            Throw New Exception("classm_company::DeleteRecord::Error occured." & e.ToString, e)

        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Reads by the current tenant_status_id property, so the caller sets that property before
    ''' calling. All nine properties are then overwritten: NULL text columns become empty strings
    ''' and NULL numeric columns become 0.
    ''' </summary>
    Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim cmdstring As String
        Dim dc As P3DataLib.classDataLib
        Dim dt As DataTable

        dc = New P3DataLib.classDataLib(ConnectionString)


        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception())
            End If

            ' GETDATE() in the same SELECT gives the server's time at the moment of the read,
            ' which later becomes snapshot_time.
            cmdstring = "SELECT *,GETDATE() AS snapshot_time FROM tenant_status WHERE tenant_status_id = '" & Replace(tenant_status_id, "'", "''") & "'"
            cmdstring = cmdstring & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmdstring = cmdstring & " AND site_id = " & site_id & " "

            dt = dc.GetDataTable(cmdstring)
            If dt.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & cmdstring, New Exception())
            End If

            ' snapshot_time changes before any property does, so a failure on a later line still
            ' leaves the new snapshot in place.
            snapshot_time = dt.Rows(0)("snapshot_time") & ""

            tenant_status_id = (dt.Rows(0)("tenant_status_id") & "") 'This field should be the same as the one passed in anyway!
            Me.co_id = (dt.Rows(0)("co_id") & "") 'This field should be the same as the one passed in anyway!
            ' IIf evaluates both of its branches before choosing one, and with Option Strict Off
            ' the Object result is converted to Long on assignment.
            Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id")) 'This field should be the same as the one passed in anyway!
            Me.tenant_status_code = IIf(IsDBNull(dt.Rows(0)("tenant_status_code")), 0, dt.Rows(0)("tenant_status_code"))
            Me.description = (dt.Rows(0)("description") & "")
            Me.creationdate = dt.Rows(0)("creationdate") & ""
            Me.enteredby = (dt.Rows(0)("enteredby") & "")
            Me.lastupdated = (dt.Rows(0)("lastupdated") & "")
            Me.lastuser_id = (dt.Rows(0)("lastuser_id") & "")
            Me.InDatabase = True

            Exit Sub

        Catch e As Exception

            Throw New Exception("clstenant_status::GetRecord::Error occured." & e.ToString, e)

        Finally

            ' If GetDataTable threw, dt is still Nothing and nothing is disposed.
            If Not dt Is Nothing Then dt.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Returns the next key without storing it on this object. For example, with co_id "AB", site 3
    ''' and stored keys "AB31" and "AB32", the prefix "AB3" is stripped to leave 1 and 2, so the
    ''' maximum is 2, Total is 3, and the result is "AB33". Unlike the record methods, it does not
    ''' reject a site of 0 or an empty co_id.
    ''' </summary>
    Function Settenant_statusID(ByVal co_id As String, ByVal site_id As Long) As String

        Dim cmdstring As String
        Dim dc As P3DataLib.classDataLib
        Dim dt As DataTable

        dc = New P3DataLib.classDataLib(ConnectionString)

        Try


            ' The prefix length comes from each row's own co_id and site_id. convert(int, ...)
            ' raises a database error if any key in that company and site has a non-numeric tail,
            ' and the Catch below wraps that error.
            cmdstring = "SELECT ISNULL(max(convert(int,right(tenant_status_id,(len(tenant_status_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total " & _
                        "FROM tenant_status " & _
                        "WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ' The aggregate always returns exactly one row, so reading Rows(0) below is valid even
            ' when no keys exist yet.
            dt = dc.GetDataTable(cmdstring)

            ' With no rows for the company and site, ISNULL turns the NULL max into 0, so the
            ' result ends in 1, for example "AB31".
            Settenant_statusID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & ""))

            Exit Function

        Catch e As Exception

            Throw New Exception("classtenant_status::Settenant_status::Error occured." & e.ToString, e)

        Finally

            If Not dt Is Nothing Then dt.Dispose()

        End Try


    End Function

End Class
