' Holds one property_status row in memory, with a setter for each column that raises that column's
' changed event, and reads and writes the row through SQL text built by string concatenation,
' always scoped by a company id and a site id. GetRecord loads the row and keeps the server's time
' in snapshot_time. UpdateRecord compares that time against the row's stored lastupdated and
' refuses to save if the row changed after the read. InsertRecord stamps creation and update times
' with the server clock. Setproperty_statusID works out the next sequential id for a company and
' site from the ids already stored.
Option Strict Off
Option Explicit On

Public Class clsproperty_status
    ''' <summary>
    ''' Each setter raises its event on every assignment, even when the value is unchanged, and
    ''' GetRecord assigns all nine columns through the setters, so one load fires all nine events.
    ''' </summary>
    Public Event enteredby_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Private m_property_status_id As String
    Private m_property_status_code As Long
    Private m_co_id As String                'Company Identifier
    Private m_site_id As Long                'Business unit identifier
    Private m_description As String
    Private m_creationdate As String
    Private m_enteredby As String
    Private m_lastupdated As String
    Private m_lastuser_id As String
    ''' <summary>
    ''' Set to True after a successful InsertRecord, UpdateRecord or GetRecord; only the constructor
    ''' sets it to False.
    ''' </summary>
    Public InDatabase As Boolean
    ''' <summary>
    ''' Text of the server time taken when GetRecord read the row; UpdateRecord converts it with
    ''' CDate for its change check.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Starting with an empty id makes InsertRecord generate one unless the caller sets
    ''' property_status_id first.
    ''' </summary>
    Public Sub New()
        MyBase.New()
        m_property_status_id = ""
        m_property_status_code = 0
        m_co_id = ""
        m_site_id = 0
        m_description = ""
        m_creationdate = ""
        m_enteredby = ""
        m_lastupdated = ""
        m_lastuser_id = ""
        InDatabase = False
    End Sub

    Public Event description_Changed As System.EventHandler
    Public Event property_status_code_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event property_status_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler

    Public Property property_status_id() As String
        Get
            Return Me.m_property_status_id
        End Get
        Set(ByVal Value As String)
            m_property_status_id = Value
            RaiseEvent property_status_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property property_status_code() As Long
        Get
            Return Me.m_property_status_code
        End Get
        Set(ByVal Value As Long)
            m_property_status_code = Value
            RaiseEvent property_status_code_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return Me.m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property site_id() As Long
        Get
            Return Me.m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property description() As String
        Get
            Return Me.m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return Me.m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return Me.m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return Me.m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return Me.m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' With iLen above zero the text is trimmed and cut before quotes are doubled, so the result
    ''' can exceed iLen: "O'Brien" with 4 gives "O'Br" and then "O''Br", five characters. With iLen
    ''' zero or less nothing is cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' An empty input yields the bare word NULL, with no quotes; any other input is cleaned by
    ''' FixSQL and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'Inserts a new record into the database using the current values of the object
        Dim classLib As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim SQLString As String
            ' Both sides of Or are evaluated. The exception thrown here is caught below and
            ' wrapped again, so callers see it as the inner exception.
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            ' The generated id goes through the property setter, so property_status_id_Changed
            ' fires before the insert runs.
            If Len(property_status_id) < 1 Then
                Dim clsID As New clsP3IDGen
                property_status_id = clsID.SetEntityID(co_id, site_id, "property_status", "property_status_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id
            SQLString = "    INSERT INTO property_status ("
            SQLString = SQLString & "property_status_id,"
            SQLString = SQLString & "property_status_code,"
            SQLString = SQLString & "co_id,"
            SQLString = SQLString & "site_id,"
            SQLString = SQLString & "description,"
            SQLString = SQLString & "creationdate,"
            SQLString = SQLString & "enteredby,"
            SQLString = SQLString & "lastupdated,"
            SQLString = SQLString & "lastuser_id) "
            ' INSERT ... SELECT with literal values; the values below must stay in the same order
            ' as the column list above.
            SQLString = SQLString & " SELECT "
            SQLString = SQLString & "'" & FixSQL(m_property_status_id, 15) & "',"
            SQLString = SQLString & "" & m_property_status_code & ","
            ' co_id and site_id come from the parameters, not from the object's own co_id and
            ' site_id properties.
            SQLString = SQLString & "'" & FixSQL(co_id, 4) & "',"
            SQLString = SQLString & "" & site_id & ","
            SQLString = SQLString & "'" & FixSQL(m_description, 35) & "',"
            ' Both timestamps come from the server clock, but the object's creationdate and
            ' lastupdated fields are not refreshed and keep their old text until GetRecord runs.
            SQLString = SQLString & "GETDATE(),"
            SQLString = SQLString & "'" & FixSQL(m_enteredby, 15) & "',"
            SQLString = SQLString & "GETDATE(),"
            SQLString = SQLString & "'" & FixSQL(user_id, 15) & "'"
            classLib.ExecuteSQL(SQLString)
            InDatabase = True
        Catch ex As Exception
            ' The new message embeds the full text of the original exception, including its stack
            ' trace.
            Throw New Exception("classproperty_status::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'Saves the current values of the object to the database into the original record
        Dim classLib As New P3DataLib.classDataLib(ConnectionString)
        Dim ds As DataTable
        Try
            Dim SQLString As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            ' Reads the stored change stamp and user of the same row that the UPDATE below
            ' targets, using the current property_status_id.
            SQLString = "SELECT lastupdated, lastuser_id FROM property_status "
            SQLString = SQLString & " WHERE property_status_id = '" & Replace(property_status_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            ds = classLib.GetDataTable(SQLString)
            If ds.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception)
            Else
                ' A NULL lastupdated becomes "" after concatenation, so the change check is
                ' skipped for rows that have never been stamped.
                If Len(ds.Rows.Item(0)("lastupdated") & "") > 1 Then
                    ' CDate keeps both the date and the time, so the check compares full timestamps.
                    ' snapshot_time is set only by GetRecord, so GetRecord must run on this object
                    ' before UpdateRecord when the stored row has a lastupdated value.
                    If CDate(ds.Rows.Item(0)("lastupdated") & "") > CDate(snapshot_time) Then
                        Throw New Exception("Update_Record: This record has been changed by [" & ds.Rows.Item(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
                    End If
                End If
            End If
            ds = Nothing
            ' co_id, site_id and creationdate are not in the SET list, so an update never changes
            ' them.
            SQLString = "UPDATE property_status SET "
            SQLString = SQLString & "property_status_id = '" & FixSQL(m_property_status_id, 15) & "',"
            SQLString = SQLString & "property_status_code = " & m_property_status_code & "  ,"
            SQLString = SQLString & "description = '" & FixSQL(m_description, 35) & "',"
            SQLString = SQLString & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' snapshot_time is not refreshed after the write, so a second UpdateRecord on this
            ' object finds the new server stamp later than the old snapshot and throws, unless
            ' GetRecord runs again in between.
            SQLString = SQLString & "lastupdated = GETDATE(),"
            SQLString = SQLString & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' The key here only has quotes doubled, while the SET value above is also trimmed and
            ' cut to 15 characters.
            SQLString = SQLString & " WHERE property_status_id = '" & Replace(property_status_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            classLib.ExecuteSQL(SQLString)
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classproperty_status::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'Delete the current record from the database
        'Note that we do a hard delete here, the row is removed...a soft delete is preferable
        Dim classLib As New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim SQLString As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            ' The key is read from the field m_property_status_id, and no SELECT precedes the
            ' DELETE to check that the row exists.
            SQLString = "DELETE FROM  property_status"
            SQLString = SQLString & " WHERE property_status_id = '" & Replace(m_property_status_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            classLib.ExecuteSQL(SQLString)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'Reads a record into the object
        Dim classLib As New P3DataLib.classDataLib(ConnectionString)
        Dim ds As DataTable = Nothing
        Try
            Dim SQLString As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception)
            End If
            ' GETDATE() is the same server clock that InsertRecord and UpdateRecord use for
            ' lastupdated, so the later comparison uses a single clock.
            SQLString = "SELECT *,GETDATE() AS snapshot_time FROM property_status WHERE property_status_id = '" & Replace(property_status_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            ds = classLib.GetDataTable(SQLString)
            If ds.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQLString, New Exception)
            Else
                ' Stored before the other columns; the row's fields follow, with NULL text columns
                ' turned into "" by the concatenation.
                snapshot_time = ds.Rows.Item(0)("snapshot_time") & ""
                property_status_id = ds.Rows.Item(0)("property_status_id") & ""
                ' NULL numeric columns become 0; IIf returns an Object, which Option Strict Off
                ' lets convert implicitly to Long.
                property_status_code = IIf(IsDBNull(ds.Rows.Item(0)("property_status_code")), 0, ds.Rows.Item(0)("property_status_code"))
                ' Me is needed because the co_id and site_id parameters hide the properties of the
                ' same names.
                Me.co_id = ds.Rows.Item(0)("co_id") & ""
                Me.site_id = IIf(IsDBNull(ds.Rows.Item(0)("site_id")), 0, ds.Rows.Item(0)("site_id"))
                description = ds.Rows.Item(0)("description") & ""
                creationdate = ds.Rows.Item(0)("creationdate") & ""
                enteredby = ds.Rows.Item(0)("enteredby") & ""
                lastupdated = ds.Rows.Item(0)("lastupdated") & ""
                lastuser_id = ds.Rows.Item(0)("lastuser_id") & ""
            End If
            ' Reached only when a row was found, because the other branch throws.
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsproperty_status::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Runs on success and on failure; ds stays Nothing if the guard threw before any query
            ' ran.
            If ds IsNot Nothing Then ds.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Only reads the table and writes nothing, so two calls with no insert between them return the
    ''' same id.
    ''' </summary>
    Public Function Setproperty_statusID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim classlib As New P3DataLib.classDataLib(ConnectionString)
        Dim ds As DataTable = Nothing
        Dim sqlstring As String
        Try
            ' For each existing id, strips a prefix as long as co_id plus site_id's digits,
            ' converts the rest to int, and adds 1 to the largest. With co_id "AB", site 3 and
            ' stored ids "AB31" and "AB32", the suffixes are 1 and 2, Total is 3, and the result
            ' is "AB33" after trimming and upper-casing. A suffix that is not numeric makes the
            ' convert fail, and that error is wrapped below.
            sqlstring = "SELECT ISNULL(max(convert(int,right(property_status_id,(len(property_status_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM property_status WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ds = classlib.GetDataTable(sqlstring)
            ' With no rows for the company and unit, ISNULL turns MAX's NULL into 0, so Total is
            ' 1, such as "AB31".
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(ds.Rows.Item(0)("Total") & ""))
        Catch ex As Exception
            ' Wraps any failure, including a convert error on a non-numeric suffix or a query
            ' error, with the original exception's full text.
            Throw New Exception("classproperty_status::Setproperty_status::Error occured." & ex.ToString, ex)
        Finally
            If ds IsNot Nothing Then ds.Dispose()
        End Try
    End Function
End Class
