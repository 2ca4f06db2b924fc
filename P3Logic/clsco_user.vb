Imports System
Imports System.Data
Imports System.Data.SqlClient
Imports P3DataLib

''' <summary>
''' Holds one co_user row in private fields. Each property setter stores its value and raises that
''' field's Changed event. The record methods build SQL text from these fields and run it through
''' classDataLib.
''' </summary>
Public Class clsco_user

  ''' <summary>
  ''' Row key together with the co_id argument. GetRecord, UpdateRecord and DeleteRecord all filter
  ''' on this value, read through Me.user_id or directly, so it must be set before calling them.
  ''' </summary>
  Private m_user_id As String = ""
  Public Event lastuser_id_Changed As EventHandler
  Public Event lastupdated_Changed As EventHandler
  Public Event phone_Changed As EventHandler
  Public Event user_id_Changed As EventHandler
  Public Event co_id_Changed As EventHandler
  Public Event first_name_Changed As EventHandler
  Public Event email_Changed As EventHandler
  Public Event creationdate_Changed As EventHandler
  Public Event enteredby_Changed As EventHandler
  Public Event last_name_Changed As EventHandler
  Public Event password_Changed As EventHandler
  Public Event p_manager_id_Changed As EventHandler
  Private m_co_id As String = ""
  Private m_first_name As String = ""
  Private m_last_name As String = ""
  Private m_password As String = ""
  Private m_phone As String = ""
  Private m_email As String = ""
  Private m_last_login_date As String = ""
  Private m_login_count As Long = 0
  Private m_user_type As String = ""
  Private m_technician_id As String = ""
  Private m_p_manager_id As String = ""
  Private m_creationdate As String = ""
  Private m_enteredby As String = ""
  Private m_lastupdated As String = ""
  Private m_lastuser_id As String = ""
  ''' <summary>
  ''' GetRecord and UpdateRecord set this to True. InsertRecord and DeleteRecord leave it as it is.
  ''' </summary>
  Public InDatabase As Boolean = False
  ''' <summary>
  ''' Server time as text, taken by GetRecord and refreshed after each UpdateRecord. UpdateRecord
  ''' compares it with the row's lastupdated to detect changes made since the read.
  ''' </summary>
  Private snapshot_time As String

  Public Event technician_id_Changed As EventHandler
  Public Event last_login_date_Changed As EventHandler
  Public Event login_count_Changed As EventHandler
  Public Event user_type_Changed As EventHandler

  ''' <summary>
  ''' GetUserType maps the user_type text onto these values, which start at 1000 rather than 0.
  ''' </summary>
  Public Enum P3UserType
    Admin = 1000
    Technician = 1001
    StandardUser = 1002
    LimitedUser = 1003
    NoAccess = 1004
  End Enum

  ''' <summary>
  ''' Every setter here raises its Changed event even when the new value equals the old one, so
  ''' loading a record in GetRecord fires one event per assigned property.
  ''' </summary>
  Public Property user_id() As String
    Get
      Return m_user_id
    End Get
    Set(ByVal Value As String)
      m_user_id = Value
      RaiseEvent user_id_Changed(Me, New EventArgs())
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
  Public Property first_name() As String
    Get
      Return m_first_name
    End Get
    Set(ByVal Value As String)
      m_first_name = Value
      RaiseEvent first_name_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property last_name() As String
    Get
      Return m_last_name
    End Get
    Set(ByVal Value As String)
      m_last_name = Value
      RaiseEvent last_name_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property password() As String
    Get
      Return m_password
    End Get
    Set(ByVal Value As String)
      m_password = Value
      RaiseEvent password_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property phone() As String
    Get
      Return m_phone
    End Get
    Set(ByVal Value As String)
      m_phone = Value
      RaiseEvent phone_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property email() As String
    Get
      Return m_email
    End Get
    Set(ByVal Value As String)
      m_email = Value
      RaiseEvent email_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property last_login_date() As String
    Get
      Return m_last_login_date
    End Get
    Set(ByVal Value As String)
      m_last_login_date = Value
      RaiseEvent last_login_date_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property login_count() As Long
    Get
      Return m_login_count
    End Get
    Set(ByVal Value As Long)
      m_login_count = Value
      RaiseEvent login_count_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property user_type() As String
    Get
      Return m_user_type
    End Get
    Set(ByVal Value As String)
      m_user_type = Value
      RaiseEvent user_type_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property technician_id() As String
    Get
      Return m_technician_id
    End Get
    Set(ByVal Value As String)
      m_technician_id = Value
      RaiseEvent technician_id_Changed(Me, New EventArgs())
    End Set
  End Property
  Public Property p_manager_id() As String
    Get
      Return m_p_manager_id
    End Get
    Set(ByVal Value As String)
      m_p_manager_id = Value
      RaiseEvent p_manager_id_Changed(Me, New EventArgs())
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
  ''' When iLen &gt; 0 the value is trimmed, then cut to iLen, then has its quotes doubled, so the
  ''' result can be longer than iLen. For example, "O'Brien" with iLen 20 becomes "O''Brien" (8
  ''' chars). With iLen &lt;= 0 the quotes are doubled and the result trimmed, with no length limit.
  ''' </summary>
  Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

    If iLen > 0 Then
      Return Replace(Left(Trim(strIn), iLen), "'", "''")
    Else
      Return Trim(Replace(strIn, "'", "''"))
    End If

  End Function

  ''' <summary>
  ''' Returns the bare SQL keyword NULL only for an exactly empty string. Any other input, including
  ''' spaces, becomes a quoted literal, for example "  " gives ''.
  ''' </summary>
  Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

    'used for checking dates or returning NULL

    If strIn = "" Then
      Return "NULL"
    End If

    Return "'" & FixSQL(strIn, iLen) & "'"

  End Function

  ''' <summary>
  ''' Writes the current field values as a new row. The co_id column comes from the argument, not
  ''' m_co_id, and the user_id argument is recorded as both enteredby and lastuser_id.
  ''' </summary>
  Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

    Dim db As classDataLib = New classDataLib(ConnectionString)

    Try

      ' Overwrites the field before the SQL is built, so the stored enteredby is always the
      ' caller's user_id.
      m_enteredby = user_id
      Dim strSQL As String

      ' Uses INSERT ... SELECT with literal values, so exactly one row is inserted per call.
      strSQL = "    INSERT INTO co_user ("
      strSQL = strSQL & "user_id,"
      strSQL = strSQL & "co_id,"
      strSQL = strSQL & "first_name,"
      strSQL = strSQL & "last_name,"
      strSQL = strSQL & "password,"
      strSQL = strSQL & "phone,"
      strSQL = strSQL & "email,"
      strSQL = strSQL & "last_login_date,"
      strSQL = strSQL & "login_count,"
      strSQL = strSQL & "user_type,"
      strSQL = strSQL & "technician_id,"
      strSQL = strSQL & "p_manager_id,"
      strSQL = strSQL & "creationdate,"
      strSQL = strSQL & "enteredby,"
      strSQL = strSQL & "lastupdated,"
      strSQL = strSQL & "lastuser_id) "
      strSQL = strSQL & " SELECT "
      strSQL = strSQL & "'" & FixSQL(m_user_id, 15) & "',"
      strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
      strSQL = strSQL & "'" & FixSQL(m_first_name, 20) & "',"
      strSQL = strSQL & "'" & FixSQL(m_last_name, 30) & "',"

      'need to encrypt password
      Dim cSec As New clsSecurity

      ' The password is trimmed, cut to 150 chars and passed to QuareRixEncrypt with True. Its
      ' output is placed between quotes without FixSQL.
      strSQL = strSQL & "'" & cSec.QuareRixEncrypt(Left(Trim(m_password), 150), True) & "',"

      strSQL = strSQL & "'" & FixSQL(m_phone, 25) & "',"
      strSQL = strSQL & "'" & FixSQL(m_email, 150) & "',"
      ' A length of -1 skips truncation, so an empty date is stored as NULL and anything else is
      ' passed to the server as text.
      strSQL = strSQL & FixDate(m_last_login_date, -1) & ","
      ' Inserted unquoted as a number.
      strSQL = strSQL & "" & m_login_count & ","
      strSQL = strSQL & "'" & FixSQL(m_user_type, 25) & "',"
      strSQL = strSQL & "'" & FixSQL(m_technician_id, 15) & "',"
      strSQL = strSQL & "'" & FixSQL(m_p_manager_id, 15) & "',"
      ' creationdate and lastupdated both take the server's clock, not any value held in the
      ' object.
      strSQL = strSQL & "GETDATE(),"
      strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
      strSQL = strSQL & "GETDATE(),"
      strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

      db.ExecuteSQL(strSQL)

    Catch ex As Exception
      ' The message includes the full inner exception text, and the original is kept as
      ' InnerException.
      Throw New Exception("classco_user::InsertRecord::Error occured." & ex.ToString, ex)
    End Try

  End Sub

  ''' <summary>
  ''' Runs an optimistic check, then rewrites every column except creationdate for the row matching
  ''' Me.user_id and the co_id argument.
  ''' </summary>
  Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

    Dim db As New classDataLib(ConnectionString)

    Try

      Dim dt As DataTable
      Dim strSQL As String

      'check for date/time stamp
      strSQL = "SELECT lastupdated, lastuser_id FROM co_user "
      strSQL = strSQL & " WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
      strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

      dt = db.GetDataTable(strSQL)

      ' A missing row throws here, and a row whose lastupdated is newer than snapshot_time throws
      ' below. The outer Catch wraps both errors again.
      If dt.Rows.Count < 1 Then
        Dim ex As New Exception
        Throw New Exception("Update_Record: Record not found in database! ", ex)
      ElseIf Len(dt.Rows(0)("lastupdated") & "") > 1 Then

        'record found, check for date/time stamp
        If CDate(dt.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
          Dim ex As New Exception
          Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
        End If

      End If

      dt = Nothing

      strSQL = "UPDATE co_user SET "
      strSQL = strSQL & "user_id = '" & FixSQL(m_user_id, 15) & "',"
      strSQL = strSQL & "first_name = '" & FixSQL(m_first_name, 20) & "',"
      strSQL = strSQL & "last_name = '" & FixSQL(m_last_name, 30) & "',"

      'need to encrypt password
      Dim cSec As New clsSecurity
      ' If QuareRixEncrypt throws, the password clause is left out and the remaining columns are
      ' still saved, leaving the stored password unchanged.
      Try
        strSQL = strSQL & "password = '" & cSec.QuareRixEncrypt(Left(Trim(m_password), 150), True) & "',"
      Catch ex As Exception
        'do nothing
      End Try

      strSQL = strSQL & "phone = '" & FixSQL(m_phone, 25) & "',"
      strSQL = strSQL & "email = '" & FixSQL(m_email, 150) & "',"
      strSQL = strSQL & "last_login_date = " & FixDate(m_last_login_date, -1) & ","
      strSQL = strSQL & "login_count = " & m_login_count & "  ,"
      strSQL = strSQL & "user_type = '" & FixSQL(m_user_type, 25) & "',"
      strSQL = strSQL & "technician_id = '" & FixSQL(m_technician_id, 15) & "',"
      strSQL = strSQL & "p_manager_id = '" & FixSQL(m_p_manager_id, 15) & "',"

      ' enteredby is written from the field, so it keeps whatever GetRecord or InsertRecord last
      ' put there.
      strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
      strSQL = strSQL & "lastupdated = GETDATE(),"
      strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

      strSQL = strSQL & " WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
      strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
      db.ExecuteSQL(strSQL)
      ' Takes a fresh server time after the write so a second save from this object passes the
      ' check. If the update sets lastupdated to T1 and this query returns T2 >= T1, the next call
      ' compares T1 > T2, which is false.
      snapshot_time = db.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0)("snapshot_time") & ""

      InDatabase = True 'if not true before, it is now

    Catch ex As Exception
      Throw New Exception("classco_user::UpdateRecord::Error occured." & ex.ToString, ex)
    Finally
    End Try

  End Sub

  ''' <summary>
  ''' Deletes by the m_user_id field and the co_id argument; the object's fields and InDatabase are
  ''' left untouched.
  ''' </summary>
  Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

    Dim db As New classDataLib(ConnectionString)

    Try

      Dim strSQL As String
      strSQL = "DELETE FROM  co_user"
      strSQL = strSQL & " WHERE user_id = '" & Replace(m_user_id, "'", "''") & "'"
      strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
      db.ExecuteSQL(strSQL)

    Catch ex As Exception
      Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
    Finally
    End Try

  End Sub

  ''' <summary>
  ''' Returns every column of every row for the company. An empty result throws with the SQL text in
  ''' the message, and that exception is wrapped again by the Catch, so callers never receive an
  ''' empty table.
  ''' </summary>
  Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As DataTable
    Dim db As New classDataLib(ConnectionString)
    Try
      Dim dt As DataTable
      Dim strSQL As String = "SELECT * FROM co_user WHERE co_id = '" & Replace(co_id, "'", "''") & "'"
      dt = db.GetDataTable(strSQL)

      If dt.Rows.Count < 1 Then
        Dim ex As New Exception
        Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
      End If

      Return dt
    Catch ex As Exception
      Throw New Exception("classco_user::GetAllInDataTable::Error occured." & ex.ToString, ex)
    Finally
      db = Nothing
    End Try
  End Function

  ''' <summary>
  ''' Loads the row matching Me.user_id and the co_id argument into the properties. The query also
  ''' returns the server time as snapshot_time for later use by UpdateRecord.
  ''' </summary>
  Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

    Dim db As classDataLib = New classDataLib(ConnectionString)
    Dim dt As DataTable = Nothing

    Try

      Dim strSQL As String = "SELECT *,GETDATE() AS snapshot_time FROM co_user WHERE user_id = '" & Replace(Me.user_id, "'", "''") & "'"
      strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
      dt = db.GetDataTable(strSQL)

      If dt.Rows.Count < 1 Then
        Dim ex As New Exception
        Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
      End If

      ' Taken from the same query as the row, so it marks the moment the data was read.
      snapshot_time = dt.Rows(0)("snapshot_time") & ""

      ' This assigns the user_id parameter, which shadows the property, so m_user_id keeps the
      ' value used for the lookup and user_id_Changed is not raised.
      user_id = dt.Rows(0)("user_id") & ""
      ' Me is needed because the co_id parameter shadows the property.
      Me.co_id = dt.Rows(0)("co_id") & ""
      first_name = dt.Rows(0)("first_name") & ""
      last_name = dt.Rows(0)("last_name") & ""

      Dim cSec As New clsSecurity
      ' The stored value is passed to QuareRixEncrypt with False, the counterpart of the True used
      ' when saving.
      password = cSec.QuareRixEncrypt(dt.Rows(0)("password"), False) & ""
      phone = dt.Rows(0)("phone") & ""
      email = dt.Rows(0)("email") & ""
      last_login_date = dt.Rows(0)("last_login_date") & ""
      ' A NULL count becomes 0; otherwise the column value is converted to Long on assignment.
      login_count = IIf(IsDBNull(dt.Rows(0)("login_count")), 0, dt.Rows(0)("login_count"))
      user_type = dt.Rows(0)("user_type") & ""
      technician_id = dt.Rows(0)("technician_id") & ""
      p_manager_id = dt.Rows(0)("p_manager_id") & ""
      creationdate = dt.Rows(0)("creationdate") & ""
      enteredby = dt.Rows(0)("enteredby") & ""
      lastupdated = dt.Rows(0)("lastupdated") & ""
      lastuser_id = dt.Rows(0)("lastuser_id") & ""

      InDatabase = True 'set flag

    Catch ex As Exception
      Throw New Exception("clsco_user::GetRecord::Error occured." & ex.ToString, ex)
    Finally
      ' Runs on success and on error. dt stays Nothing if the query itself failed.
      If dt IsNot Nothing Then dt.Dispose()
    End Try

  End Sub

  ''' <summary>
  ''' Builds the next user id without storing it. The numeric suffix after co_id plus site_id is
  ''' taken from each matching user_id, and the largest is incremented, or 1 is used when there are
  ''' none. For example, co_id "AB", site 3 and ids "AB31", "AB32" give suffixes 1 and 2, so the
  ''' result is "AB33".
  ''' </summary>
  Public Function Setco_userID(ByVal co_id As String, ByVal site_id As Long) As String

    Dim dt As DataTable = Nothing
    Dim db As classDataLib = New classDataLib(ConnectionString)

    Try

      Dim strSQL As String

      strSQL = "SELECT ISNULL(max(convert(int,right(user_id,(len(user_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM co_user WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
      dt = db.GetDataTable(strSQL)

      ' Trim turns the Long site_id into text. The whole id is upper-cased, so a lower-case co_id
      ' yields an upper-case prefix.
      Setco_userID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0)("Total") & "")) 'if co_id and site_id are only specifying information

    Catch ex As Exception
      Throw New Exception("classco_user::Setco_user::Error occured." & ex.ToString, ex)
    Finally
      If dt IsNot Nothing Then dt.Dispose()
    End Try

  End Function

  Public Function GetUserType() As P3UserType

    Dim utUserType As P3UserType

    ' Compares against the exact display strings stored in user_type, including the spaces in
    ' "Standard User", "Limited User" and "No Access".
    Select Case user_type
      Case "Admin"
        Return P3UserType.Admin

      Case "Technician"
        Return P3UserType.Technician

      Case "Standard User"
        Return P3UserType.StandardUser

      Case "Limited User"
        Return P3UserType.LimitedUser

      Case "No Access"
        Return P3UserType.NoAccess
      Case Else

    End Select

    ' Reached only when no case matched. utUserType was never assigned, so this returns 0, which
    ' matches no named member.
    Return utUserType

  End Function

End Class
