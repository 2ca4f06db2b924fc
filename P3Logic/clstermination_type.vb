' Holds one termination_type row in memory and moves it to and from the database, scoped by a
' company code and a site number that every public method requires. GetRecord loads the row
' through the property setters, so each Changed event fires, and it keeps the server time of that
' read in snapshot_time. UpdateRecord compares that snapshot with the row's current lastupdated
' before it writes, so GetRecord should run first on the same instance. InsertRecord fills in an
' empty termination_type_id before it inserts. Settermination_typeID derives the next sequential
' code from the codes already stored.
Option Strict Off
Option Explicit On
Imports VB = Microsoft.VisualBasic
Imports P3DataLib

Public Class clstermination_type
	
    ''' <summary>
    ''' Each property setter raises its matching event on every assignment, even when the new value
    ''' equals the old one.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event Description_Changed As EventHandler


    Public Event site_id_Changed As EventHandler
    Public Event termination_type_id_Changed As EventHandler
    ''' <summary>
    ''' Text fields start as empty strings and site_id starts at 0, so a fresh instance fails the
    ''' site_id and co_id checks until real values are passed in.
    ''' </summary>
    Private m_termination_type_id As String = ""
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
    ''' <summary>
    ''' Server time captured by GetRecord and used only by the lock check in UpdateRecord.
    ''' </summary>
    Private snapshot_time As String

    Property termination_type_id() As String
        Get
            Return m_termination_type_id
        End Get
        Set(ByVal Value As String)
            m_termination_type_id = Value
            RaiseEvent termination_type_id_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property Description() As String
        Get
            Return m_Description
        End Get
        Set(ByVal Value As String)
            m_Description = Value
            RaiseEvent Description_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)

        End Set
    End Property
    Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)

        End Set
    End Property
    ''' <summary>
    ''' Trims, cuts to iLen characters, then doubles single quotes, so the result can be longer than
    ''' iLen: FixSQL(" O'Brien ", 5) gives "O'Bri" and then "O''Bri", six characters. An iLen of 0
    ''' or less skips the cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If

    End Function
    ''' <summary>
    ''' An empty input becomes the unquoted SQL keyword NULL. Any other input is escaped by FixSQL
    ''' and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If

    End Function

    
    '----------------------------------------------------------
    'CONTROL LOGIC SECTION
    '----------------------------------------------------------


    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim mySQL As String

        ' Each public method builds its own data object from basLogic.ConnectionString and shares
        ' no connection with the others.
        Dim p3Data As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            ' Or evaluates both sides, so a site_id of 0 or an empty co_id is rejected before any
            ' SQL runs. The Catch below wraps this exception too.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            ' A code is generated only when none is set. Assigning through the property raises
            ' termination_type_id_Changed.
            If Len(termination_type_id) < 1 Then
                Dim IDGen As New clsP3IDGen
                termination_type_id = IDGen.SetEntityID(co_id, site_id, "termination_type", "termination_type_id")

            End If

            ' Writing the field directly raises no enteredby_Changed event.
            m_enteredby = user_id

            'ADD RECORD
            mySQL = "    INSERT INTO termination_type ("
            mySQL = mySQL & "termination_type_id,"
            mySQL = mySQL & "co_id,"
            mySQL = mySQL & "site_id,"
            mySQL = mySQL & "Description,"
            mySQL = mySQL & "creationdate,"
            mySQL = mySQL & "enteredby,"
            mySQL = mySQL & "lastupdated,"
            mySQL = mySQL & "lastuser_id) "
            ' INSERT ... SELECT with literal values adds exactly one row. The caps passed to
            ' FixSQL (15, 4, 25, 15, 50) set how many trimmed characters of each text are kept.
            mySQL = mySQL & " SELECT "
            mySQL = mySQL & "'" & FixSQL(m_termination_type_id, 15) & "',"
            mySQL = mySQL & "'" & FixSQL(co_id, 4) & "',"
            mySQL = mySQL & "" & site_id & ","
            mySQL = mySQL & "'" & FixSQL(m_Description, 25) & "',"
            ' creationdate and lastupdated both take the server clock, which is the same clock
            ' GetRecord uses for snapshot_time.
            mySQL = mySQL & "GETDATE(),"
            mySQL = mySQL & "'" & FixSQL(m_enteredby, 15) & "',"
            mySQL = mySQL & "GETDATE(),"
            mySQL = mySQL & "'" & FixSQL(user_id, 50) & "'"

            p3Data.ExecuteSQL(mySQL)

        Catch err As Exception
            ' Every error, including the validation one above, comes back wrapped with this prefix
            ' and the full text of the inner exception.
            Throw New Exception("classtermination_type::InsertRecord::Error occured." & err.ToString, err)

        End Try

    End Sub
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim mySQL As String
        Dim mytable As DataTable

        Dim p3Data As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            ' Reads the row's current stamp so that a change made after this instance's read can
            ' be detected.
            mySQL = "SELECT lastupdated, lastuser_id FROM termination_type "
            mySQL = mySQL & " WHERE termination_type_id = '" & Replace(Me.termination_type_id, "'", "''") & "'"
            mySQL = mySQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            mySQL = mySQL & " AND site_id = " & site_id & " "

            mytable = p3Data.GetDataTable(mySQL)

            ' A missing row stops the update before any write.
            If mytable.Rows.Count < 1 Then
                Dim err As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", err)
            End If

            'CHECK LOCK TIME
            If Len(mytable.Rows(0).Item("lastupdated") & "") > 1 Then

                ' CDate keeps the date and time. A row is rejected when it was last updated
                ' after the snapshot.
                If CDate(mytable.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim err As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & mytable.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", err)
                End If

            End If

            mytable = Nothing

            ' The SET list never changes co_id, site_id or creationdate. termination_type_id is
            ' written back with the same value the WHERE clause matches.
            mySQL = "UPDATE termination_type SET "
            mySQL = mySQL & "termination_type_id = '" & FixSQL(m_termination_type_id, 15) & "',"
            mySQL = mySQL & "Description = '" & FixSQL(m_Description, 25) & "',"
            mySQL = mySQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            mySQL = mySQL & "lastupdated = GETDATE(),"
            mySQL = mySQL & "lastuser_id = '" & FixSQL(user_id, 50) & "'"
            mySQL = mySQL & " WHERE termination_type_id = '" & Replace(Me.termination_type_id, "'", "''") & "'"
            mySQL = mySQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            mySQL = mySQL & " AND site_id = " & site_id & " "
            p3Data.ExecuteSQL(mySQL)
            ' Set only after the UPDATE statement has been sent without an exception.
            Me.InDatabase = True

        Catch err As Exception
            Throw New Exception("classtermination_type::UpdateRecord::Error occured." & err.ToString, err)
        Finally

        End Try

    End Sub
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim mySQL As String

        Dim p3Data As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            mySQL = "DELETE FROM  termination_type"

            ' The row is matched on all three keys, so the same code under another company or site
            ' is not affected.
            mySQL = mySQL & " WHERE termination_type_id = '" & Replace(Me.m_termination_type_id, "'", "''") & "'"
            mySQL = mySQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            mySQL = mySQL & " AND site_id = " & site_id & " "

            p3Data.ExecuteSQL(mySQL)

        Catch err As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & err.ToString, err)
        Finally

        End Try

    End Sub
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim mySQL As String
        Dim myTable As DataTable

        Dim p3Data As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", err)
            End If

            ' GETDATE() in the same query gives the server time of this read. Comparing it later
            ' with lastupdated, which is also set by GETDATE(), keeps both values on one clock.
            mySQL = "SELECT *,GETDATE() AS snapshot_time FROM termination_type WHERE termination_type_id = '" & Replace(Me.termination_type_id, "'", "''") & "'"
            mySQL = mySQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            mySQL = mySQL & " AND site_id = " & site_id & " "

            myTable = p3Data.GetDataTable(mySQL)

            If myTable.Rows.Count < 1 Then
                Dim err As New Exception
                Throw New Exception("Record not found in database! " & VB.vbCrLf & VB.vbCrLf & "SQL -> " & mySQL, err)
            End If

            ' Appending "" turns a DBNull into an empty string here and in the loads below.
            snapshot_time = myTable.Rows(0).Item("snapshot_time") & ""
            'LOAD RECORD 
            Me.termination_type_id = myTable.Rows(0).Item("termination_type_id") & ""
            ' Loading through the properties raises a Changed event for every column.
            Me.co_id = myTable.Rows(0).Item("co_id") & ""
            ' A NULL site_id loads as 0.
            Me.site_id = IIf(IsDBNull(myTable.Rows(0).Item("site_id")), 0, myTable.Rows(0).Item("site_id"))
            Me.Description = myTable.Rows(0).Item("Description") & ""
            Me.creationdate = myTable.Rows(0).Item("creationdate") & ""
            Me.enteredby = myTable.Rows(0).Item("enteredby") & ""
            Me.lastupdated = myTable.Rows(0).Item("lastupdated") & ""
            Me.lastuser_id = myTable.Rows(0).Item("lastuser_id") & ""
            InDatabase = True

        Catch err As Exception
            Throw New Exception("clstermination_type::GetRecord::Error occured." & err.ToString, err)
        Finally
            ' The table is disposed whether the read succeeded or failed.
            If myTable IsNot Nothing Then myTable.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Returns the next code for the given company and site without storing it. Example: co_id
    ''' "AB", site_id 12, stored codes "AB127" and "AB1210". The prefix "AB12" is four characters
    ''' long, so the suffixes are 7 and 10, the maximum is 10, and the result is "AB1211". MAX
    ''' compares the suffixes as integers, so "AB1210" counts as higher than "AB129".
    ''' </summary>
    Public Function Settermination_typeID(ByVal co_id As String, ByVal site_id As Long) As String

        Dim mySQL As String
        Dim mytable As DataTable

        Dim p3Data As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            ' A code whose suffix is not numeric makes the int conversion fail, and the error is
            ' rethrown below. With no rows for the site, ISNULL turns the NULL MAX into 0.
            mySQL = "SELECT ISNULL(max(convert(int,right(termination_type_id,(len(termination_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM termination_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            ' ISNULL guarantees one row with a Total, so Rows(0) is always present when the query
            ' succeeds.
            mytable = p3Data.GetDataTable(mySQL)

            ' Total is then 1, giving a first code such as "AB121". The whole code is uppercased.
            Settermination_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim(mytable.Rows(0).Item("Total") & ""))

        Catch err As Exception
            ' A failed conversion or query error is wrapped here with the method name.
            Throw New Exception("classtermination_type::Settermination_type::Error occured." & err.ToString, err)
        Finally
            If mytable IsNot Nothing Then mytable.Dispose()
        End Try

    End Function


End Class
