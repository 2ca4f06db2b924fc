Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports System.Data.SqlClient
''' <summary>
''' Holds one account_type row and moves it to and from the database. Insert, update, delete and
''' single-row reads are scoped by a co_id and a site_id that must be at least 1.
''' </summary>
Public Class clsaccount_type
    Private m_account_type_id As String
    Private m_co_id As String
    Private m_site_id As Long
    Private m_description As String
    Private m_creationdate As String
    Private m_enteredby As String
    Private m_lastupdated As String
    Private m_lastuser_id As String
    ''' <summary>
    ''' Set True by GetRecord and UpdateRecord after they succeed. The constructor sets it to False.
    ''' </summary>
    Public InDatabase As Boolean
    ''' <summary>
    ''' Holds the server time that GetRecord read, kept as text. UpdateRecord compares against it,
    ''' so GetRecord has to come first.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each of these events is raised by its property setter after the field is stored, including
    ''' during GetRecord.
    ''' </summary>
    Public Event account_type_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler

    ''' <summary>
    ''' Sets every string field to "" and site_id to 0, so the properties return usable values
    ''' before a load. The $ and &amp; suffixes are VB type characters for String and Long.
    ''' </summary>
    Sub New()
        ' Defaults
        m_account_type_id$ = ""
        m_co_id$ = ""
        m_site_id& = 0
        m_description$ = ""
        m_creationdate$ = ""
        m_enteredby$ = ""
        m_lastupdated$ = ""
        m_lastuser_id$ = ""
        InDatabase = False
    End Sub

    Public Property account_type_id() As String
        Get
            account_type_id = m_account_type_id
        End Get
        Set(ByVal value As String)
            m_account_type_id$ = value
            RaiseEvent account_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal value As String)
            m_co_id$ = value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal value As Long)
            m_site_id& = value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal value As String)
            m_description$ = value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal value As String)
            m_creationdate$ = value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal value As String)
            m_enteredby$ = value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal value As String)
            m_lastupdated$ = value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal value As String)
            m_lastuser_id$ = value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Only doubles single quotes, with no trimming and no length limit, so O'Neil becomes O''Neil.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String) As String
        FixSQL = Replace(strIn, "'", "''")
    End Function

    ''' <summary>
    ''' Inserts a new row using the co_id and site_id parameters, not the matching properties.
    ''' Creation and update times come from the server clock.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String

        Try
            ' A site_id below 1 or an empty co_id rejects the call before any id is generated.
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' A fresh id is always computed here and replaces any account_type_id already set. It
            ' is assigned through the property, so account_type_id_Changed fires before the row
            ' exists.
            account_type_id = Setaccount_typeID(co_id, site_id)

            ' Create SQL statement
            SQL = "INSERT INTO account_type ("
            SQL = SQL & "account_type_id,"
            SQL = SQL & "co_id,"
            SQL = SQL & "site_id,"
            SQL = SQL & "description,"
            SQL = SQL & "creationdate,"
            SQL = SQL & "enteredby,"
            SQL = SQL & "lastupdated,"
            SQL = SQL & "lastuser_id) "

            SQL = SQL & " SELECT "

            SQL = SQL & "'" & FixSQL(m_account_type_id) & "',"
            SQL = SQL & "'" & FixSQL(co_id) & "',"
            ' site_id is a Long, so it is appended unquoted.
            SQL = SQL & "" & site_id & ","
            SQL = SQL & "'" & FixSQL(m_description) & "',"
            ' Both timestamps come from the server, so the creationdate and lastupdated properties
            ' are not written.
            SQL = SQL & "GETDATE(),"
            SQL = SQL & "'" & FixSQL(m_enteredby) & "',"
            SQL = SQL & "GETDATE(),"
            SQL = SQL & "'" & FixSQL(user_id) & "'"

            ' Insert record 
            myData.ExecuteSQL(SQL)

        Catch ex As Exception
            Throw New Exception("classaccount_type::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Saves changes only if the row's lastupdated is not later than the snapshot taken by
    ''' GetRecord.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String, myTable As DataTable

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' Re-read record, check last_updated: 
            SQL = "SELECT lastupdated, lastuser_id FROM account_type "
            ' The row is found by the current account_type_id within the given company and site.
            SQL = SQL & " WHERE account_type_id = '" & FixSQL(account_type_id) & "'"
            SQL = SQL & " AND co_id = '" & FixSQL(co_id) & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            ' Fetch record 
            myTable = myData.GetDataTable(SQL)
            If myTable.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception())
            Else
                If Len(myTable.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' A null lastupdated becomes "" and skips this check. Otherwise, a save by
                    ' another user after the read gives a later server time, and this update is
                    ' refused.
                    If CDate(myTable.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Throw New Exception("Update_Record: This record has been changed by [" & myTable.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception())
                    End If
                End If
            End If
            myTable = Nothing

            ' The SET list writes the object's own m_site_id, while the WHERE clause matches the
            ' site_id parameter, so when the two differ the row takes m_site_id. creationdate is
            ' not in the list and keeps its stored value.
            SQL = "UPDATE account_type SET "
            SQL = SQL & "account_type_id = '" & FixSQL(m_account_type_id) & "',"
            SQL = SQL & "co_id = '" & FixSQL(co_id) & "',"
            SQL = SQL & "site_id = " & m_site_id & "  ,"
            SQL = SQL & "description = '" & FixSQL(m_description) & "',"
            SQL = SQL & "enteredby = '" & FixSQL(m_enteredby) & "',"
            SQL = SQL & "lastupdated = GETDATE(),"
            SQL = SQL & "lastuser_id = '" & FixSQL(user_id) & "'"
            SQL = SQL & " WHERE account_type_id = '" & FixSQL(account_type_id) & "'"
            SQL = SQL & " AND co_id = '" & FixSQL(co_id) & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            ' Update record 
            myData.ExecuteSQL(SQL)
            ' Marks the object as backed by a stored row after the write.
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("classaccount_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
            ' ~~~~~~~~ End of Function here ~~~~~~~~~ 
        End Try

    End Sub

    ''' <summary>
    ''' Deletes the row for the current account_type_id within the given company and site. When no
    ''' row matches, the statement affects nothing and no check here reports it.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String
        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            SQL = "DELETE FROM  account_type"
            SQL = SQL & " WHERE account_type_id = '" & FixSQL(m_account_type_id) & "'"
            SQL = SQL & " AND co_id = '" & FixSQL(co_id) & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            ' Delete record 
            myData.ExecuteSQL(SQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
            ' ~~~~~~~~ End of Function here ~~~~~~~~~~~ 
        End Try
    End Sub

    ''' <summary>
    ''' Returns every account type for a company and site. An empty result is raised as an error
    ''' that carries the SQL text, and is not returned as an empty table. The inputs get no site_id
    ''' or co_id check here.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String, myTable As DataTable

        Try
            ' Create SQL statement 
            SQL = "SELECT * FROM account_type WHERE co_id = '" & FixSQL(co_id) & "' AND site_id = " & site_id & ""
            myTable = myData.GetDataTable(SQL)
            If myTable.Rows.Count < 1 Then
                Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, New Exception())
            End If

            ' The filled table is handed to the caller undisposed, since the caller uses it after
            ' return.
            GetAllInDataTable = myTable

        Catch ex As Exception
            Throw New Exception("classaccount_type::GetAllInDataTable::Error occured." & ex.ToString, ex)
        Finally
            ' ~~~~~~~~ End of Function here ~~~~~~~ 
            myData = Nothing
        End Try
    End Function


    ''' <summary>
    ''' Loads the row for the current account_type_id and the given company and site, so
    ''' account_type_id has to be set first. A server GETDATE is read with it and becomes
    ''' snapshot_time for UpdateRecord.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String, myTable As DataTable = Nothing

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
            End If

            ' Create SQL statement 
            SQL = "SELECT *,GETDATE() AS snapshot_time FROM account_type WHERE account_type_id = '" & FixSQL(account_type_id) & "'"
            SQL = SQL & " AND co_id = '" & FixSQL(co_id) & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            ' Fetch values 
            myTable = myData.GetDataTable(SQL)
            If myTable.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, New Exception())
            End If

            ' Set values in class props
            snapshot_time = myTable.Rows(0).Item("snapshot_time") & ""
            ' Values go through the properties, so each one raises its Changed event. Appending ""
            ' turns a DBNull into an empty string.
            account_type_id = myTable.Rows(0).Item("account_type_id") & ""
            Me.co_id = myTable.Rows(0).Item("co_id") & ""
            ' With Option Strict Off, the Object from IIf is converted to Long implicitly, and a
            ' DBNull becomes 0.
            Me.site_id = IIf(IsDBNull(myTable.Rows(0).Item("site_id")), 0, myTable.Rows(0).Item("site_id"))

            description = myTable.Rows(0).Item("description") & ""

            creationdate = myTable.Rows(0).Item("creationdate") & ""

            enteredby = myTable.Rows(0).Item("enteredby") & ""

            lastupdated = myTable.Rows(0).Item("lastupdated") & ""

            lastuser_id = myTable.Rows(0).Item("lastuser_id") & ""

            InDatabase = True

        Catch ex As Exception
            Throw New Exception("clsaccount_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' ~~~~~~~~ End of Function here ~~~~~~~~~ 
            If Not myTable Is Nothing Then myTable.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Computes the next id as co_id, then site_id, then a counter, without touching the object's
    ''' fields. Here ISNULL wraps max()+1, so no rows gives 1. For example, with co_id AB, site_id
    ''' 12 and existing ids AB121 and AB125, the suffixes are 1 and 5, the next counter is 6, and
    ''' the id is AB126.
    ''' </summary>
    Public Function Setaccount_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim myData As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim SQL As String, myTable As DataTable = Nothing

        Try
            ' Create SQL statement 
            SQL = "SELECT ISNULL(max(convert(int,right(account_type_id,(len(account_type_id) - len(co_id + convert(varchar(20), site_id)))))) + 1, 1) AS Total FROM account_type WHERE site_id = " & site_id & " AND co_id = '" & FixSQL(co_id) & "'"
            myTable = myData.GetDataTable(SQL)

            ' Build the new ID 
            Setaccount_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(myTable.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw New Exception("classaccount_type::Setaccount_type::Error occured." & ex.ToString, ex)
        Finally
            ' ~~~~~~~~ End of Function here ~~~~~~~~~ 
            If Not myTable Is Nothing Then myTable.Dispose()
        End Try
    End Function
End Class
