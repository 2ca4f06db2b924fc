''' <summary>
''' Holds one row of the color table in private fields and exposes each field through a property
''' whose setter raises a matching Changed event on every assignment. Every CRUD method is scoped by
''' a co_id and site_id passed in and refuses to run when site_id is below 1 or co_id is empty.
''' GetRecord finds the row by the instance's color_id and fills the properties. It also stores a
''' server timestamp in snapshot_time, which UpdateRecord compares against the row's lastupdated to
''' refuse saving over a newer change, so GetRecord must precede UpdateRecord on the same instance.
''' InsertRecord builds a color_id when none is set, and SetcolorID computes the next sequential ID
''' from existing rows; failures are rethrown with the method name and the inner exception text.
''' </summary>
Public Class clscolor
    Private m_color_id As String
    Private m_co_id As String
    Private m_site_id As Long
    Private m_description As String
    Private m_creationdate As String
    Private m_enteredby As String
    Private m_lastupdated As String
    Private m_lastuser_id As String
    ''' <summary>
    ''' Set False by the constructor and True after a successful GetRecord or UpdateRecord.
    ''' </summary>
    Public InDatabase As Boolean
    ''' <summary>
    ''' Written only by GetRecord from the server's GETDATE() and read only by UpdateRecord's
    ''' concurrency check; the constructor leaves it Nothing.
    ''' </summary>
    Private snapshot_time As String


    ''' <summary>
    ''' Each event fires on every assignment to its property, even when the value does not change,
    ''' so GetRecord's loads raise them too.
    ''' </summary>
    Public Event site_id_Changed As EventHandler
    Public Event color_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler

    ''' <summary>
    ''' Strings start as "" rather than Nothing so the Len checks and string concatenation in the
    ''' CRUD methods work; an empty color_id makes InsertRecord generate one.
    ''' </summary>
    Public Sub New()
        m_color_id = ""
        m_co_id = ""
        m_site_id = 0
        m_description = ""
        m_creationdate = ""
        m_enteredby = ""
        m_lastupdated = ""
        m_lastuser_id = ""
        InDatabase = False
    End Sub

    Public Property color_id() As String
        Get
            Return m_color_id
        End Get
        Set(ByVal value As String)
            m_color_id = value
            RaiseEvent color_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal value As String)
            m_co_id = value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal value As Long)
            m_site_id = value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal value As String)
            m_description = value
            RaiseEvent description_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal value As String)
            m_creationdate = value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal value As String)
            m_enteredby = value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal value As String)
            m_lastupdated = value
            RaiseEvent lastupdated_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal value As String)
            m_lastuser_id = value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs)
        End Set
    End Property

#Region "Helper Methods"

    ''' <summary>
    ''' Trims first and only then cuts to iLen characters, then doubles single quotes so the text
    ''' can sit inside a quoted SQL literal. For example, "O'Neil" with iLen 3 becomes "O'N" and
    ''' then "O''N", which is four characters. An iLen of 0 or less skips the cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Replace(Trim(strIn), "'", "''")
        End If
    End Function

    ''' <summary>
    ''' An empty input returns the bare keyword NULL with no quotes; any other input is passed
    ''' through FixSQL and wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function



#End Region

