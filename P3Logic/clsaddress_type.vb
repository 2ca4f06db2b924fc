' Holds one address_type row in memory and moves it to and from the database through classDataLib,
' building each SQL statement as text. Each property setter stores its value and raises its
' matching _Changed event. GetRecord loads a row by the object's current address_type_id plus the
' given co_id and site_id, and records the server time of that read. UpdateRecord compares that
' time with the row's stored lastupdated before writing, so GetRecord must run first on the same
' object. Every public method refuses a site_id below 1 or an empty co_id, and wraps any failure
' in a new Exception naming the method.
Option Strict Off
Option Explicit On
Imports Microsoft.VisualBasic
Imports System
Imports P3DataLib

Public Class clsaddress_type


    ''' <summary>
    ''' Each event is raised by its property's setter on every assignment, even when the value is
    ''' unchanged, including the assignments GetRecord makes while loading a row.
    ''' </summary>
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event address_type_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler

    Private m_address_type_id As String
    Private m_co_id As String
    ''' <summary>
    ''' A Long, so the Nothing assigned in the constructor, and in GetRecord for a null column,
    ''' becomes 0.
    ''' </summary>
    Private m_site_id As Long
    Private m_description As String
    Private m_creationdate As String
    Private m_enteredby As String
    Private m_lastupdated As String
    Private m_lastuser_id As String
    ''' <summary>
    ''' Set True after a successful GetRecord or UpdateRecord.
    ''' </summary>
    Public InDatabase As Boolean
    ''' <summary>
    ''' Server time returned by GetRecord's query, kept as text; UpdateRecord parses it with CDate,
    ''' so it must be filled by GetRecord before an update.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Starts every field empty and marks the object as not loaded from the database; snapshot_time
    ''' is left unset.
    ''' </summary>
    Public Sub New()
        m_address_type_id = ""
        m_co_id = ""
        m_site_id = Nothing
        m_description = ""
        m_creationdate = ""
        m_enteredby = ""
        m_lastupdated = ""
        m_lastuser_id = ""
        InDatabase = False

    End Sub


    ''' <summary>
    ''' Key used by GetRecord, UpdateRecord and DeleteRecord to find the row, so it must be set
    ''' before GetRecord is called.
    ''' </summary>
    Public Property address_type_id() As String
        Get
            address_type_id = m_address_type_id
        End Get
        Set(ByVal Value As String)
            m_address_type_id = Value
            RaiseEvent address_type_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Trims the value and doubles single quotes so it can sit inside a quoted SQL literal. If
    ''' iLen is above zero, the trimmed value is cut to that many characters before the quotes are
    ''' doubled. For example, "O'Brien" with 15 gives "O''Brien".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then

            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            ' With no limit the quotes are doubled first and the result trimmed afterwards, so
            ' nothing is cut.
            Return Trim(Replace(strIn, "'", "''"))
        End If

    End Function
    ''' <summary>
    ''' Wraps a value for a nullable SQL column: an empty string becomes the bare keyword NULL, and
    ''' anything else passes through FixSQL and is quoted, so "O'Neil" with 0 gives 'O''Neil'.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" + FixSQL(strIn, iLen) + "'"
        End If

    End Function


    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As String
        Dim dlib As New classDataLib(ConnectionString)
        Try

            ' A site_id of 0 or an empty co_id stops the insert before any SQL is built.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)

            End If
            ' A new id is generated only when none was set; assigning through the property raises
            ' address_type_id_Changed.
            If Len(address_type_id) < 1 Then
                Dim genid As New clsP3IDGen
                address_type_id = genid.SetEntityID(co_id, site_id, "address_type", "address_type_id")
            End If

            ' Written to the field directly, so enteredby_Changed is not raised.
            m_enteredby = user_id

            'CREATE SQL Statement
            cmd = "    INSERT INTO address_type ("
            cmd = cmd & "address_type_id,"
            cmd = cmd & "co_id,"
            cmd = cmd & "site_id,"
            cmd = cmd & "description,"
            cmd = cmd & "creationdate,"
            cmd = cmd & "enteredby,"
            cmd = cmd & "lastupdated,"
            cmd = cmd & "lastuser_id) "
            ' INSERT with a SELECT of literal values and no FROM inserts exactly one row.
            cmd = cmd & " SELECT "
            ' Each text value is trimmed, cut to its limit (15, 4, 30 and 15 characters) and has
            ' its quotes doubled; co_id and site_id come from the arguments, not from the object's
            ' own fields.
            cmd = cmd & "'" & FixSQL(m_address_type_id, 15) & "',"
            cmd = cmd & "'" & FixSQL(co_id, 4) & "',"
            cmd = cmd & "" & site_id & ","
            cmd = cmd & "'" & FixSQL(m_description, 30) & "',"
            ' creationdate and lastupdated both take the server clock at insert time; the object's
            ' own creationdate and lastupdated fields are not changed.
            cmd = cmd & "GETDATE(),"
            cmd = cmd & "'" & FixSQL(m_enteredby, 15) & "',"
            cmd = cmd & "GETDATE(),"
            cmd = cmd & "'" & FixSQL(user_id, 15) & "'"
            dlib.ExecuteSQL(cmd)

        Catch ex As Exception
            ' Any failure, including the validation exception above, is rethrown with the
            ' original's full text appended to the message and the original kept as
            ' InnerException.
            Throw New Exception("classaddress_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As String
        Dim obj As DataTable
        Dim dlib As New classDataLib(ConnectionString)
        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)

            End If

            'Check if changed by another user
            cmd = "SELECT lastupdated, lastuser_id FROM address_type "
            ' The row is located by the object's current address_type_id together with the co_id
            ' and site_id arguments.
            cmd = cmd & " WHERE address_type_id = '" & Replace(address_type_id, "'", "''") & "'"
            cmd = cmd & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmd = cmd & " AND site_id = " & site_id & " "
            obj = dlib.GetDataTable(cmd)
            ' No matching row stops the update before anything is written.
            If obj.Rows.Count < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex1)
            Else

                'Check if record was changed during processing
                If Len(obj.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' CDate keeps the time of day, so the stored lastupdated and the snapshot
                    ' taken by GetRecord are compared by date and time. Both
                    ' values come from the server's GETDATE(), so they share one clock.
                    If CDate(obj.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then

                        ' Reached only when the stored lastupdated is later than the snapshot. For
                        ' example, a read at 10:00:05 followed by another user's save at 10:02:00
                        ' lands here. A null lastupdated skips the check, since DBNull & "" gives
                        ' an empty string.
                        Dim ex1 As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & obj.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex1)

                    End If
                End If
            End If
            obj = Nothing

            ' co_id and site_id are not in SET, so only address_type_id, description, enteredby
            ' and the audit columns are written. lastupdated moves to the current server time
            ' while snapshot_time keeps the old read, so a second UpdateRecord needs a fresh
            ' GetRecord or the check above rejects it.
            cmd = "UPDATE address_type SET "

            cmd = cmd & "address_type_id = '" & FixSQL(m_address_type_id, 15) & "',"
            cmd = cmd & "description = '" & FixSQL(m_description, 30) & "',"
            cmd = cmd & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            cmd = cmd & "lastupdated = GETDATE(),"
            cmd = cmd & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The same key as the lookup above, so the row that was checked is the row that is
            ' written.
            cmd = cmd & " WHERE address_type_id = '" & Replace(address_type_id, "'", "''") & "'"
            cmd = cmd & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmd = cmd & " AND site_id = " & site_id & " "
            dlib.ExecuteSQL(cmd)

            InDatabase = True


        Catch ex As Exception
            Throw New Exception("classaddress_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row keyed by m_address_type_id and the co_id and site_id arguments. No
    ''' concurrency check is made, and the object's fields and InDatabase are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As String
        Dim dlib As New classDataLib(ConnectionString)
        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex1)

            End If


            cmd = "DELETE FROM  address_type"
            cmd = cmd & " WHERE address_type_id = '" & Replace(m_address_type_id, "'", "''") & "'"
            cmd = cmd & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmd = cmd & " AND site_id = " & site_id & " "


            dlib.ExecuteSQL(cmd)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' On success every field is overwritten from the first matching row through the property
    ''' setters, so each _Changed event fires once.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dlib As New classDataLib(ConnectionString)
        Dim obj As DataTable

        Try
            Dim cmd As String
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex1 As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex1)

            End If
            ' Quotes in the key values are doubled, but unlike FixSQL the values are neither
            ' trimmed nor cut.
            cmd = "SELECT *,GETDATE() AS snapshot_time FROM address_type WHERE address_type_id = '" & Replace(address_type_id, "'", "''") & "'"
            cmd = cmd & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            cmd = cmd & " AND site_id = " & site_id & " "
            obj = dlib.GetDataTable(cmd)
            If obj.Rows.Count < 1 Then
                Dim ex1 As New Exception
                ' The SQL text is attached to the message to show which key was searched.
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & cmd, ex1)
            Else
                ' Stored first, as text; & "" turns a DBNull column into an empty string, as in
                ' the lines below.
                snapshot_time = obj.Rows(0).Item("snapshot_time") & ""
                address_type_id = obj.Rows(0).Item("address_type_id") & ""
                Me.co_id = obj.Rows(0).Item("co_id") & ""
                ' A null site_id becomes Nothing, which Option Strict Off lets convert to the Long
                ' 0. IIf evaluates both branches, so the column is read either way.
                Me.site_id = IIf(IsDBNull(obj.Rows(0).Item("site_id")), Nothing, obj.Rows(0).Item("site_id"))
                description = obj.Rows(0).Item("description") & ""
                creationdate = obj.Rows(0).Item("creationdate") & ""
                enteredby = obj.Rows(0).Item("enteredby") & ""
                lastupdated = obj.Rows(0).Item("lastupdated") & ""
                lastuser_id = obj.Rows(0).Item("lastuser_id") & ""

                InDatabase = True

            End If

        Catch ex As Exception
            Throw New Exception("clsaddress_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' obj stays Nothing if the query itself failed, hence the check.
            If Not obj Is Nothing Then obj.Dispose()

        End Try
    End Sub

    ''' <summary>
    ''' Returns the next id for this co_id and site_id without storing it on the object.
    ''' </summary>
    Public Function Setaddress_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dlib As New classDataLib(ConnectionString)
        Dim obj As DataTable

        Try

            Dim cmd As String
            ' Identifiers are co_id, then site_id, then a number. The prefix length is cut off and
            ' the largest remaining number is incremented. For example, with co_id "AB", site_id 7
            ' and an existing "AB73", the length of "AB7" (3) is removed, leaving 3, and the
            ' result is "AB74". With no matching rows Total is 1 and the result is "AB71".
            cmd = "SELECT ISNULL(max(convert(int,right(address_type_id,(len(address_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM address_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            obj = dlib.GetDataTable(cmd)
            ' Trim(site_id) turns the Long into text, and UCase applies to the whole id, so co_id
            ' "ab" with site_id 7 and Total 4 gives "AB74".
            Setaddress_typeID = UCase(Trim(co_id) + Trim(site_id) + Trim(obj.Rows(0).Item("Total") & ""))


        Catch ex As Exception
            Throw New Exception("classaddress_type::Setaddress_type::Error occured." & ex.ToString, ex)
        Finally
            If Not obj Is Nothing Then obj.Dispose()

        End Try
    End Function

End Class
