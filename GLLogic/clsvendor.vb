Option Strict Off
Option Explicit On

Imports P3DataLib

''' <summary>
''' Holds one vendor row in memory and copies it to and from the vendor table by building SQL text.
''' Each property setter stores into its private field and then raises the matching Changed event,
''' even when the value is the same. GetRecord loads the row matching vendor_id and the co_id
''' argument, and records the server time of the read in snapshot_time. UpdateRecord compares the
''' row's stored lastupdated against that snapshot, refuses to save over a newer change, and then
''' refreshes the snapshot, so GetRecord, or an earlier UpdateRecord on the same object, must run
''' first. InsertRecord makes a vendor_id when it is empty, and every database method throws when
''' co_id is empty.
''' </summary>
Public Class clsvendor
    
    ''' <summary>
    ''' There is one Changed event per property. Each is raised by its setter, including the
    ''' assignments GetRecord makes while loading a row.
    ''' </summary>
    Public Event enteredby_Changed As EventHandler
    
    Public Event vendor_id_Changed As EventHandler
    
    Public Event creationdate_Changed As EventHandler
    
    Public Event amount_Changed As EventHandler
    
    Public Event lastuser_id_Changed As EventHandler
    
    Public Event lastupdated_Changed As EventHandler
    
    Public Event email_Changed As EventHandler
    
    Public Event notes_Changed As EventHandler
    
    Public Event some_date_Changed As EventHandler
    
    Public Event fax_Changed As EventHandler
    
    Public Event def_account_Changed As EventHandler
    
    Public Event phone_Changed As EventHandler
    
    Public Event tax_id_Changed As EventHandler
    
    Public Event vendor_type_id_Changed As EventHandler
    
    Public Event company_name_Changed As EventHandler
    
    Public Event zip_Changed As EventHandler
    
    Public Event first_name_Changed As EventHandler
    
    Public Event address_Changed As EventHandler
    
    Public Event cell_phone_Changed As EventHandler
    
    Public Event co_id_Changed As EventHandler
    
    Public Event last_name_Changed As EventHandler
    
    Public Event state_Changed As EventHandler
    
    Public Event city_Changed As EventHandler
    
    Private m_vendor_id As String = ""
    
    Private m_co_id As String = ""
    
    Private m_tax_id As String = ""
    
    Private m_company_name As String = ""
    
    Private m_first_name As String = ""
    
    Private m_last_name As String = ""
    
    Private m_address As String = ""
    
    Private m_city As String = ""
    
    Private m_state As String = ""
    
    Private m_zip As String = ""
    
    Private m_phone As String = ""
    
    Private m_fax As String = ""
    
    Private m_cell_phone As String = ""
    
    Private m_email As String = ""
    
    Private m_vendor_type_id As String = ""
    
    ''' <summary>
    ''' Written to SQL with the invariant culture, and set to 0 by GetRecord when the column is NULL
    ''' or cannot be converted.
    ''' </summary>
    Private m_amount As Decimal = 0
    
    ''' <summary>
    ''' Written into SQL unquoted as a number. GetRecord sets it to 0 when the column is NULL.
    ''' </summary>
    Private m_def_account As Long = 0
    
    ''' <summary>
    ''' Kept as text. InsertRecord and UpdateRecord write it as SQL NULL when it is exactly empty,
    ''' and as a quoted literal otherwise.
    ''' </summary>
    Private m_some_date As String = ""
    
    Private m_notes As String = ""
    
    Private m_creationdate As String = ""
    
    Private m_enteredby As String = ""
    
    Private m_lastupdated As String = ""
    
    Private m_lastuser_id As String = ""
    
    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord. InsertRecord and DeleteRecord leave it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False
    
    ''' <summary>
    ''' Set from the server clock by GetRecord, and from the row's new lastupdated by UpdateRecord.
    ''' It has no initializer, so it stays Nothing until one of those runs.
    ''' </summary>
    Private snapshot_time As String

    Public Property vendor_id() As String
        Get
            Return m_vendor_id
        End Get
        Set(ByVal value As String)
            m_vendor_id = value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal value As String)
            m_co_id = value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property tax_id() As String
        Get
            Return m_tax_id
        End Get
        Set(ByVal value As String)
            m_tax_id = value
            RaiseEvent tax_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property company_name() As String
        Get
            Return m_company_name
        End Get
        Set(ByVal value As String)
            m_company_name = value
            RaiseEvent company_name_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property first_name() As String
        Get
            Return m_first_name
        End Get
        Set(ByVal value As String)
            m_first_name = value
            RaiseEvent first_name_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property last_name() As String
        Get
            Return m_last_name
        End Get
        Set(ByVal value As String)
            m_last_name = value
            RaiseEvent last_name_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property address() As String
        Get
            Return m_address
        End Get
        Set(ByVal value As String)
            m_address = value
            RaiseEvent address_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property city() As String
        Get
            Return m_city
        End Get
        Set(ByVal value As String)
            m_city = value
            RaiseEvent city_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property state() As String
        Get
            Return m_state
        End Get
        Set(ByVal value As String)
            m_state = value
            RaiseEvent state_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property zip() As String
        Get
            Return m_zip
        End Get
        Set(ByVal value As String)
            m_zip = value
            RaiseEvent zip_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property phone() As String
        Get
            Return m_phone
        End Get
        Set(ByVal value As String)
            m_phone = value
            RaiseEvent phone_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property fax() As String
        Get
            Return m_fax
        End Get
        Set(ByVal value As String)
            m_fax = value
            RaiseEvent fax_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property cell_phone() As String
        Get
            Return m_cell_phone
        End Get
        Set(ByVal value As String)
            m_cell_phone = value
            RaiseEvent cell_phone_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property email() As String
        Get
            Return m_email
        End Get
        Set(ByVal value As String)
            m_email = value
            RaiseEvent email_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property vendor_type_id() As String
        Get
            Return m_vendor_type_id
        End Get
        Set(ByVal value As String)
            m_vendor_type_id = value
            RaiseEvent vendor_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property amount() As Decimal
        Get
            Return m_amount
        End Get
        Set(ByVal value As Decimal)
            m_amount = value
            RaiseEvent amount_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property def_account() As Long
        Get
            Return m_def_account
        End Get
        Set(ByVal value As Long)
            m_def_account = value
            RaiseEvent def_account_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property some_date() As String
        Get
            Return m_some_date
        End Get
        Set(ByVal value As String)
            m_some_date = value
            RaiseEvent some_date_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property notes() As String
        Get
            Return m_notes
        End Get
        Set(ByVal value As String)
            m_notes = value
            RaiseEvent notes_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal value As String)
            m_creationdate = value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal value As String)
            m_enteredby = value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal value As String)
            m_lastupdated = value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal value As String)
            m_lastuser_id = value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Trims the input, cuts it to iLen characters when iLen is positive, and then doubles single
    ''' quotes so the value can sit inside a quoted SQL literal. For example, " O'Neil " with iLen 4
    ''' becomes "O'Ne" and then "O''Ne". Because the cut happens before the doubling, the output can
    ''' be longer than iLen. An iLen of 0 or less skips the cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If
    End Function

    ''' <summary>
    ''' Returns the bare word NULL only for an exactly empty string. A string of spaces is not
    ''' empty, so FixSQL trims it and the result is the quoted empty literal ''.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function


    ''' <summary>
    ''' Builds a single INSERT ... SELECT statement of literal values and runs it. The co_id and
    ''' user_id arguments are written in place of the object's co_id and lastuser_id fields.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim oDataLib As classDataLib = New classDataLib(basGL.ConnectionString)

        Try
            ' A missing co_id is thrown here, and the Catch below wraps it again.
            If Len(co_id) < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", PDX)
            End If

            ' The new id is assigned through the property, so vendor_id_Changed fires and the
            ' generated id stays on the object for later calls.
            If Len(vendor_id) < 1 Then
                With New clsP3IDGen
                    vendor_id = .SetEntityID(co_id, 0, "vendor", "vendor_id")
                End With
            End If

            ' Assigns the field directly, so enteredby_Changed is not raised.
            m_enteredby = user_id


            ' The column list below must stay in the same order as the value list that follows "
            ' SELECT ". Adding or moving a column means changing both lists.
            Dim sSQL As String = "    INSERT INTO vendor ("
            sSQL = sSQL & "vendor_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "tax_id,"
            sSQL = sSQL & "company_name,"
            sSQL = sSQL & "first_name,"
            sSQL = sSQL & "last_name,"
            sSQL = sSQL & "address,"
            sSQL = sSQL & "city,"
            sSQL = sSQL & "state,"
            sSQL = sSQL & "zip,"
            sSQL = sSQL & "phone,"
            sSQL = sSQL & "fax,"
            sSQL = sSQL & "cell_phone,"
            sSQL = sSQL & "email,"
            sSQL = sSQL & "vendor_type_id,"
            sSQL = sSQL & "amount,"
            sSQL = sSQL & "def_account,"
            sSQL = sSQL & "some_date,"
            sSQL = sSQL & "notes,"
            sSQL = sSQL & "creationdate,"
            sSQL = sSQL & "enteredby,"
            sSQL = sSQL & "lastupdated,"
            sSQL = sSQL & "lastuser_id) "
            sSQL = sSQL & " SELECT "
            sSQL = sSQL & "'" & FixSQL(m_vendor_id, 15) & "',"
            ' Uses the co_id argument, not the co_id property, so the row is filed under the
            ' caller's company.
            sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
            sSQL = sSQL & "'" & FixSQL(m_tax_id, 12) & "',"
            sSQL = sSQL & "'" & FixSQL(m_company_name, 70) & "',"
            sSQL = sSQL & "'" & FixSQL(m_first_name, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_last_name, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_address, 50) & "',"
            sSQL = sSQL & "'" & FixSQL(m_city, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_state, 2) & "',"
            sSQL = sSQL & "'" & FixSQL(m_zip, 11) & "',"
            sSQL = sSQL & "'" & FixSQL(m_phone, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_fax, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_cell_phone, 25) & "',"
            sSQL = sSQL & "'" & FixSQL(m_email, 150) & "',"
            sSQL = sSQL & "'" & FixSQL(m_vendor_type_id, 15) & "',"
            ' The invariant culture always uses a period as the decimal separator. For example,
            ' 1234.5 becomes "1234.5" and never "1234,5", whatever the thread culture.
            sSQL = sSQL & "" & Me.m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL = sSQL & "" & Me.m_def_account & ","
            sSQL = sSQL & FixDate(m_some_date, -1) & ","
            sSQL = sSQL & "'" & FixSQL(m_notes, 200) & "',"
            ' creationdate and lastupdated both come from the server's GETDATE(). The
            ' m_creationdate and m_lastupdated fields are not written.
            sSQL = sSQL & "GETDATE()" & ","
            sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            sSQL = sSQL & "GETDATE()" & ","
            sSQL = sSQL & "'" & FixSQL(user_id, 15) & "'"
            oDataLib.ExecuteSQL(sSQL)
        Catch e As Exception
            ' Any failure, including the co_id check above, is rethrown with the full text of the
            ' inner exception added to the message.
            Throw (New Exception("classvendor::InsertRecord::Error occured." & e.ToString(), e))
        End Try

    End Sub
    ''' <summary>
    ''' Checks for a concurrent change first, then rewrites every column except co_id and
    ''' creationdate for the row found by vendor_id and co_id. It finally reloads lastupdated so
    ''' this object can be saved again.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim oDataLib As classDataLib = New classDataLib(basGL.ConnectionString)

        Try
            Dim dt As DataTable

            If Len(co_id) < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", PDX)
            End If

            ' Reads the row's current lastupdated and lastuser_id, which the concurrency check
            ' below needs.
            Dim sSQL As String = "SELECT lastupdated, lastuser_id FROM vendor "
            sSQL = sSQL & " WHERE vendor_id = '" & Replace(vendor_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            dt = oDataLib.GetDataTable(sSQL)


            If dt.Rows.Count < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", PDX)
            End If

            ' A NULL lastupdated becomes "" and skips the check. Otherwise both strings are parsed
            ' with CDate and compared. For example, if snapshot_time reads 10:00 and another save
            ' set lastupdated to 10:05, the save is refused and the message names that row's
            ' lastuser_id.
            If Len(dt.Rows(0)("lastupdated") & "") > 1 AndAlso CDate(dt.Rows(0)("lastupdated") & "") > CDate(Me.snapshot_time) Then
                Dim PDX As New Exception
                Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", PDX)
            End If

            dt = Nothing
            sSQL = "UPDATE vendor SET "
            ' vendor_id is written back from the field, trimmed and cut to 15 characters. The
            ' WHERE clause below matches on the vendor_id property without trimming or cutting.
            sSQL = sSQL & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
            sSQL = sSQL & "tax_id = '" & FixSQL(m_tax_id, 12) & "',"
            sSQL = sSQL & "company_name = '" & FixSQL(m_company_name, 70) & "',"
            sSQL = sSQL & "first_name = '" & FixSQL(m_first_name, 25) & "',"
            sSQL = sSQL & "last_name = '" & FixSQL(m_last_name, 25) & "',"
            sSQL = sSQL & "address = '" & FixSQL(m_address, 50) & "',"
            sSQL = sSQL & "city = '" & FixSQL(m_city, 25) & "',"
            sSQL = sSQL & "state = '" & FixSQL(m_state, 2) & "',"
            sSQL = sSQL & "zip = '" & FixSQL(m_zip, 11) & "',"
            sSQL = sSQL & "phone = '" & FixSQL(m_phone, 25) & "',"
            sSQL = sSQL & "fax = '" & FixSQL(m_fax, 25) & "',"
            sSQL = sSQL & "cell_phone = '" & FixSQL(m_cell_phone, 25) & "',"
            sSQL = sSQL & "email = '" & FixSQL(m_email, 150) & "',"
            sSQL = sSQL & "vendor_type_id = '" & FixSQL(m_vendor_type_id, 15) & "',"
            sSQL = sSQL & "amount = " & Me.m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL = sSQL & "def_account = " & Me.m_def_account & "  ,"
            sSQL = sSQL & "some_date = " & FixDate(m_some_date, -1) & ","
            sSQL = sSQL & "notes = '" & FixSQL(m_notes, 200) & "',"
            ' enteredby is overwritten from the object's field, so it keeps whatever GetRecord
            ' loaded unless a caller changed it.
            sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' The server sets lastupdated, and the read-back below copies that value into
            ' snapshot_time.
            sSQL = sSQL & "lastupdated = GETDATE()" & ","
            sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            sSQL = sSQL & " WHERE vendor_id = '" & Replace(vendor_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            oDataLib.ExecuteSQL(sSQL)
            ' The read-back reads lastupdated with a parameterized command, so the next
            ' UpdateRecord on this object compares against the value just stored and is not
            ' refused by this object's own save.
            Dim oCmd As SqlClient.SqlCommand = oDataLib.GetSQLCommand("SELECT lastupdated FROM vendor WHERE vendor_id = @vendor_id AND co_id = @co_id")
            oCmd.Parameters.AddWithValue("@vendor_id", vendor_id)
            oCmd.Parameters.AddWithValue("@co_id", co_id)
            ' A NULL or missing result becomes "" through the concatenation.
            snapshot_time = oCmd.ExecuteScalar() & ""
            ' Closes the command's connection here, because it was opened outside the data
            ' library's ExecuteSQL path.
            oCmd.Connection.Close()
            InDatabase = True
        Catch e As Exception
            Throw (New Exception("classvendor::UpdateRecord::Error occured." & e.ToString(), e))
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row that matches the m_vendor_id field and the co_id argument. No row is checked
    ''' for first, so deleting a row that does not exist raises no error here.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim oDataLib As classDataLib = New classDataLib(basGL.ConnectionString)

        Try
            If Len(co_id) < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", PDX)
            End If

            Dim sSQL As String = "DELETE FROM  vendor"
            sSQL = sSQL & " WHERE vendor_id = '" & Replace(m_vendor_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            oDataLib.ExecuteSQL(sSQL)
        Catch e As Exception
            Throw (New Exception("classm_company::DeleteRecord::Error occured." & e.ToString(), e))
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Loads the row for the current vendor_id and the co_id argument into the properties. It reads
    ''' the server time in the same query, so the snapshot matches the moment of the read.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

        Dim oDataLib As classDataLib = New classDataLib(basGL.ConnectionString)
        Dim dt As DataTable = Nothing

        Try
            If Len(co_id) < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", PDX)
            End If

            ' GETDATE() is selected next to the row, so snapshot_time uses the server's clock, the
            ' same clock UpdateRecord writes into lastupdated.
            Dim sSQL As String = "SELECT *,GETDATE() AS snapshot_time FROM vendor WHERE vendor_id = '" & Replace(vendor_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            dt = oDataLib.GetDataTable(sSQL)

            ' The message includes the SQL text that found no row.
            If dt.Rows.Count < 1 Then
                Dim PDX As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, PDX)
            End If


            snapshot_time = dt.Rows(0)("snapshot_time") & ""

            ' Every field is assigned through its property, so each Changed event fires in this
            ' order during a load. Me.co_id is needed because the co_id parameter hides the
            ' property.
            vendor_id = dt.Rows(0)("vendor_id") & ""
            Me.co_id = dt.Rows(0)("co_id") & ""
            tax_id = dt.Rows(0)("tax_id") & ""
            company_name = dt.Rows(0)("company_name") & ""
            first_name = dt.Rows(0)("first_name") & ""
            last_name = dt.Rows(0)("last_name") & ""
            address = dt.Rows(0)("address") & ""
            city = dt.Rows(0)("city") & ""
            state = dt.Rows(0)("state") & ""
            zip = dt.Rows(0)("zip") & ""
            phone = dt.Rows(0)("phone") & ""
            fax = dt.Rows(0)("fax") & ""
            cell_phone = dt.Rows(0)("cell_phone") & ""
            email = dt.Rows(0)("email") & ""
            vendor_type_id = dt.Rows(0)("vendor_type_id") & ""
            Try
                ' IIf evaluates both branches, and a NULL becomes 0. The inner Try also sets 0
                ' when the value cannot be converted to Decimal.
                amount = IIf(IsDBNull(dt.Rows(0)("amount")), 0, dt.Rows(0)("amount"))
            Catch e As Exception
                amount = 0
            End Try
            ' This line has no inner Try, so a value that does not fit a Long fails the whole load
            ' through the outer Catch.
            def_account = IIf(IsDBNull(dt.Rows(0)("def_account")), 0, dt.Rows(0)("def_account"))
            some_date = dt.Rows(0)("some_date") & ""
            notes = dt.Rows(0)("notes") & ""
            creationdate = dt.Rows(0)("creationdate") & ""
            enteredby = dt.Rows(0)("enteredby") & ""
            lastupdated = dt.Rows(0)("lastupdated") & ""
            lastuser_id = dt.Rows(0)("lastuser_id") & ""


            InDatabase = True
        Catch e As Exception
            Throw (New Exception("clsvendor::GetRecord::Error occured." & e.ToString(), e))
        Finally
            ' The table is disposed whether the load succeeded or threw.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub
    ''' <summary>
    ''' Builds an id from co_id, site_id and one more than the largest numeric suffix already stored
    ''' for that pair. For example, co_id "AB" and site_id 3 give a prefix length of 3, and the ids
    ''' "AB37" and "AB312" yield suffixes 7 and 12, so the result is "AB313". With no matching rows,
    ''' ISNULL gives 0 and the suffix is 1. The result is upper-cased.
    ''' </summary>
    Public Function SetvendorID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim oDataLib As classDataLib = New classDataLib(basGL.ConnectionString)
        Dim dt As DataTable

        Try
            ' The suffix length is taken from each row's own co_id and site_id columns. A suffix
            ' that is not numeric makes the convert to int fail, and the Catch below reports it.
            Dim sSQL As String = "SELECT ISNULL(max(convert(int,right(vendor_id,(len(vendor_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM vendor WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = oDataLib.GetDataTable(sSQL)
            SetvendorID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & ""))
        Catch e As Exception
            Throw (New Exception("classvendor::Setvendor::Error occured." & e.ToString(), e))
        Finally
            ' dt is still Nothing when GetDataTable throws, and this test covers that case.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function


End Class
