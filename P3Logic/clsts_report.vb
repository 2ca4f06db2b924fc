Option Strict Off
Option Explicit On

Imports P3DataLib

''' <summary>
''' Holds one row of the ts_report table as string fields and moves it to and from the database
''' through classDataLib, using SQL text built in place. GetRecord loads the row for the current
''' ts_report_id and the given company and also records the server time. UpdateRecord compares the
''' row's stored lastupdated with that time and refuses to save if the row changed since, so
''' GetRecord or InsertRecord must run on the same object before UpdateRecord. InsertRecord asks
''' clsP3IDGen for an ID when none is set, and each successful save refreshes the recorded time.
''' Every property setter raises its matching Changed event, including while GetRecord fills the
''' object.
''' </summary>
Public Class clsts_report
	Private m_ts_report_id As String = ""
	Private m_co_id As String = ""
	Private m_tenant_id As String = ""
	Private m_ts_report_type_id As String = ""
	Private m_ts_provider_id As String = ""
	Private m_file_name As String = ""
	Private m_creationdate As String = ""
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	Private m_lastuser_id As String = ""
	''' <summary>
	''' Set to True after a successful insert, load or update; nothing in this class sets it back to
	''' False.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' Server time as text from the last GetRecord, InsertRecord or UpdateRecord; it is Nothing
	''' until one of them has run, and UpdateRecord's overwrite check parses it with CDate.
	''' </summary>
	Private snapshot_time As String

	''' <summary>
	''' Each event is raised by its property setter after the new value is stored, so handlers also
	''' fire for every field GetRecord loads.
	''' </summary>
	Public Event lastupdated_Changed As System.EventHandler
	Public Event lastuser_id_Changed As System.EventHandler
	Public Event co_id_Changed As System.EventHandler
	Public Event enteredby_Changed As System.EventHandler
	Public Event file_name_Changed As System.EventHandler
	Public Event creationdate_Changed As System.EventHandler
	Public Event ts_report_id_Changed As System.EventHandler
	Public Event ts_report_type_id_Changed As System.EventHandler
	Public Event tenant_id_Changed As System.EventHandler
	Public Event ts_provider_id_Changed As System.EventHandler
	
	Public Property ts_report_id() As String
		Get
			
			ts_report_id = m_ts_report_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_ts_report_id = Value
			
			RaiseEvent ts_report_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property co_id() As String
		Get
			
			co_id = m_co_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_co_id = Value
			
			RaiseEvent co_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property tenant_id() As String
		Get
			
			tenant_id = m_tenant_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_tenant_id = Value
			
			RaiseEvent tenant_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property ts_report_type_id() As String
		Get
			
			ts_report_type_id = m_ts_report_type_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_ts_report_type_id = Value
			
			RaiseEvent ts_report_type_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property ts_provider_id() As String
		Get
			
			ts_provider_id = m_ts_provider_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_ts_provider_id = Value
			
			RaiseEvent ts_provider_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property file_name() As String
		Get
			
			file_name = m_file_name
			
		End Get
		Set(ByVal Value As String)
			
			
			m_file_name = Value
			
			RaiseEvent file_name_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property creationdate() As String
		Get
			
			creationdate = m_creationdate
			
		End Get
		Set(ByVal Value As String)
			
			
			m_creationdate = Value
			
			RaiseEvent creationdate_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property enteredby() As String
		Get
			
			enteredby = m_enteredby
			
		End Get
		Set(ByVal Value As String)
			
			
			m_enteredby = Value
			
			RaiseEvent enteredby_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property lastupdated() As String
		Get
			
			lastupdated = m_lastupdated
			
		End Get
		Set(ByVal Value As String)
			
			
			m_lastupdated = Value
			
			RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	Public Property lastuser_id() As String
		Get
			
			lastuser_id = m_lastuser_id
			
		End Get
		Set(ByVal Value As String)
			
			
			m_lastuser_id = Value
			
			RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
			
		End Set
	End Property
	
	''' <summary>
	''' Doubles single quotes and trims so the value can sit inside a quoted SQL literal. A positive
	''' iLen cuts the trimmed text before doubling, so the result can exceed iLen: "O'Neil" with
	''' iLen 3 becomes "O'N", then "O''N". Zero or a negative iLen keeps the full length.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Trim(Replace(strIn, "'", "''"))
		End If
		
	End Function
	
	''' <summary>
	''' Gives the bare keyword NULL for an empty string, otherwise the escaped value wrapped in
	''' quotes, ready to drop into SQL text.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		
		If strIn = "" Then
			Return "NULL"
		Else
			Return "'" & FixSQL(strIn, iLen) & "'"
		End If
		
	End Function
	
	''' <summary>
	''' Reads the database server's clock, the same clock GETDATE() uses to stamp lastupdated, so
	''' the overwrite check compares like with like. The value is kept as text.
	''' </summary>
	Private Function ServerTime(ByVal objData As classDataLib) As String
		Dim objDataTmp As DataTable = objData.GetDataTable("SELECT GETDATE() AS snapshot_time")
		ServerTime = objDataTmp.Rows(0).Item("snapshot_time") & ""
		objDataTmp.Dispose()
	End Function
	
	Public Sub InsertRecord(ByVal co_id As String, _
				   ByVal user_id As String)
		Dim objData As New classDataLib(basLogic.ConnectionString)
		
		Dim strSQL As String
		
		Try
			
			' Len of Nothing is 0, so both a null and an empty co_id stop here before any SQL
			' runs.
			If Len(co_id) < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", MyException)
			End If
			
			' Assigned through the property, so ts_report_id_Changed fires for a generated ID.
			If Len(ts_report_id) < 1 Then
				Dim pObj As New clsP3IDGen
				ts_report_id = pObj.SetEntityID(co_id, 0, "ts_report", "ts_report_id")
			End If
			
			' Written to the field directly, so no enteredby_Changed event is raised.
			m_enteredby = user_id
			
			' Uses INSERT ... SELECT with literal values; creationdate and lastupdated both come
			' from GETDATE(), and co_id comes from the parameter, not the co_id property.
			strSQL = "    INSERT INTO ts_report ("
			strSQL = strSQL & "ts_report_id,"
			strSQL = strSQL & "co_id,"
			strSQL = strSQL & "tenant_id,"
			strSQL = strSQL & "ts_report_type_id,"
			strSQL = strSQL & "ts_provider_id,"
			strSQL = strSQL & "file_name,"
			strSQL = strSQL & "creationdate,"
			strSQL = strSQL & "enteredby,"
			strSQL = strSQL & "lastupdated,"
			strSQL = strSQL & "lastuser_id) "
			strSQL = strSQL & " SELECT "
			strSQL = strSQL & "'" & FixSQL(m_ts_report_id, 15) & "',"
			strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
			strSQL = strSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
			strSQL = strSQL & "'" & FixSQL(m_ts_report_type_id, 15) & "',"
			strSQL = strSQL & "'" & FixSQL(m_ts_provider_id, 50) & "',"
			strSQL = strSQL & "'" & FixSQL(m_file_name, 300) & "',"
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
			objData.ExecuteSQL(strSQL)
			' Taken after the insert, so it is no earlier than the row's lastupdated and an
			' immediate UpdateRecord passes the check.
			snapshot_time = ServerTime(objData)
			InDatabase = True
			
		Catch ex As Exception
			' The original exception stays as InnerException and its full text is also appended to
			' the message.
			Throw New System.Exception("classts_report::InsertRecord::Error occured." & ex.ToString, ex)
		End Try
		
		
	End Sub
	
	Public Sub UpdateRecord(ByVal co_id As String, _
				   ByVal user_id As String)
		Dim objData As New classDataLib(basLogic.ConnectionString)
		
		Dim objDataTmp As DataTable
		Dim strSQL As String
		
		Try
			
			If Len(co_id) < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", MyException)
			End If
			
			'Check for Overwrite condition...
			
			strSQL = "SELECT lastupdated, lastuser_id FROM ts_report "
			strSQL = strSQL & " WHERE ts_report_id = '" & Replace(ts_report_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			objDataTmp = objData.GetDataTable(strSQL)
			If objDataTmp.Rows.Count < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Update_Record: Record not found in database! ", MyException)
			End If
			' An empty or null lastupdated gives a length of 0 after & "", so the overwrite check
			' is skipped.
			If Len(objDataTmp.Rows(0).Item("lastupdated") & "") > 1 Then
				' Strictly greater: a row saved at exactly the snapshot time passes. Example:
				' GetRecord at 10:00:05 while the row shows 09:58; another user saves at 10:01,
				' 10:01 is later than 10:00:05, so this throws and names that user.
				If CDate(objDataTmp.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
					Dim MyException As New System.Exception
					Throw New System.Exception("Update_Record: This record has been changed by [" & objDataTmp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", MyException)
				End If
			End If
			objDataTmp = Nothing
			
			'OK Update the record
			strSQL = "UPDATE ts_report SET "
			' co_id and creationdate are left out of SET, so an update never changes them;
			' ts_report_id is rewritten with its own value.
			strSQL = strSQL & "ts_report_id = '" & FixSQL(m_ts_report_id, 15) & "',"
			strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
			strSQL = strSQL & "ts_report_type_id = '" & FixSQL(m_ts_report_type_id, 15) & "',"
			strSQL = strSQL & "ts_provider_id = '" & FixSQL(m_ts_provider_id, 50) & "',"
			strSQL = strSQL & "file_name = '" & FixSQL(m_file_name, 300) & "',"
			strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "lastupdated = GETDATE(),"
			strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			strSQL = strSQL & " WHERE ts_report_id = '" & Replace(ts_report_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			objData.ExecuteSQL(strSQL)
			' Refreshing the snapshot lets the same object save again without tripping its own
			' overwrite check.
			snapshot_time = ServerTime(objData)
			
			InDatabase = True
			
		Catch ex As Exception
			Throw New System.Exception("classts_report::UpdateRecord::Error occured." & ex.ToString, ex)
		Finally
			
		End Try
		
		
	End Sub
	
	Public Sub DeleteRecord(ByVal co_id As String, _
				   ByVal user_id As String)
		Dim objData As New classDataLib(basLogic.ConnectionString)
		
		Dim strSQL As String
		
		Try
			
			If Len(co_id) < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", MyException)
			End If
			
			strSQL = "DELETE FROM  ts_report"
			' No lastupdated check is made here, so the row is deleted even if someone changed it
			' after it was read.
			strSQL = strSQL & " WHERE ts_report_id = '" & Replace(m_ts_report_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			objData.ExecuteSQL(strSQL)
			
		Catch ex As Exception
			Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
		Finally
			
		End Try
		
		
	End Sub
	
	Public Sub GetRecord(ByVal co_id As String, _
				  ByVal user_id As String)
		Dim objData As New classDataLib(basLogic.ConnectionString)
		
		Dim objDataTmp As DataTable = Nothing
		Dim strSQL As String
		
		Try
			
			If Len(co_id) < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", MyException)
			End If
			
			' The server time comes from the same query as the row, so the snapshot matches the
			' data read.
			strSQL = "SELECT *,GETDATE() AS snapshot_time FROM ts_report WHERE ts_report_id = '" & Replace(ts_report_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			objDataTmp = objData.GetDataTable(strSQL)
			If objDataTmp.Rows.Count < 1 Then
				Dim MyException As New System.Exception
				Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, MyException)
			End If
			
			' Me.co_id is needed because the co_id parameter hides the property. Null columns
			' become empty strings through & "".
			snapshot_time = objDataTmp.Rows(0).Item("snapshot_time") & ""
			ts_report_id = objDataTmp.Rows(0).Item("ts_report_id") & ""
			Me.co_id = objDataTmp.Rows(0).Item("co_id") & ""
			tenant_id = objDataTmp.Rows(0).Item("tenant_id") & ""
			ts_report_type_id = objDataTmp.Rows(0).Item("ts_report_type_id") & ""
			ts_provider_id = objDataTmp.Rows(0).Item("ts_provider_id") & ""
			file_name = objDataTmp.Rows(0).Item("file_name") & ""
			creationdate = objDataTmp.Rows(0).Item("creationdate") & ""
			enteredby = objDataTmp.Rows(0).Item("enteredby") & ""
			lastupdated = objDataTmp.Rows(0).Item("lastupdated") & ""
			lastuser_id = objDataTmp.Rows(0).Item("lastuser_id") & ""
			InDatabase = True
			
		Catch ex As Exception
			Throw New System.Exception("clsts_report::GetRecord::Error occured." & ex.ToString, ex)
		Finally
			' Runs on success and on failure; objDataTmp stays Nothing if the query itself threw.
			If objDataTmp IsNot Nothing Then objDataTmp.Dispose()
		End Try
		
	End Sub
	
	''' <summary>
	''' Builds the next ID as co_id, then site_id, then the highest numeric suffix plus one.
	''' Example: co_id "AB", site 2, existing "AB21" and "AB27": the first 3 characters ("AB2") are
	''' stripped, leaving 1 and 7, so the result is "AB28". With no rows ISNULL gives 0, so the
	''' result is "AB21". The convert to int makes the query throw if any existing suffix for that
	''' company and site is not numeric. The result is upper-cased.
	''' </summary>
	Public Function Setts_reportID(ByVal co_id As String, ByVal site_id As Long) As String
		
		Dim objData As New classDataLib(basLogic.ConnectionString)
		Dim objDataTmp As DataTable = Nothing
		Try
			
			Dim strSQL As String
			
			strSQL = "SELECT ISNULL(max(convert(int,right(ts_report_id,(len(ts_report_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM ts_report WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			objDataTmp = objData.GetDataTable(strSQL)
			Return UCase(Trim(co_id) & Trim(site_id) & Trim(objDataTmp.Rows(0).Item("Total") & ""))
			
		Catch ex As Exception
			Throw New System.Exception("classts_report::Setts_report::Error occured." & ex.ToString, ex)
		Finally
			If objDataTmp IsNot Nothing Then objDataTmp.Dispose()
		End Try
		
	End Function
	
End Class