#Region "CRUD"

    ''' <summary>
    ''' The row's co_id and site_id come from the parameters, not from m_co_id or m_site_id. Both
    ''' enteredby and lastuser_id end up as user_id, and creationdate and lastupdated are taken from
    ''' the server clock.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim L_ExecSQL As String
        Dim db As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            ' The ID is assigned through the property, so color_id_Changed fires before the insert
            ' runs.
            If Len(color_id) < 1 Then
                Dim obj As New clsP3IDGen
                color_id = obj.SetEntityID(co_id, site_id, "color", "color_id")
            End If

            ' Sets the field directly, so no enteredby_Changed event is raised.
            m_enteredby = user_id

            ' An INSERT with a SELECT of literals and no FROM inserts exactly one row. The widths
            ' 15, 4, 50 and 15 truncate values before they reach the columns.
            L_ExecSQL = "    INSERT INTO color ("
            L_ExecSQL &= "color_id,"
            L_ExecSQL &= "co_id,"
            L_ExecSQL &= "site_id,"
            L_ExecSQL &= "description,"
            L_ExecSQL &= "creationdate,"
            L_ExecSQL &= "enteredby,"
            L_ExecSQL &= "lastupdated,"
            L_ExecSQL &= "lastuser_id) "
            L_ExecSQL &= " SELECT "
            L_ExecSQL &= "'" & FixSQL(m_color_id, 15) & "',"
            L_ExecSQL &= "'" & FixSQL(co_id, 4) & "',"
            L_ExecSQL &= "" & CStr(site_id) & ","
            L_ExecSQL &= "'" & FixSQL(m_description, 50) & "',"
            L_ExecSQL &= "GETDATE(),"
            L_ExecSQL &= "'" & FixSQL(m_enteredby, 15) & "',"
            L_ExecSQL &= "GETDATE(),"
            L_ExecSQL &= "'" & FixSQL(user_id, 15) & "'"

            db.ExecuteSQL(L_ExecSQL)

        Catch ex As Exception
            Throw New Exception("classcolor::InsertRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Uses optimistic concurrency: it reads the row's current lastupdated and lastuser_id for the
    ''' key, rejects the save when the row changed after snapshot_time, and then writes.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim L_ExecSQL As String
        Dim dt As DataTable
        Dim db As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            L_ExecSQL = "SELECT lastupdated, lastuser_id FROM color "
            L_ExecSQL &= " WHERE color_id = '" & Replace(color_id, "'", "''") & "'"
            L_ExecSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            L_ExecSQL &= " AND site_id = " & CStr(site_id) & " "

            dt = db.GetDataTable(L_ExecSQL)
            If dt.Rows.Count < 1 Then
                Throw New Exception("Update_Record: Record not found in database! ", New Exception)
            End If
            ' Appending "" turns a DBNull into "", so a row whose lastupdated is NULL skips the
            ' timestamp check.
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                ' CDate keeps both the date and the time, so this check throws when the stored
                ' lastupdated is later than snapshot_time. Both values come
                ' from the server's GETDATE(), so the client's clock plays no part.
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception)
                End If
            End If
            dt = Nothing

            ' co_id, site_id and creationdate are never in the SET list, so the row stays in its
            ' scope. color_id is rewritten with its 15-character truncated value.
            L_ExecSQL = "UPDATE color SET "
            L_ExecSQL &= "color_id = '" & FixSQL(m_color_id, 15) & "',"
            L_ExecSQL &= "description = '" & FixSQL(m_description, 50) & "',"
            L_ExecSQL &= "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            L_ExecSQL &= "lastupdated = GETDATE(),"
            L_ExecSQL &= "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            L_ExecSQL &= " WHERE color_id = '" & Replace(color_id, "'", "''") & "'"
            L_ExecSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            L_ExecSQL &= " AND site_id = " & CStr(site_id) & " "

            db.ExecuteSQL(L_ExecSQL)

            ' snapshot_time is not refreshed here. The row's lastupdated is now later than the old
            ' snapshot, so another UpdateRecord on this instance needs a fresh GetRecord first.
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("classcolor::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The key uses the m_color_id field. user_id takes no part in the statement.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim L_ExecSQL As String
        Dim db As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception)
            End If

            L_ExecSQL = "DELETE FROM  color"
            L_ExecSQL &= " WHERE color_id = '" & Replace(m_color_id, "'", "''") & "'"
            L_ExecSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            L_ExecSQL &= " AND site_id = " & CStr(site_id) & " "

            db.ExecuteSQL(L_ExecSQL)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' The lookup uses whatever color_id is already set on the instance. The row and the server
    ''' time come back from the same query.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim L_ExecSQL As String
        Dim db As New P3DataLib.classDataLib(basLogic.ConnectionString)
        Dim dt As DataTable = Nothing

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception)
            End If

            L_ExecSQL = "SELECT *,GETDATE() AS snapshot_time FROM color WHERE color_id = '" & Replace(color_id, "'", "''") & "'"
            L_ExecSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            L_ExecSQL &= " AND site_id = " & CStr(site_id) & " "

            dt = db.GetDataTable(L_ExecSQL)
            If dt.Rows.Count < 1 Then
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & L_ExecSQL, New Exception)
            End If

            ' Kept as text; UpdateRecord converts it back with CDate.
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            color_id = dt.Rows(0).Item("color_id") & ""
            ' Me is needed because the co_id and site_id parameters shadow the properties of the
            ' same name.
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            ' A NULL site_id loads as 0.
            Me.site_id = CLng(IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id")))
            description = dt.Rows(0).Item("description") & ""
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clscolor::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
            End If
        End Try
    End Sub

#End Region

#Region "Getters and Setters"
    ''' <summary>
    ''' Builds co_id + site_id + (largest numeric suffix + 1) and upper-cases the result. For
    ''' example, with co_id "AB", site_id 3 and existing IDs "AB37" and "AB312", the prefix "AB3" is
    ''' 3 characters long. The suffixes are therefore 7 and 12, giving "AB313".
    ''' </summary>
    Public Function SetcolorID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim L_ExecSQL As String
        Dim dt As DataTable = Nothing
        Dim db As New P3DataLib.classDataLib(basLogic.ConnectionString)

        Try
            ' The suffix length is len(color_id) minus the length of co_id plus the site_id text.
            ' Every matching color_id must end in digits after that prefix, or the int conversion
            ' fails and the method throws.
            L_ExecSQL = "SELECT ISNULL(max(convert(int,right(color_id,(len(color_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM color WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"


            dt = db.GetDataTable(L_ExecSQL)

            ' With no rows, Total is 1, for example "AB31".
            SetcolorID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw New Exception("classcolor::Setcolor::Error occured." & ex.ToString, ex)
        Finally
            If dt IsNot Nothing Then
                dt.Dispose()
            End If
        End Try
    End Function

#End Region

End Class
