Imports System.Data.SqlClient
Imports System.Data.SqlTypes
Imports P3DataLib
''' <summary>
''' Holds one task_reference row in memory as properties that raise change events, and reads and
''' writes it through classDataLib using SQL text built by concatenation. Every database method
''' works within a co_id and site_id pair passed as arguments, and the record methods reject a zero
''' site_id or an empty co_id. GetRecord must run before UpdateRecord: it saves the server time of
''' the read in snapshot_time, and UpdateRecord compares that time with the row's lastupdated to
''' refuse overwriting a newer change. Settask_referenceID builds a new key from co_id, site_id and
''' the next counter value. Errors are rethrown wrapped, with the method name and the inner
''' exception text.
''' </summary>
Public Class clstask_reference


  ''' <summary>
  ''' Each setter below raises its matching event on every assignment, even when the value is
  ''' unchanged, and this includes the assignments GetRecord makes while loading a row.
  ''' </summary>
  Public Event unique_id_Changed As EventHandler
  Public Event job_id_Changed As EventHandler
  Public Event co_id_Changed As EventHandler
  Public Event site_id_Changed As EventHandler
  Public Event tenant_id_Changed As EventHandler
  Public Event lease_id_Changed As EventHandler
  Public Event trans_id_Changed As EventHandler
  Public Event done_Changed As EventHandler
  Public Event creationdate_Changed As EventHandler

    Public Property unique_id() As Long
        Get
            unique_id = m_unique_id
        End Get
        Set(ByVal Value As Long)
            m_unique_id = Value
            RaiseEvent unique_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property job_id() As String
        Get
            job_id = m_job_id
        End Get
        Set(ByVal Value As String)
            m_job_id = Value
            RaiseEvent job_id_Changed(Me, New System.EventArgs())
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

    Public Property tenant_id() As String
        Get
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lease_id() As String
        Get
            lease_id = m_lease_id
        End Get
        Set(ByVal Value As String)
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property trans_id() As String
        Get
            trans_id = m_trans_id
        End Get
        Set(ByVal Value As String)
            m_trans_id = Value
            RaiseEvent trans_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property done() As Boolean
        Get
            done = m_done
        End Get
        Set(ByVal Value As Boolean)
            m_done = Value
            RaiseEvent done_Changed(Me, New System.EventArgs())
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


    ''' <summary>
    ''' Backing fields start at 0, "" or False, so a fresh instance inserts empty strings for its
    ''' text columns rather than NULL.
    ''' </summary>
    Private m_unique_id As Long = 0
    Private m_job_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_tenant_id As String = ""
    Private m_lease_id As String = ""
    Private m_trans_id As String = ""
    Private m_done As Boolean = False
    Private m_creationdate As String = ""


    ''' <summary>
    ''' Set True after a successful GetRecord or UpdateRecord; InsertRecord and DeleteRecord do not
    ''' change it.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time captured as text by GetRecord; UpdateRecord parses it with CDate, so GetRecord
    ''' has to fill it first.
    ''' </summary>
    Private snapshot_time As String


    ''' <summary>
    ''' Trims, cuts to iLen characters when iLen is positive, then doubles single quotes; truncation
    ''' comes first, so "O'Brien" with iLen 3 becomes "O'B" and then "O''B", four characters.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If
    End Function

    ''' <summary>
    ''' Returns the bare word NULL for an empty string, otherwise the FixSQL result wrapped in
    ''' single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function


    ''' <summary>
    ''' Writes the current property values, but takes co_id and site_id from the arguments rather
    ''' than from the properties; unique_id is not among the columns written, and creationdate comes
    ''' from the server's GETDATE, not from the creationdate property.
    ''' </summary>
    Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As New classDataLib(ConnectionString)
        Try
            ' Len returns 0 for Nothing, so a Nothing co_id is rejected the same way as "".
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strsql As String

            strsql = "    INSERT INTO task_reference ("
            strsql = strsql & "job_id,"
            strsql = strsql & "co_id,"
            strsql = strsql & "site_id,"
            strsql = strsql & "tenant_id,"
            strsql = strsql & "lease_id,"
            strsql = strsql & "trans_id,"
            strsql = strsql & "done,"
            strsql = strsql & "creationdate) "
            ' Uses INSERT ... SELECT with literal values, so the value order below must match the
            ' column list above.
            strsql = strsql & " SELECT "
            ' Each text value is trimmed, cut to 15 characters and quote-escaped; a 20-character
            ' job_id is stored as its first 15.
            strsql = strsql & "'" & FixSQL(job_id, 15) & "',"
            strsql = strsql & "'" & FixSQL(co_id, 15) & "',"
            strsql = strsql & "" & site_id & ","
            strsql = strsql & "'" & FixSQL(tenant_id, 15) & "',"
            strsql = strsql & "'" & FixSQL(lease_id, 15) & "',"
            strsql = strsql & "'" & FixSQL(trans_id, 15) & "',"
            ' done is stored as -1 for True and 0 for False.
            If (done = True) Then strsql = strsql & -1 & "," Else strsql = strsql & 0 & ","
            strsql = strsql & "GETDATE()"

            cmd.ExecuteSQL(strsql)

        Catch ex As System.Exception
            Throw New Exception("classtask_reference::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub


    ''' <summary>
    ''' Reads the target row's lastupdated and lastuser_id first to detect a change made since
    ''' GetRecord, then rewrites the editable columns of that same row.
    ''' </summary>
    Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strSQL As String

            strSQL = "SELECT lastupdated, lastuser_id FROM task_reference "
            strSQL = strSQL & " WHERE unique_id = '" & unique_id & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            rst = cmd.GetDataTable(strSQL)

            ' No row for this unique_id within the given co_id and site_id, so stop before any
            ' write.
            If rst.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If

            ' Appending "" turns a DBNull lastupdated into "", so a row never stamped skips the
            ' check; otherwise, for example, lastupdated 10:05 against a snapshot of 10:00 refuses
            ' the save and names lastuser_id.
            If Len(rst.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(rst.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New System.Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & rst.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            rst = Nothing

            ' The SET list writes unique_id back to its own value and leaves co_id, site_id and
            ' creationdate untouched.
            strSQL = "UPDATE task_reference SET "
            strSQL = strSQL & "unique_id = " & m_unique_id & "  ,"
            strSQL = strSQL & "job_id = '" & FixSQL(m_job_id, 15) & "',"
            strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "lease_id = '" & FixSQL(m_lease_id, 15) & "',"
            strSQL = strSQL & "trans_id = '" & FixSQL(m_trans_id, 15) & "',"
            ' The trailing spaces keep "done = 0" apart from the WHERE that follows.
            If (m_done = True) Then strSQL = strSQL & "done = -1  " Else strSQL = strSQL & "done = 0   "
            ' Same key filter as the read above, so the row checked is the row written.
            strSQL = strSQL & " WHERE unique_id = '" & unique_id & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            cmd.ExecuteSQL(strSQL)

            InDatabase = True


        Catch ex As System.Exception
            Throw New Exception("classtask_reference::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub


    ''' <summary>
    ''' Deletes the row matching the current unique_id property within the given co_id and site_id;
    ''' the in-memory values and InDatabase are left as they were.
    ''' </summary>
    Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As New classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strsql As String

            strsql = "DELETE FROM  task_reference"
            strsql = strsql & " WHERE unique_id = '" & unique_id & "'"
            strsql = strsql & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strsql = strsql & " AND site_id = " & site_id & " "
            cmd.ExecuteSQL(strsql)

        Catch ex As System.Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Returns every column of every row for the co_id and site_id, without the zero and empty
    ''' guard; an empty result is thrown as an error rather than returned as an empty table, so
    ''' callers must catch it to detect "none found".
    ''' </summary>
    Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable

        Dim cmd As New classDataLib(ConnectionString)
        Dim strSQL As String
        Dim rst As DataTable
        Try
            strSQL = "SELECT * FROM task_reference WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
            rst = cmd.GetDataTable(strSQL)
            If rst.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Record(s) not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If
            Return rst
        Catch ex As System.Exception
            Throw New Exception("classtask_reference::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            cmd = Nothing
        End Try

    End Function

    ''' <summary>
    ''' Looks the row up by the current unique_id property, so that must be set before calling; then
    ''' copies the first row into every property, each setter raising its event.
    ''' </summary>
    Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cmd As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            Dim strSQL As String

            ' GETDATE in the same query records the server time of the read, which UpdateRecord
            ' later compares with lastupdated.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM task_reference WHERE unique_id = '" & unique_id & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            rst = cmd.GetDataTable(strSQL)

            If rst.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If
            snapshot_time = rst.Rows(0).Item("snapshot_time") & ""
            ' Numeric columns map DBNull to 0, and text columns become "" through concatenation.
            unique_id = IIf(IsDBNull(rst.Rows(0).Item("unique_id")), 0, rst.Rows(0).Item("unique_id"))
            job_id = rst.Rows(0).Item("job_id") & ""
            Me.co_id = rst.Rows(0).Item("co_id") & ""
            Me.site_id = IIf(IsDBNull(rst.Rows(0).Item("site_id")), 0, rst.Rows(0).Item("site_id"))
            tenant_id = rst.Rows(0).Item("tenant_id") & ""
            lease_id = rst.Rows(0).Item("lease_id") & ""
            trans_id = rst.Rows(0).Item("trans_id") & ""
            ' A DBNull done becomes 0 and so False; any other value is converted to Boolean, with
            ' nonzero meaning True.
            done = IIf(IsDBNull(rst.Rows(0).Item("done")), 0, rst.Rows(0).Item("done"))
            creationdate = rst.Rows(0).Item("creationdate") & ""


            InDatabase = True
        Catch ex As System.Exception
            Throw New Exception("clstask_reference::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' rst is still Nothing here if GetDataTable threw, hence the check before Dispose.
            If Not rst Is Nothing Then rst.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Strips the co_id plus site_id prefix from each stored unique_id, takes the largest remaining
    ''' counter plus 1, or 1 when there is none, and prefixes it again; e.g. co_id "AB", site_id 7,
    ''' existing "AB71" and "AB72" give a 3-character prefix, counters 1 and 2, Total 3, result
    ''' "AB73". The value is only returned and must be assigned by the caller.
    ''' </summary>
    Function Settask_referenceID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim cmd As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Dim strsql As String

        Try
            'Get the Last count and add 1 for next unique_id  
            strsql = "SELECT ISNULL(max(convert(int,right(unique_id,(len(unique_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total " & _
            "FROM task_reference WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            ' An aggregate without GROUP BY yields exactly one row, so Rows(0) always exists here.
            rst = cmd.GetDataTable(strsql)
            'Create new id from domain restrictions and the max counter
            Settask_referenceID = UCase(Trim(co_id) & Trim(site_id) & Trim(rst.Rows(0).Item("Total") & ""))
        Catch ex As System.Exception
            Throw New Exception("classtask_reference::Settask_reference::Error occured." & ex.ToString, ex)
        Finally
            If Not rst Is Nothing Then rst.Dispose()
        End Try
    End Function
End Class
