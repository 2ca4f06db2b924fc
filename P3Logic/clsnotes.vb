Option Strict Off
Option Explicit On
Imports P3DataLib
''' <summary>
''' Holds one row of the notes table in memory and reads, inserts, updates and deletes it through
''' classDataLib, with each call scoped by a company id and site id. The usual order is to set
''' notes_id, call GetRecord to load the row and record a server-time snapshot, change properties,
''' then call UpdateRecord.
''' </summary>
Public Class clsnotes
	Private m_notes_id As String = ""
	Private m_co_id As String = ""
	Private m_site_id As Long = 0
	Private m_tenant_id As String = ""
	Private m_owner_id As String = ""
	Private m_vendor_id As String = ""
	Private m_property_id As String = ""
	Private m_notes As String = ""
	Private m_creationdate As String = ""
	Private m_enteredby As String = ""
	Private m_lastuser_id As String = ""
	Private m_lastupdated As String = ""
	''' <summary>
	''' Set to True by GetRecord and by UpdateRecord once the UPDATE runs; InsertRecord and
	''' DeleteRecord leave it unchanged.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' Server time saved as text by GetRecord. UpdateRecord reads it with CDate, so GetRecord must
	''' run before an update.
	''' </summary>
	Private snapshot_time As String

	''' <summary>
	''' Each setter below raises its event on every assignment, even when the value is unchanged, so
	''' GetRecord fires all twelve while loading a row.
	''' </summary>
	Public Event notes_id_Changed As EventHandler
	Public Event co_id_Changed As EventHandler
	Public Event site_id_Changed As EventHandler
	Public Event tenant_id_Changed As EventHandler
	Public Event owner_id_Changed As EventHandler
	Public Event vendor_id_Changed As EventHandler
	Public Event property_id_Changed As EventHandler
	Public Event notes_Changed As EventHandler
	Public Event creationdate_Changed As EventHandler
	Public Event enteredby_Changed As EventHandler
	Public Event lastuser_id_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler

	Public Property notes_id() As String
		Get
			Return m_notes_id
		End Get
		Set(ByVal Value As String)
			m_notes_id = Value
			RaiseEvent notes_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property co_id() As String
		Get
			Return m_co_id
		End Get
		Set(ByVal Value As String)
			m_co_id = Value
			RaiseEvent co_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property site_id() As Long
		Get
			Return m_site_id
		End Get
		Set(ByVal Value As Long)
			m_site_id = Value
			RaiseEvent site_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property tenant_id() As String
		Get
			Return m_tenant_id
		End Get
		Set(ByVal Value As String)
			m_tenant_id = Value
			RaiseEvent tenant_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property owner_id() As String
		Get
			Return m_owner_id
		End Get
		Set(ByVal Value As String)
			m_owner_id = Value
			RaiseEvent owner_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property vendor_id() As String
		Get
			Return m_vendor_id
		End Get
		Set(ByVal Value As String)
			m_vendor_id = Value
			RaiseEvent vendor_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property property_id() As String
		Get
			Return m_property_id
		End Get
		Set(ByVal Value As String)
			m_property_id = Value
			RaiseEvent property_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property notes() As String
		Get
			Return m_notes
		End Get
		Set(ByVal Value As String)
			m_notes = Value
			RaiseEvent notes_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property creationdate() As String
		Get
			Return m_creationdate
		End Get
		Set(ByVal Value As String)
			m_creationdate = Value
			RaiseEvent creationdate_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property enteredby() As String
		Get
			Return m_enteredby
		End Get
		Set(ByVal Value As String)
			m_enteredby = Value
			RaiseEvent enteredby_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property lastuser_id() As String
		Get
			Return m_lastuser_id
		End Get
		Set(ByVal Value As String)
			m_lastuser_id = Value
			RaiseEvent lastuser_id_Changed(Me, New EventArgs)
		End Set
	End Property

	Public Property lastupdated() As String
		Get
			Return m_lastupdated
		End Get
		Set(ByVal Value As String)
			m_lastupdated = Value
			RaiseEvent lastupdated_Changed(Me, New EventArgs)
		End Set
	End Property

	''' <summary>
	''' Trims the input, cuts it to iLen characters, then doubles single quotes. Example: "  O'Neil
	''' " with iLen 4 becomes "O'Neil", then "O'Ne", and returns "O''Ne". The result is five
	''' characters because quotes are doubled after the cut. With iLen 0 or less nothing is cut.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
			Exit Function
		End If
		FixSQL = Trim(Replace(strIn, "'", "''"))
		Exit Function
	End Function

	''' <summary>
	''' Empty input becomes the bare keyword NULL. Any other value goes through FixSQL and is
	''' wrapped in single quotes.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function

	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		'************************************************
		'Inserts current row into the notes table
		'************************************************
		Dim sSQL As String
		Dim db As New classDataLib(ConnectionString)
		Try
			' A zero site or an empty company id throws before any SQL runs. The catch below
			' rethrows it wrapped.
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim ex As New Exception
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			End If
			' A key is generated only when notes_id is empty. It is set through the property, so
			' notes_id_Changed fires; a key that is already set is inserted as given.
			If Len(notes_id) < 1 Then
				Dim gen As New clsP3IDGen
				Me.notes_id = gen.SetEntityID(co_id, site_id, "notes", "notes_id")
			End If
			' Written to the field directly, so enteredby_Changed is not raised. The inserting
			' user always becomes the author.
			m_enteredby = user_id
            sSQL = "    INSERT INTO notes ("
            sSQL = sSQL & "notes_id,"
            sSQL = sSQL & "co_id,"
            sSQL = sSQL & "site_id,"
            sSQL = sSQL & "tenant_id,"
            sSQL = sSQL & "owner_id,"
            sSQL = sSQL & "vendor_id,"
            sSQL = sSQL & "property_id,"
            sSQL = sSQL & "notes,"
			sSQL = sSQL & "creationdate," 
            sSQL = sSQL & "enteredby,"
            sSQL = sSQL & "lastuser_id,"
            sSQL = sSQL & "lastupdated) "
            sSQL = sSQL & " SELECT "
			' Id columns are cut to 15 characters and co_id to 4. co_id and site_id come from the
			' parameters, not from this object's fields.
			sSQL = sSQL & "'" & FixSQL(m_notes_id, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(co_id, 4) & "',"
			sSQL = sSQL & "" & site_id & ","
			sSQL = sSQL & "'" & FixSQL(m_tenant_id, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(m_owner_id, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(m_vendor_id, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(m_property_id, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(m_notes, Integer.MaxValue) & "',"
			' Both dates use the server clock, so m_creationdate and m_lastupdated are ignored and
			' are not refreshed after the insert.
			sSQL = sSQL & "GETDATE(),"
			sSQL = sSQL & "'" & FixSQL(m_enteredby, 15) & "',"
			sSQL = sSQL & "'" & FixSQL(user_id, 15) & "',"
			sSQL = sSQL & "GETDATE()"
			db.ExecuteSQL(sSQL)
		Catch ex As Exception
			Throw New Exception("classnotes::InsertRecord::Error occured." & ex.ToString, ex)
		End Try
	End Sub

	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		'************************************************
		'Updates row in the notes table
		'************************************************
		Dim sSQL As String
		Dim rsRecord As DataTable
		Dim db As New classDataLib(ConnectionString)

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim ex As New Exception
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			End If
			'Read record to check if someone has changed it in the meantime?
			sSQL = "SELECT lastupdated, lastuser_id FROM notes "
			sSQL = sSQL & " WHERE notes_id = '" & Replace(notes_id, "'", "''") & "'"
			sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			sSQL = sSQL & " AND site_id = " & site_id & " "
			' Fetches the row's current lastupdated and lastuser_id by the same key the UPDATE
			' uses, for an optimistic concurrency check.
			rsRecord = db.GetDataTable(sSQL)
			If rsRecord.Rows.Count < 1 Then
				Dim ex As New Exception
				Throw New Exception("Update_Record: Record not found in database! ", ex)
			End If
			' Appending "" turns DBNull into "", so a row that was never stamped skips the check.
			' Example: snapshot at 10:00:00 and another save at 10:05:00 refuses this save and
			' names that user.
			If Len(rsRecord.Rows(0)("lastupdated") & "") > 1 Then
				If CDate(rsRecord.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
					Dim ex As New Exception
					Throw New Exception("Update_Record: This record has been changed by [" & rsRecord.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
				End If
			End If
			rsRecord = Nothing
			' co_id, site_id and creationdate are not in SET, so an update never moves a row to
			' another company or site.
			sSQL = "UPDATE notes SET "
			sSQL = sSQL & "notes_id = '" & FixSQL(m_notes_id, 15) & "',"
			sSQL = sSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
			sSQL = sSQL & "owner_id = '" & FixSQL(m_owner_id, 15) & "',"
			sSQL = sSQL & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
			sSQL = sSQL & "property_id = '" & FixSQL(m_property_id, 15) & "',"
			sSQL = sSQL & "notes = '" & FixSQL(m_notes, Integer.MaxValue) & "',"
			sSQL = sSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			sSQL = sSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            sSQL = sSQL & "lastupdated = GETDATE()"
            sSQL = sSQL & " WHERE notes_id = '" & Replace(notes_id, "'", "''") & "'"
            sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			sSQL = sSQL & " AND site_id = " & site_id & " "
			db.ExecuteSQL(sSQL)
            Me.InDatabase = True
		Catch ex As Exception
			Throw New Exception("classnotes::UpdateRecord::Error occured." & ex.ToString, ex)
		Finally
		End Try
	End Sub

	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		'************************************************
		'Deletes current row from the notes table
		'************************************************
		Dim sSQL As String
		Dim db As New classDataLib(ConnectionString)
		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim ex As New Exception
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			End If
			' The key comes from m_notes_id, while the company and site come from the parameters.
			sSQL = "DELETE FROM  notes"
			sSQL = sSQL & " WHERE notes_id = '" & Replace(m_notes_id, "'", "''") & "'"
			sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            sSQL = sSQL & " AND site_id = " & site_id & " "
			db.ExecuteSQL(sSQL)
		Catch ex As Exception
			Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
		Finally
		End Try
	End Sub

	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		'************************************************
		'Get row from the notes table
		'************************************************
		Dim db As New classDataLib(ConnectionString)
		Dim rsRecord As DataTable
		Dim sSQL As String

		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim ex As New Exception
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
			End If

			' GETDATE() returns the snapshot on the same clock that stamps lastupdated. notes_id
			' must be set before this call because it is the lookup key.
			sSQL = "SELECT *,GETDATE() AS snapshot_time FROM notes WHERE notes_id = '" & Replace(notes_id, "'", "''") & "'"
			sSQL = sSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			sSQL = sSQL & " AND site_id = " & site_id & " "
			rsRecord = db.GetDataTable(sSQL)
			If rsRecord.Rows.Count < 1 Then
				Dim ex As New Exception
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & sSQL, ex)
			End If

			' Appending "" turns DBNull into an empty string. Each assignment goes through its
			' property and raises that property's event.
			snapshot_time = rsRecord.Rows(0)("snapshot_time") & ""
            Me.notes_id = rsRecord.Rows(0)("notes_id") & ""
			Me.co_id = rsRecord.Rows(0)("co_id") & ""
			' site_id is numeric, so DBNull maps to 0 rather than "".
			Me.site_id = IIf(IsDBNull(rsRecord.Rows(0)("site_id")), 0, rsRecord.Rows(0)("site_id"))
			Me.tenant_id = rsRecord.Rows(0)("tenant_id") & ""
			Me.owner_id = rsRecord.Rows(0)("owner_id") & ""
			Me.vendor_id = rsRecord.Rows(0)("vendor_id") & ""
			Me.property_id = rsRecord.Rows(0)("property_id") & ""
			Me.notes = rsRecord.Rows(0)("notes") & ""
			Me.creationdate = rsRecord.Rows(0)("creationdate") & ""
			Me.enteredby = rsRecord.Rows(0)("enteredby") & ""
			Me.lastuser_id = rsRecord.Rows(0)("lastuser_id") & ""
			Me.lastupdated = rsRecord.Rows(0)("lastupdated") & ""
            Me.InDatabase = True
            
		Catch ex As Exception
			Throw New Exception("clsnotes::GetRecord::Error occured." & ex.ToString, ex)
		Finally
			' rsRecord is still Nothing if the failure comes before the query returns, hence the
			' check.
			If Not rsRecord Is Nothing Then
				rsRecord.Dispose()
			End If
		End Try
	End Sub

	''' <summary>
	''' Computes the next numeric key for a company and site without inserting anything.
	''' </summary>
	Public Function SetnotesID(ByVal co_id As String, ByVal site_id As Long) As String
		Dim rs As DataTable
		Dim db As New classDataLib(ConnectionString)
		Dim sSQL As String
		Try
			' For each row, strips a prefix as long as co_id plus site_id, converts the rest to
			' int, and returns the maximum plus one, or 1 when no rows match. Example: co_id "AB",
			' site 7, and ids "AB71" and "AB712" leave 1 and 12, so Total is 13. A suffix that is
			' not a whole number fails the conversion, and the error is rethrown wrapped.
			sSQL = "SELECT isnull(max(convert(int,right(notes_id,(len(notes_id) - len(co_id + convert(varchar(15),site_id)))))),0) + 1 AS Total FROM notes WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			rs = db.GetDataTable(sSQL)
			' Joins company, site and number, then trims and upper-cases, so the example gives
			' "AB713".
			SetnotesID = UCase(Trim(co_id) & Trim(site_id) & Trim(CStr(rs.Rows(0)("Total") & "")))
		Catch ex As Exception
			Throw New Exception("classnotes::Setnotes::Error occured." & ex.ToString, ex)
		Finally
			If Not rs Is Nothing Then
				rs.Dispose()
			End If
		End Try
	End Function

End Class
