Imports P3DataLib

''' <summary>
''' Holds one p_manager row in memory. Each column is a private field behind a property whose setter
''' raises a matching _Changed event. The Insert, Update, Delete and Get methods build SQL text from
''' these fields and run it through classDataLib. Every database method rejects an empty co_id and
''' matches rows on both p_manager_id and co_id.
''' </summary>
Public Class clsp_manager

    Private m_p_manager_id As String = ""
    Private m_co_id As String = ""
    Private m_first_name As String = ""
    Private m_last_name As String = ""
    Private m_company As String = ""
    Private m_address As String = ""
    Private m_city As String = ""
    Private m_state As String = ""
    Private m_zip As String = ""
    Private m_phone As String = ""
    Private m_fax As String = ""
    Private m_cell_phone As String = ""
    Private m_email As String = ""
    ''' <summary>
    ''' Written into SQL as a bare number with no quotes; no shown code gives its values a meaning.
    ''' </summary>
    Private m_fee_basis As Long = 0
    Private m_fee_percentage As Decimal = 0.0
    Private m_flat_fee As Decimal = 0.0
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set True after a successful GetRecord or UpdateRecord; InsertRecord and DeleteRecord leave
    ''' it as it was.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time read by GetRecord, kept as text; UpdateRecord compares the row's lastupdated
    ''' against it to detect changes made by someone else since the read.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each event is raised by its property setter on every assignment, even when the value is the
    ''' same. GetRecord loads through the properties, so a load raises all of these events.
    ''' </summary>
    Public Event company_Changed As EventHandler
    Public Event fee_basis_Changed As EventHandler
    Public Event fee_percentage_Changed As EventHandler
    Public Event flat_fee_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event email_Changed As EventHandler
    Public Event cell_phone_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event fax_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event address_Changed As EventHandler
    Public Event phone_Changed As EventHandler
    Public Event p_manager_id_Changed As EventHandler
    Public Event zip_Changed As EventHandler
    Public Event state_Changed As EventHandler
    Public Event last_name_Changed As EventHandler
    Public Event city_Changed As EventHandler
    Public Event first_name_Changed As EventHandler
    Public Event co_id_Changed As EventHandler

    ''' <summary>
    ''' Together with co_id this identifies the row in every WHERE clause, so it must be set before
    ''' GetRecord, UpdateRecord or DeleteRecord.
    ''' </summary>
    Public Property p_manager_id() As String
        Get
            p_manager_id = m_p_manager_id
        End Get
        Set(ByVal Value As String)
            m_p_manager_id = Value
            RaiseEvent p_manager_id_Changed(Me, New System.EventArgs())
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
    Public Property first_name() As String
        Get
            first_name = m_first_name
        End Get
        Set(ByVal Value As String)
            m_first_name = Value
            RaiseEvent first_name_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property last_name() As String
        Get
            last_name = m_last_name
        End Get
        Set(ByVal Value As String)
            m_last_name = Value
            RaiseEvent last_name_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property company() As String
        Get
            company = m_company
        End Get
        Set(ByVal Value As String)
            m_company = Value
            RaiseEvent company_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property address() As String
        Get
            address = m_address
        End Get
        Set(ByVal Value As String)
            m_address = Value
            RaiseEvent address_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property city() As String
        Get
            city = m_city
        End Get
        Set(ByVal Value As String)
            m_city = Value
            RaiseEvent city_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property state() As String
        Get
            state = m_state
        End Get
        Set(ByVal Value As String)
            m_state = Value
            RaiseEvent state_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property zip() As String
        Get
            zip = m_zip
        End Get
        Set(ByVal Value As String)
            m_zip = Value
            RaiseEvent zip_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property phone() As String
        Get
            phone = m_phone
        End Get
        Set(ByVal Value As String)
            m_phone = Value
            RaiseEvent phone_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property fax() As String
        Get
            fax = m_fax
        End Get
        Set(ByVal Value As String)
            m_fax = Value
            RaiseEvent fax_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property cell_phone() As String
        Get
            cell_phone = m_cell_phone
        End Get
        Set(ByVal Value As String)
            m_cell_phone = Value
            RaiseEvent cell_phone_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property email() As String
        Get
            email = m_email
        End Get
        Set(ByVal Value As String)
            m_email = Value
            RaiseEvent email_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property fee_basis() As Long
        Get
            fee_basis = m_fee_basis
        End Get
        Set(ByVal Value As Long)
            m_fee_basis = Value
            RaiseEvent fee_basis_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property fee_percentage() As Decimal
        Get
            fee_percentage = m_fee_percentage
        End Get
        Set(ByVal Value As Decimal)
            m_fee_percentage = Value
            RaiseEvent fee_percentage_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property flat_fee() As Decimal
        Get
            flat_fee = m_flat_fee
        End Get
        Set(ByVal Value As Decimal)
            m_flat_fee = Value
            RaiseEvent flat_fee_Changed(Me, New System.EventArgs())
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

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastupdated() As String

        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Trims the value, cuts it to iLen characters when iLen is positive, then doubles single
    ''' quotes so it can sit inside a quoted SQL literal. Example: " O'Neil " with iLen 4 becomes
    ''' "O'Neil", then "O'Ne", then "O''Ne". Quotes are doubled after the cut, so the result can be
    ''' longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' An empty input becomes the unquoted keyword NULL. Any other input becomes a quoted, escaped
    ''' literal, such as 'value'.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    ''' <summary>
    ''' Inserts the current fields as a new row, generating an id first if none is set. The creation
    ''' and update stamps come from the server clock through GETDATE(), so the in-memory
    ''' creationdate and lastupdated values are not written.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)

        Dim dbData As New classDataLib(ConnectionString)
        Try
            ' Len returns 0 for Nothing as well as for "", so both are rejected before any SQL
            ' runs.
            If Len(co_id) < 1 Then
                Dim err As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If
            ' The new id is assigned through the property, so p_manager_id_Changed fires and the
            ' generated value is kept on the object for later calls.
            If Len(p_manager_id) < 1 Then
                Dim idgen As New clsP3IDGen
                p_manager_id = idgen.SetEntityID(co_id, 0, "p_manager", "p_manager_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id
            Dim strSQL As String = "    INSERT INTO p_manager ("
            strSQL += "p_manager_id,"
            strSQL += "co_id,"
            strSQL += "first_name,"
            strSQL += "last_name,"
            strSQL += "company,"
            strSQL += "address,"
            strSQL += "city,"
            strSQL += "state,"
            strSQL += "zip,"
            strSQL += "phone,"
            strSQL += "fax,"
            strSQL += "cell_phone,"
            strSQL += "email,"
            strSQL += "fee_basis,"
            strSQL += "fee_percentage,"
            strSQL += "flat_fee,"
            strSQL += "creationdate,"
            strSQL += "enteredby,"
            strSQL += "lastupdated,"
            strSQL += "lastuser_id) "
            ' INSERT ... SELECT with no FROM clause yields exactly one row of literal values, the
            ' same as a VALUES list.
            strSQL += " SELECT "
            ' Each length caps its text before quoting; for example, a state of "Texas" is stored
            ' as "Te".
            strSQL += "'" & FixSQL(m_p_manager_id, 15) & "',"
            strSQL += "'" & FixSQL(co_id, 4) & "',"
            strSQL += "'" & FixSQL(m_first_name, 35) & "',"
            strSQL += "'" & FixSQL(m_last_name, 35) & "',"
            strSQL += "'" & FixSQL(m_company, 50) & "',"
            strSQL += "'" & FixSQL(m_address, 35) & "',"
            strSQL += "'" & FixSQL(m_city, 25) & "',"
            strSQL += "'" & FixSQL(m_state, 2) & "',"
            strSQL += "'" & FixSQL(m_zip, 11) & "',"
            strSQL += "'" & FixSQL(m_phone, 25) & "',"
            strSQL += "'" & FixSQL(m_fax, 25) & "',"
            strSQL += "'" & FixSQL(m_cell_phone, 25) & "',"
            strSQL += "'" & FixSQL(m_email, 150) & "',"
            ' Numbers are appended without quotes. The decimals use InvariantCulture, so 12.5 is
            ' written as 12.5 and not 12,5 under a comma-decimal culture, which would break the
            ' column list.
            strSQL += "" & m_fee_basis & ","
            strSQL += "" & m_fee_percentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL += "" & m_flat_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' The same GETDATE() is used for both creationdate and lastupdated, so a fresh row
            ' starts with matching stamps.
            strSQL += "GETDATE(),"
            strSQL += "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL += "GETDATE(),"
            strSQL += "'" & FixSQL(user_id, 15) & "'"
            dbData.ExecuteSQL(strSQL)
        Catch excpt As Exception

            ' Wraps every failure, including the co_id check above, and puts the full inner
            ' exception text in the message while also keeping the original as InnerException.
            Throw New System.Exception("classp_manager::InsertRecord::Error occured." & excpt.ToString, excpt)
        End Try
    End Sub
    ''' <summary>
    ''' Uses optimistic concurrency. It reads the row's current lastupdated and lastuser_id, refuses
    ''' to save if the row was stamped after snapshot_time, and then rewrites every editable column.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)

        Dim dbData As New classDataLib(ConnectionString)
        Dim rstData As DataTable
        Dim strSQL As String
        Dim err As New System.Exception
        Try
            ' err is a blank exception passed only as InnerException; the message carries the
            ' meaning.
            If Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            strSQL = "SELECT lastupdated, lastuser_id FROM p_manager "
            strSQL += " WHERE p_manager_id = '" & Replace(p_manager_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            rstData = dbData.GetDataTable(strSQL)
            If rstData.Rows.Count < 1 Then
                Throw New System.Exception("Update_Record: Record not found in database! ", err)
            End If

            ' Appending "" turns a DBNull stamp into "", so a row that was never stamped skips the
            ' check. A value must be longer than one character to be compared.
            If Len(rstData.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Both sides are dates that were turned into text and are parsed back with CDate
                ' under the current culture. Example: a snapshot at 10:00 and a stored lastupdated
                ' of 10:05 from another save gives 10:05 > 10:00, so the update is refused and the
                ' error names that user. This method sets lastupdated to GETDATE() but does not
                ' refresh snapshot_time, so a second update needs a new GetRecord first.
                If CDate(rstData.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New System.Exception("Update_Record: This record has been changed by [" & rstData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", err)
                End If
            End If

            rstData = Nothing
            ' creationdate and co_id are left out of SET, so the original creation stamp stays and
            ' the row stays under the same co_id. enteredby is rewritten from whatever the field
            ' holds.
            strSQL = "UPDATE p_manager SET "
            strSQL += "p_manager_id = '" & FixSQL(m_p_manager_id, 15) & "',"
            strSQL += "first_name = '" & FixSQL(m_first_name, 35) & "',"
            strSQL += "last_name = '" & FixSQL(m_last_name, 35) & "',"
            strSQL += "company = '" & FixSQL(m_company, 50) & "',"
            strSQL += "address = '" & FixSQL(m_address, 35) & "',"
            strSQL += "city = '" & FixSQL(m_city, 25) & "',"
            strSQL += "state = '" & FixSQL(m_state, 2) & "',"
            strSQL += "zip = '" & FixSQL(m_zip, 11) & "',"
            strSQL += "phone = '" & FixSQL(m_phone, 25) & "',"
            strSQL += "fax = '" & FixSQL(m_fax, 25) & "',"
            strSQL += "cell_phone = '" & FixSQL(m_cell_phone, 25) & "',"
            strSQL += "email = '" & FixSQL(m_email, 150) & "',"
            strSQL += "fee_basis = " & m_fee_basis & "  ,"
            strSQL += "fee_percentage = " & m_fee_percentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL += "flat_fee = " & m_flat_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL += "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL += "lastupdated = GETDATE(),"
            strSQL += "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' The WHERE clause reads the same field that SET writes, so the row is found by the id
            ' currently on the object.
            strSQL += " WHERE p_manager_id = '" & Replace(p_manager_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dbData.ExecuteSQL(strSQL)
            ' Reached only after ExecuteSQL returns; any failure above goes to the Catch and
            ' leaves InDatabase unchanged.
            InDatabase = True
            Exit Sub

        Catch excpt As Exception

            Throw New System.Exception("classp_manager::UpdateRecord::Error occured." & excpt.ToString, excpt)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row that matches the id field and the given co_id. The in-memory fields and
    ''' InDatabase are not changed.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim dbData As New classDataLib(ConnectionString)
        Dim strSQL As String

        Try

            If Len(co_id) < 1 Then
                Dim err As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If
            strSQL = "DELETE FROM  p_manager"
            strSQL += " WHERE p_manager_id = '" & Replace(m_p_manager_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dbData.ExecuteSQL(strSQL)
            Exit Sub

        Catch excpt As Exception

            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & excpt.ToString, excpt)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Loads one row by the current p_manager_id and the given co_id, then copies every column
    ''' through the properties, which raises each _Changed event, and sets InDatabase. It also
    ''' records the server time for the later concurrency check in UpdateRecord.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

        Dim dbData As New classDataLib(ConnectionString)
        Dim rstData As DataTable
        Dim strSQL As String

        Try

            If Len(co_id) < 1 Then
                Dim err As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", err)
            End If

            ' GETDATE() is read in the same SELECT as the row, so snapshot_time reflects the
            ' moment the data was read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM p_manager WHERE p_manager_id = '" & Replace(p_manager_id, "'", "''") & "'"
            strSQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            rstData = dbData.GetDataTable(strSQL)

            If rstData.Rows.Count < 1 Then
                Dim err As New System.Exception
                ' The message includes the SQL text, so the id and co_id that were searched for
                ' appear in the error.
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, err)
            End If

            ' For each text column, appending "" turns a DBNull value into "" before it is
            ' assigned.
            snapshot_time = rstData.Rows(0).Item("snapshot_time") & ""
            p_manager_id = rstData.Rows(0).Item("p_manager_id") & ""
            Me.co_id = rstData.Rows(0).Item("co_id") & ""
            first_name = rstData.Rows(0).Item("first_name") & ""
            last_name = rstData.Rows(0).Item("last_name") & ""
            company = rstData.Rows(0).Item("company") & ""
            address = rstData.Rows(0).Item("address") & ""
            city = rstData.Rows(0).Item("city") & ""
            state = rstData.Rows(0).Item("state") & ""
            zip = rstData.Rows(0).Item("zip") & ""
            phone = rstData.Rows(0).Item("phone") & ""
            fax = rstData.Rows(0).Item("fax") & ""
            cell_phone = rstData.Rows(0).Item("cell_phone") & ""
            email = rstData.Rows(0).Item("email") & ""
            ' DBNull becomes 0. IIf returns an Object that is converted to Long when assigned, and
            ' a value that cannot be converted goes to the outer Catch.
            fee_basis = IIf(IsDBNull(rstData.Rows(0).Item("fee_basis")), 0, rstData.Rows(0).Item("fee_basis"))
            ' Unlike fee_basis, a value here that cannot be converted to Decimal falls back to 0
            ' instead of failing the whole load; flat_fee below works the same way.
            Try
                fee_percentage = IIf(IsDBNull(rstData.Rows(0).Item("fee_percentage")), 0, rstData.Rows(0).Item("fee_percentage"))
            Catch excpt As Exception
                fee_percentage = 0.0
            End Try
            Try
                flat_fee = IIf(IsDBNull(rstData.Rows(0).Item("flat_fee")), 0, rstData.Rows(0).Item("flat_fee"))
            Catch excpt As Exception
                flat_fee = 0.0
            End Try
            creationdate = rstData.Rows(0).Item("creationdate") & ""
            enteredby = rstData.Rows(0).Item("enteredby") & ""
            lastupdated = rstData.Rows(0).Item("lastupdated") & ""
            lastuser_id = rstData.Rows(0).Item("lastuser_id") & ""
            InDatabase = True
            Exit Sub

        Catch excpt As Exception
            Throw New System.Exception("clsp_manager::GetRecord::Error occured." & excpt.ToString, excpt)
        Finally
            ' rstData stays Nothing if the query threw before it was assigned, so the check avoids
            ' calling Dispose on Nothing.
            If rstData IsNot Nothing Then rstData.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the next id as co_id, then site_id, then one more than the largest numeric suffix
    ''' among that company and site's existing ids, all in upper case. Example: co_id "AB", site_id
    ''' 3 and existing ids "AB31" and "AB37" give suffixes 1 and 7, so the max is 7 and the result
    ''' is "AB38". With no matching rows, ISNULL gives 0 and the result is "AB31".
    ''' </summary>
    Public Function Setp_managerID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim rstLocal As DataTable
        Dim dbData As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' The suffix is whatever follows the length of each row's own co_id plus site_id. A
            ' suffix that is not numeric makes convert(int) fail, and that error is wrapped below.
            strSQL = "SELECT ISNULL(max(convert(int,right(p_manager_id,(len(p_manager_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM p_manager WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rstLocal = dbData.GetDataTable(strSQL)

            ' Trim on each part keeps padding in co_id or in the count text out of the id;
            ' appending "" turns a missing Total into "".
            Setp_managerID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rstLocal.Rows(0).Item("Total") & ""))

        Catch excpt As Exception
            Throw New System.Exception("classp_manager::Setp_manager::Error occured." & excpt.ToString, excpt)
        Finally
            If rstLocal IsNot Nothing Then rstLocal.Dispose()
        End Try
    End Function
End Class
