Imports P3DataLib

''' <summary>
''' Holds one job_activity row, keyed by job_activity_id, co_id and site_id. job_activity_id must be
''' set before GetRecord, UpdateRecord or DeleteRecord, because each uses it in its WHERE clause.
''' GetRecord must load this instance before UpdateRecord can compare stamps.
''' </summary>
Public Class clsjob_activity
	''' <summary>
	''' Each setter raises its event on every assignment, even when the value is unchanged, so
	''' GetRecord fires one event per field it loads.
	''' </summary>
	Public Event job_activity_id_Changed As System.EventHandler
	Public Event lastuser_id_Changed As System.EventHandler
	Public Event job_id_Changed As System.EventHandler

	Public Event creationdate_Changed As System.EventHandler
	Public Event lastupdated_Changed As System.EventHandler
	Public Event enteredby_Changed As System.EventHandler
	Public Event site_id_Changed As System.EventHandler
	Public Event vendor_id_Changed As System.EventHandler
	Public Event technician_id_Changed As System.EventHandler
	Public Event co_id_Changed As System.EventHandler

	Public Event cost_Changed As System.EventHandler
	Public Event comment_Changed As System.EventHandler

	Dim m_job_activity_id As String = ""
	Dim m_co_id As String = ""
	''' <summary>
	''' Assigning Nothing to a Long gives 0, so a new instance starts with site_id 0, which every
	''' CRUD method rejects.
	''' </summary>
	Dim m_site_id As Long = Nothing
	Dim m_job_id As String = ""
	Dim m_technician_id As String = ""
	Dim m_vendor_id As String = ""
	Dim m_comment As String = ""
	''' <summary>
	''' Nothing for a Decimal is 0, so a record inserted without setting cost stores 0.
	''' </summary>
	Dim m_cost As Decimal = Nothing
	Dim m_creationdate As String = ""
	Dim m_enteredby As String = ""
	Dim m_lastupdated As String = ""
	Dim m_lastuser_id As String = ""

	''' <summary>
	''' GetRecord and UpdateRecord set this to True. InsertRecord leaves it as it is, and
	''' DeleteRecord does not reset it.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' Server time read by GetRecord in the same query as the row. UpdateRecord refuses to save if
	''' the stored lastupdated is later than this value.
	''' </summary>
	Private snapshot_time As String

#Region "Properties"
	Public Property job_activity_id() As String
		Get
			job_activity_id = m_job_activity_id
		End Get
		Set(ByVal Value As String)
			m_job_activity_id = Value
			RaiseEvent job_activity_id_Changed(Me, New System.EventArgs)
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

	Public Property site_id() As Long
		Get
			site_id = m_site_id
		End Get
		Set(ByVal Value As Long)
			m_site_id = Value
			RaiseEvent site_id_Changed(Me, New System.EventArgs)
		End Set
	End Property

	Public Property job_id() As String
		Get
			job_id = m_job_id
		End Get
		Set(ByVal Value As String)
			m_job_id = Value
			RaiseEvent job_id_Changed(Me, New System.EventArgs)
		End Set
	End Property

    Public Property technician_id() As String
        Get
            technician_id = m_technician_id
        End Get
        Set(ByVal Value As String)
            m_technician_id = Value
            RaiseEvent technician_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property vendor_id() As String
        Get
            vendor_id = m_vendor_id
        End Get
        Set(ByVal Value As String)
            m_vendor_id = Value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property comment() As String
        Get
            comment = m_comment
        End Get
        Set(ByVal Value As String)
            m_comment = Value
            RaiseEvent comment_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property cost() As Decimal
        Get
            cost = m_cost
        End Get
        Set(ByVal Value As Decimal)
            m_cost = Value
            RaiseEvent cost_Changed(Me, New System.EventArgs)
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
#End Region


#Region "Private Functions"
	''' <summary>
	''' With a positive iLen, trims, cuts to iLen characters, then doubles quotes. "O'Brien" with
	''' iLen 15 becomes O''Brien, which still stores 7 characters.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		If iLen > 0 Then
			Return Replace(Left(Trim(strIn), iLen), "'", "''")
		End If
		' With iLen 0 or less, quotes are doubled before trimming and no length cut applies.
		Return Trim(Replace(strIn, "'", "''"))
	End Function

	''' <summary>
	''' Empty input becomes the bare SQL keyword NULL. Anything else is escaped by FixSQL and
	''' wrapped in quotes.
	''' </summary>
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		If strIn = "" Then Return "NULL"
		Return "'" & FixSQL(strIn, iLen) & "'"
	End Function
