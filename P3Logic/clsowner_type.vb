' Holds one row of the owner_type table in memory and reads, inserts, updates and deletes it by
' building SQL text and running it through classDataLib. A row is addressed by owner_type_id
' together with the co_id and site_id passed to each method, and the four record methods refuse to
' run when site_id is 0 or co_id is empty. GetRecord fills the properties and stores the server
' time of the read in snapshot_time, and UpdateRecord compares the row's lastupdated to that time,
' so GetRecord must come before UpdateRecord. Text written into columns passes through FixSQL.
Option Strict Off
Option Explicit On
Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports GLLogic
Imports P3DataLib
Imports Microsoft.VisualBasic

Public Class clsowner_type
    Private m_owner_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_owner_type_code As Long = 0
    Private m_description As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Public InDatabase As Boolean = False 'Flag the class as "read from database"
    ''' <summary>
    ''' Server time, from GETDATE, at which GetRecord read the row, kept as text. UpdateRecord
    ''' parses it with CDate and treats any later lastupdated as a change by someone else. It stays
    ''' Nothing until GetRecord succeeds.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each event fires on every assignment to its property, even when the value is unchanged. The
    ''' events also fire while GetRecord loads a row.
    ''' </summary>
    Public Event owner_type_id_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event owner_type_code_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Property owner_type_id() As String
        Get
            owner_type_id = m_owner_type_id
        End Get
        Set(ByVal Value As String)
            m_owner_type_id = Value
            RaiseEvent owner_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property owner_type_code() As Long
        Get
            Return m_owner_type_code
        End Get
        Set(ByVal Value As Long)
            m_owner_type_code = Value
            RaiseEvent owner_type_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            ' The text is cut to iLen before quotes are doubled, so a quote counts as one
            ' character: "O'Neil" with iLen 6 becomes "O''Neil". An iLen of 0 or less means no cut.
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' Empty text becomes the bare SQL keyword NULL, with no quotes. Anything else becomes a quoted
    ''' literal through FixSQL, so "abc" becomes 'abc'.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" + FixSQL(strIn, iLen) + "'"
        End If
    End Function

    ''' <summary>
    ''' The co_id and site_id parameters shadow the properties of the same names, so the row is
    ''' filed under the values passed in. The object's m_co_id and m_site_id are not used. Creation
    ''' and update times are set from the server clock in SQL, and the object's creationdate,
    ''' lastupdated and snapshot_time are left as they were, so GetRecord is needed before an
    ''' UpdateRecord on this object.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim oDataLib As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' An empty ID is replaced by one from clsP3IDGen for the owner_type table and
            ' owner_type_id column. Setting it through the property raises owner_type_id_Changed.
            ' An ID already set by the caller is kept.
            If Len(owner_type_id) < 1 Then
                Dim objIDGen As New clsP3IDGen
                owner_type_id = objIDGen.SetEntityID(co_id, site_id, "owner_type", "owner_type_id")
            End If

            ' Assigning the field directly raises no enteredby_Changed event. On a new row both
            ' enteredby and lastuser_id end up as user_id.
            m_enteredby = user_id
            strSQL = "    INSERT INTO owner_type ("
            strSQL = strSQL & "owner_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "owner_type_code,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' An INSERT fed by a SELECT of constants inserts exactly one row, the same as a VALUES
            ' list.
            strSQL = strSQL & " SELECT "

            ' Text is cut to 15 characters for IDs and user names, 4 for co_id and 50 for
            ' description. site_id and owner_type_code are numbers and go in unquoted.
            strSQL = strSQL & "'" & FixSQL(m_owner_type_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & CStr(site_id) & ","
            strSQL = strSQL & "" & CStr(m_owner_type_code) & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 50) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            oDataLib.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' Any failure, including the guard above, is rethrown with the original exception's
            ' full text in the message and as the inner exception.
            Throw New Exception("classowner_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Writes owner_type_id, owner_type_code, description, enteredby, lastupdated and lastuser_id
    ''' for the row found by the current owner_type_id and the passed co_id and site_id. co_id,
    ''' site_id and creationdate are not written.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'This stored procedure needs to accept these fields from the end user.
        'The rest are automatic.
        Dim oDataLib As New classDataLib(ConnectionString)
        Dim strSQL As String
        Dim odata As DataTable
        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            'Check whether this record has been modified by others since it was read for update:
            strSQL = "SELECT lastupdated, lastuser_id FROM owner_type "
            strSQL = strSQL & " WHERE owner_type_id = '" & Replace(owner_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "
            odata = oDataLib.GetDataTable(strSQL)

            ' A missing row stops the update here rather than letting the UPDATE change nothing.
            If odata.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception())
            End If
            ' A NULL or empty lastupdated skips the check. Otherwise, with a snapshot at 10:00 and
            ' another save at 10:05, 10:05 is later and the save is refused, naming that user.
            ' Both times come from the server's GETDATE, so differing client clocks do not matter.
            If Len(odata.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(odata.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New Exception("Update_Record: This record has been changed by [" & odata.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception())
                End If
            End If
            odata = Nothing

            strSQL = "UPDATE owner_type SET "
            strSQL = strSQL & "owner_type_id = '" & FixSQL(m_owner_type_id, 15) & "',"
            strSQL = strSQL & "owner_type_code = " & CStr(m_owner_type_code) & "  ,"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 50) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' snapshot_time is not moved forward here. Calling UpdateRecord twice without a
            ' GetRecord in between therefore finds this new lastupdated later than the snapshot,
            ' and the second save is refused.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' The WHERE uses the property with quotes doubled but not trimmed or cut, while the
            ' SET above writes the trimmed and cut ID.
            strSQL = strSQL & " WHERE owner_type_id = '" & Replace(owner_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "
            oDataLib.ExecuteSQL(strSQL)
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classowner_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Removes the row matching the object's owner_type_id and the passed co_id and site_id, with
    ''' no snapshot check, so whatever version is stored is deleted. The object keeps its property
    ''' values.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim oDataLib As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            strSQL = "DELETE FROM  owner_type"
            strSQL = strSQL & " WHERE owner_type_id = '" & Replace(m_owner_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "
            oDataLib.ExecuteSQL(strSQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub
    ''' <summary>
    ''' Loads the row for the current owner_type_id and the passed co_id and site_id, so
    ''' owner_type_id must be set first.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim oDataLib As New classDataLib(ConnectionString)
        Dim odata As DataTable

        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception())
            End If

            ' GETDATE() is read in the same query as the row, so snapshot_time marks the moment of
            ' this read on the server clock.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM owner_type WHERE owner_type_id = '" & Replace(owner_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "
            odata = oDataLib.GetDataTable(strSQL)

            ' The thrown message carries the full SQL text that found no row.
            If odata.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, New Exception())
            End If
            snapshot_time = odata.Rows(0).Item("snapshot_time") & ""
            owner_type_id = odata.Rows(0).Item("owner_type_id") & ""
            ' Me. is needed because the parameters co_id and site_id shadow these properties.
            ' Without it the assignment would change only the local parameter.
            Me.co_id = odata.Rows(0).Item("co_id") & ""
            ' Numeric columns that are NULL load as 0. Text columns use & "" so a NULL loads as an
            ' empty string.
            Me.site_id = IIf(IsDBNull(odata.Rows(0).Item("site_id")), 0, odata.Rows(0).Item("site_id"))
            owner_type_code = IIf(IsDBNull(odata.Rows(0).Item("owner_type_code")), 0, odata.Rows(0).Item("owner_type_code"))
            description = odata.Rows(0).Item("description") & ""
            creationdate = odata.Rows(0).Item("creationdate") & ""
            enteredby = odata.Rows(0).Item("enteredby") & ""
            lastupdated = odata.Rows(0).Item("lastupdated") & ""
            lastuser_id = odata.Rows(0).Item("lastuser_id") & ""
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsowner_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' odata is still Nothing if the query itself failed, hence the check before Dispose.
            If odata IsNot Nothing Then odata.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Returns the next ID for the company and site without inserting or reserving it.
    ''' </summary>
    Public Function Setowner_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim odata As DataTable
        Dim strSQL As String
        Dim oDataLib As New classDataLib(ConnectionString)
        Try
            ' Builds the next ID as co_id, then site_id, then one more than the highest number
            ' after that prefix. With co_id "AB", site 3 and IDs "AB31" and "AB32", the prefix
            ' "AB3" is 3 characters long, so the suffixes are 1 and 2 and the result is "AB33".
            ' With no rows for the company and site, ISNULL turns MAX's NULL into 0 and the
            ' result is "AB31".
            strSQL = "SELECT ISNULL(max(convert(int,right(owner_type_id,(len(owner_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM owner_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            odata = oDataLib.GetDataTable(strSQL)
            ' An aggregate query with no GROUP BY returns one row even when no rows match, so
            ' Rows(0) exists. UCase makes a lowercase co_id "ab" yield "AB33" rather than "ab33".
            Setowner_typeID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(odata.Rows(0).Item("Total") & "")))
        Catch ex As Exception
            Throw New Exception("classowner_type::Setowner_type::Error occured." & ex.ToString, ex)
        Finally
            If odata IsNot Nothing Then odata.Dispose()
        End Try
    End Function
End Class
