' Maps one site_permission row, keyed by user_id, co_id and site_id, onto in-memory fields and
' moves it to and from the database by building SQL text and running it through classDataLib with
' basLogic.ConnectionString. Each property setter stores its value and raises a matching change
' event. Callers set user_id and site_id before GetRecord or DeleteRecord, because those queries
' read them from the instance while co_id comes from the argument. GetRecord keeps the server time
' of the read, which UpdateRecord compares with the stored lastupdated to refuse saving over a
' newer change.
Imports P3DataLib
Public Class clssite_permission

    ''' <summary>
    ''' Each setter raises its event after storing, even when the value is unchanged, so GetRecord
    ''' raises them too as it copies columns into the properties.
    ''' </summary>
    Public Event user_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event login_count_Changed As System.EventHandler
    Public Event last_login_date_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event creatondate_Changed As System.EventHandler
    Public Event module_access_Changed As System.EventHandler

    Private m_user_id As String = ""
    Private m_co_id As String = ""
    ''' <summary>
    ''' Zero means no site; the data methods other than GetAllInDataTable reject a site_id argument
    ''' of 0.
    ''' </summary>
    Private m_site_id As Long = 0
    ''' <summary>
    ''' Dates are kept as strings; an empty string is written to the database as NULL by FixDate.
    ''' </summary>
    Private m_last_login_date As String = ""
    Private m_login_count As Long = 0
    Private m_module_access As String = ""

    Private m_creatondate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' Set True by GetRecord and by a successful UpdateRecord.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time from GetRecord's query; UpdateRecord parses it with CDate to detect changes made
    ''' after the read, so GetRecord must run first.
    ''' </summary>
    Private snapshot_time As String

    Public Property user_id() As String
        Get
            Return m_user_id
        End Get
        Set(ByVal Value As String)
            m_user_id = Value
            RaiseEvent user_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property last_login_date() As String
        Get
            Return m_last_login_date
        End Get
        Set(ByVal Value As String)
            m_last_login_date = Value
            RaiseEvent last_login_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property login_count() As Long
        Get
            Return m_login_count
        End Get
        Set(ByVal Value As Long)
            m_login_count = Value
            RaiseEvent login_count_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property module_access() As String
        Get
            Return m_module_access
        End Get
        Set(ByVal Value As String)
            m_module_access = Value
            RaiseEvent module_access_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property creatondate() As String
        Get
            Return m_creatondate
        End Get
        Set(ByVal Value As String)
            m_creatondate = Value
            RaiseEvent creatondate_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Prepares a value for a quoted SQL literal by doubling single quotes. With a positive iLen it
    ''' trims, cuts to iLen characters and then doubles quotes, so "  O'Neil " with 4 becomes "O'Ne"
    ''' and then "O''Ne", five characters; with zero or less it doubles quotes and trims without
    ''' cutting.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' Returns the unquoted SQL keyword NULL for an empty or Nothing string, since VB compares
    ''' Nothing equal to ""; anything else goes through FixSQL and is wrapped in single quotes.
    ''' Callers pass -1 so dates are never cut.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    ''' <summary>
    ''' Inserts the current field values as a new row. The co_id column comes from the argument but
    ''' site_id from the instance, and the user_id argument is written as both enteredby and
    ''' lastuser_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            ' Or evaluates both tests; either a zero site_id or an empty co_id aborts before any
            ' SQL runs, and the catch below wraps this message.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            Dim strSQL As String
            ' Stored in the field so the enteredby column and the instance agree after the insert.
            m_enteredby = user_id
            strSQL = "    INSERT INTO site_permission ("
            strSQL = strSQL & "user_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "last_login_date,"
            strSQL = strSQL & "login_count,"
            strSQL = strSQL & "module_access,"
            strSQL = strSQL & "creatondate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT with a SELECT of literal values and no FROM yields exactly one row.
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_user_id, 15) & "',"
            ' Column widths are kept here by truncation: 15 for user ids, 4 for co_id, 20 for
            ' module_access.
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & Me.site_id & ","
            strSQL = strSQL & FixDate(m_last_login_date, -1) & ","
            strSQL = strSQL & "" & m_login_count & ","
            strSQL = strSQL & "'" & FixSQL(m_module_access, 20) & "',"
            strSQL = strSQL & FixDate(m_creatondate, -1) & ","
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            ' lastupdated uses the database server clock, the same clock GetRecord reads into
            ' snapshot_time, so the two can be compared later.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            objDataLib.ExecuteSQL(strSQL)
        Catch objException As Exception
            ' Every method wraps failures, including its own guard exceptions, in a new exception
            ' whose message carries a class and method prefix plus the full inner text.
            Throw New System.Exception("classsite_permission::InsertRecord::Error occured." & objException.ToString, objException)
        End Try
    End Sub

    ''' <summary>
    ''' Writes the instance fields back to the row matched by Me.user_id and the co_id and site_id
    ''' arguments, after a concurrency check against the stored lastupdated value.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            'Get the existing record from the database
            Dim strSQL As String
            Dim dtData As DataTable

            ' Reads only the stamp and last editor, to decide whether the row changed since
            ' GetRecord.
            strSQL = "SELECT lastupdated, lastuser_id FROM site_permission "
            strSQL = strSQL & " WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            'Get a DataTable returned in data
            dtData = objDataLib.GetDataTable(strSQL)

            'Check that at least one row was returned
            If dtData.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", ex)
            End If

            ' A DBNull lastupdated concatenated with "" becomes an empty string, so rows with no
            ' stamp skip the comparison.
            If Len(dtData.Rows(0).Item("lastupdated") & "") > 1 Then
                'Only check if there was a time stamp in the db
                If CDate(dtData.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New System.Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dtData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            dtData = Nothing

            'Update into SQL string
            strSQL = "UPDATE site_permission SET "
            ' user_id is set to the same value the WHERE clause matches on, so the key does not
            ' change here.
            strSQL = strSQL & "user_id = '" & FixSQL(m_user_id, 15) & "',"
            strSQL = strSQL & "last_login_date = " & FixDate(m_last_login_date, -1) & ","
            ' Numeric values are concatenated without quotes.
            strSQL = strSQL & "login_count = " & m_login_count & "  ,"
            strSQL = strSQL & "module_access = '" & FixSQL(m_module_access, 20) & "',"
            strSQL = strSQL & "creatondate = " & FixDate(m_creatondate, -1) & ","
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Each save restamps the row, so any other instance holding an earlier snapshot is
            ' refused on its next UpdateRecord.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            'Execute Update
            objDataLib.ExecuteSQL(strSQL)
            InDatabase = True
        Catch objException As Exception
            Throw New System.Exception("classsite_permission::UpdateRecord::Error occured." & objException.ToString, objException)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row matched by the instance user_id and site_id and the co_id argument.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            Dim strSQL As String
            ' No lookup precedes the delete, so a missing row raises no error from this method
            ' itself.
            strSQL = "DELETE FROM  site_permission"
            strSQL = strSQL & " WHERE user_id = '" & Replace(m_user_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & Me.site_id & " "

            'Execute Delete statement
            objDataLib.ExecuteSQL(strSQL)

        Catch objException As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & objException.ToString, objException)

        Finally
        End Try
    End Sub


    ''' <summary>
    ''' Returns every permission row for one company and site. An empty result is treated as a
    ''' failure: it throws with the SQL text in the message instead of returning an empty table.
    ''' </summary>
    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim strSQL As String
            Dim dtData As DataTable
            strSQL = "SELECT * FROM site_permission WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
            'Get a DataTable returned in data
            dtData = objDataLib.GetDataTable(strSQL)

            'Check that at least one row was returned
            If dtData.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Record(s) not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If
            Return dtData
        Catch objException As Exception
            Throw New System.Exception("classsite_permission::GetAllInDataTable::Error occured." & objException.ToString, objException)
        Finally
            objDataLib = Nothing
        End Try
    End Function

    ''' <summary>
    ''' Loads one row into the properties. The query matches Me.user_id and Me.site_id, so those
    ''' must be set beforehand; the arguments feed the guard and the co_id filter.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim dtData As DataTable = Nothing

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            Dim strSQL As String

            ' GETDATE() is fetched in the same statement so snapshot_time is the server time of
            ' this very read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM site_permission WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & Me.site_id & " "
            'Get a DataTable returned in data
            dtData = objDataLib.GetDataTable(strSQL)

            'Check that at least one row was returned
            If dtData.Rows.Count < 1 Then
                Dim ex As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, ex)
            End If

            ' Concatenating "" turns DBNull into an empty string for each text column.
            snapshot_time = dtData.Rows(0).Item("snapshot_time") & ""
            user_id = dtData.Rows(0).Item("user_id") & ""
            Me.co_id = dtData.Rows(0).Item("co_id") & ""
            ' IIf evaluates both branches, which here are plain reads; DBNull maps to 0.
            site_id = IIf(IsDBNull(dtData.Rows(0).Item("site_id")), 0, dtData.Rows(0).Item("site_id"))
            last_login_date = dtData.Rows(0).Item("last_login_date") & ""
            login_count = IIf(IsDBNull(dtData.Rows(0).Item("login_count")), 0, dtData.Rows(0).Item("login_count"))
            module_access = dtData.Rows(0).Item("module_access") & ""

            creatondate = dtData.Rows(0).Item("creatondate") & ""
            enteredby = dtData.Rows(0).Item("enteredby") & ""
            lastupdated = dtData.Rows(0).Item("lastupdated") & ""
            lastuser_id = dtData.Rows(0).Item("lastuser_id") & ""

            ' Marks the instance as backed by a row, which UpdateRecord's snapshot check relies
            ' on.
            InDatabase = True
        Catch objException As Exception
            Throw New System.Exception("clssite_permission::GetRecord::Error occured." & objException.ToString, objException)
        Finally
            ' dtData starts as Nothing so this check also covers a failure before the query
            ' returns.
            If Not dtData Is Nothing Then dtData.Dispose()
        End Try
    End Sub


    ''' <summary>
    ''' Builds the next user_id for a company and site as co_id, site_id and a running number. The
    ''' SQL strips the co_id plus site_id prefix length from each existing user_id, takes the
    ''' largest remaining number and adds one. With co_id "AB", site_id 7 and existing "AB712", the
    ''' prefix "AB7" is three characters, the suffix "12" gives 12 and the result is "AB713"; with
    ''' no rows ISNULL gives 0 and the result is "AB71".
    ''' </summary>
    Public Function Setsite_permissionID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dtData As DataTable = Nothing
        Dim objDataLib As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Try
            Dim strSQL As String
            ' A user_id whose suffix is not numeric makes convert(int, ...) fail, and the catch
            ' below rethrows that error.
            strSQL = "SELECT ISNULL(max(convert(int,right(user_id,(len(user_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM site_permission WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            'Get a DataTable returned in data
            dtData = objDataLib.GetDataTable(strSQL)

            ' Trim on the Long site_id converts it to text; UCase upper-cases the co_id part of
            ' the result.
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(dtData.Rows(0).Item("Total") & ""))
        Catch objException As Exception
            Throw New System.Exception("classsite_permission::Setsite_permission::Error occured." & objException.ToString, objException)
        Finally
            If Not dtData Is Nothing Then dtData.Dispose()
        End Try

    End Function

End Class
