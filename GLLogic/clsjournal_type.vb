''' <summary>
''' Reads, inserts, updates and deletes rows of the journal_type table, with a company id and site
''' id passed to each public method, building SQL text and running it through a P3DataLib data
''' object made from ConnectionString. Within a company and site, a row is found by its description.
''' GetRecord must run before UpdateRecord: it loads the row by the current description and keeps
''' the server time and the description as read, and UpdateRecord uses these to find the row and to
''' refuse the save if lastupdated is later. Setjournal_typeID builds a new description from co_id,
''' site_id and the next number after the highest one already stored.
''' </summary>
Public Class clsjournal_type
    '**************************************
    'WARNING self-updating class
    'Needs following references:
    'P3DataLib
    '**************************************

    Public InDatabase As Boolean = False       'used to determine if this record is in the database
    Private snapshot_time As String            'internal - set by GetRecord, used by UpdateRecord
    Private read_description As String         'internal - set by GetRecord, finds the row in UpdateRecord

    ''' <summary>
    ''' Raised by the description setter on every assignment, including the one GetRecord makes when
    ''' it loads a row.
    ''' </summary>
    Public Event description_Changed As System.EventHandler
    Private m_description As String = ""

    ''' <summary>
    ''' The setter raises description_Changed every time, even when the new value equals the old
    ''' one.
    ''' </summary>
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal value As String)
            m_description = value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property


    ''' <summary>
    ''' The value is trimmed and cut to iLen first, then its quotes are doubled. An iLen of zero or
    ''' less means no cut. For example, "O'Neil " with 50 becomes "O''Neil".
    ''' </summary>
    Private Function FixSQL(ByVal strin As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Microsoft.VisualBasic.Left(Trim(strin), iLen), "'", "''")
        Else
            Return Trim(Replace(strin, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' An empty string gives the unquoted SQL literal NULL; any other value goes through FixSQL and
    ''' is wrapped in single quotes, so abc becomes 'abc'.
    ''' </summary>
    Private Function FixDate(ByVal strin As String, ByVal iLen As Integer) As String
        If strin = "" Then Return "NULL"
        Return "'" & FixSQL(strin, iLen) & "'"
    End Function

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Try
            Dim Sql As String                          'sql command string
            ' Either a zero site_id or an empty co_id stops the insert before any SQL runs; Len of
            ' Nothing is 0, so a Nothing co_id is stopped too.
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            ' INSERT with a SELECT of literals adds exactly one row; description is cut to 50
            ' characters and co_id to 4, and lastupdated and lastuser_id are not written here.
            Sql = "    INSERT INTO journal_type ("
            Sql &= "description,co_id,site_id) "
            Sql &= " SELECT "
            Sql &= "'" & FixSQL(Me.m_description, 50) & "',"
            Sql &= "'" & FixSQL(co_id, 4) & "'," & site_id

            DBC.ExecuteSQL(Sql)

        Catch ex As Exception
            ' Any failure, including the domain check above, is wrapped again with the method name
            ' and the full text of the inner exception.
            Throw New Exception("classjournal_type::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Try
            Dim Sql As String                          'sql command string
            Dim dtTemp As DataTable
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            'Check to see if changed
            Sql = "SELECT lastupdated, lastuser_id FROM journal_type "
            ' The row is found by read_description, the value GetRecord loaded, so a record whose
            ' description was changed since reading is still found under its old value.
            Sql &= " WHERE description = '" & Replace(Me.read_description, "'", "''") & "'"

            Sql &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            Sql &= " AND site_id = " & site_id & " "
            dtTemp = DBC.GetDataTable(Sql)

            If dtTemp.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception)
            End If

            ' The & "" turns a DBNull into an empty string, so a row with no lastupdated skips the
            ' time check entirely.
            If Len(dtTemp.Rows(0).Item("lastupdated") & "") > 1 Then
                ' CDate keeps the date and the time of each value, so a later save on the same
                ' day is seen.
                If CDate(dtTemp.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Throw New Exception("Update_Record: This record has been changed by [" & dtTemp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
                End If
            End If

            dtTemp = Nothing

            ' Writes the new description, cut to 50 characters, stamps lastupdated with the server
            ' time and lastuser_id with user_id cut to 15, so an object read before this save will
            ' later be refused.
            Sql = "UPDATE journal_type SET "
            Sql &= "description = '" & FixSQL(Me.m_description, 50) & "',"
            Sql &= "lastupdated = GETDATE(),"
            Sql &= "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' Neither read_description nor snapshot_time is refreshed after this update, so
            ' GetRecord must run again before a second UpdateRecord on the same object.
            Sql &= " WHERE description = '" & Replace(Me.read_description, "'", "''") & "'"

            Sql &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            Sql &= " AND site_id = " & site_id & " "

            DBC.ExecuteSQL(Sql)
            InDataBase = True

        Catch ex As Exception
            Throw New Exception("classjournal_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Try
            Dim Sql As String                          'sql command string

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            Sql = "DELETE FROM  journal_type"
            ' Matches the current description, not read_description, so a description changed
            ' after GetRecord deletes the row stored under the new value, if there is one.
            Sql &= " WHERE description = '" & Replace(m_description, "'", "''") & "'"
            Sql &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            Sql &= " AND site_id = " & site_id & " "
            DBC.ExecuteSQL(Sql)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Try
            Dim Sql As String                          'sql command string
            Dim dt As DataTable

            Try
                ' Selects every column for the company and site; an empty result is thrown as an
                ' error instead of returning an empty table.
                Sql = "SELECT * FROM journal_type WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""
                dt = DBC.GetDataTable(Sql)
                ' The message carries the SQL text; the inner Catch wraps it once more with the
                ' method name.
                If dt.Rows.Count < 1 Then Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & Sql, New Exception)
                Return dt
            Catch ex As Exception
                Throw New Exception("classjournal_type::GetAllInDataTable::Error occured." & ex.ToString, ex)
            End Try

        Finally
            DBC = Nothing
        End Try
    End Function

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Dim dt As DataTable
        Try
            Dim Sql As String                          'sql command string

            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            ' GETDATE() in the same query records the server time of the read, so UpdateRecord
            ' compares lastupdated against a server-side clock. The lookup uses the description
            ' already set on the object.
            Sql = "SELECT *,GETDATE() AS snapshot_time FROM journal_type WHERE description = '" & Replace(Me.description, "'", "''") & "'"

            Sql &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            Sql &= " AND site_id = " & site_id & " "
            dt = DBC.GetDataTable(Sql)
            If dt.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & Sql, New Exception)
            End If

            ' Kept as text; UpdateRecord turns it back into a date with CDate.
            Me.snapshot_time = dt.Rows(0).Item("snapshot_time") & ""

            Me.description = dt.Rows(0).Item("description") & ""
            ' Copies the loaded value so UpdateRecord and its check can still find the row after
            ' description is changed.
            Me.read_description = Me.description
            Me.InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsjournal_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' dt stays Nothing when the query throws, so the check guards the Dispose call.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub
    Public Function Setjournal_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim DBC As New P3DataLib.classDataLib(ConnectionString)      'database connection object
        Dim dt As DataTable
        Try
            Dim stemp As String
            Dim Sql As String

            Try
                ' For each row the SQL drops a prefix as long as that row's co_id plus site_id as
                ' text and converts the rest to int. With co_id AB, site_id 3 and descriptions
                ' AB31 and AB37, the prefix has 3 characters, the tails are 1 and 7, and Total is
                ' 8. A tail that is not a whole number makes the convert fail and the call throw.
                Sql = "SELECT ISNULL(max(convert(int,right(description,(len(description) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM journal_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
                dt = DBC.GetDataTable(Sql)
                ' With no rows for this company and site, ISNULL starts the count at 1. For
                ' example, co_id "AB" and site_id 3 give "AB31".
                stemp = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))

                ' The id, such as AB38, is only returned; it is not assigned to description or
                ' written to the table.
                Setjournal_typeID = stemp
            Catch ex As Exception
                Throw New Exception("classjournal_type::Setjournal_type::Error occured." & ex.ToString, ex)
            End Try

        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
