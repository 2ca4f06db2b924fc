' Maps one row of the property_type table, scoped by company (co_id) and site (site_id), onto an
' object whose property setters each raise a matching Changed event. GetRecord loads the row
' selected by property_type_id and the co_id and site_id arguments, and keeps the database
' server's current time as a snapshot. UpdateRecord compares the row's lastupdated against that
' snapshot before writing, so GetRecord must run on the same instance before UpdateRecord.
' InsertRecord fills in an empty property_type_id before inserting. All SQL is built by string
' concatenation, with quotes doubled and text cut to column lengths by FixSQL.
Option Strict Off
Option Explicit On
Imports P3DataLib

Public Class clsproperty_type


    ''' <summary>
    ''' Each event fires on every assignment through its property, even when the value is unchanged,
    ''' so GetRecord fires all nine while loading a row.
    ''' </summary>
    Public Event enteredby_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event property_type_code_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event property_type_id_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler

    ''' <summary>
    ''' Key of the row, used with the co_id and site_id arguments in every WHERE clause;
    ''' InsertRecord generates it when empty.
    ''' </summary>
    Private m_property_type_id As String = ""
    Public Property property_type_id() As String
        Get
            property_type_id = m_property_type_id
        End Get
        Set(ByVal Value As String)

            m_property_type_id = Value
            RaiseEvent property_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    '
    ' dirty code to keep the linmgr class going with the introduction of multi-rooting
    '
    Private m_co_id As String = ""
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)

            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' The data methods check their own site_id argument, not this property, against 0.
    ''' </summary>
    Private m_site_id As Long = 0
    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)

            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Written into SQL unquoted, as a number.
    ''' </summary>
    Private m_property_type_code As Long = 0
    Public Property property_type_code() As Long
        Get
            property_type_code = m_property_type_code
        End Get
        Set(ByVal Value As Long)

            m_property_type_code = Value
            RaiseEvent property_type_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Private m_description As String = ""
    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)

            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Only set from the database; InsertRecord stores the server's GETDATE() instead of this
    ''' value.
    ''' </summary>
    Private m_creationdate As String = ""
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)

            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Private m_enteredby As String = ""
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)

            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Private m_lastupdated As String = ""
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)

            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Private m_lastuser_id As String = ""
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)

            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property



    Public Sub New()
        MyBase.New()

    End Sub

    ' support funcs
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time read by GetRecord, as text; UpdateRecord parses it with CDate, so it is needed
    ''' before any update.
    ''' </summary>
    Dim snapshot_time As String
    ''' <summary>
    ''' Example with iLen 4: "  O'Bri  " trims to "O'Bri", cuts to "O'Br", then becomes "O''Br". The
    ''' cut happens before doubling, so the result can be longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            ' Trims and cuts to iLen characters, then doubles single quotes. An iLen of 0 or less
            ' means no cut.
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' An empty input becomes the unquoted SQL keyword NULL; anything else is cleaned by FixSQL and
    ''' wrapped in quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Inserts the current values under the given company and site, stamping creationdate and
    ''' lastupdated with the server's time and recording user_id as both enteredby and lastuser_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim sqlstr As String
            ' A site_id of 0 or an empty co_id stops the call before any SQL runs; this exception
            ' is re-wrapped by the Catch below.
            If site_id = 0 Or Len(co_id) < 1 Then

                Dim loError As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", loError)

            End If
            If Len(property_type_id) < 1 Then
                Dim objIDGen As New clsP3IDGen
                ' Assigning through the property raises property_type_id_Changed.
                property_type_id = objIDGen.SetEntityID(co_id, site_id, "property_type", "property_type_id")
            End If
            ' Set on the field directly, so enteredby_Changed is not raised.
            m_enteredby = user_id
            sqlstr = "    INSERT INTO " & "property_type" & " ("
            sqlstr = sqlstr & "property_type_id" & ","
            sqlstr = sqlstr & "co_id" & ","
            sqlstr = sqlstr & "site_id" & ","
            sqlstr = sqlstr & "property_type_code" & ","
            sqlstr = sqlstr & "description" & ","
            sqlstr = sqlstr & "creationdate" & ","
            sqlstr = sqlstr & "enteredby" & ","
            sqlstr = sqlstr & "lastupdated" & ","
            sqlstr = sqlstr & "lastuser_id" & ") "
            sqlstr = sqlstr & " SELECT "
            sqlstr = sqlstr & "'" & FixSQL(m_property_type_id, 15) & "',"         'property_type_id
            ' co_id and site_id come from the arguments, not from this object's properties.
            sqlstr = sqlstr & "'" & FixSQL(co_id, 4) & "',"         'co_id
            sqlstr = sqlstr & "" & site_id & ","         'site_id
            sqlstr = sqlstr & "" & m_property_type_code & ","         'property_type_code
            sqlstr = sqlstr & "'" & FixSQL(m_description, 35) & "',"         'description
            sqlstr = sqlstr & "GETDATE()," 'creationdate
            sqlstr = sqlstr & "'" & FixSQL(m_enteredby, 15) & "'," 'enteredby
            sqlstr = sqlstr & "GETDATE()," 'lastupdated
            sqlstr = sqlstr & "'" & FixSQL(user_id, 15) & "'" 'lastuser_id
            dl.ExecuteSQL(sqlstr)
        Catch ex As Exception
            ' Every failure, including the checks above, reaches the caller as a new exception
            ' whose message starts with the class and method name and contains the full inner
            ' text.
            Throw New Exception("classproperty_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Saves the current values only if no one has changed the row since GetRecord; co_id, site_id
    ''' and creationdate are never changed by this update.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim dt As DataTable
            Dim sqlstr As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim loError As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", loError)

            End If
            'look for lock conflict
            sqlstr = "SELECT lastupdated, lastuser_id FROM property_type "
            ' The key is only quote-escaped here, not trimmed or cut like in the SET clause.
            sqlstr = sqlstr & " WHERE property_type_id = '" & Replace(property_type_id, "'", "''") & "'"
            sqlstr = sqlstr & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sqlstr = sqlstr & " AND site_id = " & site_id & " "
            dt = dl.GetDataTable(sqlstr)

            If dt.Rows.Count < 1 Then
                Dim loError As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", loError)
            End If

            ' A NULL lastupdated becomes "" after the concatenation, so rows without a timestamp
            ' skip the conflict check.
            If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                ' Example: snapshot 10:00:05, another user saves at 10:02:00, so lastupdated is
                ' later and the save is refused. This object's own save also sets lastupdated to a
                ' later time, so a second UpdateRecord needs a fresh GetRecord first.
                If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim loError As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", loError)
                End If
            End If
            dt = Nothing
            sqlstr = "UPDATE property_type SET "
            ' The key is rewritten from the field, while the WHERE below still matches on the same
            ' value.
            sqlstr = sqlstr & "property_type_id = '" & FixSQL(m_property_type_id, 15) & "',"         'property_type_id
            sqlstr = sqlstr & "property_type_code = " & m_property_type_code & "  ,"         'property_type_code
            sqlstr = sqlstr & "description = '" & FixSQL(m_description, 35) & "',"         'description
            sqlstr = sqlstr & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"         'enteredby
            sqlstr = sqlstr & "lastupdated = GETDATE()," 'lastupdated
            sqlstr = sqlstr & "lastuser_id = '" & FixSQL(user_id, 15) & "'" 'lastuser_id
            sqlstr = sqlstr & " WHERE property_type_id = '" & Replace(property_type_id, "'", "''") & "'"
            sqlstr = sqlstr & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sqlstr = sqlstr & " AND site_id = " & site_id & " "
            dl.ExecuteSQL(sqlstr)
            ' Only reached after ExecuteSQL returns without an exception.
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classproperty_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally


        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row matching this object's key and the given company and site; unlike
    ''' UpdateRecord, there is no check for changes since GetRecord.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim sqlstr As String

            If site_id = 0 Or Len(co_id) < 1 Then

                Dim loError As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", loError)

            End If
            sqlstr = "DELETE FROM  property_type"
            sqlstr = sqlstr & " WHERE property_type_id = '" & Replace(m_property_type_id, "'", "''") & "'"
            sqlstr = sqlstr & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sqlstr = sqlstr & " AND site_id = " & site_id & " "
            dl.ExecuteSQL(sqlstr)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)

        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Fills this object from the row matching property_type_id and the given company and site, so
    ''' property_type_id must be set first.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dl As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim dt As DataTable = Nothing
        Try
            Dim sqlstr As String
            ' Domain Restrictions
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim loError As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", loError)
            End If
            'get the current record
            sqlstr = "SELECT *,GETDATE() AS snapshot_time FROM property_type WHERE property_type_id = '" & Replace(property_type_id, "'", "''") & "'"
            sqlstr = sqlstr & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sqlstr = sqlstr & " AND site_id = " & site_id & " "
            dt = dl.GetDataTable(sqlstr)
            If dt.Rows.Count < 1 Then
                Dim loError As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sqlstr, loError)
            End If

            ' Concatenating with "" turns DBNull into an empty string for each text column.
            snapshot_time = dt.Rows(0)("snapshot_time") & ""
            property_type_id = dt.Rows(0)("property_type_id") & ""
            Me.co_id = dt.Rows(0)("co_id") & ""
            ' IIf evaluates both branches and returns Object, which is converted to Long here
            ' because Option Strict is Off; a NULL number becomes 0.
            Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id"))
            property_type_code = IIf(IsDBNull(dt.Rows(0)("property_type_code")), 0, dt.Rows(0)("property_type_code"))
            description = dt.Rows(0)("description") & ""
            creationdate = dt.Rows(0)("creationdate") & ""
            enteredby = dt.Rows(0)("enteredby") & ""
            lastupdated = dt.Rows(0)("lastupdated") & ""
            lastuser_id = dt.Rows(0)("lastuser_id") & ""
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsproperty_type::GetRecord::Error occured." & ex.ToString, ex)

        Finally
            ' Runs on both success and failure; dt stays Nothing if the query itself failed.
            If Not IsNothing(dt) Then dt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds the next ID as co_id &amp; site_id &amp; the next number for that company and site,
    ''' upper-cased.
    ''' </summary>
    Public Function Setproperty_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim dl As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim sqlstr As String
            ' For each row, the SQL drops as many leading characters as that row's co_id plus
            ' site_id have, reads the rest as an int and takes the max plus 1. Example: co_id
            ' "AB", site 3, highest ID "AB37": 4 - 3 leaves "7", so Total is 8 and the result is
            ' "AB38".
            sqlstr = "SELECT ISNULL(max(convert(int,right(property_type_id,(len(property_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM property_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = dl.GetDataTable(sqlstr)
            ' With no rows for this company and site, ISNULL turns max()'s NULL into 0, so Total
            ' is 1. The whole ID, prefix included, is upper-cased.
            Setproperty_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & ""))
        Catch ex As Exception
            ' Wraps any failure, including an ID whose tail is not numeric, with the class and
            ' method name.
            Throw New Exception("classproperty_type::Setproperty_type::Error occured." & ex.ToString, ex)
        Finally
            If Not IsNothing(dt) Then dt.Dispose()
        End Try
    End Function

End Class
