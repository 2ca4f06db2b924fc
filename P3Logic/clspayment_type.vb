Imports System
Imports System.Data
Imports P3DataLib
Public Class clspayment_type
    Private m_payment_type_id As String = ""
    Public Event payment_type_id_Changed As EventHandler
    Private m_co_id As String = ""
    Public Event co_id_Changed As EventHandler
    Private m_site_id As Long = 0
    Public Event site_id_Changed As EventHandler
    Private m_payment_code As String = ""
    Public Event payment_code_Changed As EventHandler
    Private m_description As String = ""
    Public Event description_Changed As EventHandler
    Private m_lastupdated As String = ""
    Public Event lastupdated_Changed As EventHandler
    Private m_lastuser_id As String = ""
    Public Event lastuser_id_Changed As EventHandler
    Private m_creationdate As String = ""
    Public Event creationdate_Changed As EventHandler
    Private m_enteredby As String = ""
    Public Event enteredby_Changed As EventHandler
    ''' <summary>
    ''' Set True after a successful GetRecord, InsertRecord or UpdateRecord; DeleteRecord leaves it
    ''' as it is.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time taken by GetRecord or InsertRecord and kept as text; UpdateRecord refuses to
    ''' save when the row's lastupdated is later than this.
    ''' </summary>
    Dim snapshot_time As String

    Public Property payment_type_id() As String
        Get
            Return m_payment_type_id
        End Get
        Set(ByVal Value As String)
            m_payment_type_id = Value
            RaiseEvent payment_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property payment_code() As String
        Get
            Return m_payment_code
        End Get
        Set(ByVal Value As String)
            m_payment_code = Value
            RaiseEvent payment_code_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Trims, cuts to iLen characters when iLen is positive, then doubles single quotes. For
    ''' example, "  O'Neil " with iLen 3 becomes "O'N" and then "O''N". The cut happens before the
    ''' doubling, so the result can be longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If
    End Function

    ''' <summary>
    ''' An empty string gives the bare word NULL with no quotes; anything else is passed through
    ''' FixSQL and wrapped in quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function


    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim mobjDataLib As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            ' The exception thrown here is caught by this method's own Catch and wrapped a second
            ' time.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            ' With no id set, one is taken from clsP3IDGen.SetEntityID. The setter then raises
            ' payment_type_id_Changed.
            If Len(payment_type_id) < 1 Then
                Dim gen As clsP3IDGen = New clsP3IDGen
                payment_type_id = gen.SetEntityID(co_id, site_id, "payment_type", "payment_type_id")
            End If
            ' The saving user is also kept as the creator, so a later UpdateRecord writes the same
            ' value back. enteredby is cut to 10 characters but lastuser_id to 15, so a long
            ' user_id is stored differently in the two columns.
            m_enteredby = user_id
            strSQL = "    INSERT INTO payment_type ("
            strSQL = strSQL & "payment_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "payment_code,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby) "
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_payment_type_id, 15) & "',"
            ' co_id and site_id come from the parameters; the object's own co_id and site_id
            ' fields are neither read nor changed by the insert.
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_payment_code, 2) & "',"
            strSQL = strSQL & "'" & FixSQL(m_description, 50) & "',"
            ' Both timestamps come from the database server clock, so lastupdated starts equal to
            ' creationdate.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 10) & "'"
            mobjDataLib.ExecuteSQL(strSQL)
            ' The snapshot is read in a separate query after the insert, so it is not earlier than
            ' the GETDATE() just written. This lets a following UpdateRecord on this object pass
            ' the concurrency check.
            Dim dtSnap As DataTable = mobjDataLib.GetDataTable("SELECT GETDATE() AS snapshot_time")
            snapshot_time = dtSnap.Rows(0).Item("snapshot_time") & ""
            dtSnap.Dispose()
            InDatabase = True
        Catch eX As Exception
            Throw New Exception("classpayment_type::InsertRecord::Error occured." & eX.ToString, eX)

        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim mobjDataLib As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            Dim dt As DataTable
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            strSQL = "SELECT lastupdated, lastuser_id FROM payment_type "
            ' The row is found by the key currently held in the object. Changing payment_type_id
            ' after GetRecord points both the check and the update at another row.
            strSQL = strSQL & " WHERE payment_type_id = '" & Replace(payment_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = mobjDataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            Else
                ' A NULL lastupdated arrives as "", so the concurrency check is skipped for rows
                ' never stamped.
                If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' Both dates have been through text, and DateTime's default text drops
                    ' milliseconds. The compare therefore only sees differences of a second or
                    ' more.
                    If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim ex As Exception = New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                    End If
                End If
            End If
            dt = Nothing

            ' co_id, site_id and creationdate are not in the SET list. snapshot_time is not
            ' refreshed here, so the object keeps its earlier read time.
            strSQL = "UPDATE payment_type SET "
            strSQL = strSQL & "payment_type_id = '" & FixSQL(m_payment_type_id, 15) & "',"
            strSQL = strSQL & "payment_code = '" & FixSQL(m_payment_code, 2) & "',"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 50) & "',"
            ' Moving lastupdated forward makes anyone holding an older snapshot fail the check
            ' above.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 10) & "'"
            strSQL = strSQL & " WHERE payment_type_id = '" & Replace(payment_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            mobjDataLib.ExecuteSQL(strSQL)
            InDatabase = True
        Catch eX As Exception
            Throw New Exception("classpayment_type::UpdateRecord::Error occured." & eX.ToString, eX)
        Finally

        End Try
    End Sub

    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim mobjDataLib As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            strSQL = "DELETE FROM  payment_type"
            ' Only the database row is removed; the object keeps its values and can be inserted
            ' again.
            strSQL = strSQL & " WHERE payment_type_id = '" & Replace(m_payment_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            mobjDataLib.ExecuteSQL(strSQL)
        Catch eX As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & eX.ToString, eX)
        Finally

        End Try
    End Sub

    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim mobjDataLib As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable = Nothing
        Try
            Dim strSQL As String
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If
            ' payment_type_id must already be set on the object. The snapshot time comes from the
            ' server clock in the same query as the row, matching the clock UpdateRecord writes
            ' into lastupdated.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM payment_type WHERE payment_type_id = '" & Replace(payment_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = mobjDataLib.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                Dim ex As Exception = New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
            End If
            ' Appending "" turns a DBNull into an empty string, so every text field ends up ""
            ' rather than DBNull.
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            payment_type_id = dt.Rows(0).Item("payment_type_id") & ""
            ' Me is needed because the parameter co_id hides the property; without it only the
            ' parameter would change. The loaded values replace what the caller passed in.
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            ' A NULL site_id becomes 0, because a Long cannot hold DBNull.
            Me.site_id = IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id"))
            payment_code = dt.Rows(0).Item("payment_code") & ""
            description = dt.Rows(0).Item("description") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            InDatabase = True
        Catch eX As Exception
            Throw New Exception("clspayment_type::GetRecord::Error occured." & eX.ToString, eX)

        Finally
            ' The table is released even when the lookup or the field copy throws.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    Public Function Setpayment_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable = Nothing
        Dim mobjDataLib As P3DataLib.classDataLib = New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Strips the co_id plus site_id prefix from each id, reads the rest as an int and adds
            ' one to the maximum. For example, with co_id "XY", site_id 12 and a highest id of
            ' "XY1209", the suffix "09" gives 9 and a Total of 10. Any suffix in this company and
            ' site that is not a whole number makes the convert fail and the call throw.
            Dim strSQL As String = "SELECT ISNULL(max(convert(int,right(payment_type_id,(len(payment_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM payment_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            dt = mobjDataLib.GetDataTable(strSQL)
            ' Joins the prefix and Total and upper-cases the whole, giving "XY1210" in the
            ' example. With no rows, ISNULL makes Total 1, giving "XY121".
            Setpayment_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))
        Catch eX As Exception
            Throw New Exception("classpayment_type::Setpayment_type::Error occured." & eX.ToString, eX)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Function

End Class