#End Region

	''' <summary>
	''' Builds one INSERT ... SELECT statement from the fields and the passed co_id, site_id and
	''' user_id. The passed co_id and site_id are used, not the properties.
	''' </summary>
	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim mcLib As New classDataLib(basLogic.ConnectionString)
		Try
			' Only a site_id of exactly 0 is rejected, so a negative site_id passes this check.
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim inner As New Exception
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", inner)

			End If
			Dim strSQL As String
			' An empty job_activity_id is filled by clsP3IDGen. Setting it through the property
			' raises job_activity_id_Changed.
			If Len(job_activity_id) < 1 Then
				Dim p3IDGen As New clsP3IDGen
				job_activity_id = p3IDGen.SetEntityID(co_id, site_id, "job_activity", "job_activity_id")
			End If

			' Writes the field directly, so enteredby_Changed is not raised.
			m_enteredby = user_id

			strSQL = "    INSERT INTO job_activity ("
			strSQL = strSQL & "job_activity_id,"
			strSQL = strSQL & "co_id,"
			strSQL = strSQL & "site_id,"
			strSQL = strSQL & "job_id,"
			strSQL = strSQL & "technician_id,"
			strSQL = strSQL & "vendor_id,"
			strSQL = strSQL & "comment,"
			strSQL = strSQL & "cost,"
			strSQL = strSQL & "creationdate,"
			strSQL = strSQL & "enteredby,"
			strSQL = strSQL & "lastupdated,"
			strSQL = strSQL & "lastuser_id) "

			strSQL = strSQL & " SELECT "
			strSQL = strSQL & "'" & FixSQL(m_job_activity_id, 15) & "',"
			' co_id is cut to 4 characters, while the text ids are cut to 15.
			strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
			strSQL = strSQL & "" & site_id & ","
			strSQL = strSQL & "'" & FixSQL(m_job_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_technician_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_vendor_id, 15) & "',"
			' Integer.MaxValue lets FixSQL trim and escape the comment without shortening it in
			' practice.
			strSQL = strSQL & "'" & FixSQL(m_comment, Integer.MaxValue) & "',"
			' InvariantCulture keeps a dot as the decimal separator, so 12.5 is written as 12.5
			' and not 12,5 under a comma locale, which would split the SQL values list.
			strSQL = strSQL & "" & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
			' creationdate and lastupdated both take the server time of the insert.
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
			strSQL = strSQL & "GETDATE(),"
			strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

			mcLib.ExecuteSQL(strSQL)
		Catch e As Exception
			Throw New Exception("classjob_activity::InsertRecord::Error occured." & e.ToString, e)
		End Try
	End Sub

	''' <summary>
	''' Checks the stored stamp against snapshot_time first, and only then writes every editable
	''' field.
	''' </summary>
	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim mcLib As New classDataLib(basLogic.ConnectionString)
		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim inner As New Exception
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", inner)
			End If

			Dim dt As DataTable
			Dim strSQL As String
			' Reads the current stamp and the last editor of the row. A missing row stops the
			' update before any write.
			strSQL = "SELECT lastupdated, lastuser_id " & _
					"FROM job_activity "
			strSQL = strSQL & " WHERE job_activity_id = '" & Replace(job_activity_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			dt = mcLib.GetDataTable(strSQL)
			If dt.Rows.Count < 1 Then
				Dim inner As New Exception
				Throw New Exception("Update_Record: Record not found in database! ", inner)
			Else
				' A NULL lastupdated reads as "" and skips the check, so a row that was never
				' stamped can always be saved.
				If Len(dt.Rows(0)("lastupdated") & "") > 1 Then
					' Both values come from the server's GETDATE(), so the client clock plays no
					' part. A later stored stamp means another save happened after GetRecord, and
					' the message names that row's lastuser_id.
					If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
						Dim inner As New Exception
						Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", inner)
					End If
				End If
			End If
			dt = Nothing

			strSQL = "UPDATE job_activity SET "

			' The value set here is the same job_activity_id used in WHERE, so the key stays as it
			' is unless the property was changed after loading.
			strSQL = strSQL & "job_activity_id = '" & FixSQL(m_job_activity_id, 15) & "',"
			strSQL = strSQL & "job_id = '" & FixSQL(m_job_id, 15) & "',"
			strSQL = strSQL & "technician_id = '" & FixSQL(m_technician_id, 15) & "',"
			strSQL = strSQL & "vendor_id = '" & FixSQL(m_vendor_id, 15) & "',"
			strSQL = strSQL & "comment = '" & FixSQL(m_comment, Integer.MaxValue) & "',"
			strSQL = strSQL & "cost = " & m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
			strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"

			' The new stamp is later than this instance's snapshot_time, so a second UpdateRecord
			' without another GetRecord would be refused once the stored stamp passes the
			' snapshot.
			strSQL = strSQL & "lastupdated = " & "GETDATE()" & ","
			strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

			strSQL = strSQL & " WHERE job_activity_id = '" & Replace(job_activity_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			mcLib.ExecuteSQL(strSQL)
			' Marks the instance as saved. This runs only after ExecuteSQL returns without
			' throwing.
			InDatabase = True
		Catch e As Exception
			Throw New Exception("classjob_activity::UpdateRecord::Error occured." & e.ToString, e)
		Finally
		End Try
	End Sub

	''' <summary>
	''' Deletes by the field value of job_activity_id together with the passed co_id and site_id.
	''' </summary>
	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim mcLib As New classDataLib(basLogic.ConnectionString)
		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim inner As New Exception
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", inner)
			End If

			Dim strSQL As String
			strSQL = "DELETE FROM  job_activity"
			' Reads m_job_activity_id directly, which holds the same value as the property.
			strSQL = strSQL & " WHERE job_activity_id = '" & Replace(m_job_activity_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			mcLib.ExecuteSQL(strSQL)
		Catch e As Exception
			Throw New Exception("classm_company::DeleteRecord::Error occured." & e.ToString, e)
		Finally
		End Try
	End Sub

	''' <summary>
	''' Loads the row matching the current job_activity_id and the passed co_id and site_id, then
	''' overwrites every field through its setter.
	''' </summary>
	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim mcLib As New classDataLib(basLogic.ConnectionString)
		Dim dt As DataTable
		Try
			If site_id = 0 Or Len(co_id) < 1 Then
				Dim inner As New Exception
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", inner)
			End If

			Dim strSQL As String
			' GETDATE() is fetched in the same SELECT as the row, so snapshot_time and the row's
			' lastupdated share one server clock.
			strSQL = "SELECT *,GETDATE() AS snapshot_time FROM job_activity WHERE job_activity_id = '" & Replace(job_activity_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSQL = strSQL & " AND site_id = " & site_id & " "

			dt = mcLib.GetDataTable(strSQL)
			If dt.Rows.Count < 1 Then
				Dim inner As New Exception
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, inner)
			End If

			snapshot_time = dt.Rows(0)("snapshot_time") & ""

			' Assigning through the properties raises each changed event during the load.
			job_activity_id = dt.Rows(0)("job_activity_id") & ""
			Me.co_id = dt.Rows(0)("co_id") & ""
			' IIf evaluates both branches, and the result is converted to Long on assignment. A
			' NULL site_id loads as 0.
			Me.site_id = IIf(IsDBNull(dt.Rows(0)("site_id")), 0, dt.Rows(0)("site_id"))
			job_id = dt.Rows(0)("job_id") & ""
			technician_id = dt.Rows(0)("technician_id") & ""
			vendor_id = dt.Rows(0)("vendor_id") & ""
			comment = dt.Rows(0)("comment") & ""

			' Any failure converting the cost column sets cost to 0 instead of aborting the whole
			' load.
			Try
				cost = IIf(IsDBNull(dt.Rows(0)("cost")), 0, dt.Rows(0)("cost"))
			Catch ex As Exception
				cost = 0
			End Try

			creationdate = dt.Rows(0)("creationdate") & ""
			enteredby = dt.Rows(0)("enteredby") & ""
			lastupdated = dt.Rows(0)("lastupdated") & ""
			lastuser_id = dt.Rows(0)("lastuser_id") & ""

			InDatabase = True
		Catch e As Exception
			Throw New Exception("clsjob_activity::GetRecord::Error occured." & e.ToString, e)
		Finally
			If dt IsNot Nothing Then dt.Dispose()
		End Try
	End Sub

	''' <summary>
	''' Takes the numeric suffix after co_id plus site_id in each existing id. With co_id "AB", site
	''' 12 and ids "AB125" and "AB129", the suffixes are 5 and 9, so Total is 10 and the result is
	''' "AB1210". A non-numeric suffix makes the convert fail.
	''' </summary>
	Public Function Setjob_activityID(ByVal co_id As String, ByVal site_id As Long) As String
		Dim mcLib As New classDataLib(basLogic.ConnectionString)
		Dim dt As DataTable
		Dim strsql As String
		Try
			strsql = "SELECT ISNULL(max(convert(int,right(job_activity_id,(len(job_activity_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM job_activity WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			dt = mcLib.GetDataTable(strsql)
			' With no matching rows, ISNULL gives 0, so Total is 1, for example "AB121". The whole
			' id is upper-cased.
			Setjob_activityID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & ""))
		Catch e As Exception
			Throw New Exception("classjob_activity::Setjob_activity::Error occured." & e.ToString, e)
		Finally
			If dt IsNot Nothing Then dt.Dispose()
		End Try
	End Function

End Class
