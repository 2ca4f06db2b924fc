' Holds one priority_type row in memory and moves it to and from the database by building SQL text
' that classDataLib runs. Each property stores a value and raises its own change event. GetRecord
' records the server time of the read in snapshot_time, and UpdateRecord compares that time with
' the stored lastupdated, so a record should be read before it is updated. Every database method
' refuses a zero site_id or an empty co_id before building any SQL, and wraps any failure in a new
' exception that keeps the original as its inner exception.
Option Strict Off
Option Explicit On
Imports GLLogic
Imports P3DataLib

Public Class clspriority_type

	Public Event priority_type_id_Changed As System.EventHandler
	Public Event site_id_Changed As System.EventHandler
	Public Event lastuser_id_Changed As System.EventHandler
	Public Event co_id_Changed As System.EventHandler
	Public Event Description_Changed As System.EventHandler
	Public Event enteredby_Changed As System.EventHandler
	Public Event lastupdated_Changed As System.EventHandler
	Public Event creationdate_Changed As System.EventHandler

	Private m_priority_type_id As String = ""
	Private m_co_id As String = ""
	Private m_site_id As Long = 0
	Private m_Description As String = ""
	Private m_creationdate As String = ""
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	Private m_lastuser_id As String = ""
	''' <summary>
	''' Set to True by GetRecord and by a successful UpdateRecord.
	''' </summary>
	Public InDatabase As Boolean = False

	'local variable used to store snapshot time from reading data
	Private snapshot_time As String

	''' <summary>
	''' Each setter below raises its change event on every assignment, even when the value is
	''' unchanged. GetRecord and InsertRecord assign through these properties, so they raise the
	''' events too.
	''' </summary>
	Public Property priority_type_id() As String
		Get
			priority_type_id = m_priority_type_id
		End Get
		Set(ByVal Value As String)
			m_priority_type_id = Value
			RaiseEvent priority_type_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property co_id() As String
		Get
			co_id = m_co_id
		End Get
		Set(ByVal Value As String)
			m_co_id = Value
			RaiseEvent co_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	''' <summary>
	''' The database methods treat a site_id of 0 as missing and throw before running any SQL.
	''' </summary>
	Public Property site_id() As Long
		Get
			site_id = m_site_id
		End Get
		Set(ByVal Value As Long)
			m_site_id = Value
			RaiseEvent site_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property Description() As String
		Get
			Description = m_Description
		End Get
		Set(ByVal Value As String)
			m_Description = Value
			RaiseEvent Description_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property creationdate() As String
		Get
			creationdate = m_creationdate
		End Get
		Set(ByVal Value As String)
			m_creationdate = Value
			RaiseEvent creationdate_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property enteredby() As String
		Get
			enteredby = m_enteredby
		End Get
		Set(ByVal Value As String)
			m_enteredby = Value
			RaiseEvent enteredby_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property lastupdated() As String
		Get
			lastupdated = m_lastupdated
		End Get
		Set(ByVal Value As String)
			m_lastupdated = Value
			RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Public Property lastuser_id() As String
		Get
			lastuser_id = m_lastuser_id
		End Get
		Set(ByVal Value As String)
			m_lastuser_id = Value
			RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	''' <summary>
	''' Trims and cuts values longer than iLen to iLen, then doubles single quotes for use inside a
	''' SQL literal; an iLen of 0 or less means no limit.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

		' Quotes are doubled after the cut, so the result can be longer than iLen: "ab'cd" with
		' iLen 3 is cut to ab' and becomes ab'' (four characters).
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Trim(Replace(strIn, "'", "''"))
		End If

	End Function

	''' <summary>
	''' Returns the bare word NULL for an empty input and a quoted literal otherwise. For example,
	''' an empty string gives NULL and x'y with iLen 0 gives 'x''y'.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If

	End Function

	''' <summary>
	''' Builds an INSERT ... SELECT from literal values. co_id and site_id come from the arguments,
	''' not from the properties, and the server's GETDATE() fills both creationdate and lastupdated.
	''' </summary>
	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

		Dim DataLib As New classDataLib(basLogic.ConnectionString)

		Try

			Dim strSQL As String

			' Or evaluates both tests. Either a zero site_id or an empty co_id rejects the call.
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", tmp_err)
			End If

			' An empty id is replaced by one from clsP3IDGen. The assignment goes through the
			' property, so priority_type_id_Changed is raised.
			If Len(priority_type_id) < 1 Then
				Dim NewID As New clsP3IDGen
				priority_type_id = NewID.SetEntityID(co_id, site_id, "priority_type", "priority_type_id")
			End If

			' enteredby is overwritten with the caller's user_id, so a new row gets the same user
			' in enteredby and lastuser_id.
			m_enteredby = user_id
			strSQL = "    INSERT INTO priority_type ("
			strSQL = strSQL & "priority_type_id,"
			strSQL = strSQL & "co_id,"
			strSQL = strSQL & "site_id,"
			strSQL = strSQL & "Description,"
			strSQL = strSQL & "creationdate,"
			strSQL = strSQL & "enteredby,"
			strSQL = strSQL & "lastupdated,"
			strSQL = strSQL & "lastuser_id) "
			strSQL = strSQL & " SELECT "
			' The id, Description and user values are each trimmed and cut to 15 characters before
			' quotes are doubled.
			strSQL = strSQL & "'" & FixSQL(m_priority_type_id, 15) & "',"
			' co_id is trimmed and cut to 4 characters before quotes are doubled.
			strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
			strSQL = strSQL & "" & site_id & ","
			strSQL = strSQL & "'" & FixSQL(m_Description, 15) & "',"
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
			DataLib.ExecuteSQL(strSQL)

		Catch ex As Exception

			' The message includes ex.ToString, so the inner error's text and stack appear twice:
			' once in the message and once through InnerException.
			Throw New Exception("classpriority_type::InsertRecord::Error occured." & ex.ToString, ex)

		End Try


	End Sub

	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

		Dim DataLib As New classDataLib(basLogic.ConnectionString)

		Try

			Dim strSQL As String
			Dim rsTemp As DataTable

			If site_id = 0 Or Len(co_id) < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", tmp_err)
			End If

			' Reads the row's current lastupdated and lastuser_id for the same key. The id is
			' matched as held, with quotes doubled but without trimming or cutting.
			strSQL = "SELECT lastupdated, lastuser_id FROM priority_type "
			strSQL = strSQL & " WHERE priority_type_id = '" & Replace(priority_type_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "
			rsTemp = DataLib.GetDataTable(strSQL)

			If rsTemp.Rows.Count < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Update_Record: Record not found in database! ", tmp_err)
			End If

			' A null lastupdated becomes an empty string through & "", which fails the length test
			' and skips the conflict check.
			If Len(rsTemp.Rows(0).Item("lastupdated") & "") > 1 Then
				' CDate keeps both the date and time of each value. A save is refused when the
				' stored lastupdated is later than the read recorded in snapshot_time.
				If CDate(rsTemp.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
					Dim tmp_err As New Exception
					Throw New Exception("Update_Record: This record has been changed by [" & rsTemp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", tmp_err)
				End If
			End If
			rsTemp = Nothing

			' Only priority_type_id, Description, enteredby, lastupdated and lastuser_id are
			' written. co_id, site_id and creationdate keep their stored values.
			strSQL = "UPDATE priority_type SET "
			strSQL = strSQL & "priority_type_id = '" & FixSQL(m_priority_type_id, 15) & "',"
			strSQL = strSQL & "Description = '" & FixSQL(m_Description, 15) & "',"
			strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "lastupdated = GETDATE(),"
			strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			' The WHERE clause uses the untrimmed id, while the SET clause above writes the
			' trimmed, 15-character form.
			strSQL = strSQL & " WHERE priority_type_id = '" & Replace(priority_type_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "
			DataLib.ExecuteSQL(strSQL)

			' lastupdated is now the server's new GETDATE(), but snapshot_time is not refreshed.
			InDatabase = True
		Catch ex As Exception

			Throw New Exception("classpriority_type::UpdateRecord::Error occured." & ex.ToString, ex)

		Finally
		End Try

	End Sub

	''' <summary>
	''' The row is chosen by m_priority_type_id together with the co_id and site_id arguments.
	''' </summary>
	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim DataLib As New classDataLib(basLogic.ConnectionString)

		Try

			Dim strSQL As String

			If site_id = 0 Or Len(co_id) < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", tmp_err)
			End If


			strSQL = "DELETE FROM  priority_type"
			strSQL = strSQL & " WHERE priority_type_id = '" & Replace(m_priority_type_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "
			DataLib.ExecuteSQL(strSQL)
		Catch ex As Exception

			Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)

		Finally

		End Try

	End Sub

	''' <summary>
	''' priority_type_id must be set before the call, because it is the key that is looked up.
	''' </summary>
	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

		Dim DataLib As New classDataLib(basLogic.ConnectionString)
		Dim rsTemp As DataTable = Nothing

		Try

			Dim strSQL As String

			If site_id = 0 Or Len(co_id) < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", tmp_err)
			End If

			' GETDATE() is read in the same query as the row. The snapshot therefore uses the
			' server clock, which is the clock that writes lastupdated.
			strSQL = "SELECT *,GETDATE() AS snapshot_time FROM priority_type WHERE priority_type_id = '" & Replace(priority_type_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "
			rsTemp = DataLib.GetDataTable(strSQL)
			If rsTemp.Rows.Count < 1 Then
				Dim tmp_err As New Exception
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, tmp_err)
			End If

			' Appending "" turns a DBNull column into an empty string instead of throwing.
			snapshot_time = rsTemp.Rows(0)("snapshot_time") & ""
			priority_type_id = rsTemp.Rows(0)("priority_type_id") & ""
			' Me. is needed because the co_id and site_id parameters hide the properties of the
			' same names.
			Me.co_id = rsTemp.Rows(0)("co_id") & ""
			' IIf evaluates both branches. A null site_id becomes 0, and any other value is
			' converted to Long by the setter.
			Me.site_id = IIf(IsDBNull(rsTemp.Rows(0)("site_id")) = True, 0, rsTemp.Rows(0)("site_id"))
			Description = rsTemp.Rows(0)("Description") & ""
			creationdate = rsTemp.Rows(0)("creationdate") & ""
			enteredby = rsTemp.Rows(0)("enteredby") & ""
			lastupdated = rsTemp.Rows(0)("lastupdated") & ""
			lastuser_id = rsTemp.Rows(0)("lastuser_id") & ""

			InDatabase = True
		Catch ex As Exception

			Throw New Exception("clspriority_type::GetRecord::Error occured." & ex.ToString, ex)

		Finally
			' Runs on success and on failure. rsTemp stays Nothing when the query was never
			' reached.
			If Not rsTemp Is Nothing Then rsTemp.Dispose()
		End Try


	End Sub

	''' <summary>
	''' Returns the next id for a company and site without inserting anything.
	''' </summary>
	Public Function Setpriority_typeID(ByVal co_id As String, ByVal site_id As Long) As String

		Dim rsTemp As DataTable = Nothing
		Dim DataLib As New classDataLib(basLogic.ConnectionString)

		Try

			Dim strSQL As String
			' The co_id and site_id prefix is stripped and the numeric remainder's maximum plus
			' one is taken. For example, with co_id AB and site_id 3, ids AB31 and AB32 give
			' suffixes 1 and 2, so Total is 3. With no matching rows, ISNULL gives 0 and Total is 1.
			strSQL = "SELECT ISNULL(max(convert(int,right(priority_type_id,(len(priority_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM priority_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			rsTemp = DataLib.GetDataTable(strSQL)
			' Joins the trimmed co_id, site_id and Total, then upper-cases the result. For
			' example, co_id ab, site_id 3 and Total 1 give AB31.
			Setpriority_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(rsTemp.Rows(0)("Total") & ""))

		Catch ex As Exception

			Throw New Exception("classpriority_type::Setpriority_type::Error occured." & ex.ToString, ex)

		Finally
			If Not rsTemp Is Nothing Then rsTemp.Dispose()
		End Try

	End Function
End Class
