' Maps one row of the recurring_charge table onto an object and moves it to and from the database
' as SQL text built by string concatenation. Each column sits behind a property whose setter
' raises a matching Changed event. GetRecord loads a row by recurring_charge_id, co_id and site_id
' and keeps the server time as snapshot_time. UpdateRecord compares the row's lastupdated against
' that snapshot and refuses to save over a newer change, so GetRecord must run before
' UpdateRecord. InsertRecord, UpdateRecord and DeleteRecord pass their statements to
' classDataLib.ExecuteSQL, and Setrecurring_chargeID works out the next sequential id.
Imports P3DataLib

Imports System
Imports System.DateTime
Imports Microsoft.VisualBasic

''' <summary>
''' One instance holds one row. The database methods take co_id and site_id as parameters and use
''' those values for scoping and writing, not the co_id and site_id properties.
''' </summary>
Public Class clsrecurring_charge
    ''' <summary>
    ''' Backing fields start empty or zero, so an instance inserted without setting them writes
    ''' empty strings and zeros. Dates are held as text and go into SQL as quoted strings, unchanged
    ''' apart from trimming and quote doubling.
    ''' </summary>
    Private m_recurring_charge_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_trans_type_id As String = ""
    Private m_trans_code As Long = 0
    Private m_billing_frequency As Long = 0
    Private m_amount As Decimal = 0
    Private m_expiration_date As String = ""
    Private m_last_trans_date As String = ""
    Private m_next_trans_date As String = ""
    Private m_vendor_id As String = ""
    Private m_tenant_id  As String = ""
    Private m_property_id As String = ""
    Private m_owner_id As String = ""
    Private m_lease_id As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' GetRecord sets this to True after a successful load, and UpdateRecord sets it after its
    ''' UPDATE runs. InsertRecord does not change it.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Server time from GETDATE(), captured by GetRecord as text. UpdateRecord's concurrency check
    ''' reads it, so it must be filled by a load first.
    ''' </summary>
    Private snapshot_time As String

    ''' <summary>
    ''' Each property has one event here, and its setter raises it.
    ''' </summary>
    Event lease_id_Changed As EventHandler
    Event vendor_id_Changed As EventHandler
    Event property_id_Changed As EventHandler
    Event trans_code_Changed As EventHandler
    Event site_id_Changed As EventHandler
    Event creationdate_Changed As EventHandler
    Event amount_Changed As EventHandler
    Event enteredby_Changed As EventHandler
    Event owner_id_Changed As EventHandler
    Event tenant_id_Changed As EventHandler
    Event lastuser_id_Changed As EventHandler
    Event trans_type_id_Changed As EventHandler
    Event lastupdated_Changed As EventHandler
    Event next_trans_date_Changed As EventHandler
    Event recurring_charge_id_Changed As EventHandler
    Event last_trans_date_Changed As EventHandler
    Event billing_frequency_Changed As EventHandler
    Event co_id_Changed As EventHandler
    Event expiration_date_Changed As EventHandler

    ''' <summary>
    ''' Setters raise their event on every assignment, even when the value is unchanged. GetRecord
    ''' assigns through these properties, so loading a row raises every one of these events.
    ''' </summary>
    Public Property recurring_charge_id() As String
        Get
            Return m_recurring_charge_id
        End Get
        Set(ByVal Value As String)
            m_recurring_charge_id = Value
            RaiseEvent recurring_charge_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' The database methods ignore this value in favour of their co_id parameter. GetRecord fills
    ''' it from the loaded row.
    ''' </summary>
    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' UpdateRecord never changes the stored site_id, because it is only part of the WHERE clause
    ''' and not the SET list.
    ''' </summary>
    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property trans_type_id() As String
        Get
            Return m_trans_type_id
        End Get
        Set(ByVal Value As String)
            m_trans_type_id = Value
            RaiseEvent trans_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property trans_code() As Long
        Get
            Return m_trans_code
        End Get
        Set(ByVal Value As Long)
            m_trans_code = Value
            RaiseEvent trans_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property billing_frequency() As Long
        Get
            Return m_billing_frequency
        End Get
        Set(ByVal Value As Long)
            m_billing_frequency = Value
            RaiseEvent billing_frequency_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' The SQL writers format this with the invariant culture, so 1234.5 is written as 1234.5 even
    ''' where the current culture would produce 1234,5, which SQL would misread.
    ''' </summary>
    Public Property amount() As Decimal
        Get
            Return m_amount
        End Get
        Set(ByVal Value As Decimal)
            m_amount = Value
            RaiseEvent amount_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' GetRecord fills the date properties with &amp; "", which turns a date column into text in
    ''' the current culture and turns DBNull into "".
    ''' </summary>
    Public Property expiration_date() As String
        Get
            Return m_expiration_date
        End Get
        Set(ByVal Value As String)
            m_expiration_date = Value
            RaiseEvent expiration_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property last_trans_date() As String
        Get
            Return m_last_trans_date
        End Get
        Set(ByVal Value As String)
            m_last_trans_date = Value
            RaiseEvent last_trans_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property next_trans_date() As String
        Get
            Return m_next_trans_date
        End Get
        Set(ByVal Value As String)
            m_next_trans_date = Value
            RaiseEvent next_trans_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property vendor_id() As String
        Get
            Return m_vendor_id
        End Get
        Set(ByVal Value As String)
            m_vendor_id = Value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property tenant_id() As String
        Get
            Return m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property property_id() As String
        Get
            Return m_property_id
        End Get
        Set(ByVal Value As String)
            m_property_id = Value
            RaiseEvent property_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property owner_id() As String
        Get
            Return m_owner_id
        End Get
        Set(ByVal Value As String)
            m_owner_id = Value
            RaiseEvent owner_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lease_id() As String
        Get
            Return m_lease_id
        End Get
        Set(ByVal Value As String)
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs)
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
    ''' <summary>
    ''' InsertRecord overwrites this through the field with its user_id argument, so no
    ''' enteredby_Changed event is raised at that point.
    ''' </summary>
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
    ''' This doubles single quotes and trims. It cuts to iLen only when iLen &gt; 0; zero or a
    ''' negative value means no cut. The cut comes before doubling, so for "O'Neil" with iLen 4 the
    ''' result is "O''Ne".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Empty input becomes the unquoted keyword NULL. Any other input is passed through FixSQL and
    ''' wrapped in quotes, so "a'b" with iLen -1 becomes 'a''b'.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Writes the current field values as a new row under the given co_id and site_id. If no id is
    ''' set yet, one is generated first.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim SQLString As String
        Dim insertDB As New classDataLib(ConnectionString)

        Try

            ' A site_id below 1, such as 0, or an empty co_id stops the insert. The Catch below
            ' wraps this exception again.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            ' The generated id is assigned through the property, so recurring_charge_id_Changed
            ' fires. The generated value is also what the INSERT writes.
            If Len(recurring_charge_id) < 1 Then
                ' the developer missed the unique id, call it here
                Dim newID As New clsP3IDGen
                recurring_charge_id = newID.SetEntityID(co_id, site_id, "recurring_charge", "recurring_charge_id")
            End If
            ' The caller's user_id becomes both enteredby and lastuser_id of the new row.
            m_enteredby = user_id
            ' build the SQL
            SQLString = "    INSERT INTO recurring_charge ("
            SQLString = SQLString & "recurring_charge_id,"
            SQLString = SQLString & "co_id,"
            SQLString = SQLString & "site_id,"
            SQLString = SQLString & "trans_type_id,"
            SQLString = SQLString & "trans_code,"
            SQLString = SQLString & "billing_frequency,"
            SQLString = SQLString & "amount,"
            SQLString = SQLString & "expiration_date,"
            SQLString = SQLString & "last_trans_date,"
            SQLString = SQLString & "next_trans_date,"
            SQLString = SQLString & "vendor_id,"
            SQLString = SQLString & "tenant_id,"
            SQLString = SQLString & "property_id,"
            SQLString = SQLString & "owner_id,"
            SQLString = SQLString & "lease_id,"
            SQLString = SQLString & "creationdate,"
            SQLString = SQLString & "enteredby,"
            SQLString = SQLString & "lastupdated,"
            SQLString = SQLString & "lastuser_id) "
            ' INSERT ... SELECT with a list of literals adds exactly one row. The value order
            ' below must match the column list above one for one, or values land in the wrong
            ' columns.
            SQLString = SQLString & " SELECT "
            ' Ids and reference fields are trimmed and then cut to 15 characters, and co_id is cut
            ' to 4. A 17-character id is stored without its last two characters.
            SQLString = SQLString & "'" & FixSQL(m_recurring_charge_id, 15) & "',"
            SQLString = SQLString & "'" & FixSQL(co_id, 4) & "',"
            ' Numeric fields are concatenated without quotes, so a Long such as 12 appears as the
            ' literal 12.
            SQLString = SQLString & "" & site_id & ","
            SQLString = SQLString & "'" & FixSQL(m_trans_type_id, 15) & "',"
            SQLString = SQLString & "" & m_trans_code & ","
            SQLString = SQLString & "" & m_billing_frequency & ","
            SQLString = SQLString & "" & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Date strings use iLen -1, so they are not cut. An empty date is sent as the quoted
            ' empty string ''.
            SQLString = SQLString & "'" & FixSQL(m_expiration_date, -1) & "',"
            SQLString = SQLString & "'" & FixSQL(m_last_trans_date, -1) & "',"
            SQLString = SQLString & "'" & FixSQL(m_next_trans_date, -1) & "',"
            SQLString = SQLString & "'" & FixSQL(m_vendor_id, 15) & "',"
            SQLString = SQLString & "'" & FixSQL(m_tenant_id, 15) & "',"
            SQLString = SQLString & "'" & FixSQL(m_property_id, 15) & "',"
            SQLString = SQLString & "'" & FixSQL(m_owner_id, 15) & "',"
            SQLString = SQLString & "'" & FixSQL(m_lease_id, 15) & "',"
            ' creationdate and lastupdated both take the database server's clock, not the
            ' client's. This keeps them comparable with the GETDATE() snapshot taken in GetRecord.
            SQLString = SQLString & "GETDATE(),"
            SQLString = SQLString & "'" & FixSQL(m_enteredby, 15) & "',"
            SQLString = SQLString & "GETDATE(),"
            SQLString = SQLString & "'" & FixSQL(user_id, 15) & "'"
            insertDB.ExecuteSQL(SQLString)
        Catch ex As Exception
            ' The new message embeds ex.ToString, so it carries the inner stack trace as text as
            ' well as holding the original as InnerException.
            Throw New Exception("classrecurring_charge::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub

    ''' <summary>
    ''' Saves the current field values over an existing row, but only after checking that no one has
    ''' updated the row since GetRecord captured snapshot_time.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim SQLString As String
        Dim rsTemp As DataTable
        Dim updateDB As New classDataLib(ConnectionString)


        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            ' check if record has been updated by another user before updating record
            SQLString = "SELECT lastupdated, lastuser_id FROM recurring_charge "
            ' The key is matched using the full recurring_charge_id with only its quotes doubled,
            ' with no trim or cut, unlike the values that FixSQL writes.
            SQLString = SQLString & " WHERE recurring_charge_id = '" & Replace(recurring_charge_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            rsTemp = updateDB.GetDataTable(SQLString)


            ' When no row matches the id, co_id and site_id, nothing is updated and the error is
            ' raised instead.
            If rsTemp.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", e)
            End If

            ' When lastupdated is NULL or empty, the & "" turns it into "" and this length test
            ' skips the concurrency check, so a row that was never stamped can always be
            ' overwritten.
            If Len(rsTemp.Rows(0)("lastupdated") & "") > 1 Then
                ' CDate keeps the time part, so this compares full timestamps. An update by
                ' someone else after the snapshot raises this error.
                If CDate(rsTemp.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim e As New Exception
                    ' The message names the lastuser_id stored on the row that blocked the save.
                    Throw New Exception("Update_Record: This record has been changed by [" & rsTemp.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                End If
            End If
            rsTemp = Nothing

            ' update record
            SQLString = "UPDATE recurring_charge SET "
            ' The SET list rewrites recurring_charge_id in its trimmed, 15-character form. co_id,
            ' site_id and creationdate are not in the list, so they keep their stored values.
            SQLString = SQLString & "recurring_charge_id = '" & FixSQL(m_recurring_charge_id, 15) & "',"
            SQLString = SQLString & "trans_type_id = '" & FixSQL(m_trans_type_id, 15) & "',"
            SQLString = SQLString & "trans_code = " & m_trans_code & "  ,"
            SQLString = SQLString & "billing_frequency = " & m_billing_frequency & "  ,"
            SQLString = SQLString & "amount = " & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQLString = SQLString & "expiration_date = '" & FixSQL(m_expiration_date, -1) & "',"
            SQLString = SQLString & "last_trans_date = '" & FixSQL(m_last_trans_date, -1) & "',"
            SQLString = SQLString & "next_trans_date = '" & FixSQL(m_next_trans_date, -1) & "',"
            SQLString = SQLString & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
            SQLString = SQLString & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            SQLString = SQLString & "property_id = '" & FixSQL(m_property_id, 15) & "',"
            SQLString = SQLString & "owner_id = '" & FixSQL(m_owner_id, 15) & "',"
            SQLString = SQLString & "lease_id = '" & FixSQL(m_lease_id, 15) & "',"
            SQLString = SQLString & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' The new server timestamp is later than this instance's snapshot_time, and nothing
            ' here refreshes that snapshot. A second UpdateRecord on the same instance therefore
            ' fails the check unless GetRecord runs again in between.
            SQLString = SQLString & "lastupdated = GETDATE(),"
            SQLString = SQLString & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            SQLString = SQLString & " WHERE recurring_charge_id = '" & Replace(recurring_charge_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            ' Both the WHERE clause of the concurrency read and the WHERE clause here use the same
            ' key, so the row checked is the row written.
            updateDB.ExecuteSQL(SQLString)

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classrecurring_charge::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Removes the row matching m_recurring_charge_id and the given co_id and site_id. Unlike
    ''' UpdateRecord, it makes no concurrency check.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim SQLString As String
        Dim deleteDB As New classDataLib(ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            SQLString = "DELETE FROM  recurring_charge"
            SQLString = SQLString & " WHERE recurring_charge_id = '" & Replace(m_recurring_charge_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            deleteDB.ExecuteSQL(SQLString)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try


    End Sub

    ''' <summary>
    ''' Loads the row whose id is already in recurring_charge_id, so that property must be set
    ''' before the call. Every property is then overwritten from the row.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim rsTemp As DataTable
        Dim SQLString As String
        Dim getDB As New classDataLib(ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If
            ' GETDATE() is selected together with the row, so the snapshot comes from the same
            ' server clock that stamps lastupdated. Client clock skew therefore cannot affect the
            ' later comparison.
            SQLString = "SELECT *,GETDATE() AS snapshot_time FROM recurring_charge WHERE recurring_charge_id = '" & Replace(recurring_charge_id, "'", "''") & "'"
            SQLString = SQLString & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLString = SQLString & " AND site_id = " & site_id & " "
            rsTemp = getDB.GetDataTable(SQLString)


            ' The not-found message includes the full SQL text, which shows the key values that
            ' were used.
            If rsTemp.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQLString, e)
            End If

            ' This is kept as a string and parsed back with CDate in UpdateRecord.
            snapshot_time = rsTemp.Rows(0)("snapshot_time") & ""
            recurring_charge_id = rsTemp.Rows(0)("recurring_charge_id") & ""
            ' Me is needed here because the co_id and site_id parameters shadow the properties.
            ' Without it, the assignment would only change the local parameter.
            Me.co_id = rsTemp.Rows(0)("co_id") & ""
            ' IIf returns Object. DBNull maps to 0, and any other value is converted implicitly to
            ' the Long property type.
            Me.site_id = IIf(IsDBNull(rsTemp.Rows(0)("site_id")), 0, rsTemp.Rows(0)("site_id"))
            trans_type_id = rsTemp.Rows(0)("trans_type_id") & ""
            trans_code = IIf(IsDBNull(rsTemp.Rows(0)("trans_code")), 0, rsTemp.Rows(0)("trans_code"))
            billing_frequency = IIf(IsDBNull(rsTemp.Rows(0)("billing_frequency")), 0, rsTemp.Rows(0)("billing_frequency"))
            Try
                ' IIf evaluates both branches before choosing. The stored amount is converted to
                ' Decimal. Any failure in that chain leaves amount at 0.
                amount = IIf(IsDBNull(rsTemp.Rows(0)("amount")), 0, rsTemp.Rows(0)("amount"))
            Catch ex As Exception
                amount = 0
            End Try
            ' Concatenating "" turns DBNull into an empty string and any other value into its text
            ' form.
            expiration_date = rsTemp.Rows(0)("expiration_date") & ""
            last_trans_date = rsTemp.Rows(0)("last_trans_date") & ""
            next_trans_date = rsTemp.Rows(0)("next_trans_date") & ""
            vendor_id = rsTemp.Rows(0)("vendor_id") & ""
            tenant_id = rsTemp.Rows(0)("tenant_id") & ""
            property_id = rsTemp.Rows(0)("property_id") & ""
            owner_id = rsTemp.Rows(0)("owner_id") & ""
            lease_id = rsTemp.Rows(0)("lease_id") & ""
            creationdate = rsTemp.Rows(0)("creationdate") & ""
            enteredby = rsTemp.Rows(0)("enteredby") & ""
            lastupdated = rsTemp.Rows(0)("lastupdated") & ""
            lastuser_id = rsTemp.Rows(0)("lastuser_id") & ""

            ' InDatabase is set only after every column has loaded. A failure part way leaves it
            ' unchanged, while the properties already assigned keep their new values.
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsrecurring_charge::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The Nothing test covers a failure before GetDataTable returned. Disposing in Finally
            ' covers both success and error paths.
            If rsTemp IsNot Nothing Then rsTemp.Dispose()
        End Try


    End Sub

    ''' <summary>
    ''' Returns the next id for a co_id and site_id pair. The id is co_id, then site_id, then one
    ''' more than the highest numeric suffix already stored.
    ''' </summary>
    Public Function Setrecurring_chargeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim rsTemp As DataTable
        Dim SQLString As String
        Dim GetDB As New classDataLib(ConnectionString)

        Try
            ' For each row, the suffix is the id minus that row's own co_id and site_id text,
            ' converted to int. With co_id AB, site_id 12 and ids AB123 and AB127, the suffixes
            ' are 3 and 7, so Total is 8 and the result is AB128.
            SQLString = "SELECT ISNULL(max(convert(int,right(recurring_charge_id,(len(recurring_charge_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM recurring_charge WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rsTemp = GetDB.GetDataTable(SQLString)
            ' When no rows match, ISNULL turns max()'s NULL into 0, so Total is 1. The whole value
            ' is upper-cased.
            Setrecurring_chargeID = UCase(Trim(co_id) & Trim(site_id) & Trim(rsTemp.Rows(0)("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classrecurring_charge::Setrecurring_charge::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed whether the query succeeded or failed. The Nothing guard
            ' covers a failure before any table was returned.
            If rsTemp IsNot Nothing Then rsTemp.Dispose()
        End Try

    End Function

End Class
