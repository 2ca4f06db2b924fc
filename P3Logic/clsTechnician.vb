Option Explicit On

Imports System
Imports System.Data.SqlClient
Imports System.Data
Imports System.Reflection
Imports P3DataLib

''' <summary>
''' Technician row scoped to one company and site, with a Changed event for each property and
''' methods that read, insert, update and delete the row by building SQL text. GetRecord stores the
''' server time of the read in snapshot_time. UpdateRecord compares that time with the row's
''' lastupdated and refuses to save if the row changed since, so a record must be read with
''' GetRecord before it is updated.
''' </summary>
Public Class clstechnician
    Public Event last_name_Changed As System.EventHandler
    Public Event first_name_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event specialty_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event technician_id_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event phone_Changed As System.EventHandler
    Public Event email_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler

    ''' <summary>
    ''' Backing fields. Assigning them directly, as InsertRecord does with m_enteredby, raises no
    ''' Changed event.
    ''' </summary>
    Private m_technician_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = CLng(0)
    Private m_first_name As String = ""
    Private m_last_name As String = ""
    Private m_email As String = ""
    Private m_phone As String = ""
    Private m_specialty As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True after GetRecord or UpdateRecord succeeds. InsertRecord does not change it.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time from GetRecord's query, kept as text. It stays Nothing until GetRecord runs.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each setter raises its Changed event on every assignment, even when the value does not
    ''' change, including each assignment GetRecord makes while loading.
    ''' </summary>
    Public Property technician_id() As String
        Get
            technician_id = m_technician_id
        End Get
        Set(ByVal value As String)
            m_technician_id = value
            RaiseEvent technician_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal value As String)
            m_co_id = value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal value As Long)
            m_site_id = value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property first_name() As String
        Get
            first_name = m_first_name
        End Get
        Set(ByVal value As String)
            m_first_name = value
            RaiseEvent first_name_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property last_name() As String
        Get
            last_name = m_last_name
        End Get
        Set(ByVal value As String)
            m_last_name = value
            RaiseEvent last_name_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property email() As String
        Get
            email = m_email
        End Get
        Set(ByVal value As String)
            m_email = value
            RaiseEvent email_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property phone() As String
        Get
            phone = m_phone
        End Get
        Set(ByVal value As String)
            m_phone = value
            RaiseEvent phone_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property specialty() As String
        Get
            specialty = m_specialty
        End Get
        Set(ByVal value As String)
            m_specialty = value
            RaiseEvent specialty_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal value As String)
            m_creationdate = value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal value As String)
            m_enteredby = value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal value As String)
            m_lastupdated = value
            RaiseEvent lastupdated_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal value As String)
            m_lastuser_id = value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' When iLen is positive, the input is trimmed, cut to iLen characters and then has its quotes
    ''' doubled. Because the quotes are doubled after the cut, the result can be longer than iLen: "
    ''' O'Brien " with iLen 3 becomes O'B and then O''B. When iLen is 0 or less, nothing is cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Microsoft.VisualBasic.Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' Returns a quoted SQL literal, or the bare word NULL for an empty string, so the column
    ''' receives a null rather than ''.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Inserts the current property values as a new row under the given company and site. site_id
    ''' must be at least 1 and co_id must not be empty, or an exception is raised before any SQL
    ''' runs.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim strSQL As String
        Try
            If (site_id < 1) Or (Len(co_id) < 1) Then
                Dim e As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            ' When no id is set, one is taken from clsP3IDGen for the technician table. It is
            ' assigned through the property, which raises technician_id_Changed.
            If Len(technician_id) < 1 Then
                Dim p3IDGen As New clsP3IDGen
                technician_id = p3IDGen.SetEntityID(co_id, site_id, "technician", "technician_id")
            End If
            'Save new user_id for history
            m_enteredby = user_id

            strSQL = "    INSERT INTO technician ("
            strSQL = strSQL & "technician_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "first_name,"
            strSQL = strSQL & "last_name,"
            strSQL = strSQL & "email,"
            strSQL = strSQL & "phone,"
            strSQL = strSQL & "specialty,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT ... SELECT with no FROM clause inserts exactly one row, built from the
            ' literals that follow.
            strSQL = strSQL & " SELECT "
            ' FixSQL caps each text value before it is escaped: 15 characters for ids, 25 for
            ' names and phone, 150 for email and 50 for specialty.
            strSQL = strSQL & "'" & FixSQL(m_technician_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 15) & "',"
            ' site_id is a Long, so it is concatenated without quotes.
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_first_name, 25) & "',"
            strSQL = strSQL & "'" & FixSQL(m_last_name, 25) & "',"
            strSQL = strSQL & "'" & FixSQL(m_email, 150) & "',"
            strSQL = strSQL & "'" & FixSQL(m_phone, 25) & "',"
            strSQL = strSQL & "'" & FixSQL(m_specialty, 50) & "',"
            ' creationdate and lastupdated both come from the server clock, not from the object's
            ' properties.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            objDB.ExecuteSQL(strSQL)

        Catch ex As Exception
            ' Any failure, including the validation throw above, is wrapped with the original
            ' exception's text appended, and the original is kept as InnerException.
            Throw New Exception("classtechnician::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes the object's values over the matching row after an optimistic concurrency check
    ''' against the time GetRecord read it.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim dTbl As DataTable
        Dim strSQL As String
        Try
            If (site_id < 1) Or (Len(co_id) < 1) Then
                Dim e As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            'Check for record changes
            strSQL = "SELECT lastupdated, lastuser_id FROM technician "
            ' The row is found by the current technician_id property together with the company and
            ' site passed in, not the object's own co_id and site_id.
            strSQL = strSQL & " WHERE technician_id = '" & Replace(technician_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dTbl = objDB.GetDataTable(strSQL)
            If dTbl.Rows.Count < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", e)
            End If
            ' The check is skipped when lastupdated is null or empty. Otherwise the row's time
            ' must not be later than snapshot_time. For example, with a snapshot of 10:00:00, a
            ' row another user stamped at 10:05:00 is rejected and that user's id is reported,
            ' while a row stamped at 09:58:00 passes.
            If Len(CStr(dTbl.Rows(0).Item("lastupdated") & "")) > 1 Then
                If CDate(CStr(dTbl.Rows(0).Item("lastupdated") & "")) > CDate(Me.snapshot_time) Then
                    Dim e As New System.Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dTbl.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                End If
            End If
            dTbl = Nothing
            'Save new user_id for history
            strSQL = "UPDATE technician SET "
            strSQL = strSQL & "technician_id = '" & FixSQL(m_technician_id, 15) & "',"
            strSQL = strSQL & "first_name = '" & FixSQL(m_first_name, 25) & "',"
            strSQL = strSQL & "last_name = '" & FixSQL(m_last_name, 25) & "',"
            strSQL = strSQL & "email = '" & FixSQL(m_email, 150) & "',"
            strSQL = strSQL & "phone = '" & FixSQL(m_phone, 25) & "',"
            strSQL = strSQL & "specialty = '" & FixSQL(m_specialty, 50) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Stamping the server time here makes the check fail for any other object whose
            ' snapshot was taken before this save.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE technician_id = '" & Replace(technician_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ' snapshot_time is not refreshed, so lastupdated is now normally later than it. A
            ' further UpdateRecord on this object is then rejected until GetRecord reads the row
            ' again.
            objDB.ExecuteSQL(strSQL)
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classtechnician::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row matching m_technician_id within the given company and site, after the same
    ''' check that site_id and co_id are present. The number of affected rows is not checked.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim strSQL As String
        Try
            If (site_id < 1) Or (Len(co_id) < 1) Then
                Dim e As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            strSQL = "DELETE FROM  technician"
            strSQL = strSQL & " WHERE technician_id = '" & Replace(m_technician_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            objDB.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row for the current technician_id within the given company and site, so
    ''' technician_id must be set before the call. A missing row raises an exception whose message
    ''' includes the SQL text.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim dTbl As DataTable
        Try
            If (site_id < 1) Or (Len(co_id) < 1) Then
                Dim e As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If
            ' GETDATE() in the same SELECT captures the read time on the server clock.
            ' UpdateRecord compares that time with the server-stamped lastupdated, so both times
            ' come from the same clock.
            Dim strSQL As String = "SELECT *,GETDATE() AS snapshot_time FROM technician WHERE technician_id = '" & Replace(technician_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dTbl = objDB.GetDataTable(strSQL)
            If dTbl.Rows.Count < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, e)
            End If
            ' The snapshot is stored first. The remaining values go through the public properties,
            ' so each Changed event fires as the row loads.
            Me.snapshot_time = CStr(dTbl.Rows(0).Item("snapshot_time") & "")
            technician_id = CStr(dTbl.Rows(0).Item("technician_id") & "")
            Me.co_id = CStr(dTbl.Rows(0).Item("co_id") & "")
            ' A null site_id becomes 0. IIf evaluates both branches, which is harmless here
            ' because each branch only reads a value.
            Me.site_id = IIf(IsDBNull(dTbl.Rows(0).Item("site_id")), CLng(0), dTbl.Rows(0).Item("site_id"))
            first_name = CStr(dTbl.Rows(0).Item("first_name") & "")
            last_name = CStr(dTbl.Rows(0).Item("last_name") & "")
            email = CStr(dTbl.Rows(0).Item("email") & "")
            phone = CStr(dTbl.Rows(0).Item("phone") & "")
            specialty = CStr(dTbl.Rows(0).Item("specialty") & "")
            creationdate = CStr(dTbl.Rows(0).Item("creationdate") & "")
            enteredby = CStr(dTbl.Rows(0).Item("enteredby") & "")
            lastupdated = CStr(dTbl.Rows(0).Item("lastupdated") & "")
            lastuser_id = CStr(dTbl.Rows(0).Item("lastuser_id") & "")
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clstechnician::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed whether the load succeeds or fails.
            If Not dTbl Is Nothing Then dTbl.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Computes the next id for the company and site. For each row, the leading co_id plus site
    ''' digits are stripped by length, the rest is converted to int, and the maximum plus one is
    ''' taken, or 1 when there are no rows. For example, with co_id AB, site 3 and ids AB31 to
    ''' AB312, the prefix AB3 has length 3, the highest suffix is 12, and the result is AB313,
    ''' trimmed and upper-cased.
    ''' </summary>
    Public Function SettechnicianID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim objDB As New classDataLib(basLogic.ConnectionString)
        Dim dTbl As DataTable
        Dim strSQL As String
        Try
            strSQL = "SELECT ISNULL(max(convert(int,right(technician_id,(len(technician_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM technician WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dTbl = objDB.GetDataTable(strSQL)
            SettechnicianID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(dTbl.Rows(0).Item("Total") & "")))
        Catch ex As Exception
            Throw New Exception("classtechnician::Settechnician::Error occured." & ex.ToString, ex)
        Finally
            If Not dTbl Is Nothing Then dTbl.Dispose()
        End Try
    End Function

End Class
