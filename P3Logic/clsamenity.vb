' Keeps one amenity row, keyed by amenity_id, co_id and site_id, in memory and moves it to and
' from the amenity table with hand-built SQL run through classDataLib on the shared
' ConnectionString. Every public setter raises a matching change event, and GetRecord fills the
' object through those setters. GetRecord also records the server's clock as snapshot_time.
' UpdateRecord compares that snapshot with the row's stored lastupdated and refuses the write if
' the row changed after the read, so GetRecord must run before UpdateRecord. Each data method
' first requires a nonzero site_id and a non-empty co_id.
Option Strict Off
Option Explicit On 

Imports P3DataLib
Imports P3Logic.basLogic


Public Class clsamenity
	
	'local variable(s) to hold property value(s)
	Private m_amenity_id As String = ""
	Private m_co_id As String = ""
	Private m_site_id As Long = 0
	Private m_description As String = ""
	Private m_monthly_cost As Decimal = 0
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord; InsertRecord and DeleteRecord leave it as it was.
    ''' </summary>
    Public InDatabase As Boolean = False
	''' <summary>
	''' Server time from the GetRecord query, kept as text and turned back into a date by CDate in
	''' UpdateRecord's concurrency check.
	''' </summary>
	Private snapshot_time As String
	
	'Event declarations.
    Event site_id_Changed As EventHandler
    Event lastupdated_Changed As EventHandler
    Event co_id_Changed As EventHandler
    Event lastuser_id_Changed As EventHandler
    Event monthly_cost_Changed As EventHandler
    Event creationdate_Changed As EventHandler
    Event description_Changed As EventHandler
    Event enteredby_Changed As EventHandler
    Event amenity_id_Changed As EventHandler

    ''' <summary>
    ''' Each setter raises its event even when the new value equals the old one, so a GetRecord load
    ''' fires all nine change events.
    ''' </summary>
    Public Property amenity_id() As String
        Get
            amenity_id = m_amenity_id
        End Get
        Set(ByVal Value As String)
            m_amenity_id = Value
            RaiseEvent amenity_id_Changed(Me, New EventArgs)
        End Set
    End Property


    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property


    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            ' The stored text is not cut here; it is cut to 25 characters only when written to
            ' SQL, so the property can hold more than the database keeps.
            RaiseEvent description_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property monthly_cost() As Decimal
        Get
            monthly_cost = m_monthly_cost
        End Get
        Set(ByVal Value As Decimal)
            m_monthly_cost = Value
            RaiseEvent monthly_cost_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs)
        End Set
    End Property

    '   ************************************************************************************
    '   Internal routines to prepare strings for SQL
    '   ************************************************************************************
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            ' Quotes are doubled after trimming and cutting, so each quote counts once against
            ' iLen. For example, FixSQL(" O'Neil ", 4) gives "O''Ne". An iLen of 0 or less means no
            ' cut.
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If

    End Function
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' An empty input becomes the bare SQL keyword NULL, not a quoted empty string. Any other
        ' input is cut, quote-doubled and wrapped in quotes, for example FixDate("x", 10) gives
        ' "'x'".
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Writes one new row through INSERT ... SELECT with literal values. The co_id and site_id
    ''' arguments are used instead of the object's own fields. The user_id argument becomes both
    ''' enteredby and lastuser_id, and both date columns take the server's GETDATE() rather than the
    ''' object's creationdate and lastupdated.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbDataLib As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' Or evaluates both tests, so a site_id of 0 or a co_id of "" rejects the call before
            ' any database work. A negative site_id passes.
            If site_id = 0 Or Len(co_id) < 1 Then 'domain restrictions are mandatory, cannot be empty...
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            ' Only an empty ID is generated; an ID already set by the caller is inserted as given,
            ' cut to 15 characters.
            If Len(amenity_id) < 1 Then
                Dim objIDGen As clsP3IDGen = New clsP3IDGen
                ' Assigning through the property rather than the field raises amenity_id_Changed
                ' for the new ID.
                amenity_id = objIDGen.SetEntityID(co_id, site_id, "amenity", "amenity_id")
            End If
            ' The field is set directly, so enteredby_Changed is not raised.
            m_enteredby = user_id
            strSQL = "    INSERT INTO amenity ("
            strSQL = strSQL & "amenity_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "monthly_cost,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_amenity_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & CStr(site_id) & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 25) & "',"
            ' Formatting with the invariant culture always gives a dot as decimal separator, for
            ' example 12.5 becomes "12.5". A culture using "12,5" would split the value into two
            ' SQL columns.
            strSQL = strSQL & "" & monthly_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            dbDataLib.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' The wrapped message includes ex.ToString, so the inner message and stack trace are
            ' repeated in the outer message.
            Throw New Exception("classamenity::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub
    ''' <summary>
    ''' First reads the row's current lastupdated and lastuser_id, then rewrites the editable
    ''' columns. snapshot_time is not renewed here, so a second update through the same object is
    ''' refused unless GetRecord runs again between the two calls.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbDataLib As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Dim strSQL As String
        Try
            If site_id = 0 Or Len(co_id) < 1 Then 'domain restrictions are mandatory, cannot be empty...
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            'check for concurrency...
            strSQL = "SELECT lastupdated, lastuser_id FROM amenity "
            strSQL = strSQL & " WHERE amenity_id = '" & Replace(Me.amenity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            rst = dbDataLib.GetDataTable(strSQL)
            If rst.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception)
            ElseIf Len(rst.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Both timestamps go through CDate, so their full date and time are compared.
                ' snapshot_time must already be set by GetRecord, or the conversion fails and the
                ' update is refused.
                If CDate(rst.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Throw New Exception("Update_Record: This record has been changed by [" & rst.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
                End If
            End If
            rst = Nothing
            strSQL = "UPDATE amenity SET "
            ' The new amenity_id is written cut to 15 characters, while the WHERE clause below
            ' matches the uncut Me.amenity_id. co_id, site_id and creationdate are never changed
            ' by this statement.
            strSQL = strSQL & "amenity_id = '" & FixSQL(m_amenity_id, 15) & "',"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 25) & "',"
            strSQL = strSQL & "monthly_cost = " & monthly_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Setting lastupdated from the server clock keeps it on the same clock as GetRecord's
            ' snapshot_time, which the next concurrency check compares against.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE amenity_id = '" & Replace(Me.amenity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            dbDataLib.ExecuteSQL(strSQL)
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classamenity::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try


    End Sub
    ''' <summary>
    ''' Removes the row matching the object's amenity_id together with the given co_id and site_id.
    ''' The object's fields and InDatabase stay as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbDataLib As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            If site_id = 0 Or Len(co_id) < 1 Then 'domain restrictions are mandatory, cannot be empty...
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If
            strSQL = "DELETE FROM  amenity"
            strSQL = strSQL & " WHERE amenity_id = '" & Replace(Me.m_amenity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            dbDataLib.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try


    End Sub
    ''' <summary>
    ''' Loads the row for the current amenity_id within the given co_id and site_id. An empty result
    ''' throws with the SQL text in the message.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim dbDataLib As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Dim strSQL As String = ""
        Try
            If site_id = 0 Or Len(co_id) < 1 Then 'domain restrictions are mandatory, cannot be empty...
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception)
            End If
            ' GETDATE() is read in the same query as the row, so the snapshot and later
            ' lastupdated values both come from the server clock.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM amenity WHERE amenity_id = '" & Replace(Me.amenity_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

            rst = dbDataLib.GetDataTable(strSQL)
            If rst.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, New Exception)
            Else
                snapshot_time = rst.Rows(0).Item("snapshot_time") & ""
                amenity_id = rst.Rows(0).Item("amenity_id") & ""
                ' Me. is needed because the co_id and site_id parameters hide the properties of
                ' the same name.
                Me.co_id = rst.Rows(0).Item("co_id") & ""
                ' IIf evaluates both branches; with Option Strict Off the Object result is
                ' converted to Long, and a NULL site_id becomes 0.
                Me.site_id = IIf(IsDBNull(rst.Rows(0).Item("site_id")), 0, rst.Rows(0).Item("site_id"))
                description = rst.Rows(0).Item("description") & ""
                Try
                    ' The inner Try turns a NULL, or a value that will not convert to Decimal,
                    ' into 0 instead of failing the whole load.
                    monthly_cost = IIf(IsDBNull(rst.Rows(0).Item("monthly_cost")), 0, rst.Rows(0).Item("monthly_cost"))
                Catch ex As Exception
                    monthly_cost = 0
                End Try

                creationdate = rst.Rows(0).Item("creationdate") & ""
                enteredby = rst.Rows(0).Item("enteredby") & ""
                lastupdated = rst.Rows(0).Item("lastupdated") & ""
                lastuser_id = rst.Rows(0).Item("lastuser_id") & ""
                InDatabase = True
            End If
        Catch ex As Exception
            Throw New Exception("clsamenity::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' rst is still Nothing if the failure happened before the query returned, hence the
            ' check.
            If rst IsNot Nothing Then rst.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Returns the next free ID for a company and site but does not store it in the object; the
    ''' caller must assign it.
    ''' </summary>
    Public Function SetamenityID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dbDataLib As New classDataLib(ConnectionString)
        Dim rst As DataTable
        Dim strSQL As String
        Try
            ' The ID is co_id followed by site_id followed by a running number. For example, with
            ' co_id "AB", site_id 3 and existing IDs "AB31" and "AB37", the suffixes are 1 and 7,
            ' so Total is 8 and the result is "AB38". With no rows, Total is 1 and the result is
            ' "AB31".
            strSQL = "SELECT ISNULL(max(convert(int,right(amenity_id,(len(amenity_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM amenity WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rst = dbDataLib.GetDataTable(strSQL)
            ' The aggregate query always returns exactly one row, so row 0 is present even for an
            ' empty table. UCase makes a lowercase co_id "ab" give "AB38" in the example above.
            SetamenityID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rst.Rows(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classamenity::Setamenity::Error occured." & ex.ToString, ex)
        Finally
            If rst IsNot Nothing Then rst.Dispose()
        End Try
    End Function
    
End Class
