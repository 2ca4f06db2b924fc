Option Explicit On 

Imports System.Data.SqlClient
Imports Microsoft.VisualBasic


''' <summary>
''' Holds one subsidy row's column values in memory and maps them to and from the subsidy table.
''' Each record method works on one row identified by subsidy_id, co_id and site_id, and opens its
''' own data object from ConnectionString.
''' </summary>
Public Class clssubsidy

    ' local variable(s) to hold property value(s)
    Private m_subsidy_id As String = ""
    ''' <summary>
    ''' Only filled by GetRecord. InsertRecord, UpdateRecord and DeleteRecord take co_id and site_id
    ''' as parameters and do not read this field.
    ''' </summary>
    Private m_co_id As String = ""
    ''' <summary>
    ''' Zero counts as "not set": every record method rejects a site_id parameter of 0.
    ''' </summary>
    Private m_site_id As Long = 0
    Private m_subsidy_type As String = ""
    Private m_subsidy_amount As Decimal = 0
    Private m_subsidy_percent As Decimal = 0
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True after a successful GetRecord or UpdateRecord. InsertRecord and DeleteRecord
    ''' leave it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Database server time captured by GetRecord. UpdateRecord compares the row's stored
    ''' lastupdated against it, so GetRecord must run on this instance before UpdateRecord.
    ''' </summary>
    Private snapshot_time As String 'used for OptimisticConcurrency Violation check

    ''' <summary>
    ''' Escapes a value for a quoted SQL literal. When iLen is positive, the value is trimmed and
    ''' cut to iLen before single quotes are doubled. For example, "ab'cd" with iLen 3 becomes "ab'"
    ''' and then "ab''", which is 4 characters. When iLen is zero or less, quotes are doubled first
    ''' and the result is then trimmed.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' Returns the bare keyword NULL for an empty string. Any other value is escaped with FixSQL
    ''' and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then Return "NULL"
        Return "'" & FixSQL(strIn, iLen) & "'"
    End Function

    ''' <summary>
    ''' Writes a new subsidy row from the current property values and fills the audit columns from
    ''' user_id and the server clock.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DbObj As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Or evaluates both tests. A site_id of 0 or an empty co_id stops the insert before an
            ' ID is generated or any SQL runs.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            'ID GENERATION
            If Len(subsidy_id) < 1 Then
                Dim id_value As New clsP3IDGen
                subsidy_id = id_value.SetEntityID(co_id, site_id, "subsidy", "subsidy_id")
            End If

            ' Storing the inserting user in the field means a later UpdateRecord on this instance
            ' writes the same enteredby value back.
            m_enteredby = user_id

            'INSERT BASE RECORD
            Dim LocalSQLToExcecute As String
            LocalSQLToExcecute = "    INSERT INTO subsidy ("
            LocalSQLToExcecute += "subsidy_id,"
            LocalSQLToExcecute += "co_id,"
            LocalSQLToExcecute += "site_id,"
            LocalSQLToExcecute += "subsidy_type,"
            LocalSQLToExcecute += "subsidy_amount,"
            LocalSQLToExcecute += "subsidy_percent,"
            LocalSQLToExcecute += "creationdate,"
            LocalSQLToExcecute += "enteredby,"
            LocalSQLToExcecute += "lastupdated,"
            LocalSQLToExcecute += "lastuser_id) "
            ' INSERT ... SELECT with literal values inserts exactly one row. subsidy_id and the
            ' user columns are cut to 15 characters, and co_id to 4.
            LocalSQLToExcecute += " SELECT "
            LocalSQLToExcecute += "'" & FixSQL(m_subsidy_id, 15) & "',"
            LocalSQLToExcecute += "'" & FixSQL(co_id, 4) & "',"
            LocalSQLToExcecute += "" & site_id & ","
            LocalSQLToExcecute += "'" & FixSQL(m_subsidy_type, 15) & "',"
            ' Invariant culture always uses "." as the decimal separator, so 12.5 is written as
            ' 12.5 even where the local format would give 12,5.
            LocalSQLToExcecute += "" & m_subsidy_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            LocalSQLToExcecute += "" & m_subsidy_percent.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' creationdate and lastupdated both come from the server clock, not the client's. This
            ' keeps them comparable with the snapshot_time that GetRecord reads.
            LocalSQLToExcecute += "GETDATE(),"
            LocalSQLToExcecute += "'" & FixSQL(m_enteredby, 15) & "',"
            LocalSQLToExcecute += "GETDATE(),"
            LocalSQLToExcecute += "'" & FixSQL(user_id, 15) & "'"
            DbObj.ExecuteSQL(LocalSQLToExcecute)

        Catch ex As Exception
            ' The wrapper includes the full text of the inner exception, so the domain-check
            ' message above reaches the caller inside this one.
            Throw New Exception("classsubsidy::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves the current property values over an existing row, but only if nobody else has saved
    ''' that row since this instance's GetRecord.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DbObj As New P3DataLib.classDataLib(ConnectionString)
        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strSQL As String

            ' First reads only the stored audit columns of the target row. This both confirms the
            ' row exists and provides the concurrency check's input.
            strSQL = "SELECT lastupdated, lastuser_id FROM subsidy "
            strSQL &= " WHERE subsidy_id = '" & Replace(subsidy_id, "'", "''") & "'"
            strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL &= " AND site_id = " & site_id & " "

            Dim dt As DataTable
            dt = DbObj.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            Else
                'DO OPTIMISTIC CONCURRENCY CHECK
                If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                    ' Both times come from the server clock. If GetRecord ran at 10:00:05 and
                    ' another user saved at 10:00:07, the stored time is later and the update is
                    ' refused. A row last saved before 10:00:05 passes.
                    If CDate(CStr(dt.Rows(0)("lastupdated") & "")) > CDate(snapshot_time) Then
                        Dim ex As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                    End If
                End If
            End If
            dt = Nothing

            ' The SET list does not touch co_id, site_id or creationdate. subsidy_id is rewritten
            ' with the same field the WHERE clause matches on, so the row keeps its key. The WHERE
            ' values are escaped but not truncated.
            strSQL = "UPDATE subsidy SET "
            strSQL = strSQL & "subsidy_id = '" & FixSQL(m_subsidy_id, 15) & "',"
            strSQL = strSQL & "subsidy_type = '" & FixSQL(m_subsidy_type, 15) & "',"
            strSQL = strSQL & "subsidy_amount = " & m_subsidy_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "subsidy_percent = " & m_subsidy_percent.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Setting lastupdated to the current server time means another UpdateRecord on this
            ' instance, without a fresh GetRecord, would find a newer lastupdated than its
            ' snapshot and be refused.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE subsidy_id = '" & Replace(subsidy_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DbObj.ExecuteSQL(strSQL)
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("classsubsidy::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    
    ''' <summary>
    ''' Removes the row matching this instance's subsidy_id and the given co_id and site_id. No
    ''' error is raised when no row matches.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DbObj As New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strSQL As String
            strSQL = "DELETE FROM  subsidy"
            strSQL = strSQL & " WHERE subsidy_id = '" & Replace(m_subsidy_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DbObj.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Loads one row into the properties and records the server time of the read for later
    ''' concurrency checks.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DbObj As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable = Nothing
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If
            Dim strSQL As String
            ' GETDATE() is returned in the same query as the row, so the snapshot is taken at the
            ' moment of the read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM subsidy WHERE subsidy_id = '" & Replace(subsidy_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = DbObj.GetDataTable(strSQL)
            ' Reading zero rows throws, with the SQL text in the message, before any property has
            ' changed.
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If
            ' Properties are assigned through their setters, so each Changed event fires once per
            ' load.
            snapshot_time = CStr(dt.Rows(0)("snapshot_time") & "")
            subsidy_id = CStr(dt.Rows(0)("subsidy_id") & "")
            ' Me is required because the co_id and site_id parameters hide the properties with the
            ' same names.
            Me.co_id = CStr(dt.Rows(0)("co_id") & "")
            Me.site_id = CLng(IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id")))
            subsidy_type = CStr(dt.Rows(0)("subsidy_type") & "")

            ' A null or non-convertible amount falls back to 0 rather than failing the whole load.
            ' The same holds for the percent below.
            Try
                subsidy_amount = CDec(IIf(IsDBNull(dt.Rows(0)("subsidy_amount")), 0, dt.Rows(0)("subsidy_amount")))
            Catch ex As Exception
                subsidy_amount = 0
            End Try

            Try
                subsidy_percent = CDec(IIf(IsDBNull(dt.Rows(0)("subsidy_percent")), 0, dt.Rows(0)("subsidy_percent")))
            Catch ex As Exception
                subsidy_percent = 0
            End Try


            creationdate = CStr(dt.Rows(0)("creationdate") & "")
            enteredby = CStr(dt.Rows(0)("enteredby") & "")
            lastupdated = CStr(dt.Rows(0)("lastupdated") & "")
            lastuser_id = CStr(dt.Rows(0)("lastuser_id") & "")
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("clssubsidy::GetRecord::Error occured." & ex.ToString, ex)
        Finally

            ' Runs on both success and failure, so the table is disposed even when the row was not
            ' found.
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the next ID as co_id, then site_id, then a running number, all upper-cased. Each
    ''' stored ID's prefix length is removed, and the rest is read as an integer. For co_id "AB" and
    ''' site 12, the IDs AB123 and AB127 give suffixes 3 and 7, so the result is AB128. With no
    ''' rows, ISNULL yields 0, giving AB121.
    ''' </summary>
    Public Function SetsubsidyID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim strSQL As String
        Dim DbObj As New P3DataLib.classDataLib(ConnectionString)
        Try
            strSQL = "SELECT ISNULL(max(convert(int,right(subsidy_id,(len(subsidy_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM subsidy WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = DbObj.GetDataTable(strSQL)
            Return UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(dt.Rows(0)("Total") & "")))
        Catch ex As Exception
            Throw New Exception("classsubsidy::Setsubsidy::Error occured." & ex.ToString, ex)
        Finally
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Function
#Region " Property Events"

    ''' <summary>
    ''' Each event is raised by its property's setter on every assignment, even when the value is
    ''' unchanged. That includes the assignments made by GetRecord.
    ''' </summary>
    Public Event lastupdated_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event subsidy_type_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event subsidy_percent_Changed As System.EventHandler
    Public Event subsidy_id_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event subsidy_amount_Changed As System.EventHandler
    ''' <summary>
    ''' All properties store straight into their m_ fields with no checks. Length limits are applied
    ''' only when SQL is built.
    ''' </summary>
    Public Property [subsidy_id]() As String
        Get
            [subsidy_id] = m_subsidy_id
        End Get
        Set(ByVal Value As String)
            m_subsidy_id = Value
            RaiseEvent subsidy_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [co_id]() As String
        Get
            [co_id] = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [site_id]() As Long
        Get
            [site_id] = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [subsidy_type]() As String
        Get
            [subsidy_type] = m_subsidy_type
        End Get
        Set(ByVal Value As String)
            m_subsidy_type = Value
            RaiseEvent subsidy_type_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [subsidy_amount]() As Decimal
        Get
            [subsidy_amount] = m_subsidy_amount
        End Get
        Set(ByVal Value As Decimal)
            m_subsidy_amount = Value
            RaiseEvent subsidy_amount_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [subsidy_percent]() As Decimal
        Get
            [subsidy_percent] = m_subsidy_percent
        End Get
        Set(ByVal Value As Decimal)
            m_subsidy_percent = Value
            RaiseEvent subsidy_percent_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [creationdate]() As String
        Get
            [creationdate] = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [enteredby]() As String
        Get
            [enteredby] = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [lastupdated]() As String
        Get
            [lastupdated] = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property [lastuser_id]() As String
        Get
            [lastuser_id] = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

#End Region

End Class
