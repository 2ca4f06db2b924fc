''' <summary>
''' Holds one appliance row in memory and moves it to and from the appliance table by building SQL
''' text and running it through P3DataLib.classDataLib. Every property setter stores its value and
''' then raises the matching _Changed event, including when GetRecord fills the object. Each of the
''' four record methods first requires site_id of at least 1 and a non-empty co_id, and wraps any
''' failure in a new exception that keeps the original as its inner exception. UpdateRecord's
''' concurrency check compares against snapshot_time, which only GetRecord fills, so a row is read
''' with GetRecord before it is updated.
''' </summary>
Public Class clsappliance
	Public Event market_value_Changed As System.EventHandler
	Public Event property_id_Changed As System.EventHandler
	Public Event lastuser_id_Changed As System.EventHandler
	Public Event lastupdated_Changed As System.EventHandler
	Public Event creationdate_Changed As System.EventHandler
	Public Event enteredby_Changed As System.EventHandler
	Public Event co_id_Changed As System.EventHandler
	Public Event install_date_Changed As System.EventHandler
	Public Event purchased_from_Changed As System.EventHandler
	Public Event replacement_cost_Changed As System.EventHandler
	Public Event cost_Changed As System.EventHandler
	Public Event comment_Changed As System.EventHandler
	Public Event purchase_date_Changed As System.EventHandler
	Public Event warranty_exp_Changed As System.EventHandler
	Public Event appliance_id_Changed As System.EventHandler

	Public Event serial_number_Changed As System.EventHandler
	Public Event appliance_type_id_Changed As System.EventHandler
	Public Event useful_life_Changed As System.EventHandler
	Public Event site_id_Changed As System.EventHandler
	Public Event brand_id_Changed As System.EventHandler
	Public Event scrap_value_Changed As System.EventHandler
	Public Event model_Changed As System.EventHandler





	''' <summary>
	''' Strings default to empty and numbers to zero. The date fields are kept as plain text, and an
	''' empty text is written to the database as NULL by FixDate.
	''' </summary>
	Dim m_appliance_id As String = ""
	Dim m_co_id As String = ""
	Dim m_site_id As Long = 0
	Dim m_appliance_type_id As String = ""
	Dim m_brand_id As String = ""
	Dim m_model As String = ""
	Dim m_scrap_value As Decimal = 0
	Dim m_useful_life As Long = 0
	Dim m_property_id As String = ""
	Dim m_serial_number As String = ""
	Dim m_warranty_exp As String = ""
	Dim m_purchase_date As String = ""
	Dim m_comment As String = ""
	Dim m_cost As Decimal = 0
	Dim m_replacement_cost As Decimal = 0
	Dim m_market_value As Decimal = 0
	Dim m_purchased_from As String = ""
	Dim m_install_date As String = ""
	Dim m_creationdate As String = ""
	Dim m_enteredby As String = ""
	Dim m_lastupdated As String = ""
	Dim m_lastuser_id As String = ""
	''' <summary>
	''' GetRecord and UpdateRecord set this to True. InsertRecord leaves it unchanged.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' This is the database server time taken when GetRecord read the row. UpdateRecord compares it
	''' with the stored lastupdated to find changes made by someone else after the read.
	''' </summary>
	Dim snapshot_time As String

	''' <summary>
	''' Each setter raises its event after every assignment, even when the new value equals the old
	''' one.
	''' </summary>
	Public Property warranty_exp() As String
		Get
			Return m_warranty_exp
		End Get
		Set(ByVal Value As String)
			m_warranty_exp = Value
			RaiseEvent warranty_exp_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property appliance_id() As String
		Get
			Return m_appliance_id
		End Get
		Set(ByVal Value As String)
			m_appliance_id = Value
			RaiseEvent appliance_id_Changed(Me, New System.EventArgs())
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

	Public Property serial_number() As String
		Get
			Return m_serial_number
		End Get
		Set(ByVal Value As String)
			m_serial_number = Value
			RaiseEvent serial_number_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property appliance_type_id() As String
		Get
			Return m_appliance_type_id
		End Get
		Set(ByVal Value As String)
			m_appliance_type_id = Value
			RaiseEvent appliance_type_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property useful_life() As Long
		Get
			Return m_useful_life
		End Get
		Set(ByVal Value As Long)
			m_useful_life = Value
			RaiseEvent useful_life_Changed(Me, New System.EventArgs())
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

	Public Property brand_id() As String
		Get
			Return m_brand_id
		End Get
		Set(ByVal Value As String)
			m_brand_id = Value
			RaiseEvent brand_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property scrap_value() As Decimal
		Get
			Return m_scrap_value
		End Get
		Set(ByVal Value As Decimal)
			m_scrap_value = Value
			RaiseEvent scrap_value_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property model() As String
		Get
			Return m_model
		End Get
		Set(ByVal Value As String)
			m_model = Value
			RaiseEvent model_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property property_id() As String
		Get
			Return m_property_id
		End Get
		Set(ByVal Value As String)
			m_property_id = Value
			RaiseEvent property_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property purchase_date() As String
		Get
			Return m_purchase_date
		End Get
		Set(ByVal Value As String)
			m_purchase_date = Value
			RaiseEvent purchase_date_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property comment() As String
		Get
			Return m_comment
		End Get
		Set(ByVal Value As String)
			m_comment = Value
			RaiseEvent comment_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property cost() As Decimal
		Get
			Return m_cost
		End Get
		Set(ByVal Value As Decimal)
			m_cost = Value
			RaiseEvent cost_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property replacement_cost() As Decimal
		Get
			Return m_replacement_cost
		End Get
		Set(ByVal Value As Decimal)
			m_replacement_cost = Value
			RaiseEvent replacement_cost_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property market_value() As Decimal
		Get
			Return m_market_value
		End Get
		Set(ByVal Value As Decimal)
			m_market_value = Value
			RaiseEvent market_value_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property purchased_from() As String
		Get
			Return m_purchased_from
		End Get
		Set(ByVal Value As String)
			m_purchased_from = Value
			RaiseEvent purchased_from_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property install_date() As String
		Get
			Return m_install_date
		End Get
		Set(ByVal Value As String)
			m_install_date = Value
			RaiseEvent install_date_Changed(Me, New System.EventArgs())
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


	''' <summary>
	''' The function trims the input, cuts it to iLen characters and doubles each single quote so
	''' the text can sit inside a SQL literal. For example, "  O'Brien  " with iLen 4 trims to
	''' "O'Brien", cuts to "O'Br" and becomes "O''Br". Because the cut happens before the quotes are
	''' doubled, the result can be longer than iLen.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

		If iLen > 0 Then
			FixSQL = Microsoft.VisualBasic.Replace(Microsoft.VisualBasic.Left(Microsoft.VisualBasic.Trim(strIn), iLen), "'", "''")
		Else
			' When iLen is zero or less, nothing is cut. The quotes are doubled first and the text
			' is trimmed afterward.
			FixSQL = Microsoft.VisualBasic.Trim(Microsoft.VisualBasic.Replace(strIn, "'", "''"))
		End If
	End Function

	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

		' In VB, a string that is Nothing compares equal to "". Both therefore produce an unquoted
		' NULL, and any other text is returned quoted.
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If

	End Function

	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim objDatalib As New P3DataLib.classDataLib(ConnectionString)
		Dim strSQL As String

		Try
			' Or evaluates both sides. Either a site_id below 1 (for example 0) or an empty co_id
			' stops the insert before any SQL is built.
			If site_id < 1 Or Len(co_id) < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", myNewException)
			End If

			' A new key is generated only when the caller has not already set one. Assigning it
			' through the property raises appliance_id_Changed.
			If Len(appliance_id) < 1 Then

				Dim myIDGen As New clsP3IDGen()

				appliance_id = myIDGen.SetEntityID(co_id, site_id, "appliance", "appliance_id")
			End If
			' This writes the field directly rather than through the property, so
			' enteredby_Changed is not raised.
			m_enteredby = user_id

			strSQL = "    INSERT INTO appliance ("
			strSQL &= "appliance_id,"
			strSQL &= "co_id,"
			strSQL &= "site_id,"
			strSQL &= "appliance_type_id,"
			strSQL &= "brand_id,"
			strSQL &= "model,"
			strSQL &= "scrap_value,"
			strSQL &= "useful_life,"
			strSQL &= "property_id,"
			strSQL &= "serial_number,"
			strSQL &= "warranty_exp,"
			strSQL &= "purchase_date,"
			strSQL &= "comment,"
			strSQL &= "cost,"
			strSQL &= "replacement_cost,"
			strSQL &= "market_value,"
			strSQL &= "purchased_from,"
			strSQL &= "install_date,"
			strSQL &= "creationdate,"
			strSQL &= "enteredby,"
			strSQL &= "lastupdated,"
			strSQL &= "lastuser_id) "
			' INSERT with a SELECT that has no FROM clause inserts exactly one row built from
			' these literal values.
			strSQL &= " SELECT "
			strSQL &= "'" & FixSQL(m_appliance_id, 15) & "',"
			strSQL &= "'" & FixSQL(co_id, 4) & "',"
			' The co_id and site_id columns come from the method parameters, not from the object's
			' own co_id and site_id fields.
			strSQL &= "" & site_id & ","
			strSQL &= "'" & FixSQL(m_appliance_type_id, 15) & "',"
			strSQL &= "'" & FixSQL(m_brand_id, 15) & "',"
			strSQL &= "'" & FixSQL(m_model, 25) & "',"
			' InvariantCulture always uses "." as the decimal point. Under a culture that writes
			' 1234.5 as "1234,5", the comma would otherwise split the number into two SQL values.
			strSQL &= "" & m_scrap_value.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			strSQL &= "" & m_useful_life & ","
			strSQL &= "'" & FixSQL(m_property_id, 15) & "',"
			strSQL &= "'" & FixSQL(m_serial_number, 25) & "',"
			strSQL &= FixDate(m_warranty_exp, -1) & ","
			strSQL &= FixDate(m_purchase_date, -1) & ","
			strSQL &= "'" & FixSQL(m_comment, 250) & "',"
			strSQL &= "" & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			strSQL &= "" & m_replacement_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			strSQL &= "" & m_market_value.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			strSQL &= "'" & FixSQL(m_purchased_from, 25) & "',"
			strSQL &= FixDate(m_install_date, -1) & ","
			' creationdate and lastupdated always take the server clock. Any values held in
			' m_creationdate and m_lastupdated are ignored on insert.
			strSQL &= "GETDATE(),"
			strSQL &= "'" & FixSQL(m_enteredby, 15) & "',"
			strSQL &= "GETDATE(),"
			strSQL &= "'" & FixSQL(user_id, 15) & "'"

			objDatalib.ExecuteSQL(strSQL)
		Catch myException As System.Exception
			Throw New System.Exception("classappliance::InsertRecord::Error occured." & myException.ToString, myException)
		Finally
		End Try


	End Sub

	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim objDatalib As New P3DataLib.classDataLib(ConnectionString)
		Dim strSQL As String
		Dim tblData As DataTable

		Try
			If site_id < 1 Or Len(co_id) < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", myNewException)
			End If

			' Only the two audit columns are read here. They decide whether the row changed after
			' GetRecord took its snapshot.
			strSQL = "SELECT lastupdated, lastuser_id FROM appliance "
			strSQL &= " WHERE appliance_id = '" & Replace(appliance_id, "'", "''") & "'"
			strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL &= " AND site_id = " & site_id & " "

			tblData = objDatalib.GetDataTable(strSQL)

			' If no row matches appliance_id, co_id and site_id, the method throws instead of
			' running an UPDATE that would affect nothing.
			If tblData.Rows.Count < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Update_Record: Record not found in database! ", myNewException)
			End If

			' A NULL lastupdated becomes "" when concatenated with "". In that case the length
			' test skips the comparison, and the row counts as unchanged.
			If Len(tblData.Rows(0).Item("lastupdated") & "") > 1 Then
				' Example: GetRecord runs at 10:00, so snapshot_time is 10:00. Another user saves
				' at 10:05, so lastupdated is 10:05. Since 10:05 is later than 10:00, the method
				' throws and names that user. Both times are text converted back with CDate.
				If CDate(tblData.Rows(0).Item("lastupdated") & "") > (CDate(snapshot_time)) Then
					Dim myNewException As New System.Exception()
					Throw New System.Exception("Update_Record: This record has been changed by [" & tblData.Rows(0).Item("lastuser_id") & _
					"] since it was read! Changes cannot be saved.", myNewException)
				End If
			End If
			tblData = Nothing
			' appliance_id is written back, but the WHERE clause matches on the same property, so
			' the key does not change. co_id and site_id are never updated.
			strSQL = "UPDATE appliance SET "
			strSQL &= "appliance_id = '" & FixSQL(m_appliance_id, 15) & "',"
			strSQL &= "appliance_type_id = '" & FixSQL(m_appliance_type_id, 15) & "',"
			strSQL &= "brand_id = '" & FixSQL(m_brand_id, 15) & "',"
			strSQL &= "model = '" & FixSQL(m_model, 25) & "',"
			strSQL &= "scrap_value = " & m_scrap_value.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL &= "useful_life = " & m_useful_life & "  ,"
			strSQL &= "property_id = '" & FixSQL(m_property_id, 15) & "',"
			strSQL &= "serial_number = '" & FixSQL(m_serial_number, 25) & "',"
			strSQL &= "warranty_exp = " & FixDate(m_warranty_exp, -1) & ","
			strSQL &= "purchase_date = " & FixDate(m_purchase_date, -1) & ","
			strSQL &= "comment = '" & FixSQL(m_comment, 250) & "',"
			strSQL &= "cost = " & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL &= "replacement_cost = " & m_replacement_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL &= "market_value = " & m_market_value.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL &= "purchased_from = '" & FixSQL(m_purchased_from, 25) & "',"
			strSQL &= "install_date = " & FixDate(m_install_date, -1) & ","
			strSQL &= "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			' lastupdated moves to the current server time, but snapshot_time keeps the old read
			' time. Another UpdateRecord on this object therefore fails the check until GetRecord
			' is called again.
			strSQL &= "lastupdated = GETDATE(),"
			strSQL &= "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			strSQL &= " WHERE appliance_id = '" & Replace(appliance_id, "'", "''") & "'"
			strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL &= " AND site_id = " & site_id & " "


			' The check and this UPDATE are two separate statements. A save made by someone else
			' between them is not detected.
			objDatalib.ExecuteSQL(strSQL)

			InDatabase = True

		Catch myException As System.Exception
			Throw New System.Exception("classappliance::UpdateRecord::Error occured." & myException.ToString, myException)
		Finally
		End Try
	End Sub

	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim objDatalib As New P3DataLib.classDataLib(ConnectionString)
		Dim strSQL As String

		Try
			If site_id < 1 Or Len(co_id) < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", myNewException)
			End If

			strSQL = "DELETE FROM  appliance"
			' The row is selected by the object's appliance_id together with the co_id and site_id
			' passed in.
			strSQL &= " WHERE appliance_id = '" & Replace(m_appliance_id, "'", "''") & "'"
			strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL &= " AND site_id = " & site_id & " "


			objDatalib.ExecuteSQL(strSQL)

		Catch myException As System.Exception
			Throw New System.Exception("classm_company::DeleteRecord::Error occured." & myException.ToString, myException)
		Finally
		End Try
	End Sub


	''' <summary>
	''' appliance_id must be set before this call, because it is the key used to find the row.
	''' </summary>
	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

		Dim objDatalib As New P3DataLib.classDataLib(ConnectionString)
		Dim strSQL As String
		Dim tblData As DataTable

		Try


			If site_id < 1 Or Len(co_id) < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", myNewException)
			End If

			' GETDATE() comes back in the same row, which gives a server-side read time to use as
			' the concurrency snapshot.
			strSQL = "SELECT *,GETDATE() AS snapshot_time FROM appliance WHERE appliance_id = '" & Replace(appliance_id, "'", "''") & "'"
			strSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL &= " AND site_id = " & site_id & " "

			tblData = objDatalib.GetDataTable(strSQL)

			If tblData.Rows.Count < 1 Then
				Dim myNewException As New System.Exception()
				Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, myNewException)
			End If

			snapshot_time = tblData.Rows(0).Item("snapshot_time") & ""
			' Assigning through the properties raises every _Changed event while the row is
			' loaded.
			appliance_id = tblData.Rows(0).Item("appliance_id") & ""
			Me.co_id = tblData.Rows(0).Item("co_id") & ""
			' IIf evaluates both of its branches, so a NULL site_id becomes 0 and any other value
			' is converted to Long.
			Me.site_id = IIf(IsDBNull(tblData.Rows(0).Item("site_id")), 0, tblData.Rows(0).Item("site_id"))
			appliance_type_id = tblData.Rows(0).Item("appliance_type_id") & ""
			brand_id = tblData.Rows(0).Item("brand_id") & ""
			model = tblData.Rows(0).Item("model") & ""
			' If a value cannot be converted to Decimal, it silently becomes 0 instead of failing
			' the whole read.
			Try
				scrap_value = IIf(IsDBNull(tblData.Rows(0).Item("scrap_value")), 0, tblData.Rows(0).Item("scrap_value"))
			Catch myException As System.Exception
				scrap_value = 0
			End Try
			' useful_life has no inner Try, so a value that cannot be converted goes to the outer
			' Catch and the load fails.
			useful_life = IIf(IsDBNull(tblData.Rows(0).Item("useful_life")), 0, tblData.Rows(0).Item("useful_life"))
			property_id = tblData.Rows(0).Item("property_id") & ""
			serial_number = tblData.Rows(0).Item("serial_number") & ""
			' Date columns become text in the current culture's format. FixDate later quotes that
			' same text back into SQL.
			warranty_exp = tblData.Rows(0).Item("warranty_exp") & ""
			purchase_date = tblData.Rows(0).Item("purchase_date") & ""
			comment = tblData.Rows(0).Item("comment") & ""
			Try
				cost = IIf(IsDBNull(tblData.Rows(0).Item("cost")), 0, tblData.Rows(0).Item("cost"))
			Catch myException As System.Exception
				cost = 0
			End Try
			Try
				replacement_cost = IIf(IsDBNull(tblData.Rows(0).Item("replacement_cost")), 0, tblData.Rows(0).Item("replacement_cost"))
			Catch myException As System.Exception
				replacement_cost = 0
			End Try
			Try
				market_value = IIf(IsDBNull(tblData.Rows(0).Item("market_value")), 0, tblData.Rows(0).Item("market_value"))
			Catch myException As System.Exception
				market_value = 0
			End Try
			purchased_from = tblData.Rows(0).Item("purchased_from") & ""
			install_date = tblData.Rows(0).Item("install_date") & ""
			creationdate = tblData.Rows(0).Item("creationdate") & ""
			enteredby = tblData.Rows(0).Item("enteredby") & ""
			lastupdated = tblData.Rows(0).Item("lastupdated") & ""
			lastuser_id = tblData.Rows(0).Item("lastuser_id") & ""

			InDatabase = True

		Catch myException As System.Exception
			Throw New System.Exception("clsappliance::GetRecord::Error occured." & myException.ToString, myException)
		Finally
			' tblData is still Nothing if the failure happened before the query returned, so it is
			' checked before Dispose.
			If Not tblData Is Nothing Then
				tblData.Dispose()
			End If
		End Try
	End Sub
	''' <summary>
	''' The function returns the next key for a company and site but does not assign it to
	''' appliance_id.
	''' </summary>
	Public Function SetapplianceID(ByVal co_id As String, ByVal site_id As Long) As String
		Dim objDatalib As New P3DataLib.classDataLib(ConnectionString)
		Dim strSQL As String
		Dim tblData As DataTable


		Try
			' For each matching row, the query removes the prefix made of co_id and site_id,
			' converts the rest to an integer, takes the maximum and adds 1. ISNULL makes the
			' result 1 when there are no rows. For example, with co_id "AB", site_id 3 and keys
			' "AB31", "AB32" and "AB310", the suffixes are 1, 2 and 10, so Total is 11.
			strSQL = "SELECT ISNULL(max(convert(int,right(appliance_id,(len(appliance_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM appliance WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

			tblData = objDatalib.GetDataTable(strSQL)

			' The key is joined as co_id, then site_id, then Total, and upper-cased. Continuing
			' the example, the result is "AB311".
			SetapplianceID = UCase(Trim(co_id) & Trim(site_id) & Trim(tblData.Rows(0).Item("Total") & ""))

		Catch myException As System.Exception
			Throw New System.Exception("classappliance::Setappliance::Error occured." & myException.ToString, myException)
		Finally
			If Not tblData Is Nothing Then
				tblData.Dispose()
			End If
		End Try

	End Function
End Class
