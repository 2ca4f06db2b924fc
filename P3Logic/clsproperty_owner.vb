' Holds one property_owner row in memory and reads, inserts, updates and deletes it by building
' SQL text that classDataLib runs against the database named by basLogic.ConnectionString. Each
' database method takes co_id and site_id as parameters and rejects a zero site_id or an empty
' co_id before doing anything. Rows are matched on owner_id together with those two values, so
' owner_id must be set before GetRecord, UpdateRecord or DeleteRecord is called. GetRecord
' captures the server time in snapshot_time, and UpdateRecord refuses to save when the stored
' lastupdated is later than that time. Setproperty_ownerID only returns a proposed next owner_id;
' it does not assign it.
Option Strict Off
Option Explicit On

Imports P3DataLib

Public Class clsproperty_owner

    ''' <summary>
    ''' Every setter raises its event on each assignment, even when the value is unchanged, so
    ''' GetRecord fires one event per loaded column.
    ''' </summary>
    Public Event lastuser_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event property_id_Changed As EventHandler
    Public Event flat_fee_Changed As EventHandler
    Public Event owner_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event fee_percentage_Changed As EventHandler
    Public Event fee_basis_Changed As EventHandler
    Public Event ownership_perc_Changed As EventHandler
    ''' <summary>
    ''' A new instance holds empty strings and zeros, so fields that are not set are inserted as
    ''' empty strings and zeros.
    ''' </summary>
    Private m_owner_id As String = ""
    Private m_property_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_fee_basis As Long = 0
    Private m_fee_percentage As Decimal = 0
    Private m_flat_fee As Decimal = 0
    Private m_ownership_perc As Decimal = 0
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True only by GetRecord and UpdateRecord; InsertRecord leaves it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Holds the server time from the last GetRecord or UpdateRecord, as text, and is Nothing until
    ''' one of them has run on this instance.
    ''' </summary>
    Private snapshot_time As String
    Public Property owner_id As String
        Get
            owner_id = m_owner_id
        End Get
        Set(strIn As String)
            m_owner_id = strIn
            RaiseEvent owner_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property property_id As String
        Get
            property_id = m_property_id
        End Get
        Set(strIn As String)
            m_property_id = strIn
            RaiseEvent property_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property co_id As String
        Get
            co_id = m_co_id
        End Get
        Set(strIn As String)
            m_co_id = strIn
            RaiseEvent co_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property site_id As Long
        Get
            site_id = m_site_id
        End Get
        Set(strIn As Long)
            m_site_id = strIn
            RaiseEvent site_id_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property fee_basis As Long
        Get
            fee_basis = m_fee_basis
        End Get
        Set(strIn As Long)
            m_fee_basis = strIn
            RaiseEvent fee_basis_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property fee_percentage As Decimal
        Get
            fee_percentage = m_fee_percentage
        End Get
        Set(strIn As Decimal)
            m_fee_percentage = strIn
            RaiseEvent fee_percentage_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property flat_fee As Decimal
        Get
            flat_fee = m_flat_fee
        End Get
        Set(strIn As Decimal)
            m_flat_fee = strIn
            RaiseEvent flat_fee_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property ownership_perc As Decimal
        Get
            ownership_perc = m_ownership_perc
        End Get
        Set(strIn As Decimal)
            m_ownership_perc = strIn
            RaiseEvent ownership_perc_Changed(Me, New EventArgs())
        End Set
    End Property

    Public Property creationdate As String
        Get
            creationdate = m_creationdate
        End Get
        Set(strIn As String)
            m_creationdate = strIn
            RaiseEvent creationdate_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property enteredby As String
        Get
            enteredby = m_enteredby
        End Get
        Set(strIn As String)
            m_enteredby = strIn
            RaiseEvent enteredby_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property lastupdated As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(strIn As String)
            m_lastupdated = strIn
            RaiseEvent lastupdated_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property lastuser_id As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(strIn As String)
            m_lastuser_id = strIn
            RaiseEvent lastuser_id_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Trims the value, cuts it to iLen characters when iLen is positive, then doubles each single
    ''' quote so it can sit inside a quoted SQL literal. Because the cut comes before the doubling,
    ''' the result can be longer than iLen: with iLen 4, "AB'CDE" becomes "AB'C" and then "AB''C".
    ''' An iLen of 0 skips the cut, which the WHERE clauses use so that keys are matched in full.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Trim(Replace(Left(Trim(strIn), iLen), "'", "''", 1, -1, CompareMethod.Binary))
        Else
            FixSQL = Trim(Replace(strIn, "'", "''", 1, -1, CompareMethod.Binary))
        End If
    End Function

    ''' <summary>
    ''' Returns the unquoted keyword NULL for an empty string; otherwise it returns the value quoted
    ''' and escaped through FixSQL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' The co_id and site_id written come from the parameters, not from the co_id and site_id
    ''' properties. creationdate and lastupdated come from the server clock, so any values set on
    ''' those properties are ignored.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DataLib As New classDataLib(basLogic.ConnectionString)

        ''This routine should insert a new record based on the values on properties
        Try
            Dim strSQL As String
            ' A zero site_id or an empty co_id stops the call here.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim eX As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", eX)
            End If

            ' Writing the field directly means enteredby_Changed is not raised here.
            m_enteredby = user_id
            strSQL = "    INSERT INTO property_owner ("
            strSQL = strSQL & "owner_id,"
            strSQL = strSQL & "property_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "fee_basis,"
            strSQL = strSQL & "fee_percentage,"
            strSQL = strSQL & "flat_fee,"
            strSQL = strSQL & "ownership_perc,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "

            ' INSERT ... SELECT with no FROM clause inserts exactly one row built from the literal
            ' values that follow.
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_owner_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_property_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "" & m_fee_basis & ","
            ' The invariant culture writes the decimal separator as a period. A value of 12.5
            ' therefore stays 12.5 even where the current culture writes 12,5, which SQL would
            ' read as two separate values.
            strSQL = strSQL & "" & m_fee_percentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_flat_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_ownership_perc.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "" & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            DataLib.ExecuteSQL(strSQL)
        Catch eX As Exception
            ' Every failure, the domain check included, is rethrown with this prefix and the full
            ' inner exception text.
            Throw New Exception("classproperty_owner::InsertRecord::Error occured." & eX.ToString, eX)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' The WHERE clause uses the current owner_id, and SET writes that same value back, so the key
    ''' columns stay unchanged. creationdate is not touched.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DataLib As New classDataLib(basLogic.ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim eX As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", eX)
            End If

            Dim dt As DataTable
            Dim strSQL As String
            ' Reads the current stamp of the target row so it can be compared with snapshot_time
            ' before anything is written.
            strSQL = "SELECT lastupdated, lastuser_id FROM property_owner "
            strSQL = strSQL & " WHERE owner_id = '" & FixSQL(owner_id, 0) & "'"
            strSQL = strSQL & " AND co_id = '" & FixSQL(co_id, 0) & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            dt = DataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim eX As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", eX)
            Else
                ' A NULL lastupdated turns into "" through & "", so rows that have never been
                ' stamped skip the concurrency check.
                If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                    ' CDate keeps the date and time, so this stops the save when the stored
                    ' lastupdated is later than the read. snapshot_time is set by GetRecord and
                    ' UpdateRecord, so one of them must run before this.
                    If CDate(CStr(dt.Rows(0)("lastupdated") & "")) > CDate(snapshot_time) Then
                        Dim eX As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", eX)
                    End If
                End If
            End If
            dt = Nothing

            strSQL = "UPDATE property_owner SET "
            strSQL = strSQL & "owner_id = '" & FixSQL(m_owner_id, 15) & "',"
            strSQL = strSQL & "property_id = '" & FixSQL(m_property_id, 15) & "',"
            strSQL = strSQL & "fee_basis = " & m_fee_basis & "  ,"
            strSQL = strSQL & "fee_percentage = " & m_fee_percentage.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "flat_fee = " & m_flat_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "ownership_perc = " & m_ownership_perc.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "lastupdated = GETDATE()" & ","
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            strSQL = strSQL & " WHERE owner_id = '" & FixSQL(owner_id, 0) & "'"
            strSQL = strSQL & " AND co_id = '" & FixSQL(co_id, 0) & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DataLib.ExecuteSQL(strSQL)
            InDatabase = True
            ' The stamp is re-read from the server after the UPDATE, so a later UpdateRecord on
            ' this same instance compares against a time taken after its own save.
            snapshot_time = DataLib.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0)("snapshot_time") & ""
        Catch eX As Exception
            Throw New Exception("classproperty_owner::UpdateRecord::Error occured." & eX.ToString, eX)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Matches on the m_owner_id field and the two parameters. It makes no concurrency check and no
    ''' row-count check.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DataLib As New classDataLib(basLogic.ConnectionString)
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim eX As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", eX)
            End If

            Dim strSQL As String
            strSQL = "DELETE FROM  property_owner"
            strSQL = strSQL & " WHERE owner_id = '" & FixSQL(m_owner_id, 0) & "'"
            strSQL = strSQL & " AND co_id = '" & FixSQL(co_id, 0) & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            DataLib.ExecuteSQL(strSQL)

        Catch eX As Exception
            ' As in the other methods, the domain-check exception is caught here and wrapped with
            ' this prefix.
            Throw New Exception("classm_company::DeleteRecord::Error occured." & eX.ToString, eX)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' user_id is not used in the query. Every loaded value goes through its property setter, so
    ''' each Changed event fires in the order of the assignments below.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim DataLib As New classDataLib(basLogic.ConnectionString)
        Dim dt As DataTable = Nothing
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim eX As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", eX)
            End If

            ' Reading GETDATE() in the same SELECT ties snapshot_time to the moment the row was
            ' read.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM property_owner WHERE owner_id = '" & FixSQL(owner_id, 0) & "'"
            strSQL = strSQL & " AND co_id = '" & FixSQL(co_id, 0) & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = DataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim eX As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, eX)
            End If

            snapshot_time = CStr(dt.Rows(0)("snapshot_time") & "")
            owner_id = CStr(dt.Rows(0)("owner_id") & "")
            property_id = CStr(dt.Rows(0)("property_id") & "")
            ' Me. is needed because the co_id and site_id parameters hide the properties; without
            ' it, the values would be assigned to the parameters and lost.
            Me.co_id = CStr(dt.Rows(0)("co_id") & "")
            ' IIf evaluates both branches and returns Object. With Option Strict Off, that Object
            ' is converted to Long implicitly, and NULL becomes 0.
            Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id"))
            fee_basis = IIf(IsDBNull(dt.Rows(0)("fee_basis")), 0, dt.Rows(0)("fee_basis"))
            Try
                ' The stored value is converted to Decimal. Any conversion failure leaves the
                ' field at 0.
                fee_percentage = IIf(IsDBNull(dt.Rows(0)("fee_percentage")), 0, dt.Rows(0)("fee_percentage"))
            Catch eX As Exception
                fee_percentage = 0
            End Try

            Try
                flat_fee = IIf(IsDBNull(dt.Rows(0)("flat_fee")), 0, dt.Rows(0)("flat_fee"))
            Catch eX As Exception
                flat_fee = 0
            End Try
            Try
                ownership_perc = IIf(IsDBNull(dt.Rows(0)("ownership_perc")), 0, dt.Rows(0)("ownership_perc"))
            Catch eX As Exception
                ownership_perc = 0
            End Try

            ' The & "" concatenation turns the date columns into text in the current culture's
            ' format, and turns NULL into "".
            creationdate = CStr(dt.Rows(0)("creationdate") & "")
            enteredby = CStr(dt.Rows(0)("enteredby") & "")
            lastupdated = CStr(dt.Rows(0)("lastupdated") & "")
            lastuser_id = CStr(dt.Rows(0)("lastuser_id") & "")

            InDatabase = True
        Catch eX As Exception
            Throw New Exception("clsproperty_owner::GetRecord::Error occured." & eX.ToString, eX)
        Finally
            ' The table is disposed whether the load succeeded or threw.
            If Not dt Is Nothing Then
                dt.Dispose()
            End If
        End Try
    End Sub

    ''' <summary>
    ''' Only co_id and site_id select the rows. The returned id is built as the uppercased co_id,
    ''' then the site_id digits, then a running number.
    ''' </summary>
    Public Function Setproperty_ownerID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim DataLib As New classDataLib(basLogic.ConnectionString)
        Try
            Dim strSQL As String

            ' For each row, the SQL drops a prefix as long as co_id plus the site_id digits,
            ' converts the rest of owner_id to int and takes the maximum plus one. For co_id "XY"
            ' and site 12, rows "XY121" and "XY124" have a prefix length of 4 and suffixes 1 and
            ' 4, so Total is 5 and the result is "XY125".
            strSQL = "SELECT ISNULL(max(convert(int,right(owner_id,(len(owner_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total " & _
                     "FROM property_owner WHERE site_id = " & site_id & " AND co_id = '" & FixSQL(co_id, 0) & "'"
            dt = DataLib.GetDataTable(strSQL)
            ' With no rows for this company and site, ISNULL makes Total 1, for example "AB71".
            ' For the example above the result is "AB713".
            Return UCase(Trim(co_id) & Trim(site_id) & Trim(CStr(dt.Rows(0)("Total") & "")))
        Catch eX As Exception
            ' Any failure, including a suffix that cannot be converted to int, is rethrown with
            ' this prefix.
            Throw New Exception("classproperty_owner::Setproperty_owner::Error occured." & eX.ToString, eX)
        Finally
            If Not dt Is Nothing Then
                dt.Dispose()
            End If
        End Try
    End Function

End Class
