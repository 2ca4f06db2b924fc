' Represents one payable_line_payment row whose properties raise a Changed event on every set, and
' builds SQL text to insert, update, delete and load that row within one co_id. GetRecord fills
' the properties and stores the database server's time in snapshot_time. UpdateRecord compares
' that snapshot with the stored lastupdated, so a successful update needs a GetRecord on the same
' instance first. Setpayable_line_paymentID derives a new key from the existing keys for a company
' and site. Each database method opens a classDataLib on basGL.ConnectionString and rethrows any
' error wrapped around the original.
Imports P3DataLib


Public Class clspayable_line_payment


	''' <summary>
	''' One Changed event per property. GetRecord's loading also raises them, because it assigns
	''' through the properties.
	''' </summary>
	Public Event co_id_Changed As EventHandler
	Public Event enteredby_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler
	Public Event creationdate_Changed As EventHandler
	Public Event lastuser_id_Changed As EventHandler

	''' <summary>
	''' Backing fields start as "" or 0, so building the SQL text works before anything is assigned.
	''' </summary>
	Private m_payable_line_payment_id As String = ""
	Private m_payable_line_id As String = ""
	Private m_journal_id As String = ""
	Private m_co_id As String = ""
	Private m_amount As Decimal = 0
	Private m_status As String = ""
	Private m_creationdate As String = ""
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	Private m_lastuser_id As String = ""

	''' <summary>
	''' Set to True by GetRecord and by a successful UpdateRecord; InsertRecord leaves it unchanged.
	''' </summary>
	Public InDatabase As Boolean = False

	''' <summary>
	''' Text form of the server GETDATE() read by GetRecord. UpdateRecord parses it with CDate, so
	''' it must hold a date before an update reaches the comparison.
	''' </summary>
	Private snapshot_time As String

	Public Event amount_Changed As EventHandler

	Public Event payable_line_id_Changed As EventHandler

	Public Event status_Changed As EventHandler

	Public Event journal_id_Changed As EventHandler


	Public Event payable_line_payment_id_Changed As EventHandler
	''' <summary>
	''' Each setter stores the value and raises its event even when the new value equals the old
	''' one.
	''' </summary>
	Public Property payable_line_payment_id() As String
		Get
			Return m_payable_line_payment_id
		End Get

		Set(ByVal Value As String)
			m_payable_line_payment_id = Value

			RaiseEvent payable_line_payment_id_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property payable_line_id() As String
		Get
			Return m_payable_line_id
		End Get

		Set(ByVal Value As String)
			m_payable_line_id = Value

			RaiseEvent payable_line_id_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property journal_id() As String
		Get
			Return m_journal_id
		End Get

		Set(ByVal Value As String)
			m_journal_id = Value

			RaiseEvent journal_id_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property co_id() As String
		Get
			Return m_co_id
		End Get

		Set(ByVal Value As String)
			m_co_id = Value

			RaiseEvent co_id_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property amount() As Decimal
		Get
			Return m_amount
		End Get

		Set(ByVal Value As Decimal)
			m_amount = Value

			RaiseEvent amount_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property status() As String
		Get
			Return m_status
		End Get

		Set(ByVal Value As String)
			m_status = Value

			RaiseEvent status_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property creationdate() As String
		Get
			Return m_creationdate
		End Get

		Set(ByVal Value As String)
			m_creationdate = Value

			RaiseEvent creationdate_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property enteredby() As String
		Get
			Return m_enteredby
		End Get

		Set(ByVal Value As String)
			m_enteredby = Value

			RaiseEvent enteredby_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property lastupdated() As String
		Get
			Return m_lastupdated
		End Get

		Set(ByVal Value As String)
			m_lastupdated = Value

			RaiseEvent lastupdated_Changed(Me, New EventArgs())
		End Set
	End Property

	Public Property lastuser_id() As String
		Get
			Return m_lastuser_id
		End Get

		Set(ByVal Value As String)
			m_lastuser_id = Value

			RaiseEvent lastuser_id_Changed(Me, New EventArgs())
		End Set
	End Property

	''' <summary>
	''' With iLen &gt; 0 the text is trimmed, cut to iLen characters, then its quotes are doubled.
	''' For example, " O'Brien" with iLen 3 becomes "O'B", then "O''B". Cutting first means a
	''' doubled pair is never split, though the result can be longer than iLen.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		' Purpose : Correct single quotes problem, removing leading and trailing spaces
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Trim(Replace(strIn, "'", "''"))
		End If
	End Function

	''' <summary>
	''' Yields the bare keyword NULL for an empty value so the SQL gets no quoted empty string; any
	''' other value is quoted and passed through FixSQL.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		' Purpose : Return NULL for an empty value, otherwise the quoted and corrected value
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function

	''' <summary>
	''' Keys the row by the co_id argument, not the co_id property. The server supplies creationdate
	''' and lastupdated.
	''' </summary>
	Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)

		Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)

		Try

			Dim SQL As String

			If Len(co_id) < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", newException)
			End If

			' A missing key is generated by clsP3IDGen for this company before the insert; setting
			' it through the property raises payable_line_payment_id_Changed.
			If Len(payable_line_payment_id) < 1 Then
				Dim oID As New clsP3IDGen()
				payable_line_payment_id = oID.SetEntityID(co_id, 0, "payable_line_payment", "payable_line_payment_id")
			End If

			' Written to the field directly, so enteredby_Changed is not raised here.
			m_enteredby = user_id

			SQL = "    INSERT INTO payable_line_payment ("
			SQL = SQL & "payable_line_payment_id,"
			SQL = SQL & "payable_line_id,"
			SQL = SQL & "journal_id,"
			SQL = SQL & "co_id,"
			SQL = SQL & "amount,"
			SQL = SQL & "status,"
			SQL = SQL & "creationdate,"
			SQL = SQL & "enteredby,"
			SQL = SQL & "lastupdated,"
			SQL = SQL & "lastuser_id) "

			' INSERT ... SELECT with only literal values and no FROM adds exactly one row.
			SQL = SQL & " SELECT "
			SQL = SQL & "'" & FixSQL(m_payable_line_payment_id, 15) & "',"
			SQL = SQL & "'" & FixSQL(m_payable_line_id, 15) & "',"
			SQL = SQL & "'" & FixSQL(m_journal_id, 15) & "',"
			' The company id is cut to 4 characters, the other keys and user ids to 15, and status
			' to 50.
			SQL = SQL & "'" & FixSQL(co_id, 4) & "',"
			' Invariant culture keeps "." as the decimal separator whatever the machine locale,
			' e.g. 1234.5 gives "1234.5".
			SQL = SQL & "" & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			SQL = SQL & "'" & FixSQL(m_status, 50) & "',"
			SQL = SQL & "GETDATE(),"
			SQL = SQL & "'" & FixSQL(m_enteredby, 15) & "',"
			SQL = SQL & "GETDATE(),"
			SQL = SQL & "'" & FixSQL(user_id, 15) & "'"

			objDataLib.ExecuteSQL(SQL)

		Catch e As Exception
			Throw New System.Exception("classpayable_line_payment::InsertRecord::Error occured." & e.ToString(), e)
		End Try

	End Sub

	''' <summary>
	''' Reads the stored lastupdated first and refuses to save if another user updated the row after
	''' this instance's GetRecord.
	''' </summary>
	Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)

		Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)

		Try

			Dim dt As DataTable
			Dim SQL As String

			If Len(co_id) < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", newException)
			End If

			SQL = "SELECT lastupdated, lastuser_id FROM payable_line_payment "
			SQL = SQL & " WHERE payable_line_payment_id = '" & Replace(payable_line_payment_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

			dt = objDataLib.GetDataTable(SQL)
			' A missing row stops the update here, before any write.
			If dt.Rows.Count < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Update_Record: Record not found in database! ", newException)
			End If

			' A NULL lastupdated concatenates to "", so the concurrency check is skipped and the
			' update goes ahead.
			If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
				' Both values are compared as full date and time. The save is refused when the stored
				' update is later than the read.
				If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
					Dim newException As New System.Exception
					Throw New System.Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", newException)
				End If
			End If

			dt = Nothing

			' Sets the key column to the same property value that the WHERE clause matches on.
			' co_id and creationdate are never changed by an update.
			SQL = "UPDATE payable_line_payment SET "
			SQL = SQL & "payable_line_payment_id = '" & FixSQL(m_payable_line_payment_id, 15) & "',"
			SQL = SQL & "payable_line_id = '" & FixSQL(m_payable_line_id, 15) & "',"
			SQL = SQL & "journal_id = '" & FixSQL(m_journal_id, 15) & "',"
			SQL = SQL & "amount = " & m_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			SQL = SQL & "status = '" & FixSQL(m_status, 50) & "',"
			SQL = SQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			SQL = SQL & "lastupdated = GETDATE(),"
			SQL = SQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			SQL = SQL & " WHERE payable_line_payment_id = '" & Replace(payable_line_payment_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

			objDataLib.ExecuteSQL(SQL)
			InDatabase = True

		Catch e As Exception
			Throw New System.Exception("classpayable_line_payment::UpdateRecord::Error occured." & e.ToString(), e)
		Finally

		End Try

	End Sub

	''' <summary>
	''' Deletes by the backing field of the key together with the co_id argument.
	''' </summary>
	Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)

		Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)

		Try
			Dim SQL As String

			If Len(co_id) < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", newException)
			End If

			SQL = "DELETE FROM  payable_line_payment"
			SQL = SQL & " WHERE payable_line_payment_id = '" & Replace(m_payable_line_payment_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

			objDataLib.ExecuteSQL(SQL)

		Catch e As Exception
			Throw New System.Exception("classm_company::DeleteRecord::Error occured." & e.ToString(), e)
		Finally

		End Try

	End Sub

	''' <summary>
	''' payable_line_payment_id must be set before the call, because it selects the row.
	''' </summary>
	Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

		Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)

		Dim dt As DataTable = Nothing
		Try

			Dim SQL As String

			If Len(co_id) < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", newException)
			End If

			' Reading GETDATE() in the same query ties the snapshot to the moment the row was
			' read.
			SQL = "SELECT *,GETDATE() AS snapshot_time " & _
					"FROM payable_line_payment " & _
					"WHERE payable_line_payment_id = '" & Replace(payable_line_payment_id, "'", "''") & "'"

			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "


			dt = objDataLib.GetDataTable(SQL)

			If dt.Rows.Count < 1 Then
				Dim newException As New System.Exception
				Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, newException)
			End If

			snapshot_time = dt.Rows(0).Item("snapshot_time") & ""

			' Assigning through the properties raises each Changed event. Me.co_id is needed
			' because the parameter co_id hides the property.
			payable_line_payment_id = dt.Rows(0).Item("payable_line_payment_id") & ""
			payable_line_id = dt.Rows(0).Item("payable_line_id") & ""
			journal_id = dt.Rows(0).Item("journal_id") & ""
			Me.co_id = dt.Rows(0).Item("co_id") & ""
			Try
				' A NULL amount loads as 0. A value that cannot be converted to Decimal also
				' falls back to 0 through the Catch.
				amount = If(IsDBNull(dt.Rows(0).Item("amount")), 0D, CDec(dt.Rows(0).Item("amount")))
			Catch e As Exception
				amount = 0
			End Try
			status = dt.Rows(0).Item("status") & ""
			creationdate = dt.Rows(0).Item("creationdate") & ""
			enteredby = dt.Rows(0).Item("enteredby") & ""
			lastupdated = dt.Rows(0).Item("lastupdated") & ""
			lastuser_id = dt.Rows(0).Item("lastuser_id") & ""

			InDatabase = True

		Catch e As Exception
			Throw New System.Exception("clspayable_line_payment::GetRecord::Error occured." & e.ToString(), e)
		Finally
			' The DataTable is disposed whether the load succeeds or throws.
			If dt IsNot Nothing Then dt.Dispose()
		End Try

	End Sub

	''' <summary>
	''' Counts only rows with this site_id and co_id. SQL Server fails the int conversion on a key
	''' whose remainder after the prefix is not numeric, and that error is rethrown wrapped.
	''' </summary>
	Public Function Setpayable_line_paymentID(ByVal co_id As String, ByVal site_id As Long) As String

		Dim objDataLib As New P3DataLib.classDataLib(basGL.ConnectionString)

		Dim dt As DataTable = Nothing
		Dim SQL As String

		Try
			' Strips the co_id + site_id prefix and adds 1 to the highest remaining number. For
			' example, co_id "AB", site 1 and highest id "AB17": the length is 4 - 3 = 1, so the
			' number is 7 and the result is 8. With no rows, ISNULL makes Total 1.
			SQL = "SELECT ISNULL(max(convert(int,right(payable_line_payment_id,(len(payable_line_payment_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total" & _
				   " FROM payable_line_payment" & _
				   " WHERE site_id = " & site_id & _
				   " AND co_id = '" & Replace(co_id, "'", "''") & "'"

			dt = objDataLib.GetDataTable(SQL)

			' Joins the prefix and the number and uppercases the result, giving "AB18" in the
			' example above. With no rows the result is "AB11".
			Setpayable_line_paymentID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0).Item("Total") & ""))

		Catch e As Exception
			Throw New System.Exception("classpayable_line_payment::Setpayable_line_payment::Error occured." & e.ToString(), e)
		Finally
			If dt IsNot Nothing Then dt.Dispose()
		End Try

	End Function

End Class
