Option Strict Off
Option Explicit On

Imports System
Imports System.Linq
Imports System.Data
Imports System.Data.SqlTypes

Imports P3DataLib
Imports System.io

''' <summary>
''' Holds one appliance_type row in memory and moves it to and from the table, keyed by
''' appliance_type_id, co_id and site_id. GetRecord loads the fields and keeps the server time of
''' the read in snapshot_time. UpdateRecord compares that time with the row's lastupdated before
''' writing, so an object is expected to be loaded before it is updated.
''' </summary>
Public Class clsappliance_type
    Private m_appliance_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_description As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord once a row is found, and by UpdateRecord after its write succeeds.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Each property setter below raises its own Changed event on every assignment, even when the
    ''' new value equals the old one. A GetRecord load therefore fires all eight events.
    ''' </summary>
    Public Event lastupdated_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event appliance_type_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event creationdate_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event description_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event site_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event co_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event lastuser_id_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    Public Event enteredby_Changed(ByVal sender As Object, ByVal e As System.EventArgs)
    ''' <summary>
    ''' This key decides which row GetRecord, UpdateRecord and DeleteRecord act on, because each of
    ''' them builds its WHERE clause from it.
    ''' </summary>
    Public Property appliance_type_id() As String
        Get
            appliance_type_id = m_appliance_type_id
        End Get
        Set(ByVal Value As String)
            m_appliance_type_id = Value
            RaiseEvent appliance_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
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
    ''' Filled from the row by GetRecord. The write methods take site_id as a parameter instead and
    ''' do not read this property.
    ''' </summary>
    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal. It trims the value, cuts it to iLen
    ''' characters when iLen is positive, then doubles each single quote. For example, ("  it's ok
    ''' ", 3) trims to "it's ok", cuts to "it'" and returns "it''", so the escaped text can be
    ''' longer than iLen. With an iLen of zero or less nothing is cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' The surrounding quotes are added here, so callers put the result straight into the SQL
    ''' without quotes of their own. iLen is passed unchanged to FixSQL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        'turn "" into NULL else wrap quotes around string
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" + FixSQL(strIn, iLen) + "'"
        End If
    End Function

    'Handles basic data updating-=====================================
    Dim snapshot_time As String

    ''' <summary>
    ''' Inserts the current field values as a new row under the given co_id and site_id. site_id
    ''' must be at least 1 and co_id nonempty, or the method throws before any database call.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim data As New classDataLib(ConnectionString)
        Try
            ' The exception thrown here is caught by the Catch below and rethrown wrapped, so
            ' callers always see the InsertRecord prefix with the inner exception kept.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex2 As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If
            Dim strSQL As String = ""
            ' An empty key is filled from clsP3IDGen.SetEntityID before the insert, and assigning
            ' it through the property raises appliance_type_id_Changed. A key the caller has
            ' already set is used as is.
            If Len(appliance_type_id) < 1 Then
                Dim idgen As New clsP3IDGen
                appliance_type_id = idgen.SetEntityID(co_id, site_id, "appliance_type", "appliance_type_id")
            End If
            ' user_id is stored as both enteredby and lastuser_id. Writing the field directly
            ' skips the enteredby_Changed event.
            m_enteredby = user_id
            strSQL = "    INSERT INTO appliance_type ("
            strSQL = strSQL & "appliance_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT with a SELECT of literals and no FROM adds exactly one row.
            strSQL = strSQL & " SELECT "

            ' The widths passed to FixSQL (15 for ids and users, 4 for co_id, 50 for description)
            ' cut longer trimmed values before their quotes are doubled.
            strSQL = strSQL & "'" + FixSQL(m_appliance_type_id, 15) + "',"
            strSQL = strSQL & "'" + FixSQL(co_id, 4) + "',"
            ' site_id is a Long, so it goes into the SQL as a bare number without quotes.
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" + FixSQL(m_description, 50) + "',"
            ' creationdate and lastupdated come from the server clock through GETDATE(), not from
            ' the object's fields.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" + FixSQL(m_enteredby, 15) + "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" + FixSQL(user_id, 15) + "'"


            data.ExecuteSQL(strSQL)
        Catch exErr As Exception
            Throw New System.Exception("classappliance_type::InsertRecord::Error occured." & exErr.ToString, exErr)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the editable fields back to the row that matches appliance_type_id, co_id and
    ''' site_id. It first runs an optimistic concurrency check against the time stored in
    ''' snapshot_time.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim data As New classDataLib(ConnectionString)
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex2 As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If
            Dim strSQL As String
            ' Reads only the stamp and the last user of the current row, so the refusal message
            ' can name who changed it.
            strSQL = "SELECT lastupdated, lastuser_id FROM appliance_type "
            ' Keys in the WHERE clause only have their quotes doubled. They are not trimmed or cut
            ' as FixSQL does, so they must match the stored values exactly.
            strSQL = strSQL + " WHERE appliance_type_id = '" & Replace(Me.appliance_type_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            Dim dtTemp As DataTable = data.GetDataTable(strSQL)
            If dtTemp.Rows.Count < 1 Then
                Dim ex2 As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", ex2)
            Else
                ' A NULL lastupdated reads as an empty string, so a row that was never stamped
                ' skips the check. Otherwise, a stamp later than snapshot_time means another save
                ' happened after this object was loaded, and the update is refused. For example,
                ' an object loaded at 10:00 and a row stamped 10:05 gives a throw, while a row
                ' stamped 09:55 lets the update proceed.
                If Len(dtTemp.Rows(0).Item("lastupdated") & "") > 1 Then
                    If CDate(dtTemp.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim ex2 As New System.Exception
                        Throw New System.Exception("Update_Record: This record has been changed by [" & dtTemp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex2)
                    End If
                End If
            End If
            dtTemp = Nothing
            strSQL = "UPDATE appliance_type SET "

            ' co_id and site_id are left out of the SET list, so the row stays in its domain.
            ' creationdate is not rewritten either.
            strSQL = strSQL + "appliance_type_id = '" + FixSQL(m_appliance_type_id, 15) + "',"
            strSQL = strSQL + "description = '" + FixSQL(m_description, 50) + "',"
            strSQL = strSQL + "enteredby = '" + FixSQL(m_enteredby, 15) + "',"
            ' The server stamps lastupdated, so later concurrency checks compare one server time
            ' with another.
            strSQL = strSQL + "lastupdated = GETDATE()" + ","
            strSQL = strSQL + "lastuser_id = '" + FixSQL(user_id, 15) + "'"

            strSQL = strSQL + " WHERE appliance_type_id = '" + Replace(Me.appliance_type_id, "'", "''") + "'"
            strSQL = strSQL + " AND co_id = '" + Replace(co_id, "'", "''") + "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            data.ExecuteSQL(strSQL)
            ' snapshot_time is refreshed from the server right after the write. A second
            ' UpdateRecord on the same object then compares against a time no earlier than its own
            ' stamp, and the strict greater-than test does not refuse it.
            snapshot_time = data.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            'NOW RESET InDatabase flag so that INSERT/UPDATE can now be done
            InDatabase = True
        Catch exErr As Exception
            Throw New System.Exception("classappliance_type::UpdateRecord::Error occured." & exErr.ToString, exErr)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Removes the row that matches the object's appliance_type_id and the given co_id and site_id.
    ''' The object's fields and InDatabase are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim data As New classDataLib(ConnectionString)
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex2 As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If
            Dim strSQL As String
            strSQL = "DELETE FROM  appliance_type"
            strSQL = strSQL + " WHERE appliance_type_id = '" + Replace(m_appliance_type_id, "'", "''") + "'"
            strSQL = strSQL + " AND co_id = '" + Replace(co_id, "'", "''") + "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            data.ExecuteSQL(strSQL)
        Catch exErr As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & exErr.ToString, exErr)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row for the current appliance_type_id and the given co_id and site_id into the
    ''' properties, so appliance_type_id must be set before the call.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim data As New classDataLib(ConnectionString)
        Dim dtTemp As DataTable = Nothing
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex2 As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex2)
            End If
            Dim strSQL As String
            ' GETDATE() is read in the same query as the row, so snapshot_time is the server time
            ' at the moment of the read. UpdateRecord later uses it as its baseline.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM appliance_type WHERE appliance_type_id = '" & Replace(Me.appliance_type_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            dtTemp = data.GetDataTable(strSQL)
            If dtTemp.Rows.Count < 1 Then
                Dim ex2 As New System.Exception
                ' The not-found message carries the full SQL text, and the outer Catch then wraps
                ' it with the GetRecord prefix.
                Throw New System.Exception("Record not found in database! " + vbCrLf + vbCrLf + "SQL -> " + strSQL, ex2)
            Else
                ' Appending "" turns a DBNull into an empty string, so no text property holds
                ' Nothing after a load.
                snapshot_time = dtTemp.Rows(0).Item("snapshot_time") & ""
                Me.appliance_type_id = dtTemp.Rows(0).Item("appliance_type_id") & ""
                Me.co_id = dtTemp.Rows(0).Item("co_id") & ""

                ' IIf evaluates both of its arguments, so the item is read either way. With Option
                ' Strict Off, the Object result converts to Long on assignment, and a NULL gives
                ' 0.
                Me.site_id = IIf(IsDBNull(dtTemp.Rows(0).Item("site_id")), 0, dtTemp.Rows(0).Item("site_id")) 'long
                Me.description = dtTemp.Rows(0).Item("description") & ""
                Me.creationdate = dtTemp.Rows(0).Item("creationdate") & ""
                Me.enteredby = dtTemp.Rows(0).Item("enteredby") & ""
                Me.lastupdated = dtTemp.Rows(0).Item("lastupdated") & ""
                Me.lastuser_id = dtTemp.Rows(0).Item("lastuser_id") & ""
            End If
            'Now say that you are currently maintaining a record imported from the database
            InDatabase = True
        Catch exErr As Exception
            Throw New System.Exception("clsappliance_type::GetRecord::Error occured." & exErr.ToString, exErr)
        Finally
            ' Runs on every path, including the not-found throw, so the table is always disposed.
            If dtTemp IsNot Nothing Then dtTemp.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Computes the next key for a co_id and site_id pair. The SQL drops from each stored key a
    ''' prefix as long as co_id plus the site_id digits, converts the rest to int and returns the
    ''' maximum plus 1, or 1 when no rows match. For example, co_id "AB", site_id 3 and keys "AB31"
    ''' and "AB37" give remainders 1 and 7, a Total of 8 and a result of "AB38".
    ''' </summary>
    Public Function Setappliance_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dtTemp As DataTable = Nothing
        Dim data As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            strSQL = "SELECT ISNULL(max(convert(int,right(appliance_type_id,(len(appliance_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM appliance_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dtTemp = data.GetDataTable(strSQL)
            ' Trim on a Long yields its digit string, and UCase makes the whole key upper case.
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(dtTemp.Rows(0).Item("Total") & ""))
        Catch exErr As Exception
            Throw New System.Exception("classappliance_type::Setappliance_type::Error occured." & exErr.ToString, exErr)
        Finally
            If dtTemp IsNot Nothing Then dtTemp.Dispose()
        End Try
    End Function
End Class
