Imports P3DataLib
''' <summary>
''' Holds one payable_line row in memory and moves it to and from the database. Each property setter
''' stores its value and then raises the matching Changed event, and this includes the times
''' GetRecord loads a row.
''' </summary>
Public Class clspayable_line

    ''' <summary>
    ''' Each of these events is raised by its property setter after the backing field is written,
    ''' even when the new value equals the old one.
    ''' </summary>
    Public Event payable_id_Changed As EventHandler
    Public Event payable_line_id_Changed As EventHandler
    Public Event vendor_id_Changed As EventHandler
    Public Event amount_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event balance_Changed As EventHandler
    Public Event co_id_Changed As EventHandler

    Public Property payable_line_id() As String
        Get
            payable_line_id = m_payable_line_id
        End Get
        Set(ByVal myval As String)
            m_payable_line_id = myval
            RaiseEvent payable_line_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property payable_id() As String
        Get
            payable_id = m_payable_id
        End Get
        Set(ByVal myval As String)
            m_payable_id = myval
            RaiseEvent payable_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property vendor_id() As String
        Get
            vendor_id = m_vendor_id
        End Get
        Set(ByVal myval As String)
            m_vendor_id = myval
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal myval As String)
            m_co_id = myval
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property amount() As Decimal
        Get
            amount = m_amount
        End Get
        Set(ByVal myval As Decimal)
            m_amount = myval
            RaiseEvent amount_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property balance() As Decimal
        Get
            balance = m_balance
        End Get
        Set(ByVal myval As Decimal)
            m_balance = myval
            RaiseEvent balance_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property account_code() As Long
        Get
            account_code = m_account_code
        End Get
        Set(ByVal myval As Long)
            m_account_code = myval
            RaiseEvent account_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal myval As String)
            m_creationdate = myval
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal myval As String)
            m_enteredby = myval
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal myval As String)
            m_lastupdated = myval
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal myval As String)
            m_lastuser_id = myval
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' GetRecord and UpdateRecord set this True after they succeed, while InsertRecord and
    ''' DeleteRecord leave it as it was.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Holds the server time that GetRecord read, kept as text. UpdateRecord compares the stored
    ''' lastupdated against it, so GetRecord has to run on this object before UpdateRecord.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' The backing fields start as empty strings and zero, so the properties hand out usable values
    ''' before any load.
    ''' </summary>
    Private m_payable_line_id As String = ""
    Private m_payable_id As String = ""
    Private m_vendor_id As String = ""
    Private m_co_id As String = ""
    Private m_amount As Decimal = 0
    Private m_balance As Decimal = 0
    Private m_account_code As Long = 0
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""


    ''' <summary>
    ''' Trims the text and, when iLen is positive, cuts it to iLen characters. It then doubles each
    ''' single quote so the value fits inside a quoted SQL literal. The cut happens before the
    ''' doubling, so the result can be longer than iLen: "O'Neil" with iLen 3 becomes "O'N" and then
    ''' "O''N".
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            'Fix single quotes and truncate
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            'Fix single quotes without truncating
            FixSQL = Trim(Replace(strIn, "'", "''"))

        End If

    End Function
    ''' <summary>
    ''' An empty string gives the bare word NULL, and any other value gives a quoted, escaped
    ''' literal. In VB a Nothing string compares equal to "", so Nothing also gives NULL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            FixDate = "NULL"
            Exit Function
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If

    End Function
    ''' <summary>
    ''' Writes the object's fields as a new row. The company comes from the co_id parameter, not
    ''' from the co_id property, and both timestamps are taken from the server.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)

        Dim strSQL As String
        Dim myDB As New classDataLib(ConnectionString)

        Try
            ' Len of Nothing or "" is 0, so a missing company is rejected before any SQL is built.
            If Len(co_id) < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", Ex)
            End If

            'Get the next payable_line id
            If Len(payable_line_id) < 1 Then
                ' A blank id is treated as a new line. An id is obtained from clsP3IDGen and
                ' assigned through the property, which raises payable_line_id_Changed.
                Dim myGen As New clsP3IDGen
                payable_line_id = myGen.SetEntityID(co_id, 0, "payable_line", "payable_line_id")
            End If
            ' The entering user is the caller, which overwrites any enteredby set earlier. On
            ' insert, enteredby and lastuser_id both receive this user.
            m_enteredby = user_id

            ' The order of this column list has to match the order of the SELECT values built
            ' below, one for one.
            strSQL = "    INSERT INTO payable_line ("
            strSQL = strSQL & "payable_line_id,"
            strSQL = strSQL & "payable_id,"
            strSQL = strSQL & "vendor_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "amount,"
            strSQL = strSQL & "balance,"
            strSQL = strSQL & "account_code,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "


            'Insert
            strSQL = strSQL & " SELECT "
            ' The text ids are cut to 15 characters and co_id to 4 before they are quoted.
            strSQL = strSQL & "'" & FixSQL(m_payable_line_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_payable_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_vendor_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            ' InvariantCulture keeps the dot as the decimal separator whatever the machine locale,
            ' so 1234.5 is written as 1234.5 and never as 1234,5.
            strSQL = strSQL & "" & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' account_code is a Long, so it is appended unquoted as plain digits.
            strSQL = strSQL & "" & m_account_code & ","
            ' creationdate comes from the server clock, and the value of the creationdate property
            ' is not written.
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"


            ' Any failure in this Try, including the co_id check above, is caught below and
            ' rethrown with the full text of the original exception attached.
            myDB.ExecuteSQL(strSQL)

        Catch Ex As Exception
            Throw New System.Exception("classpayable_line::InsertRecord::Error occured." & Ex.ToString, Ex)
        End Try

    End Sub
    ''' <summary>
    ''' Saves changes only if nobody else has saved the row since GetRecord read it. It re-reads
    ''' lastupdated and refuses the write if that time is later than snapshot_time.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)

        Dim rsCheck As DataTable
        Dim strSQL As String
        Dim myDB As New classDataLib(ConnectionString)
        Try
            If Len(co_id) < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", Ex)
            End If

            'See if it has been updated before
            strSQL = "SELECT lastupdated, lastuser_id FROM payable_line "
            ' The row is found by the current payable_line_id together with the co_id parameter.
            strSQL = strSQL & " WHERE payable_line_id = '" & Replace(payable_line_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            rsCheck = myDB.GetDataTable(strSQL)
            ' When no row matches, an error is raised so the UPDATE below never runs against a
            ' missing row.
            If rsCheck.Rows.Count < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", Ex)
            Else
                'Check for changes
                If Len(rsCheck.Rows(0)("lastupdated") & "") > 1 Then
                    ' A null lastupdated becomes "" and skips this comparison. Both times come
                    ' from the server's GETDATE, so client clocks play no part. For example, with
                    ' a snapshot taken at 10:00 and another user saving at 10:05, lastupdated is
                    ' later and this save is refused.
                    If CDate(rsCheck.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim Ex As New System.Exception
                        Throw New System.Exception("Update_Record: This record has been changed by [" & rsCheck.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", Ex)
                    End If
                End If
            End If
            rsCheck = Nothing
            ' co_id and creationdate are not in the SET list, so they keep their stored values.
            ' payable_line_id is written back with the same value the WHERE clause matches.
            strSQL = "UPDATE payable_line SET "
            strSQL = strSQL & "payable_line_id = '" & FixSQL(m_payable_line_id, 15) & "',"
            strSQL = strSQL & "payable_id = '" & FixSQL(m_payable_id, 15) & "',"
            strSQL = strSQL & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
            strSQL = strSQL & "amount = " & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "balance = " & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "account_code = " & m_account_code & "  ,"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"

            'update
            strSQL = strSQL & "lastupdated = GETDATE(),"
            ' lastupdated moves to the server time here, but snapshot_time stays at its old value
            ' until GetRecord runs again.
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            'where
            strSQL = strSQL & " WHERE payable_line_id = '" & Replace(payable_line_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            myDB.ExecuteSQL(strSQL)

            ' Marks the object as backed by a stored row once the write has gone through.
            InDatabase = True

        Catch Ex As Exception
            Throw New System.Exception("classpayable_line::UpdateRecord::Error occured." & Ex.ToString, Ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Deletes the row for the current payable_line_id within the co_id parameter. When nothing
    ''' matches, the DELETE affects zero rows and no check here reports it.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)

        Dim strSQL As String
        Dim myDB As New classDataLib(ConnectionString)

        Try
            If Len(co_id) < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", Ex)
            Else
                'Delete 
                strSQL = "DELETE FROM  payable_line"
                strSQL = strSQL & " WHERE payable_line_id = '" & Replace(m_payable_line_id, "'", "''") & "'"
                strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
                myDB.ExecuteSQL(strSQL)
            End If
        Catch Ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & Ex.ToString, Ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Loads the row for the current payable_line_id and the given co_id into the properties, so
    ''' payable_line_id has to be set before the call. The stored co_id is then copied into the
    ''' property.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

        Dim rst As DataTable = Nothing
        Dim myDB As New classDataLib(ConnectionString)
        Dim strSQL As String

        Try

            If Len(co_id) < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", Ex)
            End If
            ' GETDATE() is read together with the row so that the snapshot uses the same server
            ' clock that UpdateRecord later compares against.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM payable_line WHERE payable_line_id = '" & Replace(payable_line_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            rst = myDB.GetDataTable(strSQL)
            If rst.Rows.Count < 1 Then
                Dim Ex As New System.Exception
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, Ex)
            End If
            ' Appending "" turns a DBNull into an empty string for each text column.
            snapshot_time = rst.Rows(0)("snapshot_time") & ""
            ' Values are assigned through the properties, so each assignment raises its Changed
            ' event during the load.
            payable_line_id = rst.Rows(0)("payable_line_id") & ""
            payable_id = rst.Rows(0)("payable_id") & ""
            vendor_id = rst.Rows(0)("vendor_id") & ""
            Me.co_id = rst.Rows(0)("co_id") & ""
            Try
                ' IIf evaluates both branches and returns an Object. A DBNull becomes 0, and a
                ' value that cannot convert to Decimal falls into the Catch and also becomes 0.
                amount = IIf(IsDBNull(rst.Rows(0)("amount")), 0, rst.Rows(0)("amount"))
            Catch Ex As Exception
                amount = 0
            End Try
            Try
                balance = IIf(IsDBNull(rst.Rows(0)("balance")), 0, rst.Rows(0)("balance"))
            Catch Ex As Exception
                balance = 0
            End Try
            ' Unlike amount and balance, a failed conversion here is not caught locally. It aborts
            ' the load through the outer handler and leaves the earlier properties already
            ' assigned.
            account_code = IIf(IsDBNull(rst.Rows(0)("account_code")), 0, rst.Rows(0)("account_code"))
            creationdate = rst.Rows(0)("creationdate") & ""
            enteredby = rst.Rows(0)("enteredby") & ""
            lastupdated = rst.Rows(0)("lastupdated") & ""
            lastuser_id = rst.Rows(0)("lastuser_id") & ""

            InDatabase = True

        Catch Ex As Exception
            Throw New System.Exception("clspayable_line::GetRecord::Error occured." & Ex.ToString, Ex)
        Finally
            ' The table is disposed whether the load succeeded or threw.
            If Not rst Is Nothing Then rst.Dispose()
        End Try

    End Sub
    'does not influence object variables
    Public Function Setpayable_lineID(ByVal co_id As String, ByVal site_id As Long) As String

        'Get the next available id for this site/company

        Dim strSQL As String
        Dim myDB As New classDataLib(ConnectionString)
        Dim rst As DataTable = Nothing

        Try
            ' An id is co_id, then the digits of site_id, then a counter. The SQL removes that
            ' prefix length, converts the rest to int, takes the highest and adds 1, and ISNULL
            ' gives 1 when no rows match. For example, with co_id AB, site_id 7 and existing ids
            ' AB71 and AB712, the prefix AB7 has length 3, the suffixes are 1 and 12, and the
            ' result is 13.
            strSQL = "SELECT ISNULL(max(convert(int,right(payable_line_id,(len(payable_line_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM payable_line WHERE site_id = " & CStr(site_id) & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            rst = myDB.GetDataTable(strSQL)
            ' The id is built from the trimmed co_id, site_id and counter, then upper-cased, so
            ' ab, 7 and 13 give AB713.
            Setpayable_lineID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rst.Rows(0)("Total") & ""))
        Catch Ex As Exception
            Throw New System.Exception("classpayable_line::Setpayable_line::Error occured." & Ex.ToString, Ex)
        Finally
            If Not rst Is Nothing Then rst.Dispose()
        End Try

    End Function

End Class
