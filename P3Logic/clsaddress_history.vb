Option Strict Off
Option Explicit On
Imports P3DataLib

''' <summary>
''' Holds one address_history row. Every database call is scoped by company and site: the co_id and
''' site_id passed to each method are used, not the co_id and site_id properties.
''' </summary>
Public Class clsaddress_history

    'local variable(s) to hold property value(s)
    Private m_address_id As String = "" 'local copy
    Private m_tenant_id As String = "" 'local copy
    Private m_co_id As String = "" 'local copy
    Private m_site_id As Long = 0 'local copy
    Private m_address_type_id As String = "" 'local copy
    Private m_address1 As String = "" 'local copy
    Private m_address2 As String = "" 'local copy
    Private m_city As String = "" 'local copy
    Private m_state As String = "" 'local copy
    Private m_zip As String = "" 'local copy
    Private m_creationdate As String = "" 'local copy
    Private m_enteredby As String = "" 'local copy
    Private m_lastupdated As String = "" 'local copy
    Private m_lastuser_id As String = "" 'local copy
    ''' <summary>
    ''' This class sets it to True after GetRecord and UpdateRecord. InsertRecord leaves it
    ''' unchanged.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' The database clock time read by GetRecord. UpdateRecord compares it with the stored
    ''' lastupdated to refuse edits saved by someone else after this object was loaded.
    ''' </summary>
    Private snapshot_time As String
    Public Event address2_Changed As System.EventHandler
    Public Event address1_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event address_type_id_Changed As System.EventHandler
    Public Event tenant_id_Changed As System.EventHandler
    Public Event address_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event zip_Changed As System.EventHandler
    Public Event state_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event city_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler


    Public Sub New()


    End Sub


    Public Property address_id() As String
        Get
            address_id = m_address_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_address_id = Value
            RaiseEvent address_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property tenant_id() As String
        Get
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property address_type_id() As String
        Get
            address_type_id = m_address_type_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_address_type_id = Value
            RaiseEvent address_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property address1() As String
        Get
            address1 = m_address1
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_address1 = Value
            RaiseEvent address1_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property address2() As String
        Get
            address2 = m_address2
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_address2 = Value
            RaiseEvent address2_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property city() As String
        Get
            city = m_city
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_city = Value
            RaiseEvent city_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property state() As String
        Get
            state = m_state
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_state = Value
            RaiseEvent state_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property zip() As String
        Get
            zip = m_zip
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_zip = Value
            RaiseEvent zip_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property, on the left
            'side of an assignment.
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' Trims, cuts to iLen characters, then doubles single quotes so the text can sit inside a
    ''' quoted SQL literal. The cut comes before the doubling, so a doubled pair is never split. For
    ''' example, "O'Neil" with iLen 10 becomes "O''Neil". An iLen of zero or less skips the cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Trim(Replace(Left(Trim(strIn), iLen), "'", "''"))
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' An empty input becomes the bare keyword NULL, with no quotes. Any other input is cleaned by
    ''' FixSQL and wrapped in quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Adds this object as a new row. The creation and update times come from the server's
    ''' GETDATE(), so the creationdate and lastupdated properties are not written. Any error is
    ''' rethrown with the method name and the inner exception's text.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As classDataLib
        Dim strSQL As String
        db = New classDataLib(ConnectionString)
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception)
            End If
            ' A blank address_id gets a new ID from clsP3IDGen for this company and site before
            ' the insert. The property setter raises address_id_Changed.
            If Len(address_id) < 1 Then
                Dim SEID As clsP3IDGen = New clsP3IDGen
                address_id = SEID.SetEntityID(co_id, site_id, "address_history", "address_id")
            End If
            ' The same user_id is recorded as both enteredby and lastuser_id on a new row.
            m_enteredby = user_id


            strSQL = "    INSERT INTO address_history ("
            strSQL = strSQL & "address_id,"
            strSQL = strSQL & "tenant_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "address_type_id,"
            strSQL = strSQL & "address1,"
            strSQL = strSQL & "address2,"
            strSQL = strSQL & "city,"
            strSQL = strSQL & "state,"
            strSQL = strSQL & "zip,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT ... SELECT with no FROM clause inserts exactly one row built from these
            ' literal values.
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_address_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_address_type_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_address1, 40) & "',"
            strSQL = strSQL & "'" & FixSQL(m_address2, 10) & "',"
            strSQL = strSQL & "'" & FixSQL(m_city, 10) & "',"
            strSQL = strSQL & "'" & FixSQL(m_state, 10) & "',"
            strSQL = strSQL & "'" & FixSQL(m_zip, 10) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
            db.ExecuteSQL(strSQL)

        Catch excpt As Exception
            Throw New System.Exception("classaddress_history::InsertRecord::Error occured." & excpt.ToString(), excpt)
        End Try

    End Sub


    ''' <summary>
    ''' Saves this object over the row with the same address_id, co_id and site_id. It relies on
    ''' snapshot_time, which is set only by GetRecord, so GetRecord must run on this object first.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        '--------------------------------
        'The following fields are not included in the Update:
        '   co_id,(Domain restriction)
        '   site_id,(Domain restriction)
        '   creationdate,(Original record audit field)
        '--------------------------------


        Dim db As classDataLib = New classDataLib(ConnectionString)
        Dim strSQL As String
        Dim dt As DataTable

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception)
            End If

            'First read the record to make sure it has not been changed or deleted
            strSQL = "SELECT lastupdated, lastuser_id FROM address_history "
            strSQL = strSQL & " WHERE address_id = '" & Replace(address_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            dt = db.GetDataTable(strSQL)
            ' A row that was deleted, or that belongs to another company or site, stops the update
            ' here.
            If dt.Rows.Count < 1 Then
                Throw New System.Exception("Update_Record: Record not found in database! ", New System.Exception)
            End If

            'If records exists...
            If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
                ' Both times come from the database's GETDATE(): one when the row was last saved,
                ' one when it was read into this object.
                If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & _
                                                "] since it was read! Changes cannot be saved.", New System.Exception)

                End If

            End If
            dt = Nothing

            ' address_id is set to itself and is also matched in the WHERE clause, so this
            ' statement cannot move a row to a new key.
            strSQL = "UPDATE address_history SET "
            strSQL = strSQL & "address_id = '" & FixSQL(m_address_id, 15) & "',"
            strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "address_type_id = '" & FixSQL(m_address_type_id, 15) & "',"
            strSQL = strSQL & "address1 = '" & FixSQL(m_address1, 40) & "',"
            strSQL = strSQL & "address2 = '" & FixSQL(m_address2, 10) & "',"
            strSQL = strSQL & "city = '" & FixSQL(m_city, 10) & "',"
            strSQL = strSQL & "state = '" & FixSQL(m_state, 10) & "',"
            strSQL = strSQL & "zip = '" & FixSQL(m_zip, 10) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            'Audit fields
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            ' WHERE CLause   
            strSQL = strSQL & " WHERE address_id = '" & Replace(address_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            db.ExecuteSQL(strSQL)
            InDatabase = True

        Catch excpt As Exception
            Throw New System.Exception("classaddress_history::UpdateRecord::Error occured." & excpt.ToString(), excpt)

        Finally

        End Try

    End Sub


    ''' <summary>
    ''' Removes the row matching m_address_id within the given company and site. user_id is not
    ''' written anywhere.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim db As classDataLib = New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New System.Exception)
            End If
            strSQL = "DELETE FROM  address_history"
            strSQL = strSQL & " WHERE address_id = '" & Replace(m_address_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            db.ExecuteSQL(strSQL)


        Catch excpt As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & excpt.ToString(), excpt)

        Finally

        End Try

    End Sub


    '<summary>
    'This subroutine loads the member variables from the address_history
    'table based on the address_id, co_id and site_id
    '</summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim db As classDataLib = New classDataLib(ConnectionString)
        Dim dt As DataTable
        Dim strSQL As String
        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New System.Exception)
            End If
            ' GETDATE() is read in the same query as the row, so the snapshot is on the same clock
            ' as the lastupdated values written by the updates.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM address_history WHERE address_id = '" & Replace(address_id, "'", "''") _
                    & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            'performs the query
            dt = db.GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                ' The message includes the full SQL text, to show which key and company and site
                ' were looked up.
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, New System.Exception)
            End If

            ' This must be captured for UpdateRecord's change check to work.
            snapshot_time = "" & dt.Rows(0)("snapshot_time")
            ' Loading goes through the property setters, so every *_Changed event fires once per
            ' field.
            address_id = dt.Rows(0)("address_id") & ""
            tenant_id = dt.Rows(0)("tenant_id") & ""
            Me.co_id = "" & dt.Rows(0)("co_id")
            ' A NULL site_id loads as 0.
            Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id"))
            address_type_id = "" & dt.Rows(0)("address_type_id")
            address1 = "" & dt.Rows(0)("address1")
            address2 = "" & dt.Rows(0)("address2")
            city = "" & dt.Rows(0)("city")
            state = "" & dt.Rows(0)("state")
            zip = "" & dt.Rows(0)("zip")
            creationdate = "" & dt.Rows(0)("creationdate")
            enteredby = "" & dt.Rows(0)("enteredby")
            lastupdated = "" & dt.Rows(0)("lastupdated")
            lastuser_id = "" & dt.Rows(0)("lastuser_id")
            InDatabase = True
        Catch excpt As Exception
            Throw New System.Exception("clsaddress_history::GetRecord::Error occured." & excpt.ToString(), excpt)
        Finally
            'clean up objects

            If Not dt Is Nothing Then dt.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Builds the next ID as co_id, then site_id, then a serial number. The serial is the largest
    ''' numeric tail after that prefix, plus one. For example, with co_id "AB", site_id 7 and an
    ''' existing "AB712", the prefix length is 3 and the tail is "12", so the result is "AB713". A
    ''' tail that is not numeric makes SQL Server's convert fail, and that error is rethrown.
    ''' </summary>
    Public Function Setaddress_historyID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable
        Dim strSQL As String
        Dim db As classDataLib = New classDataLib(ConnectionString)

        Try

            'Get the next ID serialization number from the address_history table.
            strSQL = "SELECT ISNULL(max(convert(int,right(address_id,(len(address_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM address_history WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = db.GetDataTable(strSQL)

            ' With no rows for this company and site, Total is 1, such as "AB71". The whole ID is
            ' upper-cased, but the lookup above used co_id as passed.
            Setaddress_historyID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0)("Total") & ""))

        Catch excpt As Exception
            Throw New System.Exception("classaddress_history::Setaddress_history::Error occured." & excpt.ToString(), excpt)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try

    End Function

End Class
