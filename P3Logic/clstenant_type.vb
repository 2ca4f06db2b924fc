' Maps one row of the tenant_type table, keyed by tenant_type_id together with co_id and site_id,
' onto an object whose properties raise a change event on every set. InsertRecord, UpdateRecord,
' DeleteRecord and GetRecord build parameterized SQL and send it through GetTable or RunSql, each
' of which opens and disposes its own connection per call. GetRecord fills the properties and
' stores the server time of the read in snapshot_time, and UpdateRecord refuses to save when the
' stored lastupdated is later than that time, then refreshes it. Settenant_typeID derives the next
' sequential key for a company and site from the keys already stored.
Imports System.Data.SqlClient
Imports System.Data
Imports P3DataLib
Imports P3DataLib.classDataLib
Imports GLLogic.clsGL_Set
Imports GLLogic.clsGL_Chart
''' <summary>
''' Every public method takes co_id and site_id as arguments and uses those, not the object's own
''' co_id and site_id properties, to scope its SQL.
''' </summary>
Public Class clstenant_type
    Public Event enteredby_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event tenant_type_code_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    ''' <summary>
    ''' Strings start empty and numbers at zero, so a field never read or set is written to the
    ''' table as empty text or 0.
    ''' </summary>
    Private Shadows m_tenant_type_id As String = String.Empty
    Private Shadows m_tenant_type_code As Long = 0
    Private Shadows m_co_id As String = String.Empty
    Private Shadows m_site_id As Long = 0
    Private Shadows m_description As String = String.Empty
    Private Shadows m_creationdate As String = String.Empty
    Private Shadows m_enteredby As String = String.Empty
    Private Shadows m_lastupdated As String = String.Empty
    Private Shadows m_lastuser_id As String = String.Empty
    ''' <summary>
    ''' GetRecord and UpdateRecord set this to True; InsertRecord and DeleteRecord leave it as it
    ''' was.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Holds GetRecord's server GETDATE() text, or the lastupdated value re-read after an update;
    ''' it stays Nothing until one of those runs.
    ''' </summary>
    Dim snapshot_time As String
    Public Event tenant_type_id_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event site_id_Changed As EventHandler

    ' Properties
    Public Property tenant_type_id() As String
        Get
            Return m_tenant_type_id
        End Get
        Set(ByVal Value As String)
            ' Each setter stores the value and raises its event even when the value is unchanged,
            ' and GetRecord loads through the setters, so one read raises all nine change events.
            m_tenant_type_id = Value
            RaiseEvent tenant_type_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property tenant_type_code() As Long
        Get
            Return m_tenant_type_code
        End Get
        Set(ByVal Value As Long)
            m_tenant_type_code = Value
            RaiseEvent tenant_type_code_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Fixes inconsistencies in SQL syntax problems
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Trims first and cuts second, so "  Office Space Rental  " with iLen 15 becomes "Office Space
    ''' Re"; an iLen of zero or less only trims.
    ''' </summary>
    Private Function FitText(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Trims a value and cuts it to the column length
        If iLen > 0 Then
            Return Left(Trim(strIn), iLen)
        Else
            Return Trim(strIn)
        End If
    End Function

    ''' <summary>
    ''' No SqlDbType is set, so SqlParameter infers the type from the runtime type of value.
    ''' </summary>
    Private Shared Function Param(ByVal name As String, ByVal value As Object) As SqlParameter
        Dim p As New SqlParameter()
        p.ParameterName = name
        p.Value = value
        Return p
    End Function

    ''' <summary>
    ''' The connection is left closed because SqlDataAdapter.Fill opens it and closes it again
    ''' itself; the Using blocks dispose the connection and command after the table is filled.
    ''' </summary>
    Private Shared Function GetTable(ByVal sSql As String, ByVal ParamArray params() As SqlParameter) As DataTable
        Using conn As New SqlConnection(basLogic.ConnectionString)
            Using cmd As New SqlCommand(sSql, conn)
                cmd.Parameters.AddRange(params)
                Dim dt As New DataTable
                Using da As New SqlDataAdapter(cmd)
                    da.Fill(dt)
                End Using
                Return dt
            End Using
        End Using
    End Function

    ''' <summary>
    ''' ExecuteNonQuery needs an open connection, so it is opened explicitly; the affected-row count
    ''' is discarded, so an UPDATE or DELETE that matches no row ends without error.
    ''' </summary>
    Private Shared Sub RunSql(ByVal sSql As String, ByVal ParamArray params() As SqlParameter)
        Using conn As New SqlConnection(basLogic.ConnectionString)
            Using cmd As New SqlCommand(sSql, conn)
                cmd.Parameters.AddRange(params)
                conn.Open()
                cmd.ExecuteNonQuery()
            End Using
        End Using
    End Sub

    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' formats dates properly for SQL updates
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    '''============================================================================================
    ''' Name:   InsertRecord
    ''' Purpose: Adds a record to the tenant_type table
    '''============================================================================================
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim cnt As New classDataLib(basLogic.ConnectionString)
        Dim sSql As String
        Try
            ' Both domain values must be present before any SQL runs; this exception, like any
            ' failure below, is caught and rethrown wrapped with the method name.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' A tenant_type_id set beforehand is kept as is; only an empty one is filled from
            ' clsP3IDGen, and that assignment goes through the setter, so tenant_type_id_Changed
            ' is raised.
            If Len(Me.tenant_type_id) < 1 Then
                Dim obj As New clsP3IDGen
                Me.tenant_type_id = obj.SetEntityID(co_id, site_id, "tenant_type", "tenant_type_id")
            End If

            ' Writing the field, not the property, records the inserting user without raising
            ' enteredby_Changed.
            m_enteredby = user_id

            ' creationdate and lastupdated come from the server clock through GETDATE(), not from
            ' the object, and nothing is read back, so the object's creationdate, lastupdated and
            ' snapshot_time keep whatever values they had before the insert.
            sSql = "    INSERT INTO tenant_type ("
            sSql = sSql & "tenant_type_id,"
            sSql = sSql & "tenant_type_code,"
            sSql = sSql & "co_id,"
            sSql = sSql & "site_id,"
            sSql = sSql & "description,"
            sSql = sSql & "creationdate,"
            sSql = sSql & "enteredby,"
            sSql = sSql & "lastupdated,"
            sSql = sSql & "lastuser_id) "
            sSql = sSql & " SELECT "
            sSql = sSql & "@tenant_type_id,"
            sSql = sSql & "@tenant_type_code,"
            sSql = sSql & "@co_id,"
            sSql = sSql & "@site_id,"
            sSql = sSql & "@description,"
            sSql = sSql & "GETDATE(),"
            sSql = sSql & "@enteredby,"
            sSql = sSql & "GETDATE(),"
            sSql = sSql & "@lastuser_id"

            ' Text values are trimmed and cut to their column lengths by FitText, so a co_id of
            ' "ABCDE" is stored as "ABCD" and a 20-character description keeps its first 15
            ' characters.
            RunSql(sSql, _
                Param("@tenant_type_id", FitText(m_tenant_type_id, 15)), _
                Param("@tenant_type_code", m_tenant_type_code), _
                Param("@co_id", FitText(co_id, 4)), _
                Param("@site_id", site_id), _
                Param("@description", FitText(m_description, 15)), _
                Param("@enteredby", FitText(m_enteredby, 15)), _
                Param("@lastuser_id", FitText(user_id, 15)))
            ' Done -- disposition is made in the caller!
        Catch ex As Exception
            ' The new message embeds the full text of the inner exception, and the inner exception
            ' is kept as well, so nested wrappers repeat the same detail.
            Throw New Exception("classtenant_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    '''============================================================================================
    ''' Name:   UpdateRecord
    ''' Purpose: Updates a record
    '''============================================================================================
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cnt As New classDataLib(basLogic.ConnectionString)
        Dim sSql As String
        Dim dt As DataTable
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' The concurrency check reads the stored stamp with the same three-part key the UPDATE
            ' uses, before anything is written.
            sSql = "SELECT lastupdated, lastuser_id FROM tenant_type "
            sSql = sSql & " WHERE tenant_type_id = @key_id"
            sSql = sSql & " AND co_id = @key_co_id "
            sSql = sSql & " AND site_id = @key_site_id "
            dt = GetTable(sSql, _
                Param("@key_id", tenant_type_id), _
                Param("@key_co_id", co_id), _
                Param("@key_site_id", site_id))
            ' A missing row is reported here instead of letting the UPDATE silently match nothing.
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If
            ' A NULL lastupdated becomes "" when concatenated with "", so a row without a stamp
            ' skips the comparison and can always be saved.
            If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                ' CDate keeps the date and time, so the save is refused when the stored
                ' lastupdated is later than snapshot_time.
                If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            dt = Nothing

            ' co_id, site_id and creationdate are not in the SET list, so an update never moves a
            ' row to another company or site; tenant_type_id is rewritten with its trimmed
            ' 15-character form while the WHERE clause matches the untrimmed property value.
            sSql = "UPDATE tenant_type SET "
            sSql = sSql & "tenant_type_id = @tenant_type_id,"
            sSql = sSql & "tenant_type_code = @tenant_type_code  ,"
            sSql = sSql & "description = @description,"
            sSql = sSql & "enteredby = @enteredby,"
            sSql = sSql & "lastupdated = GETDATE(),"
            sSql = sSql & "lastuser_id = @lastuser_id"
            sSql = sSql & " WHERE tenant_type_id = @key_id"
            sSql = sSql & " AND co_id = @key_co_id "
            sSql = sSql & " AND site_id = @key_site_id "

            ' enteredby is written back from the field, so it keeps the user recorded by
            ' InsertRecord or loaded by GetRecord, while lastuser_id takes the user_id argument.
            RunSql(sSql, _
                Param("@tenant_type_id", FitText(m_tenant_type_id, 15)), _
                Param("@tenant_type_code", m_tenant_type_code), _
                Param("@description", FitText(m_description, 15)), _
                Param("@enteredby", FitText(m_enteredby, 15)), _
                Param("@lastuser_id", FitText(user_id, 15)), _
                Param("@key_id", tenant_type_id), _
                Param("@key_co_id", co_id), _
                Param("@key_site_id", site_id))

            ' The stamp just written becomes the new snapshot, so a later save by this object is
            ' not taken as a change by another user.
            dt = GetTable("SELECT lastupdated FROM tenant_type WHERE tenant_type_id = @key_id AND co_id = @key_co_id AND site_id = @key_site_id", _
                Param("@key_id", tenant_type_id), _
                Param("@key_co_id", co_id), _
                Param("@key_site_id", site_id))
            ' Only the snapshot is refreshed; the lastupdated property keeps the value it had
            ' before the save.
            If dt.Rows.Count > 0 Then snapshot_time = dt.Rows(0)("lastupdated") & ""
            dt = Nothing

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classtenant_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    '''============================================================================================
    ''' Name:   DeleteRecord
    ''' Purpose: Deletes a record
    '''============================================================================================
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cnt As New classDataLib(basLogic.ConnectionString)
        Dim sSql As String
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            ' The key uses the tenant_type_id field together with the co_id and site_id arguments;
            ' the object's fields are not cleared afterwards.
            sSql = "DELETE FROM  tenant_type"
            sSql = sSql & " WHERE tenant_type_id = @key_id"
            sSql = sSql & " AND co_id = @key_co_id "
            sSql = sSql & " AND site_id = @key_site_id "

            RunSql(sSql, _
                Param("@key_id", m_tenant_type_id), _
                Param("@key_co_id", co_id), _
                Param("@key_site_id", site_id))
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    '''============================================================================================
    ''' Name:   GetRecord
    ''' Purpose: Gets a record
    '''============================================================================================
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cnt As New classDataLib(basLogic.ConnectionString)
        Dim sSql As String
        Dim dt As DataTable = Nothing
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If

            ' GETDATE() is evaluated in the same query that reads the row, so the snapshot and the
            ' data come from the same moment on the server clock.
            sSql = "SELECT *,GETDATE() AS snapshot_time FROM tenant_type WHERE tenant_type_id = @key_id"
            sSql = sSql & " AND co_id = @key_co_id "
            sSql = sSql & " AND site_id = @key_site_id "
            dt = GetTable(sSql, _
                Param("@key_id", tenant_type_id), _
                Param("@key_co_id", co_id), _
                Param("@key_site_id", site_id))

            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                ' The failure message carries the SQL text with parameter names, not their values.
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSql, ex)
            End If

            ' This is the server clock at the moment of reading, the same clock that stamps
            ' lastupdated. It is set here and after each UpdateRecord, so UpdateRecord's change
            ' check depends on GetRecord having run first.
            snapshot_time = dt.Rows(0)("snapshot_time") & ""
            tenant_type_id = dt.Rows(0)("tenant_type_id") & ""
            ' IIf evaluates both branches and returns Object; a NULL column gives 0, and otherwise
            ' the stored value is converted to Long by the property setter.
            tenant_type_code = IIf(IsDBNull(dt.Rows(0)("tenant_type_code")), 0, dt.Rows(0)("tenant_type_code"))
            Me.co_id = dt.Rows(0)("co_id") & ""
            Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id"))
            Me.description = dt.Rows(0)("description") & ""
            Me.creationdate = dt.Rows(0)("creationdate") & ""
            Me.enteredby = dt.Rows(0)("enteredby") & ""
            Me.lastupdated = dt.Rows(0)("lastupdated") & ""
            Me.lastuser_id = dt.Rows(0)("lastuser_id") & ""
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clstenant_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed on success and on failure alike, because the Finally block
            ' runs either way.
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' The SQL strips each row's own prefix of co_id plus site_id from its tenant_type_id, converts
    ''' the remaining digits to int, and returns the largest plus one. With co_id "AB", site_id 12
    ''' and stored ids "AB121" and "AB127", the prefix "AB12" has four characters, the suffixes 1
    ''' and 7 leave a maximum of 7, and the result is "AB128". A suffix that is not numeric makes
    ''' the conversion fail on the server, and that error is rethrown wrapped.
    ''' </summary>
    Public Function Settenant_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim cnt As New classDataLib(basLogic.ConnectionString)
        Dim sSql As String
        Try
            sSql = "SELECT ISNULL(max(convert(int,right(tenant_type_id,(len(tenant_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM tenant_type WHERE site_id = @key_site_id AND co_id = @key_co_id"
            dt = GetTable(sSql, _
                Param("@key_site_id", site_id), _
                Param("@key_co_id", co_id))

            ' With no rows for this company and site, ISNULL turns the NULL MAX into 0, so Total
            ' is 1. From the example, that is "AB121".
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classtenant_type::Settenant_type::Error occured." & ex.ToString, ex)
        Finally
            If dt IsNot Nothing Then dt.Dispose()
        End Try
    End Function

End Class
