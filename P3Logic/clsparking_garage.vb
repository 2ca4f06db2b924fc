Option Strict Off
Option Explicit On

Imports P3DataLib
Imports System.Data.SqlClient

''' <summary>
''' Holds one parking_garage row in private fields, and each property setter raises its own Changed
''' event. GetRecord fills the fields and stamps snapshot_time. UpdateRecord checks that stamp
''' before it writes. InsertRecord, DeleteRecord, GetRecord and UpdateRecord all locate the row by
''' parking_garage_id together with the co_id and site_id arguments. Each data method opens a
''' classDataLib on basLogic.ConnectionString and rethrows any failure as a new Exception that
''' carries the original as its inner exception.
''' </summary>
Public Class clsparking_garage


    'local variable(s) to hold property value(s)
    '----------------------------------------------------
    'Add Class Property Variables Here
    '----------------------------------------------------
	Private m_parking_garage_id As String = ""
	''' <summary>
	''' GetRecord fills co_id and site_id, but the data methods take the domain as arguments and
	''' never read these two fields.
	''' </summary>
	Private m_co_id As String = ""
	''' <summary>
	''' A site_id of zero means no site, and every data method except Setparking_garageID rejects a
	''' site_id argument of 0.
	''' </summary>
	Private m_site_id As Long = 0
	Private m_description As String = ""
	Private m_lot_number As String = ""
	''' <summary>
	''' Dates are kept as the text of whatever the database returns. Inserts and updates never write
	''' these fields back; the server's GETDATE() supplies creationdate and lastupdated instead.
	''' </summary>
	Private m_creationdate As String = ""
	''' <summary>
	''' InsertRecord overwrites this with its user_id argument, and UpdateRecord writes it back
	''' unchanged.
	''' </summary>
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	Private m_lastuser_id As String = ""
    '-----------------------------------------------------

    'allow easy refresh of records
    '-----------------------------
	Public InDatabase As Boolean = False
	''' <summary>
	''' Server time as text, captured in the same query that loads the row. Only GetRecord sets it,
	''' so UpdateRecord's change check expects GetRecord to have run on this instance first.
	''' </summary>
	Dim snapshot_time As String

	'----------------------------------------------------
	Public Event co_id_Changed As EventHandler
	Public Event description_Changed As EventHandler
	Public Event enteredby_Changed As EventHandler
	Public Event creationdate_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler
	Public Event lot_number_Changed As EventHandler
    '----------------------------------------------------
    Public Event lastuser_id_Changed As EventHandler
    '----------------------------------------------------
    Public Event parking_garage_id_Changed As EventHandler
    '----------------------------------------------------
    Public Event site_id_Changed As EventHandler


    ''' <summary>
    ''' Every setter raises its event on each assignment, even when the value does not change.
    ''' Because GetRecord assigns through the properties, loading a row raises all nine Changed
    ''' events.
    ''' </summary>
    Public Property parking_garage_id() As String
        Get
            parking_garage_id = m_parking_garage_id

        End Get
        Set(ByVal Value As String)
            m_parking_garage_id = Value
            RaiseEvent parking_garage_id_Changed(Me, New System.EventArgs)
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

	Public Property description() As String
		Get
			description = m_description

		End Get
		Set(ByVal Value As String)
			m_description = Value
			RaiseEvent description_Changed(Me, New System.EventArgs)
		End Set
	End Property

	Public Property lot_number() As String
		Get
			lot_number = m_lot_number

		End Get
		Set(ByVal Value As String)
			m_lot_number = Value
			RaiseEvent lot_number_Changed(Me, New System.EventArgs)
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
	''' Prepares text for use inside a single-quoted SQL literal. It trims the text, cuts it to iLen
	''' characters when iLen is above zero, and then doubles each single quote.
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		'----------------------------------------------------------------------------------
		'Purpose: Remove inlined quotes from any string, and trim it
		'Inputs:  Raw string (any size automatically handles up to four single quotes
		'         maximum length of the kept text before quoting, no truncation if iLen = 0
		'Returns: Cleaned string
		'----------------------------------------------------------------------------------

		If iLen > 0 Then
			' Truncation happens before the quotes are doubled, so the result can be longer than
			' iLen. For example, "O'Brien" with iLen 4 becomes "O'Br" and then "O''Br", which is 5
			' characters but stores as 4 once SQL reads the literal.
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Replace(Trim(strIn), "'", "''")
		End If

	End Function
    ''' <summary>
    ''' Returns the bare keyword NULL for an empty string, and a quoted, escaped literal otherwise.
    ''' In VB, Nothing compares equal to "", so Nothing also gives NULL. A string of only spaces is
    ''' not equal to "", so it trims down to the empty literal ''.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        '----------------------------------------------------------------------------------
        'Purpose: Make sure a date or blank is returned
        'Inputs:  Raw string (any size automatically handles up to four single quotes
        '         maximum length of returned string, no truncation if iLen = 0
        'Returns: Cleaned string
        '----------------------------------------------------------------------------------


        If (strIn = "") Then
            Return "NULL"
        Else
            Return "'" & Me.FixSQL(strIn, iLen) & "'"
        End If


    End Function
    ''' <summary>
    ''' Adds this object as a new row in the given domain. If no id is set yet, one is generated
    ''' first. The id is cut to 15 characters, co_id to 4, description to 50, lot_number to 20 and
    ''' user ids to 15, all through FixSQL.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		Dim strSQL As String
        Dim dl As New classDataLib(basLogic.ConnectionString)
		Try
			'domain cannot be null
            If (site_id = 0 Or Len(co_id) < 1) Then
                Dim e As New Exception
                ' The blank inner exception adds no detail. The Catch below wraps this message a
                ' second time, so callers see it nested inside the InsertRecord error text.
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If
            'If not already assigned then get the next available parking_garage_id here
            '-------------------------------------------------------------------------  
            If Len(Me.parking_garage_id) < 1 Then
                Dim id As New clsP3IDGen
                Me.parking_garage_id = id.SetEntityID(co_id, site_id, "parking_garage", "parking_garage_id")
            End If

            'Add user ID for logging changes
            '----------------------------------------------------
            Me.m_enteredby = user_id


            'Build Insert SQL Statement
            '----------------------------------------------------  
            strSQL = "    INSERT INTO parking_garage ("

            'Add AutoCut Fields
            strSQL = strSQL & "parking_garage_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            'Add Class Fields
            strSQL = strSQL & "description,"
            strSQL = strSQL & "lot_number,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "

            ' INSERT with a SELECT that has no FROM clause produces exactly one row of literal
            ' values. GETDATE() runs on the server, so creationdate and lastupdated come from the
            ' database clock, not from the object's fields.
            strSQL = strSQL & " SELECT "

            'Add Autocut Values
            strSQL = strSQL & "'" & Me.FixSQL(Me.m_parking_garage_id, 15) & "',"
            strSQL = strSQL & "'" & Me.FixSQL(co_id, 4) & "',"
            ' site_id is numeric, so it is written unquoted as its CStr text.
            strSQL = strSQL & "" & CStr(site_id) & ","
            'Add Class Values
            strSQL = strSQL & "'" & Me.FixSQL(Me.m_description, 50) & "',"
            strSQL = strSQL & "'" & Me.FixSQL(Me.m_lot_number, 20) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & Me.FixSQL(Me.m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE(),"
            strSQL = strSQL & "'" & Me.FixSQL(user_id, 15) & "'"

            dl.ExecuteSQL(strSQL)

            Exit Sub
        Catch ex As Exception
            Throw New Exception("classparking_garage::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Saves the object's fields over the stored row, but only if no one has updated that row since
    ''' this instance's GetRecord. The check reads the row's lastupdated and compares it with
    ''' snapshot_time.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim rs As DataTable
        Dim strSQL As String
        Dim dl As New classDataLib(basLogic.ConnectionString)

        Try


            'domain cannot be null
            If (site_id = 0 Or Len(co_id) < 1) Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            'Check record lock
            '----------------------------------------------------
            strSQL = "SELECT lastupdated, lastuser_id FROM parking_garage "
            strSQL = strSQL & " WHERE parking_garage_id = '" & Replace(Me.parking_garage_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            '----------------------------------------------------
            rs = dl.GetDataTable(strSQL)

            ' If no row matches id, co_id and site_id, the call throws before any UPDATE is built.
            If rs.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", e)

            Else

                ' A NULL lastupdated becomes "" through the & "" concatenation, so the check is
                ' skipped and the save goes ahead. Both values go through text and CDate, so they
                ' are parsed with the current culture. For example, a stored 10:05 against a
                ' snapshot of 10:00 throws and names the lastuser_id that made the change.
                If Len(rs.Rows(0)("lastupdated") & "") > 1 Then
                    If CDate(rs.Rows(0)("lastupdated") & "") > CDate(Me.snapshot_time) Then
                        Dim e As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & rs.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                    End If
                End If
            End If
            rs = Nothing

            'Create SQL UPDATE statement
            '----------------------------------------------------
            strSQL = "UPDATE parking_garage SET "
            ' co_id and site_id are not in the SET list, so this method cannot move a row to
            ' another domain. They appear only in the WHERE clause.
            strSQL = strSQL & "parking_garage_id = " & "'" & Me.FixSQL(Me.m_parking_garage_id, 15) & "',"
            strSQL = strSQL & "description = " & "'" & Me.FixSQL(Me.m_description, 50) & "',"
            strSQL = strSQL & "lot_number = " & "'" & Me.FixSQL(Me.m_lot_number, 20) & "',"
            strSQL = strSQL & "enteredby = " & "'" & Me.FixSQL(Me.m_enteredby, 15) & "',"
            ' The row gets a new server timestamp, but this instance's snapshot_time is not
            ' refreshed. A second UpdateRecord on the same object will see lastupdated later than
            ' the snapshot and throw, so GetRecord must be called again between updates.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = " & "'" & Me.FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE parking_garage_id = '" & Replace(Me.parking_garage_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            '----------------------------------------------------
            dl.ExecuteSQL(strSQL)

            ' Marks the object as backed by a row, the same flag GetRecord sets after loading.
            Me.InDatabase = True

            Exit Sub

        Catch ex As Exception
            'Return an error to the calling procedure
            '----------------------------------------------------
            Throw New Exception("classparking_garage::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Deletes the row matching this object's id within the given domain. The result of ExecuteSQL
    ''' is not inspected, so a key that matches no row raises no error here.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim dl As New classDataLib(basLogic.ConnectionString)

        Try

            'domain cannot be null
            If (site_id = 0 Or Len(co_id) < 1) Then
                Dim e As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            'Delete the row
            '-----------------------
            strSQL = "DELETE FROM  parking_garage"
            strSQL = strSQL & " WHERE parking_garage_id = '" & Replace(Me.m_parking_garage_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            '---------------------------------------------------------------
            dl.ExecuteSQL(strSQL)

            Exit Sub

        Catch ex As Exception
            'Return an error to the calling procedure
            '--------------------------------------------------------
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Loads the row identified by the current parking_garage_id and the given domain, so
    ''' parking_garage_id must be set before calling.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim rs As DataTable = Nothing
        Dim dl As New classDataLib(basLogic.ConnectionString)

        Try

            'domain cannot be null
            If (site_id = 0 Or Len(co_id) < 1) Then
                Dim e As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If

            'SQL statement to retrieve one requested record
            '----------------------------------------------------------------------------

            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM parking_garage WHERE parking_garage_id = '" & Replace(Me.parking_garage_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            '----------------------------------------------------------------------------
            rs = dl.GetDataTable(strSQL)
            ' The not-found message includes the full SQL text to help diagnose which key was
            ' searched.
            If rs.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, e)
            End If

            'Populate the class with the row returned
            '---------------------------------
            Me.snapshot_time = rs.Rows(0)("snapshot_time") & ""
            Me.parking_garage_id = rs.Rows(0)("parking_garage_id") & ""
            Me.co_id = rs.Rows(0)("co_id") & ""
            ' Needs an explicit DBNull test because site_id is a Long. With Option Strict Off, the
            ' Object returned by IIf converts to Long implicitly.
            Me.site_id = IIf(IsDBNull(rs.Rows(0)("site_id")), 0, rs.Rows(0)("site_id"))
            Me.description = rs.Rows(0)("description") & ""
            Me.lot_number = rs.Rows(0)("lot_number") & ""
            Me.creationdate = rs.Rows(0)("creationdate") & ""
            Me.enteredby = rs.Rows(0)("enteredby") & ""
            Me.lastupdated = rs.Rows(0)("lastupdated") & ""
            Me.lastuser_id = rs.Rows(0)("lastuser_id") & ""
            '---------------------------------
            Me.InDatabase = True

            Exit Sub

        Catch ex As Exception
            'Return an error to the calling procedure
            '----------------------------------------------------
            Throw New Exception("clsparking_garage::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Disposes the table whether loading succeeded or threw.
            If rs IsNot Nothing Then rs.Dispose()

        End Try

    End Sub
    ''' <summary>
    ''' Computes the next sequential id for a domain. For each row, it strips a prefix as long as
    ''' that row's co_id plus its site_id text, converts the rest to int, takes the maximum plus
    ''' one, and uses 1 when no rows exist. For example, co_id "AB", site 7 and existing ids "AB71"
    ''' and "AB712" give suffixes 1 and 12, so the result is "AB713". A suffix that is not numeric
    ''' makes the convert fail, and the call throws.
    ''' </summary>
    Public Function Setparking_garageID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim rs As DataTable = Nothing
        Dim dl As New classDataLib(basLogic.ConnectionString)
        Dim strSQL As String

        Try
            'SQL statement to retrieve the highest garage number for this domain
            'Add the next number in line for this domain
            'Build the string
            strSQL = "SELECT ISNULL(max(convert(int,right(parking_garage_id,(len(parking_garage_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM parking_garage WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rs = dl.GetDataTable(strSQL)

            'Add the next number in line for this domain
            'Build the string and force uppercase for SQL comparison
            '-----------------------------------------------------------------------------
            Setparking_garageID = UCase(Trim(co_id) & Trim(site_id) & Trim(rs.Rows(0)("Total") & ""))
            '-----------------------------------------------------------------------------

            Exit Function

        Catch ex As Exception
            'Return an error to the calling procedure
            '----------------------------------------------------
            Throw New Exception("classparking_garage::Setparking_garage::Error occured." & ex.ToString, ex)
        Finally
            ' Disposes the table on both success and failure.
            If rs IsNot Nothing Then rs.Dispose()

        End Try


    End Function
End Class
