''' <summary>
''' Maps one row of the property_amenity table onto private fields, exposed through properties whose
''' setters each raise a matching change event. GetRecord loads the row keyed by property_id, co_id
''' and site_id and records the server time of that read. UpdateRecord then compares the row's
''' lastupdated with that time to refuse saving over someone else's later change, so GetRecord must
''' run on the same instance before UpdateRecord. InsertRecord and DeleteRecord build their SQL from
''' the current fields plus the co_id and site_id the caller passes in. Setproperty_amenityID works
''' out the next property_id for a company and site, and the four record methods rewrap any error
''' with the method's name.
''' </summary>
Public Class clsproperty_amenity
    '************************************************************
    ' Table Attributes
    '************************************************************
    Private m_property_id As String = ""
    Private m_co_id As String = ""
    ''' <summary>
    ''' Zero counts as missing: every record method throws when it is passed a site_id of 0, and
    ''' GetRecord stores 0 here when the column is null.
    ''' </summary>
    Private m_site_id As Long = 0
    Private m_amenity_id As String = ""
    ''' <summary>
    ''' Held as text and never sent by InsertRecord or UpdateRecord, which let the server set the
    ''' column with GETDATE(); only GetRecord fills it.
    ''' </summary>
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Written to the database only by InsertRecord, through GETDATE(); UpdateRecord leaves the
    ''' column alone.
    ''' </summary>
    Private m_creationdate As String = ""
    ''' <summary>
    ''' InsertRecord overwrites this with its user_id argument before building the SQL, so on insert
    ''' enteredby and lastuser_id are always equal.
    ''' </summary>
    Private m_enteredby As String = ""

    '************************************************************
    ' Public variables for this class.
    '************************************************************

    Public InDatabase As Boolean = False

    'This string is stored as an attribute of this class when the record
    'is read from the database in order to test for concurrent
    'changes to the database when it's updated.
    Private snapshot_time As String
    '************************************************************
    ' Events
    '************************************************************

    Public Event property_id_Changed As EventHandler
    ''' <summary>
    ''' Each event fires on every assignment, even when the value is unchanged, and GetRecord
    ''' assigns through the properties, so loading a record raises all eight.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event amenity_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler

    '************************************************************
    ' Properties
    '************************************************************

    Public Property property_id() As String
        Get
            Return m_property_id
        End Get
        Set(ByVal Value As String)
            m_property_id = Value
            RaiseEvent property_id_Changed(Me, New System.EventArgs)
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

    Public Property amenity_id() As String
        Get
            Return m_amenity_id
        End Get
        Set(ByVal Value As String)
            m_amenity_id = Value
            RaiseEvent amenity_id_Changed(Me, New System.EventArgs)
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

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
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

    '************************************************************
    ' Private Functions
    '************************************************************

    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' A positive iLen trims and truncates before quotes are doubled, so the result can exceed
        ' iLen: "O'Neil" with iLen 3 becomes "O'N" and then "O''N", four characters.
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        End If

        ' With iLen of zero or less there is no length cap; quotes are doubled first and the
        ' result is then trimmed.
        Return Trim(Replace(strIn, "'", "''"))
    End Function

    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' An empty input gives the bare keyword NULL with no quotes, while any other value is
        ' escaped by FixSQL and then wrapped in quotes.
        If strIn = "" Then Return "NULL"
        Return "'" + FixSQL(strIn, iLen) + "'"
    End Function

    '************************************************************
    ' Method: InsertRecord()
    ' Adds the current record to the datbase.
    '************************************************************

    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim sSQL As String
        Dim cDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Len of Nothing is 0, so a null co_id is rejected along with an empty one.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", myTemp)
            End If

            m_enteredby = user_id

            ' INSERT ... SELECT with only literal values and no FROM inserts exactly one row.
            sSQL = "    INSERT INTO property_amenity ("
            sSQL = sSQL & "property_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "site_id,"
            sSQL = sSQL & "amenity_id,"
            sSQL = sSQL & "lastupdated,"
            sSQL = sSQL & "lastuser_id,"
            sSQL = sSQL & "creationdate,"
            sSQL = sSQL & "enteredby) "

            sSQL = sSQL & " SELECT "

            ' property_id, amenity_id and the user columns are cut to 15 characters and co_id to
            ' 4, while site_id is concatenated as a bare number.
            sSQL = sSQL & "'" & FixSQL(m_property_id, 15) & "',"
            sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
            sSQL = sSQL & "" & site_id & ","
            sSQL = sSQL & "'" & FixSQL(m_amenity_id, 15) & "',"
            ' Both lastupdated and creationdate take the server clock here, which is the same
            ' clock GetRecord uses for the concurrency snapshot.
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(user_id, 15) & "',"
            sSQL = sSQL & "GETDATE(),"
            sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "'"
            cDL.ExecuteSQL(sSQL)
        Catch MyException As Exception
            ' The message carries the full ToString of the inner exception, so the nested messages
            ' and stack traces build up at each level of rewrapping.
            Throw New System.Exception("classproperty_amenity::InsertRecord::Error occured." & MyException.ToString, MyException)
        End Try
    End Sub

    '************************************************************
    ' Method: Update_Record()
    ' Updates a record in the database.
    '************************************************************

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim sSQL As String
        Dim dR As DataTable
        Dim cDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", myTemp)
            End If
            'First, check to see if the record exists in the first place...
            sSQL = "SELECT lastupdated, lastuser_id FROM property_amenity "
            ' The property_id property returns the same value that the SET clause writes, and
            ' co_id and site_id are not in SET, so this method cannot move a row to a different
            ' key.
            sSQL = sSQL & " WHERE property_id = '" & Replace(property_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "
            dR = cDL.GetDataTable(sSQL)
            ' Nothing is written unless the keyed row still exists.
            If dR.Rows.Count < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", myTemp)
            End If

            'Check for concurrent changes...

            If Len(dR.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Stored lastupdated later than the snapshot means the row was saved after this
                ' instance read it. For example, a snapshot of 10:00:00 and a stored value of
                ' 10:00:05 causes a refusal. A null lastupdated becomes an empty string and skips
                ' the check.
                If CDate(dR.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim myTemp As New System.Exception

                    ' The message names the lastuser_id stored on the row, that is, whoever saved
                    ' it last.
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dR.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", myTemp)
                End If
            End If
            'Release the data table...
            dR = Nothing
            ' creationdate, co_id and site_id are not in this SET list, so they keep their stored
            ' values.
            sSQL = "UPDATE property_amenity SET "

            sSQL = sSQL & "property_id = '" & FixSQL(m_property_id, 15) & "',"
            sSQL = sSQL & "amenity_id = '" & FixSQL(m_amenity_id, 15) & "',"
            ' The new lastupdated is later than this instance's snapshot, so a second UpdateRecord
            ' without a fresh GetRecord in between fails the concurrency check.
            sSQL = sSQL & "lastupdated = GETDATE()" & ","
            sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "'"

            sSQL = sSQL & " WHERE property_id = '" & Replace(property_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "

            cDL.ExecuteSQL(sSQL)
            ' Reached only if ExecuteSQL returned without throwing.
            InDatabase = True
        Catch MyException As Exception
            Throw New System.Exception("classproperty_amenity::UpdateRecord::Error occured." & MyException.ToString, MyException)
        Finally

        End Try

    End Sub

    '************************************************************
    ' Method: Delete_Record()
    ' Deletes the current record from the database. The object still
    ' exists and the properties can be repopulated, and reinserted
    ' if needed.
    '************************************************************

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim sSQL As String
        Dim cDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", myTemp)
            End If
            ' The key is m_property_id together with the arguments, so property_id must be set
            ' before calling.
            sSQL = "DELETE FROM  property_amenity"
            sSQL = sSQL & " WHERE property_id = '" & Replace(m_property_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "
            ' The fields are left as they were, so InsertRecord can put the same row back.
            cDL.ExecuteSQL(sSQL)
        Catch MyException As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & MyException.ToString, MyException)
        Finally

        End Try
    End Sub

    '************************************************************
    ' Method: Get_Record()
    ' Gets a property_amenity record from the database and
    ' populates the class Attributes.
    '************************************************************

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim sSQL As String
        Dim dR As DataTable = Nothing
        Dim cDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", myTemp)
            End If
            ' property_id must already be set. Selecting GETDATE() in the same query takes the
            ' snapshot from the server clock at the moment of the read, matching the GETDATE()
            ' values that InsertRecord and UpdateRecord store.
            sSQL = "SELECT *,GETDATE() AS snapshot_time FROM property_amenity WHERE property_id = '" & Replace(property_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "

            dR = cDL.GetDataTable(sSQL)
            If dR.Rows.Count < 1 Then
                Dim myTemp As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, myTemp)
            End If

            ' Appending "" turns a DBNull column into an empty string instead of throwing on the
            ' conversion.
            snapshot_time = dR.Rows(0).Item("snapshot_time") & ""
            property_id = dR.Rows(0).Item("property_id") & ""
            ' Me. is needed because the co_id and site_id parameters hide the properties of the
            ' same names.
            Me.co_id = dR.Rows(0).Item("co_id") & ""
            ' A null site_id becomes 0. IIf evaluates both branches, which is harmless here
            ' because neither branch has side effects.
            Me.site_id = IIf(IsDBNull(dR.Rows(0).Item("site_id")), 0, dR.Rows(0).Item("site_id"))
            amenity_id = dR.Rows(0).Item("amenity_id") & ""
            lastupdated = dR.Rows(0).Item("lastupdated") & ""
            lastuser_id = dR.Rows(0).Item("lastuser_id") & ""
            creationdate = dR.Rows(0).Item("creationdate") & ""
            enteredby = dR.Rows(0).Item("enteredby") & ""
            InDatabase = True
        Catch MyException As Exception
            Throw New System.Exception("clsproperty_amenity::GetRecord::Error occured." & MyException.ToString, MyException)
        Finally
            ' Runs on success and on failure; the variable starts as Nothing so that an early
            ' throw does not dispose an unassigned table.
            If dR IsNot Nothing Then dR.Dispose()
        End Try
    End Sub

    '************************************************************
    ' Method: Setproperty_amenityID()
    ' Returns the next logical property_amenity_id to use when
    ' inserting a record into the database.
    '************************************************************

    Public Function Setproperty_amenityID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim cDL As New P3DataLib.classDataLib(ConnectionString)
        Dim dR As DataTable
        Dim sSQL As String
        Try
            ' Each property_id loses a prefix as long as co_id plus site_id written as text, and
            ' the rest is converted to int; the result is the highest such number plus one. With
            ' co_id "AB", site_id 3 and ids "AB31" and "AB37", the prefix length is 3, the numbers
            ' are 1 and 7, and Total is 8. A remainder that is not numeric makes the conversion
            ' fail, and that error is rewrapped below.
            sSQL = "SELECT ISNULL(max(convert(int,right(property_id,(len(property_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM property_amenity WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ' The result joins trimmed co_id, site_id and Total, then upper-cases them all, so
            ' co_id "ab" with site_id 3 and Total 8 gives "AB38".
            dR = cDL.GetDataTable(sSQL)
            ' With no rows, ISNULL turns MAX's NULL into 0, so Total is 1, such as "AB31".
            Setproperty_amenityID = UCase(Trim(co_id) + Trim(site_id) + Trim(dR.Rows(0).Item("Total") & ""))
        Catch MyException As Exception
            Throw New System.Exception("classproperty_amenity::Setproperty_amenity::Error occured." & MyException.ToString, MyException)
        Finally
            If dR IsNot Nothing Then dR.Dispose()
        End Try
    End Function

End Class
