Option Strict Off
Option Explicit On
Imports P3DataLib

''' <summary>
''' Holds one bank_account row in memory and moves it to and from the table, keyed by
''' bank_account_id and co_id. None of InsertRecord, UpdateRecord, DeleteRecord or GetRecord filters
''' on site_id. GetRecord stores the server time of the read in snapshot_time, and UpdateRecord
''' refuses to write if the row's lastupdated is later than that time.
''' </summary>
Public Class clsbank_account
	
	''' <summary>
	''' Every property setter below raises its matching event on each assignment, even when the
	''' value is unchanged. GetRecord sets all 22 properties, so each of these 22 events fires once
	''' per load.
	''' </summary>
	Public Event bank_account_id_Changed As EventHandler
	Public Event co_id_Changed As EventHandler
	Public Event account_type_Changed As EventHandler
	Public Event account_name_Changed As EventHandler
	Public Event bank_name_Changed As EventHandler
	Public Event routing_number_Changed As EventHandler
	Public Event account_number_Changed As EventHandler
	Public Event account_code_Changed As EventHandler
	Public Event address_Changed As EventHandler
	Public Event city_Changed As EventHandler
	Public Event state_Changed As EventHandler
	Public Event zip_Changed As EventHandler
	Public Event phone_Changed As EventHandler
	Public Event fax_Changed As EventHandler
	Public Event last_check_num_Changed As EventHandler
	Public Event check_type_Changed As EventHandler
	Public Event beg_balance_Changed As EventHandler
	Public Event balance_date_Changed As EventHandler
	Public Event creationdate_Changed As EventHandler
	Public Event enteredby_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler
	Public Event lastuser_id_Changed As EventHandler

 
	Private m_bank_account_id As String = ""
	''' <summary>
	''' This key is used in every WHERE clause. InsertRecord fills it when it is empty.
	''' </summary>
	Public Property bank_account_id() As String
    Get
        bank_account_id = m_bank_account_id
    End Get
		Set(ByVal Value As String)
			' Visual Basic is case-insensitive, so value here is the setter's Value parameter.
			m_bank_account_id = value
			RaiseEvent bank_account_id_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_co_id As String = ""
	Public Property co_id() As String
    Get
        co_id = m_co_id
    End Get
		Set(ByVal Value As String)
			m_co_id = value
			RaiseEvent co_id_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Saved with a width of 1, so only the first character left after trimming reaches the table.
	''' </summary>
	Private m_account_type As String = ""
	Public Property account_type() As String
    Get
        account_type = m_account_type
    End Get
		Set(ByVal Value As String)
			m_account_type = value
			RaiseEvent account_type_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_account_name As String = ""
	Public Property account_name() As String
    Get
        account_name = m_account_name
    End Get
		Set(ByVal Value As String)
			m_account_name = value
			RaiseEvent account_name_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_bank_name As String = ""
	Public Property bank_name() As String
    Get
        bank_name = m_bank_name
    End Get
		Set(ByVal Value As String)
			m_bank_name = value
			RaiseEvent bank_name_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_routing_number As String = ""
	Public Property routing_number() As String
    Get
        routing_number = m_routing_number
    End Get
		Set(ByVal Value As String)
			m_routing_number = value
			RaiseEvent routing_number_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_account_number As String = ""
	Public Property account_number() As String
    Get
        account_number = m_account_number
    End Get
		Set(ByVal Value As String)
			m_account_number = value
			RaiseEvent account_number_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Like the other Long fields, this is put into the SQL as a bare number without quotes.
	''' </summary>
	Private m_account_code As Long = 0
	Public Property account_code() As Long
    Get
        account_code = m_account_code
    End Get
		Set(ByVal Value As Long)
			m_account_code = value
			RaiseEvent account_code_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_address As String = ""
	Public Property address() As String
    Get
        address = m_address
    End Get
		Set(ByVal Value As String)
			m_address = value
			RaiseEvent address_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_city As String = ""
	Public Property city() As String
    Get
        city = m_city
    End Get
		Set(ByVal Value As String)
			m_city = value
			RaiseEvent city_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Cut to 2 characters on save. zip is cut to 11 in the same way.
	''' </summary>
	Private m_state As String = ""
	Public Property state() As String
    Get
        state = m_state
    End Get
		Set(ByVal Value As String)
			m_state = value
			RaiseEvent state_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_zip As String = ""
	Public Property zip() As String
    Get
        zip = m_zip
    End Get
		Set(ByVal Value As String)
			m_zip = value
			RaiseEvent zip_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_phone As String = ""
	Public Property phone() As String
    Get
        phone = m_phone
    End Get
		Set(ByVal Value As String)
			m_phone = value
			RaiseEvent phone_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_fax As String = ""
	Public Property fax() As String
    Get
        fax = m_fax
    End Get
		Set(ByVal Value As String)
			m_fax = value
			RaiseEvent fax_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_last_check_num As Long = 0
	Public Property last_check_num() As Long
    Get
        last_check_num = m_last_check_num
    End Get
		Set(ByVal Value As Long)
			m_last_check_num = value
			RaiseEvent last_check_num_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_check_type As Long = 0
	Public Property check_type() As Long
    Get
        check_type = m_check_type
    End Get
		Set(ByVal Value As Long)
			m_check_type = value
			RaiseEvent check_type_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Formatted with the invariant culture when saved, so the decimal separator is always a period
	''' whatever the thread culture.
	''' </summary>
	Private m_beg_balance As Decimal = 0
	Public Property beg_balance() As Decimal
    Get
        beg_balance = m_beg_balance
    End Get
		Set(ByVal Value As Decimal)
			m_beg_balance = value
			RaiseEvent beg_balance_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Kept as text. An empty string is saved as NULL through FixDate, and a NULL column loads back
	''' as an empty string.
	''' </summary>
	Private m_balance_date As String = ""
	Public Property balance_date() As String
    Get
        balance_date = m_balance_date
    End Get
		Set(ByVal Value As String)
			m_balance_date = value
			RaiseEvent balance_date_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' Set by the server clock on insert and not rewritten by UpdateRecord. Here it holds only the
	''' text that was loaded.
	''' </summary>
	Private m_creationdate As String = ""
	Public Property creationdate() As String
    Get
        creationdate = m_creationdate
    End Get
		Set(ByVal Value As String)
			m_creationdate = value
			RaiseEvent creationdate_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_enteredby As String = ""
	Public Property enteredby() As String
    Get
        enteredby = m_enteredby
    End Get
		Set(ByVal Value As String)
			m_enteredby = value
			RaiseEvent enteredby_Changed(Me, New System.EventArgs())
		End Set
    End Property
	''' <summary>
	''' UpdateRecord compares this column against snapshot_time. The server stamps it on each insert
	''' and update.
	''' </summary>
	Private m_lastupdated As String = ""
	Public Property lastupdated() As String
    Get
        lastupdated = m_lastupdated
    End Get
		Set(ByVal Value As String)
			m_lastupdated = value
			RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
		End Set
    End Property
	Private m_lastuser_id As String = ""
	Public Property lastuser_id() As String
    Get
        lastuser_id = m_lastuser_id
    End Get
		Set(ByVal Value As String)
			m_lastuser_id = value
			RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
		End Set
    End Property
	
	
	''' <summary>
	''' Becomes True once GetRecord has loaded a row or UpdateRecord has written one.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' The server time captured by GetRecord in the same query that reads the row. UpdateRecord's
	''' concurrency check converts it with CDate, so GetRecord must run on an object before
	''' UpdateRecord does.
	''' </summary>
	Private snapshot_time As String
	
	
	
	''' <summary>
	''' Trims the value, cuts it to iLen characters when iLen is positive, then doubles single
	''' quotes. For example, ("A'B'C", 3) cuts to "A'B" and returns "A''B", which is longer than
	''' iLen. With an iLen of zero or less nothing is cut.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Replace(Trim(strIn), "'", "''")
		End If
	End Function
	
	''' <summary>
	''' Called with iLen -1 for balance_date, so dates are never cut. An empty string gives an
	''' unquoted NULL, and anything else gives a quoted, escaped literal.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function
	
	''' <summary>
	''' Inserts the current fields as a new row under co_id. Only co_id is checked, and it must be
	''' nonempty, or the method throws before any database call.
	''' </summary>
	Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
		Dim MyData As New classDataLib(ConnectionString)
		Try
			Dim SqlText As String
			If Len(co_id) < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
			End If
			' An empty key is taken from clsP3IDGen.SetEntityID with 0 as its site argument.
			' Assigning it through the property raises bank_account_id_Changed.
			If Len(bank_account_id) < 1 Then
				Dim tmpID As New clsP3IDGen
				bank_account_id = tmpID.SetEntityID(co_id, 0, "bank_account", "bank_account_id")
			End If
			' user_id fills both enteredby and lastuser_id. The direct field write raises no
			' event.
			m_enteredby = user_id
			SqlText = "    INSERT INTO bank_account ("
			SqlText = SqlText & "bank_account_id,"
			SqlText = SqlText & "co_id,"
			SqlText = SqlText & "account_type,"
			SqlText = SqlText & "account_name,"
			SqlText = SqlText & "bank_name,"
			SqlText = SqlText & "routing_number,"
			SqlText = SqlText & "account_number,"
			SqlText = SqlText & "account_code,"
			SqlText = SqlText & "address,"
			SqlText = SqlText & "city,"
			SqlText = SqlText & "state,"
			SqlText = SqlText & "zip,"
			SqlText = SqlText & "phone,"
			SqlText = SqlText & "fax,"
			SqlText = SqlText & "last_check_num,"
			SqlText = SqlText & "check_type,"
			SqlText = SqlText & "beg_balance,"
			SqlText = SqlText & "balance_date,"
			SqlText = SqlText & "creationdate,"
			SqlText = SqlText & "enteredby,"
			SqlText = SqlText & "lastupdated,"
			SqlText = SqlText & "lastuser_id) "
			' INSERT with a SELECT of literals and no FROM adds exactly one row.
			SqlText = SqlText & " SELECT "
			' The widths are 15 for ids and users, 4 for co_id, 1 for account_type, 35 for names
			' and address, 50 for the routing and account numbers, 25 for city, phone and fax, 2
			' for state and 11 for zip. Longer trimmed values are cut before their quotes are
			' doubled.
			SqlText = SqlText & "'" & FixSQL(m_bank_account_id, 15) & "',"
			SqlText = SqlText & "'" & FixSQL(co_id, 4) & "',"
			SqlText = SqlText & "'" & FixSQL(m_account_type, 1) & "',"
			SqlText = SqlText & "'" & FixSQL(m_account_name, 35) & "',"
			SqlText = SqlText & "'" & FixSQL(m_bank_name, 35) & "',"
			SqlText = SqlText & "'" & FixSQL(m_routing_number, 50) & "',"
			SqlText = SqlText & "'" & FixSQL(m_account_number, 50) & "',"
			SqlText = SqlText & "" & m_account_code & ","
			SqlText = SqlText & "'" & FixSQL(m_address, 35) & "',"
			SqlText = SqlText & "'" & FixSQL(m_city, 25) & "',"
			SqlText = SqlText & "'" & FixSQL(m_state, 2) & "',"
			SqlText = SqlText & "'" & FixSQL(m_zip, 11) & "',"
			SqlText = SqlText & "'" & FixSQL(m_phone, 25) & "',"
			SqlText = SqlText & "'" & FixSQL(m_fax, 25) & "',"
			SqlText = SqlText & "" & m_last_check_num & ","
			SqlText = SqlText & "" & m_check_type & ","
			' The invariant culture keeps 1234.5 as "1234.5". A comma-decimal culture would give
			' "1234,5", which the SQL would read as two separate values in the column list.
			SqlText = SqlText & "" & m_beg_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			' FixDate supplies its own quotes or the word NULL, so no quotes are added around it
			' here.
			SqlText = SqlText & FixDate(m_balance_date, -1) & ","
			' Both creationdate and lastupdated take the server clock, not the object's fields.
			SqlText = SqlText & "GETDATE(),"
			SqlText = SqlText & "'" & FixSQL(m_enteredby, 15) & "',"
			SqlText = SqlText & "GETDATE(),"
			SqlText = SqlText & "'" & FixSQL(user_id, 15) & "'"
			MyData.ExecuteSQL(SqlText)
		Catch ex As System.Exception
			Throw New System.Exception("classbank_account::InsertRecord::Error occured." & ex.ToString, ex)
		End Try
	End Sub
	
	''' <summary>
	''' Rewrites every editable column of the row that matches bank_account_id and co_id, after
	''' checking that no newer save has happened since snapshot_time.
	''' </summary>
	Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
		Dim MyData As New classDataLib(ConnectionString)
		Dim rst As DataTable
		Try
			Dim SqlText As String
			If Len(co_id) < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
			End If
			' Fetches only the stamp and the last user, so the refusal message can name who
			' changed the row.
			SqlText = "SELECT lastupdated, lastuser_id FROM bank_account "
			SqlText = SqlText & " WHERE bank_account_id = '" & Replace(bank_account_id, "'", "''") & "'"
			SqlText = SqlText & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			rst = MyData.GetDataTable(SqlText)
			If rst.Rows.Count < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Update_Record: Record not found in database! ", myErr)
			ElseIf Len(rst.Rows(0).Item("lastupdated") & "") > 1 Then 
				If CDate(rst.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
					Dim myErr As New System.Exception
					Throw New System.Exception("Update_Record: This record has been changed by [" & rst.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", myErr)
				End If
			End If
			rst = Nothing
			SqlText = "UPDATE bank_account SET "
			' co_id is not in the SET list, so the row keeps its company, and creationdate is not
			' rewritten.
			SqlText = SqlText & "bank_account_id = '" & FixSQL(m_bank_account_id, 15) & "',"
			SqlText = SqlText & "account_type = '" & FixSQL(m_account_type, 1) & "',"
			SqlText = SqlText & "account_name = '" & FixSQL(m_account_name, 35) & "',"
			SqlText = SqlText & "bank_name = '" & FixSQL(m_bank_name, 35) & "',"
			SqlText = SqlText & "routing_number = '" & FixSQL(m_routing_number, 50) & "',"
			SqlText = SqlText & "account_number = '" & FixSQL(m_account_number, 50) & "',"
			SqlText = SqlText & "account_code = " & m_account_code & "  ,"
			SqlText = SqlText & "address = '" & FixSQL(m_address, 35) & "',"
			SqlText = SqlText & "city = '" & FixSQL(m_city, 25) & "',"
			SqlText = SqlText & "state = '" & FixSQL(m_state, 2) & "',"
			SqlText = SqlText & "zip = '" & FixSQL(m_zip, 11) & "',"
			SqlText = SqlText & "phone = '" & FixSQL(m_phone, 25) & "',"
			SqlText = SqlText & "fax = '" & FixSQL(m_fax, 25) & "',"
			SqlText = SqlText & "last_check_num = " & m_last_check_num & "  ,"
			SqlText = SqlText & "check_type = " & m_check_type & "  ,"
			SqlText = SqlText & "beg_balance = " & m_beg_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			SqlText = SqlText & "balance_date = " & FixDate(m_balance_date, -1) & ","
			SqlText = SqlText & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			' lastupdated comes from the same server clock that GetRecord reads into
			' snapshot_time, so both sides of the check use one clock.
			SqlText = SqlText & "lastupdated = GETDATE(),"
			SqlText = SqlText & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			' The WHERE keys only have their quotes doubled, so they must match the stored values
			' exactly. With no site_id in the filter, every row with this id and co_id is updated.
			SqlText = SqlText & " WHERE bank_account_id = '" & Replace(bank_account_id, "'", "''") & "'"
			SqlText = SqlText & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			MyData.ExecuteSQL(SqlText)
			InDatabase = True
			
		Catch ex As System.Exception
			Throw New System.Exception("classbank_account::UpdateRecord::Error occured." & ex.ToString, ex)
		Finally
			
		End Try
	End Sub
	
	''' <summary>
	''' Deletes every row with the object's bank_account_id under the given co_id. The object's
	''' fields and InDatabase are left unchanged.
	''' </summary>
	Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
		Dim MyData As New classDataLib(ConnectionString)
		Try
			Dim SqlText As String
			If Len(co_id) < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", myErr)
			End If
			SqlText = "DELETE FROM  bank_account"
			SqlText = SqlText & " WHERE bank_account_id = '" & Replace(m_bank_account_id, "'", "''") & "'"
			SqlText = SqlText & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			MyData.ExecuteSQL(SqlText)
		Catch ex As System.Exception
			Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
		Finally
		End Try
	End Sub
	
	''' <summary>
	''' bank_account_id must be set before the call, because the lookup combines it with co_id.
	''' </summary>
	Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
		Dim MyData As New classDataLib(ConnectionString)
		Dim rst As DataTable
		Try
			Dim SqlText As String
			If Len(co_id) < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", myErr)
			End If
			' GETDATE() is read in the same query as the row, so the snapshot marks the moment of
			' the read.
			SqlText = "SELECT *,GETDATE() AS snapshot_time FROM bank_account WHERE bank_account_id = '" & Replace(bank_account_id, "'", "''") & "'"
			SqlText = SqlText & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			rst = MyData.GetDataTable(SqlText)
			' Throws with the SQL text appended, and the outer Catch wraps it again with the
			' GetRecord prefix.
			If rst.Rows.Count < 1 Then
				Dim myErr As New System.Exception
				Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SqlText, myErr)
			End If
			
			
			' Appending "" turns a DBNull into an empty string for every text property.
			snapshot_time = rst.Rows(0).Item("snapshot_time") & ""
			bank_account_id = rst.Rows(0).Item("bank_account_id") & ""
			Me.co_id = rst.Rows(0).Item("co_id") & ""
			account_type = rst.Rows(0).Item("account_type") & ""
			account_name = rst.Rows(0).Item("account_name") & ""
			bank_name = rst.Rows(0).Item("bank_name") & ""
			routing_number = rst.Rows(0).Item("routing_number") & ""
			account_number = rst.Rows(0).Item("account_number") & ""
			' IIf evaluates both arguments, so the item is read in either case. Option Strict Off
			' lets the Object result convert to Long on assignment, and a NULL loads as 0.
			account_code = IIf(IsDBNull(rst.Rows(0).Item("account_code")), 0, rst.Rows(0).Item("account_code"))
			address = rst.Rows(0).Item("address") & ""
			city = rst.Rows(0).Item("city") & ""
			state = rst.Rows(0).Item("state") & ""
			zip = rst.Rows(0).Item("zip") & ""
			phone = rst.Rows(0).Item("phone") & ""
			fax = rst.Rows(0).Item("fax") & ""
			last_check_num = IIf(IsDBNull(rst.Rows(0).Item("last_check_num")), 0, rst.Rows(0).Item("last_check_num"))
			check_type = IIf(IsDBNull(rst.Rows(0).Item("check_type")), 0, rst.Rows(0).Item("check_type"))
			' If the stored beg_balance cannot be converted to Decimal, this inner Try sets 0
			' instead of failing the whole load.
			Try 
				beg_balance = IIf(IsDBNull(rst.Rows(0).Item("beg_balance")), 0, rst.Rows(0).Item("beg_balance"))
			Catch ex As System.Exception
				beg_balance = 0
			End Try 
			balance_date = rst.Rows(0).Item("balance_date") & ""
			creationdate = rst.Rows(0).Item("creationdate") & ""
			enteredby = rst.Rows(0).Item("enteredby") & ""
			lastupdated = rst.Rows(0).Item("lastupdated") & ""
			lastuser_id = rst.Rows(0).Item("lastuser_id") & ""
			' Reached only after every field has loaded, because any earlier failure jumps to the
			' Catch.
			InDatabase = True
		Catch ex As System.Exception
			Throw New System.Exception("clsbank_account::GetRecord::Error occured." & ex.ToString, ex)
		Finally
			' Runs on every path, so the table is disposed whether the load succeeds or throws.
			If Not rst Is Nothing Then rst.Dispose()
		End Try
	End Sub
	
	''' <summary>
	''' Computes the next key for a co_id and site_id pair. The SQL drops from each key a prefix as
	''' long as co_id plus the site_id digits, takes the maximum numeric remainder plus 1, or 1 when
	''' no rows match, and this method prepends co_id and site_id. For example, co_id "AB", site_id
	''' 0 and keys "AB05" and "AB09" leave "5" and "9", giving a Total of 10 and a result of
	''' "AB010".
	''' </summary>
	Public Function Setbank_accountID(ByVal co_id As String, ByVal site_id As Long) As String
		Dim MyData As New classDataLib(ConnectionString)
		Dim rstID As DataTable
		Try
			Dim SqlText As String
			SqlText = "SELECT ISNULL(max(convert(int,right(bank_account_id,(len(bank_account_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total" & " FROM bank_account WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			
			rstID = MyData.GetDataTable(SqlText)
			' CStr turns site_id into plain digits, and UCase makes the returned key upper case.
			Setbank_accountID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rstID.Rows(0).Item("Total") & ""))
		Catch ex As System.Exception
			Throw New System.Exception("classbank_account::Setbank_account::Error occured." & ex.ToString, ex)
		Finally
			If Not rstID Is Nothing Then rstID.Dispose()
		End Try
	End Function
	
	''' <summary>
	''' The field initializers have already set every text field to an empty string and every number
	''' to zero.
	''' </summary>
	Public Sub New()
		MyBase.New()
	End Sub
End Class
