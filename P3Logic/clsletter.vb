' Holds one row of the letter table as strings and builds SQL text to insert, read, update and
' delete it through classDataLib, with each SQL call opening its own data library object on the
' connection string. GetRecord needs letter_id set first, since it is the lookup key. GetRecord
' then fills every property and stores the server's current time in snapshot_time. UpdateRecord
' compares that snapshot with the row's current lastupdated to refuse saving over another user's
' change, so a record should be read with GetRecord before it is updated. Every SQL method
' requires a non-empty co_id and wraps any failure in a new exception that carries the inner
' exception's text.
Option Strict Off
Option Explicit On
Imports P3DataLib

Public Class clsletter
    
    ' table name is: letter
    
    ' Property variables:
    
    '   dbase specific info - field - default - datatype
    
	'1	letter_id	N/A	varchar(15)
    '2	co_id	N/A	varchar(4)
    '3	description	''	varchar(50)
    '4	filename	N/A	varchar(300)
    '5	creationdate	getdate()	datetime
    '6	lastupdated	getdate()	datetime
    '7	enteredby	user_name()	varchar(15)
    
	Private m_letter_id As String = ""
    ''' <summary>
    ''' Backing fields start as empty strings, and the date columns are kept as their string form
    ''' rather than as DateTime.
    ''' </summary>
    Private m_co_id As String = ""
    Private m_description As String = ""
    Private m_filename As String = ""
    Private m_creationdate As String = ""
    Private m_lastupdated As String = ""
    Private m_enteredby As String = ""
	''' <summary>
	''' Only GetRecord and UpdateRecord set this to True; no method here sets it back to False.
	''' </summary>
	Public InDatabase As Boolean = False
	' snapshot_time is used to control data changes during queries
	' must be set with GETDATE() AS snapshot_time from SQL
	Private snapshot_time As String
	
	' Events
    Public Event letter_id_Changed As EventHandler
    ''' <summary>
    ''' Each setter raises its Changed event on every assignment, even when the value is unchanged,
    ''' including the assignments GetRecord makes while loading a row.
    ''' </summary>
    Public Event filename_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
	
    Public Property letter_id() As String
		Get
			letter_id = m_letter_id
		End Get
		Set(ByVal Value As String)
			m_letter_id = Value
			RaiseEvent letter_id_Changed(Me, New System.EventArgs())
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
	
	Public Property description() As String
		Get
			description = m_description
		End Get
		Set(ByVal Value As String)
			m_description = Value
			RaiseEvent description_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	Public Property filename() As String
		Get
			filename = m_filename
		End Get
		Set(ByVal Value As String)
			m_filename = Value
			RaiseEvent filename_Changed(Me, New System.EventArgs())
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
	
	Public Property lastupdated() As String
		Get
			lastupdated = m_lastupdated
		End Get
		Set(ByVal Value As String)
			m_lastupdated = Value
			RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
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
     
    ''' <summary>
    ''' Escapes a value for a single-quoted SQL literal by doubling its apostrophes.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
         
		' With a positive length, the value is trimmed and cut to length before quotes are
		' doubled, so the result can exceed iLen: "O'Neil" with iLen 3 becomes "O'N" and then
		' "O''N".
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
			Exit Function
		End If
		' With iLen zero or negative there is no truncation, and trimming happens after escaping.
		FixSQL = Trim(Replace(strIn, "'", "''"))

	End Function
	
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		' An empty string becomes the unquoted keyword NULL, and anything else becomes a quoted,
		' escaped literal.
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function
	
	Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim dblLib As New classDataLib(ConnectionString) ' data lib library object
		
		Dim strSQL As String
		Try
			If Len(co_id) < 1 Then
				Dim exSD As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", exSD)
			End If
			' Assigning through the property raises letter_id_Changed, and the generated key comes
			' from clsP3IDGen rather than SetletterID.
			If Len(letter_id) < 1 Then
				Dim oIDGen As New clsP3IDGen
				letter_id = oIDGen.SetEntityID(co_id, 0, "letter", "letter_id")
			End If
			' Writing the field directly sets enteredby without raising enteredby_Changed.
			m_enteredby = user_id
			strSQL = "    INSERT INTO letter ("
            strSQL = strSQL & "letter_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "filename,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "enteredby) "
			' INSERT ... SELECT with literal values inserts exactly one row, and the database
			' server, not the client, supplies creationdate and lastupdated.
			strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_letter_id, 15) & "',"
            ' The co_id argument is inserted here, not the co_id property.
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "'" & FixSQL(m_description, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_filename, 300) & "',"
            strSQL = strSQL & "GETDATE()," 'creationdate,"
            strSQL = strSQL & "GETDATE()," 'lastupdated,"
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "'" 'enteredby'
            dblLib.ExecuteSQL(strSQL)
        Catch exSD As Exception
            Throw New Exception("classletter::InsertRecord::Error occured." & exSD.ToString, exSD)
        End Try
    End Sub
	Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
		Dim dblLib As New classDataLib(ConnectionString) ' data lib library object
		
		Dim dtTemp As DataTable
		Dim strSQL As String
		
		Try
			If Len(co_id) < 1 Then
				Dim exSD As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", exSD)
			End If
			' Make sure the record has not been changed by another user since it was read
			strSQL = "SELECT " & "lastupdated, lastuser_id" & " FROM " & "letter" & " "
			strSQL = strSQL & " WHERE letter_id = '" & Replace(Me.letter_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			' Re-reads the stored row by the same key the UPDATE uses, so a missing row is
			' reported before any write is attempted.
			dtTemp = dblLib.GetDataTable(strSQL)
			If dtTemp.Rows.Count < 1 Then
				Dim exSD As New Exception
				Throw New Exception("Update_Record: Record not found in database! ", exSD)
			End If
			' The check is skipped when lastupdated is NULL or empty, because DBNull & "" gives
			' "". If snapshot_time was never set by GetRecord, CDate fails here and the error is
			' rewrapped below.
			If Len(dtTemp.Rows(0)("lastupdated") & "") > 1 Then
				' Because the UPDATE below sets lastupdated to GETDATE(), any save after the
				' snapshot was taken makes the stored time later than it and blocks this save.
				If CDate(dtTemp.Rows(0)("lastupdated") & "") > CDate(Me.snapshot_time) Then
                    Dim exSD As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & dtTemp.Rows(0)("lastuser_id") & "] " & "since it was read! Changes cannot be saved.", exSD)
				End If
			End If
			dtTemp = Nothing
			' Create and execute an SQL command to perform the actual update
            strSQL = "UPDATE letter SET "
            ' letter_id is set to the same value the WHERE clause matches, so the key does not
            ' change; co_id and creationdate are left as stored.
            strSQL = strSQL & "letter_id = '" & FixSQL(m_letter_id, 15) & "',"
            strSQL = strSQL & "description = '" & FixSQL(m_description, 50) & "',"
            strSQL = strSQL & "filename = '" & FixSQL(m_filename, 300) & "',"
            strSQL = strSQL & "lastupdated = GETDATE()," 'lastupdated,"
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "'" 'enteredby'
            strSQL = strSQL & " WHERE letter_id = '" & Replace(Me.letter_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			dblLib.ExecuteSQL(strSQL)
			InDatabase = True
        Catch exSD As Exception
            Throw New Exception("classletter::UpdateRecord::Error occured." & exSD.ToString, exSD)
        Finally
        End Try
    End Sub
	Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
		Dim dblLib As New classDataLib(ConnectionString) ' data lib library object
		
		Dim strSQL As String
		Try
			If Len(co_id) < 1 Then
				Dim exSD As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", exSD)
			End If
            ' The row is matched on both letter_id and co_id. InDatabase is not changed, and
            ' nothing here checks how many rows were deleted.
            strSQL = "DELETE FROM  letter"
			strSQL = strSQL & " WHERE letter_id = '" & Replace(m_letter_id, "'", "''") & "'"
			strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			dblLib.ExecuteSQL(strSQL)
        Catch exSD As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & exSD.ToString, exSD)
        Finally
        End Try
    End Sub
	Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
		Dim dblLib As New classDataLib(ConnectionString) ' data lib library object
		Dim dtData As DataTable
		Dim strSQL As String
		Try
			If Len(co_id) < 1 Then
				Dim exSD As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", exSD)
			End If
            ' GETDATE() is read in the same statement as the row, so snapshot_time marks the
            ' moment this copy was taken.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM letter WHERE letter_id = '" & Replace(letter_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

			dtData = dblLib.GetDataTable(strSQL)
			' test data and return error if not found
			If dtData.Rows.Count < 1 Then
				Dim exSD As New Exception
				Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, exSD)
            End If
            ' Appending "" turns DBNull columns into empty strings instead of failing.
            snapshot_time = dtData.Rows(0)("snapshot_time") & ""
            ' These go through the properties, so each raises its Changed event; Me.co_id is
            ' needed because the co_id parameter hides the property.
            letter_id = dtData.Rows(0)("letter_id") & ""
            Me.co_id = dtData.Rows(0)("co_id") & ""
            description = dtData.Rows(0)("description") & ""
            filename = dtData.Rows(0)("filename") & ""
			creationdate = dtData.Rows(0)("creationdate") & ""
			lastupdated = dtData.Rows(0)("lastupdated") & ""
			enteredby = dtData.Rows(0)("enteredby") & ""
            InDatabase = True
        Catch exSD As Exception
            Throw New Exception("clsletter::GetRecord::Error occured." & exSD.ToString, exSD)
        Finally
            ' dtData stays Nothing if the failure happened before the query returned, so it is
            ' only disposed when it was assigned.
            If Not dtData Is Nothing Then
                dtData.Dispose()
            End If
        End Try
    End Sub
	
	''' <summary>
	''' The next ID is co_id + site_id + (largest numeric suffix + 1). For example, co_id "AB",
	''' site_id 3 and existing "AB37": the prefix "AB3" is 3 long, so the suffix "7" gives 8 and the
	''' result is "AB38". With no matching rows, Total is 1 and the result is "AB31".
	''' </summary>
	Function SetletterID(ByVal co_id As String, ByVal site_id As Long) As String
		
		Dim dtData As DataTable
		Dim dblLib As New classDataLib(ConnectionString) ' data lib library object
		Dim strSQL As String
		
		Try
			' The numeric suffix is found per row by removing as many characters as that row's
			' co_id plus site_id text is long. Any suffix that is not an integer makes the convert
			' fail, and ISNULL turns an empty match into 0.
			strSQL = "SELECT ISNULL(max(convert(int,right(letter_id,(len(letter_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM letter WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			dtData = dblLib.GetDataTable(strSQL)
			' Trim on the Long site_id converts it to text; the joined key is upper-cased, so a
			' lower-case co_id still yields an upper-case ID.
			SetletterID = UCase(Trim(co_id) & Trim(site_id) & Trim(dtData.Rows(0)("Total") & ""))
        Catch exSD As Exception
            Throw New Exception("classletter::Setletter::Error occured." & exSD.ToString, exSD)
        Finally
            ' Disposal is guarded because the query may have thrown before dtData was assigned.
            If Not dtData Is Nothing Then
                dtData.Dispose()
            End If
        End Try
    End Function
End Class
