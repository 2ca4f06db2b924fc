Option Strict Off
Option Explicit On

Imports System
Imports P3DataLib

''' <summary>
''' Holds one lease_type row for a company (co_id) and site (site_id), and reads and writes it
''' through classDataLib using SQL text built by string concatenation, with single quotes doubled.
''' GetRecord must run before UpdateRecord: it loads the row by the lease_type_id already set on the
''' object and stores the server time as snapshot_time. UpdateRecord then refuses to save if the
''' row's lastupdated is later than that snapshot. InsertRecord fills in a blank lease_type_id
''' through clsP3IDGen before inserting. Every property setter raises its matching Changed event, so
''' loading a record fires all ten events.
''' </summary>
Public Class clslease_type

    Private m_lease_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_description As String = ""
    Private m_number_of_months As Decimal = 0
    Private m_rent_surcharge As Decimal = 0
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""

    ''' <summary>
    ''' Set to True only by GetRecord and by a successful UpdateRecord; InsertRecord and
    ''' DeleteRecord leave it unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time, as text, taken by GetRecord in the same query that reads the row; UpdateRecord
    ''' compares it with the stored lastupdated to detect edits made by someone else in the
    ''' meantime.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each setter raises its event on every assignment, even when the value is unchanged; writing
    ''' the m_ fields directly raises nothing.
    ''' </summary>
    Public Event lease_type_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event number_of_months_Changed As System.EventHandler
    Public Event rent_surcharge_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler


    Public Property lease_type_id() As String
        Get
            Return m_lease_type_id
        End Get
        Set(ByVal Value As String)
            m_lease_type_id = Value
            RaiseEvent lease_type_id_Changed(Me, New System.EventArgs)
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
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property number_of_months() As Decimal
        Get
            Return m_number_of_months
        End Get
        Set(ByVal Value As Decimal)
            m_number_of_months = Value
            RaiseEvent number_of_months_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property rent_surcharge() As Decimal
        Get
            Return m_rent_surcharge
        End Get
        Set(ByVal Value As Decimal)
            m_rent_surcharge = Value
            RaiseEvent rent_surcharge_Changed(Me, New System.EventArgs)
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


    ''' <summary>
    ''' Trims the input, cuts it to iLen characters when iLen is positive, then doubles single
    ''' quotes. Because the cut comes before the doubling, the result can be longer than iLen:
    ''' "O'Neil" with iLen 3 becomes "O'N", then "O''N".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            FixSQL = Left(Trim(strIn), iLen)
            FixSQL = Replace(FixSQL, "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If

    End Function

    ''' <summary>
    ''' Returns the unquoted word NULL for an empty string; otherwise returns the FixSQL result
    ''' wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If

    End Function


    ''' <summary>
    ''' Keys the new row by the co_id and site_id parameters, not by the object's own co_id and
    ''' site_id properties. lastupdated and creationdate take the server's GETDATE(), and user_id is
    ''' written to both lastuser_id and enteredby.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As New classDataLib(basLogic.ConnectionString)

        Try
            Dim SQL As String

            ' Both domain keys are required; a site_id of 0 or below, or an empty co_id, stops the
            ' call before any SQL runs.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            ' A new ID is only generated when none is set, so a caller-supplied lease_type_id is
            ' inserted as it is; the property assignment raises lease_type_id_Changed.
            If Len(lease_type_id) < 1 Then
                Dim idGen As New clsP3IDGen
                Me.lease_type_id = idGen.SetEntityID(co_id, site_id, "lease_type", "lease_type_id")
            End If

            ' Written to the field rather than the property, so no enteredby_Changed event fires.
            m_enteredby = user_id

            SQL = "    INSERT INTO lease_type ("
            SQL = SQL & "lease_type_id,"
            SQL = SQL & "co_id,"
            SQL = SQL & "site_id,"
            SQL = SQL & "description,"
            SQL = SQL & "number_of_months,"
            SQL = SQL & "rent_surcharge,"
            SQL = SQL & "lastupdated,"
            SQL = SQL & "lastuser_id,"
            SQL = SQL & "creationdate,"
            SQL = SQL & "enteredby) "
            ' Supplies the values through a SELECT with no FROM clause instead of a VALUES list;
            ' the effect is one inserted row.
            SQL = SQL & " SELECT "
            SQL = SQL & "'" & FixSQL(m_lease_type_id, 15) & "',"
            SQL = SQL & "'" & FixSQL(co_id, 4) & "',"
            SQL = SQL & "" & site_id & ","
            SQL = SQL & "'" & FixSQL(m_description, 35) & "',"
            ' Invariant culture keeps the decimal point as "." whatever the machine locale, so 2.5
            ' is written as 2.5 rather than 2,5, which would break the column list.
            SQL = SQL & "" & m_number_of_months.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "" & m_rent_surcharge.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "GETDATE(),"
            SQL = SQL & "'" & FixSQL(user_id, 15) & "',"
            SQL = SQL & "GETDATE(),"
            SQL = SQL & "'" & FixSQL(m_enteredby, 15) & "'"

            db.ExecuteSQL(SQL)

        Catch excep As Exception

            Throw New Exception("classlease_type::InsertRecord::Error occured." & excep.ToString, excep)

        End Try

    End Sub

    ''' <summary>
    ''' Optimistic-concurrency save: it reads the row's current lastupdated, rejects the save if
    ''' that is newer than snapshot_time, then rewrites the editable columns and stamps lastupdated
    ''' and lastuser_id.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As New classDataLib(basLogic.ConnectionString)

        Try
            Dim dt As DataTable
            Dim SQL As String

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            SQL = "SELECT lastupdated, lastuser_id FROM lease_type "
            SQL = SQL & " WHERE lease_type_id = '" & Replace(Me.lease_type_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            ' No row means the key (lease_type_id, co_id, site_id) no longer matches, for example
            ' after a delete, so the update is refused rather than silently affecting nothing.
            dt = db.GetDataTable(SQL)

            If dt.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", e)
            End If

            ' A NULL lastupdated concatenates to "" and skips the check, so rows that were never
            ' stamped can always be updated.
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Example: with a snapshot of 10:00 and a stored lastupdated of 10:05, another
                ' save happened after this object was read, and the exception names that user.
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim e As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                End If
            End If

            dt = Nothing

            SQL = "UPDATE lease_type SET "
            ' lease_type_id is both set and used in the WHERE clause with the same value, so the
            ' key cannot be renamed here; co_id and site_id are not in the SET list at all.
            SQL = SQL & "lease_type_id = '" & FixSQL(m_lease_type_id, 15) & "',"
            SQL = SQL & "description = '" & FixSQL(m_description, 35) & "',"
            SQL = SQL & "number_of_months = " & m_number_of_months.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL = SQL & "rent_surcharge = " & m_rent_surcharge.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL = SQL & "lastupdated = GETDATE(),"
            SQL = SQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            SQL = SQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "'"
            SQL = SQL & " WHERE lease_type_id = '" & Replace(Me.lease_type_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            db.ExecuteSQL(SQL)

            InDatabase = True

        Catch excep As Exception

            Throw New Exception("classlease_type::UpdateRecord::Error occured." & excep.ToString, excep)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes by the object's lease_type_id plus the given co_id and site_id; a key that matches
    ''' nothing deletes nothing and raises no error here.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As New classDataLib(basLogic.ConnectionString)

        Try
            Dim SQL As String

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            SQL = "DELETE FROM  lease_type"
            SQL = SQL & " WHERE lease_type_id = '" & Replace(Me.m_lease_type_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "

            db.ExecuteSQL(SQL)

        Catch excep As Exception

            Throw New Exception("classm_company::DeleteRecord::Error occured." & excep.ToString, excep)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' lease_type_id must already be set on the object, because it is the lookup key; the co_id and
    ''' site_id from the matching row then overwrite the object's properties.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As New classDataLib(basLogic.ConnectionString)
        Dim DT As DataTable

        Try
            Dim SQL As String

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If

            ' GETDATE() comes from the same server clock that writes lastupdated, so the later
            ' comparison in UpdateRecord does not depend on the client's clock.
            SQL = "SELECT *,GETDATE() AS snapshot_time FROM lease_type WHERE lease_type_id = '" & Replace(Me.lease_type_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL = SQL & " AND site_id = " & site_id & " "
            DT = db.GetDataTable(SQL)

            If DT.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, e)
            End If

            ' Concatenating with "" turns DBNull into an empty string instead of throwing; the
            ' same pattern is used for every text column below.
            Me.snapshot_time = DT.Rows(0).Item("snapshot_time") & ""
            Me.lease_type_id = DT.Rows(0).Item("lease_type_id") & ""
            Me.co_id = DT.Rows(0).Item("co_id") & ""
            Me.site_id = IIf(IsDBNull(DT.Rows(0).Item("site_id")), 0, DT.Rows(0).Item("site_id"))
            Me.description = DT.Rows(0).Item("description") & ""
            ' If the stored value cannot be converted to Decimal, the field falls back to 0
            ' instead of failing the whole load.
            Try
                Me.number_of_months = IIf(IsDBNull(DT.Rows(0).Item("number_of_months")), 0, DT.Rows(0).Item("number_of_months"))
            Catch ex As Exception
                Me.number_of_months = 0
            End Try
            Try
                Me.rent_surcharge = IIf(IsDBNull(DT.Rows(0).Item("rent_surcharge")), 0, DT.Rows(0).Item("rent_surcharge"))
            Catch ex As Exception
                Me.rent_surcharge = 0
            End Try
            Me.lastupdated = DT.Rows(0).Item("lastupdated") & ""
            Me.lastuser_id = DT.Rows(0).Item("lastuser_id") & ""
            Me.creationdate = DT.Rows(0).Item("creationdate") & ""
            Me.enteredby = DT.Rows(0).Item("enteredby") & ""

            InDatabase = True

        Catch excep As Exception

            Throw New Exception("clslease_type::GetRecord::Error occured." & excep.ToString, excep)

        Finally
            ' Runs on both success and failure; DT stays Nothing if the query itself threw.
            If DT IsNot Nothing Then DT.Dispose()
        End Try

    End Sub


    ''' <summary>
    ''' Works out the next sequential ID as co_id, then site_id, then a running number. The SQL
    ''' removes the co_id and site_id prefix from each existing ID, converts the rest to int, and
    ''' adds 1 to the maximum. Example: co_id "AB", site 3, existing "AB31" and "AB32" gives
    ''' suffixes 1 and 2, max 2, so the result is "AB33". With no rows, ISNULL gives 0 and the
    ''' result is "AB31".
    ''' </summary>
    Public Function Setlease_typeID(ByVal co_id As String, ByVal site_id As Long) As String

        ' -----------------------------------------------
        ' FUNCTION: Setlease_typeID
        ' ACTION:   Sets unique ID for new lease type
        ' -----------------------------------------------

        Dim db As New classDataLib(basLogic.ConnectionString)
        Dim DT As DataTable

        Try

            Dim SQL As String
            ' The prefix length uses each row's own co_id and site_id columns. A suffix that is
            ' not numeric makes the int conversion fail, and that error is rethrown below.
            SQL = "SELECT ISNULL(max(convert(int,right(lease_type_id,(len(lease_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM lease_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            DT = db.GetDataTable(SQL)
            ' Trim(site_id) converts the Long to text; the whole ID is upper-cased.
            Setlease_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(DT.Rows(0).Item("Total") & ""))

        Catch excep As Exception

            Throw New Exception("classlease_type::Setlease_type::Error occured." & excep.ToString, excep)

        Finally
            If DT IsNot Nothing Then DT.Dispose()
        End Try

    End Function

End Class
