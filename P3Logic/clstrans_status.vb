' Holds one trans_status row in private fields exposed through properties, and builds SQL text
' that it runs through classDataLib to insert, update, delete or load that row, scoped each time
' by a company id and site id passed as arguments. GetRecord loads the row keyed by the current
' trans_status_id and keeps the server time of the read in snapshot_time. UpdateRecord compares
' the stored lastupdated with that snapshot before writing, so its concurrency check depends on an
' earlier GetRecord on the same object. InsertRecord takes a new id from clsP3IDGen when
' trans_status_id is empty, while Settrans_statusID separately computes a next id from a numeric
' suffix on the existing ids. Text values pass through FixSQL before they are placed inside quoted
' literals.
Option Strict Off
Option Explicit On

Imports P3DataLib

Public Class clstrans_status

	'Table:			trans_status
	'Looks up:		(none)

	'-------------------------------------------------------------------------------
	' Table Structure
	'-------------------------------------------------------------------------------
	'trans_status_id			char(15)	no	 no
	'co_id					char(4)	no	 no
	'site_id					char(6)	no	 no
	'trans_status_code		char(30)	no	 no
	'description				char(50)	no	 no
	'creationdate			datetime	yes	 no
	'enteredby				char(15)	yes	 no
	'lastupdated			datetime	yes	 no
	'lastuser_id			char(15)	yes	 no


	'-------------------------------------------------------------------------------
	' Private table data variables
	'-------------------------------------------------------------------------------
	Private m_trans_status_id As String = ""
	Private m_co_id As String = ""
	''' <summary>
	''' site_id and trans_status_code are kept as Long and go into the SQL text without quotes,
	''' while the string fields are quoted.
	''' </summary>
	Private m_site_id As Long = 0
	Private m_trans_status_code As Long = 0
	Private m_description As String = ""
	Private m_creationdate As String = ""
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	Private m_lastuser_id As String = ""
	''' <summary>
	''' Set True by GetRecord after a row is loaded and by UpdateRecord after its update;
	''' InsertRecord and DeleteRecord leave it as it was.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' The database server's GETDATE() as returned by GetRecord, kept as text; UpdateRecord
	''' converts it with CDate for the concurrency check.
	''' </summary>
	Private snapshot_time As String

	'-------------------------------------------------------------------------------
	' Public events
	'-------------------------------------------------------------------------------
	Public Event enteredby_Changed As EventHandler
	Public Event creationdate_Changed As EventHandler
	Public Event description_Changed As EventHandler
	Public Event co_id_Changed As EventHandler
	Public Event trans_status_code_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler
	Public Event trans_status_id_Changed As EventHandler
	Public Event site_id_Changed As EventHandler
	Public Event lastuser_id_Changed As EventHandler

	'-------------------------------------------------------------------------------
	' Public table access methods
	'-------------------------------------------------------------------------------
	Property trans_status_id() As String
		Get
			trans_status_id = m_trans_status_id
		End Get
		Set(ByVal Value As String)
			' Each setter raises its changed event on every assignment, even when the value is
			' unchanged; GetRecord assigns through these properties, so loading a row raises one
			' event per column.
			m_trans_status_id = Value
			RaiseEvent trans_status_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property co_id() As String
		Get
			co_id = m_co_id
		End Get
		Set(ByVal Value As String)
			m_co_id = Value
			RaiseEvent co_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property site_id() As Long
		Get
			site_id = m_site_id
		End Get
		Set(ByVal Value As Long)
			m_site_id = Value
			RaiseEvent site_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property trans_status_code() As Long
		Get
			trans_status_code = m_trans_status_code
		End Get
		Set(ByVal Value As Long)
			m_trans_status_code = Value
			RaiseEvent trans_status_code_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property description() As String
		Get
			description = m_description
		End Get
		Set(ByVal Value As String)
			m_description = Value
			RaiseEvent description_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property creationdate() As String
		Get
			creationdate = m_creationdate
		End Get
		Set(ByVal Value As String)
			m_creationdate = Value
			RaiseEvent creationdate_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property enteredby() As String
		Get
			enteredby = m_enteredby
		End Get
		Set(ByVal Value As String)
			m_enteredby = Value
			RaiseEvent enteredby_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property lastupdated() As String
		Get
			lastupdated = m_lastupdated
		End Get
		Set(ByVal Value As String)
			m_lastupdated = Value
			RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
		End Set
	End Property

	Property lastuser_id() As String
		Get
			lastuser_id = m_lastuser_id
		End Get
		Set(ByVal Value As String)
			m_lastuser_id = Value
			RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
		End Set
	End Property

	''' <summary>
	''' Trims, then when iLen is above 0 keeps at most iLen leftmost characters, then doubles each
	''' single quote. Example: "  O'Neil " with iLen 4 becomes "O'Neil", then "O'Ne", then "O''Ne";
	''' the cut happens before doubling, so the result can be longer than iLen.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		If (iLen > 0) Then
			Return Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			Return Replace(Trim(strIn), "'", "''")
		End If
	End Function

	''' <summary>
	''' An empty string gives the unquoted keyword NULL; any other value is cleaned by FixSQL and
	''' wrapped in single quotes.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		If (strIn = "") Then
			Return "NULL"
		Else
			Return "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function

	'-------------------------------------------------------------------------------
	' Insert new record
	'-------------------------------------------------------------------------------
	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim strSQL As String
		Dim oData As New classDataLib(ConnectionString)

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				' Require at a minimum a site_id and co_id
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
			End If

			If Len(trans_status_id) < 1 Then
				' If no trans_status_id provided then assign new one
				Dim objID As New clsP3IDGen
				' Assigned through the property, so trans_status_id_Changed fires and the INSERT
				' below uses the new id.
				trans_status_id = objID.SetEntityID(co_id, site_id, "trans_status", "trans_status_id")
			End If

			' Written to the field directly, so enteredby_Changed is not raised; user_id ends up
			' in both enteredby and lastuser_id.
			m_enteredby = user_id
			' Use to stuff initial audit info if there...

			' Make the insert
			strSQL = "    INSERT INTO trans_status ("
			strSQL = strSQL & "trans_status_id,"
			strSQL = strSQL & "co_id,"
			strSQL = strSQL & "site_id,"
			strSQL = strSQL & "trans_status_code,"
			strSQL = strSQL & "description,"
			strSQL = strSQL & "creationdate,"
			strSQL = strSQL & "enteredby,"
			strSQL = strSQL & "lastupdated,"
			strSQL = strSQL & "lastuser_id) "
			' INSERT ... SELECT with literal values adds one row; co_id and site_id come from the
			' arguments, not the properties, and GETDATE() fills both dates on the server, so the
			' in-memory creationdate and lastupdated are not written or refreshed.
			strSQL = strSQL & " SELECT "

			strSQL = strSQL & "'" & FixSQL(m_trans_status_id, 15) & "',"
			strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
			strSQL = strSQL & "" & site_id & ","
			strSQL = strSQL & "" & m_trans_status_code & ","
			strSQL = strSQL & "'" & FixSQL(m_description, 50) & "',"
			strSQL = strSQL & "" & "GETDATE()" & ","
			strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "" & "GETDATE()" & ","
			strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

			oData.ExecuteSQL(strSQL)

		Catch e As Exception
			' The new message embeds the inner exception's full text, and the inner exception is
			' kept as InnerException.
			Throw New Exception("classtrans_status::InsertRecord::Error occured." & e.ToString, e)
		End Try

	End Sub

	'-------------------------------------------------------------------------------
	' Update new record
	'-------------------------------------------------------------------------------
	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim strSQL As String
		Dim oData As New classDataLib(ConnectionString)
		Dim myData As DataTable

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				' Require at a minimum a site_id and co_id
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
			End If

			' Check for record and any concurrency
			strSQL = "SELECT lastupdated, lastuser_id FROM trans_status "
			' The lookup key combines the current trans_status_id property with the co_id and
			' site_id arguments.
			strSQL = strSQL & " WHERE trans_status_id = '" & Replace(trans_status_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			myData = oData.GetDataTable(strSQL)

			If myData.Rows.Count < 1 Then
				' Not on file
				Throw New Exception("Update_Record: Record not found in database! ", New Exception)
			Else
				' Check audit info to see if record has changed since retrieved
				If Len(myData.Rows(0).Item("lastupdated") & "") > 1 Then
					' CDate keeps the date and time, so this check trips when the stored
					' lastupdated is later than snapshot_time.
					If CDate(myData.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
						' Record changed by another user since retrieved!
						Throw New Exception("Update_Record: This record has been changed by [" & myData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
					End If
				End If
			End If

			' Break connection
			myData = Nothing

			strSQL = "UPDATE trans_status SET "
			' trans_status_id, trans_status_code, description and enteredby are rewritten; co_id,
			' site_id and creationdate are not in the SET list.
			strSQL = strSQL & "trans_status_id = '" & FixSQL(m_trans_status_id, 15) & "',"
			strSQL = strSQL & "trans_status_code = " & m_trans_status_code & "  ,"
			strSQL = strSQL & "description = '" & FixSQL(m_description, 50) & "',"
			strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			' The row gets a new server time here, but snapshot_time is not refreshed, so a second
			' UpdateRecord on this object trips the concurrency check until GetRecord runs again.
			strSQL = strSQL & "lastupdated = " & " GETDATE(),"
			strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			strSQL = strSQL & " WHERE trans_status_id = '" & Replace(trans_status_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			oData.ExecuteSQL(strSQL)

			' Reached only when the row was found, the check passed and ExecuteSQL did not throw.
			InDatabase = True

		Catch e As Exception
			Throw New Exception("classtrans_status::UpdateRecord::Error occured." & e.ToString, e)
		Finally
		End Try

	End Sub

	'-------------------------------------------------------------------------------
	' Delete record
	'-------------------------------------------------------------------------------
	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim strSQL As String
		Dim oData As New classDataLib(ConnectionString)

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				' Require at a minimum a site_id and co_id
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
			End If

			strSQL = "DELETE FROM  trans_status"
			' Uses the field directly with no concurrency check, and this method does not test
			' whether any row was removed.
			strSQL = strSQL & " WHERE trans_status_id = '" & Replace(m_trans_status_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			oData.ExecuteSQL(strSQL)

		Catch e As Exception
			Throw New Exception("classm_company::DeleteRecord::Error occured." & e.ToString, e)
		Finally
		End Try

	End Sub

	'-------------------------------------------------------------------------------
	' Get record information
	'-------------------------------------------------------------------------------

	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim strSQL As String
		Dim myData As DataTable
		Dim oData As New classDataLib(ConnectionString)

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				' Require at a minimum a site_id and co_id
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception)
			End If

			' GETDATE() AS snapshot_time returns the server clock with the row, so UpdateRecord
			' compares two server-side times rather than a client time.
			strSQL = "SELECT *,GETDATE() AS snapshot_time FROM trans_status WHERE trans_status_id = '" & Replace(trans_status_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			myData = oData.GetDataTable(strSQL)
			If myData.Rows.Count < 1 Then
				' The message carries the full SQL text so the key values used appear in the
				' error.
				Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, New Exception)
			Else
				' Assign values
				snapshot_time = myData.Rows(0).Item("snapshot_time") & ""
				trans_status_id = myData.Rows(0).Item("trans_status_id") & ""
				Me.co_id = myData.Rows(0).Item("co_id") & ""
				' IIf evaluates both branches; a DBNull column gives 0, and with Option Strict Off
				' the Object result is converted to Long on assignment.
				Me.site_id = IIf(IsDBNull(myData.Rows(0).Item("site_id")), 0, myData.Rows(0).Item("site_id"))
				trans_status_code = IIf(IsDBNull(myData.Rows(0).Item("trans_status_code")), 0, myData.Rows(0).Item("trans_status_code"))
				description = myData.Rows(0).Item("description") & ""
				creationdate = myData.Rows(0).Item("creationdate") & ""
				enteredby = myData.Rows(0).Item("enteredby") & ""
				lastupdated = myData.Rows(0).Item("lastupdated") & ""
				lastuser_id = myData.Rows(0).Item("lastuser_id") & ""
				InDatabase = True
			End If

		Catch e As Exception
			Throw New Exception("clstrans_status::GetRecord::Error occured." & e.ToString, e)
		Finally
			' Runs on success and failure; myData is still Nothing if GetDataTable threw, hence
			' the check.
			If (myData IsNot Nothing) Then
				myData.Dispose()
			End If
		End Try

	End Sub

	Function Settrans_statusID(ByVal co_id As String, ByVal site_id As Long) As String
		Dim strSQL As String
		Dim oData As New classDataLib(ConnectionString)
		Dim myData As DataTable
		Dim strRes As String

		Try
			' For each row the SQL drops a prefix as long as co_id plus site_id as text, converts
			' the rest to int, and returns the maximum plus 1. Example: co_id "AB", site_id 12 and
			' ids "AB121" and "AB127" give a prefix length of 4, suffixes 1 and 7, and a Total of
			' 8.
			strSQL = "SELECT ISNULL(max(convert(int,right(trans_status_id,(len(trans_status_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM trans_status WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			' Get next sequence #
			myData = oData.GetDataTable(strSQL)
			' When the company and site have no rows, ISNULL turns the NULL max() into 0, so the
			' result ends in 1, such as "AB121". Trim turns the Long site_id into text.
			strRes = UCase(Trim(co_id) & Trim(site_id) & Trim(myData.Rows(0).Item("Total") & ""))
		Catch e As Exception
			Throw New Exception("classtrans_status::Settrans_status::Error occured." & e.ToString, e)
		Finally
			If (myData IsNot Nothing) Then
				myData.Dispose()
			End If
		End Try
		' With the example above this returns "AB128"; InsertRecord does not call this function.
		Return strRes
	End Function

End Class
