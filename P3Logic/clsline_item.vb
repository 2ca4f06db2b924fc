''' <summary>
''' Maps one line_item row, keyed by line_item_id, co_id and site_id, onto properties that raise a
''' Changed event on every set. GetRecord loads the row selected by the current line_item_id and
''' keeps the server's GETDATE() in snapshot_time. UpdateRecord then refuses to write if the stored
''' lastupdated is later than that snapshot. InsertRecord fills in an ID from clsP3IDGen when none
''' is set, and Setline_itemID computes a next ID from the highest existing numeric suffix. All
''' statements are built as text, with string values passed through FixSQL and the company and site
''' taken from the method arguments rather than the object's fields.
''' </summary>
Public Class clsline_item
    ''' <summary>
    ''' Set to True only after GetRecord has loaded every field or UpdateRecord has run its UPDATE
    ''' without error; InsertRecord does not change it.
    ''' </summary>
    Public InDatabase As Boolean
    ''' <summary>
    ''' Server time, as text, captured by GetRecord. UpdateRecord converts it with CDate and
    ''' compares it with the stored lastupdated, so an update expects GetRecord to have run on this
    ''' object first.
    ''' </summary>
    Private snapshot_time As String

    ' Read/write member variable declaration
    Public Event enteredby_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event amount_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event line_item_id_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event trans_id_Changed As EventHandler
    Public Event beneficiary_trans_id_Changed As EventHandler


    Private m_line_item_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_trans_id As String = ""
    Private m_beneficiary_trans_id As String = ""
    ''' <summary>
    ''' The amount is kept as text and written as a quoted string, cut to 10 characters by FixSQL.
    ''' </summary>
    Private m_amount As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""

    ' Read/write property for the member variable m_line_item_id
    Public Property line_item_id() As String
        Get
            Return m_line_item_id
        End Get
        Set(ByVal Value As String)
            ' The event is raised on every assignment, including one that stores the same value.
            m_line_item_id = Value
            RaiseEvent line_item_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_co_id
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_site_id
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_trans_id
    Public Property trans_id() As String
        Get
            Return m_trans_id
        End Get
        Set(ByVal Value As String)
            m_trans_id = Value
            RaiseEvent trans_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_beneficiary_trans_id
    Public Property beneficiary_trans_id() As String
        Get
            Return m_beneficiary_trans_id
        End Get
        Set(ByVal Value As String)
            m_beneficiary_trans_id = Value
            RaiseEvent beneficiary_trans_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_amount
    Public Property amount() As String
        Get
            Return m_amount
        End Get
        Set(ByVal Value As String)
            m_amount = Value
            RaiseEvent amount_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_creationdate
    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property

    ' Read/write property for the member variable m_enteredby
    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Trims, cuts to iLen characters, then doubles single quotes, so the cut applies to the raw
    ''' text. For example, "O'Neil" with iLen 3 becomes "O'N" and then "O''N". An iLen of zero or
    ''' less skips the cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Replace(Trim(strIn), "'", "''")
        End If
    End Function

    ''' <summary>
    ''' An empty string gives the unquoted SQL word NULL; any other text is passed through FixSQL
    ''' and wrapped in quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Writes exactly one new row through INSERT ... SELECT with no FROM, using the co_id and
    ''' site_id arguments rather than m_co_id and m_site_id.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DB As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            ' Only a site_id of exactly 0 is refused here, so a negative site_id still reaches the
            ' SQL; an empty co_id is refused before any SQL is built.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            ' An ID is generated only when none is set, and assigning it through the property
            ' raises line_item_id_Changed. An ID set beforehand is inserted as is.
            If Len(Me.line_item_id) < 1 Then
                Dim oIDGen As New clsP3IDGen
                Me.line_item_id = oIDGen.SetEntityID(co_id, site_id, "line_item", "line_item_id")
            End If

            ' This writes the field directly, so enteredby_Changed is not raised; the inserted row
            ' records the calling user.
            m_enteredby = user_id

            strSQL = "    INSERT INTO line_item ("
            strSQL = strSQL & "line_item_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "trans_id,"
            strSQL = strSQL & "beneficiary_trans_id,"
            strSQL = strSQL & "amount,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_line_item_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_trans_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_beneficiary_trans_id, 15) & "',"
            ' A longer amount is cut, so "1234567.895" is written as "1234567.89".
            strSQL = strSQL & "'" & FixSQL(m_amount, 10) & "',"
            ' creationdate takes the server clock. This insert writes no lastupdated value.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "'"

            DB.ExecuteSQL(strSQL) ' insert record
        Catch ex As Exception
            Throw New Exception("classline_item::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    ''' <summary>
    ''' Reads lastupdated and lastuser_id for the same key first; if the row is missing or newer
    ''' than snapshot_time, it throws before the UPDATE is built, so nothing is written.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DB As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim dt As DataTable
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' Check update conflict
            strSQL = "SELECT lastupdated, lastuser_id FROM line_item "
            strSQL = strSQL & " WHERE line_item_id = '" & Replace(Me.line_item_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = DB.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            Else
                ' A NULL lastupdated reads back as "" and skips the changed-since-read check.
                If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' CDate keeps the time of day on both sides, so a change later on the same day
                    ' is still refused.
                    If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim ex As New Exception
                        Throw New Exception("Update_Record: " & "This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! " & "Changes cannot be saved.", ex)
                    End If
                End If
            End If
            dt = Nothing

            ' The key columns are used in WHERE, and line_item_id is written back to itself. The
            ' SET list leaves co_id, site_id, creationdate, lastupdated and lastuser_id as they
            ' are stored.
            strSQL = "UPDATE line_item SET "
            strSQL = strSQL & "line_item_id = '" & FixSQL(m_line_item_id, 15) & "',"
            strSQL = strSQL & "trans_id = '" & FixSQL(m_trans_id, 15) & "',"
            strSQL = strSQL & "beneficiary_trans_id = '" & FixSQL(m_beneficiary_trans_id, 15) & "',"
            strSQL = strSQL & "amount = '" & FixSQL(m_amount, 10) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "'"
            strSQL = strSQL & " WHERE line_item_id = '" & Replace(Me.line_item_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DB.ExecuteSQL(strSQL)
            Me.InDatabase = True
        Catch ex As Exception
            Throw New Exception("classline_item::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by m_line_item_id together with the co_id and site_id arguments. No
    ''' changed-since-read check is made before deleting.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DB As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            strSQL = "DELETE FROM  line_item"
            strSQL = strSQL & " WHERE line_item_id = '" & Replace(m_line_item_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DB.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' line_item_id must be set before calling, because it selects the row; on success every field
    ''' is overwritten from the database.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DB As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If
            ' The snapshot comes from the database server's GETDATE() in the same query that
            ' returns the row.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM line_item WHERE line_item_id = '" & Replace(Me.line_item_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = DB.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL ->" & " " & strSQL, ex)
            Else
                ' Appending "" turns a DBNull into an empty string instead of throwing;
                ' snapshot_time is set without raising any event.
                snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
                ' Each assignment goes through its property setter, so the matching Changed event
                ' fires once per field in this order.
                Me.line_item_id = dt.Rows(0).Item("line_item_id") & ""
                Me.co_id = dt.Rows(0).Item("co_id") & ""
                ' A NULL site_id loads as 0.
                Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
                Me.trans_id = dt.Rows(0).Item("trans_id") & ""
                Me.beneficiary_trans_id = dt.Rows(0).Item("beneficiary_trans_id") & ""
                Me.amount = dt.Rows(0).Item("amount") & ""
                Me.creationdate = dt.Rows(0).Item("creationdate") & ""
                Me.enteredby = dt.Rows(0).Item("enteredby") & ""
                ' Set only after every field has loaded, so a failure part-way leaves InDatabase
                ' at its earlier value.
                Me.InDatabase = True
            End If
        Catch ex As Exception
            ' The message embeds the full inner exception text, so nested failures repeat their
            ' stack traces.
            Throw New Exception("clsline_item::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' IDs are co_id followed by site_id as text, then a sequence number. The result is that prefix
    ''' plus one more than the highest stored suffix for this company and site.
    ''' </summary>
    Public Function Setline_itemID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim db As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable

        Dim strSQL As String
        Try
            ' The SQL strips the prefix length from each stored ID. For co_id "AB" and site_id 12,
            ' IDs "AB127" and "AB1210" give suffixes 7 and 10, so Total is 11. With no rows, max
            ' is NULL, ISNULL turns it into 0 and Total is 1.
            strSQL = "SELECT ISNULL(max(convert(int,right(line_item_id,(len(line_item_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM line_item " _
            & "WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = db.GetDataTable(strSQL)
            ' The prefix uses the co_id argument, while the SQL measures the stored co_id column.
            ' UCase applies to the whole ID, so co_id "ab", site_id 12 and Total 1 give "AB121".
            Return UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw New Exception("classline_item::Setline_item::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
