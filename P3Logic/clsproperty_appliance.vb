Option Strict Off
Option Explicit On
Imports P3DataLib

''' <summary>
''' Data-access object for one property_appliance row, keyed by property_id within a company (co_id)
''' and site (site_id). Call GetRecord before UpdateRecord, because only GetRecord records the read
''' time that UpdateRecord checks against.
''' </summary>
Public Class clsproperty_appliance
	
	'local variable(s) to hold property value(s)
	Private m_property_id As String 'local copy
	Private m_appliance_id As String 'local copy
	Private m_co_id As String 'local copy
	Private m_site_id As Long 'local copy
	Private m_creationdate As String 'local copy
	Private m_enteredby As String 'local copy
	Private m_lastupdated As String 'local copy
	Private m_lastuser_id As String 'local copy
	
	Public InDatabase As Boolean
	Private snapshot_time As String
	
	
	Public Event creationdate_Changed As EventHandler
	Public Event appliance_id_Changed As EventHandler
	Public Event site_id_Changed As EventHandler
	Public Event co_id_Changed As EventHandler
	Public Event lastupdated_Changed As EventHandler
	Public Event lastuser_id_Changed As EventHandler
	Public Event property_id_Changed As EventHandler
	Public Event enteredby_Changed As EventHandler
	
	''' <summary>
	''' Fields start as empty strings and zero rather than Nothing. InDatabase stays False until
	''' GetRecord or UpdateRecord succeeds.
	''' </summary>
	Public Sub New()
		MyBase.New()
		m_property_id = ""
		m_appliance_id = ""
		m_co_id = ""
		m_site_id = 0
		m_creationdate = ""
		m_enteredby = ""
		m_lastupdated = ""
		m_lastuser_id = ""
		
		InDatabase = False
	End Sub
	
	'UPGRADE_NOTE: Property property_id was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property property_id() As String
		Get
			property_id = m_property_id
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_property_id = Value
			
			'Raise the PropertyChanged event
			RaiseEvent property_id_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property appliance_id was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property appliance_id() As String
		Get
			appliance_id = m_appliance_id
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_appliance_id = Value
			
			'Raise the PropertyChanged event
			RaiseEvent appliance_id_Changed(Me, New EventArgs())
		End Set
	End Property
	
	
	'UPGRADE_NOTE: Property co_id was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property co_id() As String
		Get
			co_id = m_co_id
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_co_id = Value
			
			'Raise the PropertyChanged event
			RaiseEvent co_id_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property site_id was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property site_id() As Long
		Get
			site_id = m_site_id
		End Get
		Set(ByVal Value As Long)
			'Property value is changing
			m_site_id = Value
			
			'Raise the PropertyChanged event
			RaiseEvent site_id_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property creationdate was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property creationdate() As String
		Get
			creationdate = m_creationdate
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_creationdate = Value
			
			'Raise the PropertyChanged event
			RaiseEvent creationdate_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property enteredby was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property enteredby() As String
		Get
			enteredby = m_enteredby
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_enteredby = Value
			
			'Raise the PropertyChanged event
			RaiseEvent enteredby_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property lastupdated was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property lastupdated() As String
		Get
			lastupdated = m_lastupdated
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_lastupdated = Value
			
			'Raise the PropertyChanged event
			RaiseEvent lastupdated_Changed(Me, New EventArgs())
		End Set
	End Property
	
	'UPGRADE_NOTE: Property lastuser_id was upgraded. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6BA9B8D2-2A32-4B6E-8D36-44949974A5B4"'
	Public Property lastuser_id() As String
		Get
			lastuser_id = m_lastuser_id
		End Get
		Set(ByVal Value As String)
			'Property value is changing
			m_lastuser_id = Value
			
			'Raise the PropertyChanged event
			RaiseEvent lastuser_id_Changed(Me, New EventArgs())
		End Set
	End Property
	
	''' <summary>
	''' Trims, then cuts to iLen characters, then doubles single quotes. An iLen of zero or less
	''' means no cut. Example: FixSQL(" O'Neil ", 4) gives "O''Ne".
	''' </summary>
	Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
		If iLen > 0 Then
			FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
		Else
			FixSQL = Trim(Replace(strIn, "'", "''"))
		End If
	End Function
	
	Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
		' For Variable Date fields
		' Deals with empty space but stil returns NULL for these cases instead
		' of ''
		If strIn = "" Then
			FixDate = "NULL"
		Else
			FixDate = "'" & FixSQL(strIn, iLen) & "'"
		End If
	End Function
	
	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		Dim dao As classDataLib
		Dim SQL As String
		
		dao = New classDataLib(ConnectionString)
		
		Try
			
			If site_id = 0 Or Len(co_id) < 1 Then
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
			End If
			
			' enteredby is overwritten with the caller, so a new row gets the same user in
			' enteredby and lastuser_id.
			m_enteredby = user_id
			
			SQL = "    INSERT INTO property_appliance ("
			
			SQL = SQL & "property_id,"
			
			SQL = SQL & "appliance_id,"
			
			SQL = SQL & "co_id,"
			
			SQL = SQL & "site_id,"
			
			SQL = SQL & "creationdate,"
			
			SQL = SQL & "enteredby,"
			
			SQL = SQL & "lastupdated,"
			
			SQL = SQL & "lastuser_id) "
			
			' INSERT ... SELECT with no FROM inserts exactly one row of literals. Both dates come
			' from the database server's clock.
			SQL = SQL & " SELECT "
			
			SQL = SQL & "'" & FixSQL(m_property_id, 15) & "',"
			
			SQL = SQL & "'" & FixSQL(m_appliance_id, 15) & "',"
			
			SQL = SQL & "'" & FixSQL(co_id, 4) & "',"
			
			SQL = SQL & "" & site_id & ","
			
			SQL = SQL & "GETDATE(),"
			
			SQL = SQL & "'" & FixSQL(m_enteredby, 15) & "',"
			
			SQL = SQL & "GETDATE(),"
			
			SQL = SQL & "'" & FixSQL(user_id, 15) & "'"
			
			dao.ExecuteSQL(SQL)
			'UPGRADE_NOTE: Object dao may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			
		Catch ex As Exception
			
			' The wrapped message carries the full ex.ToString, and ex is kept as InnerException.
			Throw New Exception("classproperty_appliance::InsertRecord::Error occured." & ex.ToString, ex)
			
		End Try
		
	End Sub
	
	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		Dim dao As classDataLib
		Dim db_P3 As System.Data.DataTable
		Dim SQL As String
		
		dao = New classDataLib(ConnectionString)
		
		Try
			
			' The date check and the update are separate statements with no transaction between
			' them.
			If site_id = 0 Or Len(co_id) < 1 Then
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
			End If
			
			
			'check if property_appliance has been changed since read operation
			SQL = "SELECT lastupdated, lastuser_id FROM property_appliance "
			' The key is built from Me.property_id, the same field that the SET clause writes. So
			' this update cannot change a record's property_id; it can only find a row that
			' already has that id.
			SQL = SQL & " WHERE property_id = '" & Replace(Me.property_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			SQL = SQL & " AND site_id = " & site_id & " "
			
			db_P3 = dao.GetDataTable(SQL)
			
			If db_P3.Rows.Count < 1 Then
				Throw New Exception("Update_Record: Record not found in database! ", New Exception())
			End If
			
			' A lastupdated that is null or empty skips the check.
			If Len(db_P3.Rows(0).Item("lastupdated") & "") > 1 Then
				' snapshot_time is set only by GetRecord, so it must have run first. The two
				' values are compared by date and time of day.
				If CDate(db_P3.Rows(0).Item("lastupdated") & "") > CDate(Me.snapshot_time) Then
					Throw New Exception("Update_Record: This record has been changed by [" & db_P3.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception())
				End If
			End If
			
			'UPGRADE_NOTE: Object db_P3 may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			db_P3 = Nothing
			
			' co_id, site_id and creationdate are not written; they stay as inserted.
			SQL = "UPDATE property_appliance SET "
			
			SQL = SQL & "property_id = '" & FixSQL(m_property_id, 15) & "',"
			
			SQL = SQL & "appliance_id = '" & FixSQL(m_appliance_id, 15) & "',"
			
			SQL = SQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
			
			SQL = SQL & "lastupdated = GETDATE(),"
			
			SQL = SQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
			
			
			SQL = SQL & " WHERE property_id = '" & Replace(Me.property_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			SQL = SQL & " AND site_id = " & site_id & " "
			
			dao.ExecuteSQL(SQL)
			Me.InDatabase = True
			
		Catch ex As Exception
			'UPGRADE_NOTE: Object dao may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			Throw New Exception("classproperty_appliance::UpdateRecord::Error occured." & ex.ToString, ex)
			
		Finally
			
			
		End Try
		
	End Sub
	
	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		Dim dao As classDataLib
		Dim SQL As String
		
		dao = New classDataLib(ConnectionString)
		
		Try
			
			If site_id = 0 Or Len(co_id) < 1 Then
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception())
			End If
			
			SQL = "DELETE FROM  property_appliance"
			' The row is chosen by the loaded property_id plus the co_id and site_id passed in,
			' not the ones held by this object.
			SQL = SQL & " WHERE property_id = '" & Replace(m_property_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			SQL = SQL & " AND site_id = " & site_id & " "
			dao.ExecuteSQL(SQL)
			
			'UPGRADE_NOTE: Object dao may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			
		Catch ex As Exception
			
			Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
			
		Finally
			
			
		End Try
		
	End Sub
	
	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		Dim dao As classDataLib
		Dim db_P3 As System.Data.DataTable
		Dim SQL As String
		
		dao = New classDataLib(ConnectionString)
		
		Try
			
			
			If site_id = 0 Or Len(co_id) < 1 Then
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception())
			End If
			
			' The server's GETDATE() is read with the row, so the snapshot and lastupdated come
			' from the same clock.
			SQL = "SELECT *,GETDATE() AS snapshot_time FROM property_appliance WHERE property_id = '" & Replace(Me.property_id, "'", "''") & "'"
			SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			SQL = SQL & " AND site_id = " & site_id & " "
			
			db_P3 = dao.GetDataTable(SQL)
			
			If db_P3.Rows.Count < 1 Then
				Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception())
			End If
			
			' Each setter below raises its _Changed event, so handlers fire once per field during
			' a load.
			Me.snapshot_time = db_P3.Rows(0).Item("snapshot_time") & ""
			
			Me.property_id = db_P3.Rows(0).Item("property_id") & ""
			
			Me.appliance_id = db_P3.Rows(0).Item("appliance_id") & ""
			
			'UPGRADE_WARNING: Couldn't resolve default property of object db_P3.Rows(0).Item(co_id). Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6A50421D-15FE-4896-8A1B-2EC21E9037B2"'
			Me.co_id = db_P3.Rows(0).Item("co_id") & ""
			
			' A null site_id loads as 0; the & "" on the other columns turns nulls into empty
			' strings.
			Me.site_id = IIf(IsDBNull(db_P3.Rows(0).Item("site_id")), 0, db_P3.Rows(0).Item("site_id"))
			
			Me.creationdate = db_P3.Rows(0).Item("creationdate") & ""
			
			Me.enteredby = db_P3.Rows(0).Item("enteredby") & ""
			
			Me.lastupdated = db_P3.Rows(0).Item("lastupdated") & ""
			
			Me.lastuser_id = db_P3.Rows(0).Item("lastuser_id") & ""
			
			InDatabase = True
			
		Catch ex As Exception
			
			Throw New Exception("clsproperty_appliance::GetRecord::Error occured." & ex.ToString, ex)
			
		Finally
			
			' db_P3 is still Nothing if the failure came before the query returned.
			If Not db_P3 Is Nothing Then
				db_P3.Dispose()
			End If
			'UPGRADE_NOTE: Object dao may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			
		End Try
		
	End Sub
	
	
	''' <summary>
	''' Returns co_id &amp; site_id &amp; (largest numeric suffix + 1), upper-cased. It only
	''' computes the id; nothing is written. Example: co_id "AB", site 3, existing "AB37" and
	''' "AB312": the suffixes are 7 and 12, so the result is "AB313".
	''' </summary>
	Public Function Setproperty_applianceID(ByVal co_id As String, ByVal site_id As Long) As String
		
		Dim dao As New classDataLib(ConnectionString)
		Dim db_P3 As System.Data.DataTable
		Dim SQL As String
		
		Try
			
			'get the next number
			SQL = "SELECT ISNULL(max(convert(int,right(property_id,(len(property_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM property_appliance WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			
			db_P3 = dao.GetDataTable(SQL)
			
			' With no rows for this company and site, ISNULL turns MAX's NULL into 0, so Total
			' is 1.
			Setproperty_applianceID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(CStr(db_P3.Rows(0).Item("Total") & "")))
			
		Catch ex As Exception
			
			Throw New Exception("classproperty_appliance::Setproperty_appliance::Error occured." & ex.ToString, ex)
			
			
		Finally
			
			If Not db_P3 Is Nothing Then
				db_P3.Dispose()
			End If
			'UPGRADE_NOTE: Object dao may not be destroyed until it is garbage collected. Click for more: 'ms-help://MS.VSCC.v90/dv_commoner/local/redirect.htm?keyword="6E35BFF6-CD74-4B09-9689-3E1A43DF8969"'
			
		End Try
		
	End Function
End Class
