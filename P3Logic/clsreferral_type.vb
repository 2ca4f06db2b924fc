' Holds one referral_type row in memory and reads, inserts, updates and deletes it. It does this
' by building SQL text and handing it to P3DataLib.classDataLib. Each property setter raises its
' matching Changed event, and GetRecord loads through those setters, so loading a row fires every
' event once. Every database method first requires a nonzero site_id and a non-empty co_id, and
' selects the row by those two plus referral_type_id. GetRecord stores the server's read time in
' snapshot_time, which UpdateRecord later compares with the row's lastupdated, so a record should
' be fetched with GetRecord before it is updated; failures of any kind are rethrown wrapped in an
' exception naming the method.
Option Explicit On

Public Class clsreferral_type
    ''' <summary>
    ''' Each event is raised by its property's setter on every assignment, even when the value is
    ''' unchanged; direct writes to the backing fields, as InsertRecord does for m_enteredby, raise
    ''' nothing.
    ''' </summary>
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event referral_type_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Private m_referral_type_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_description As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time captured by GetRecord from the same query that reads the row; UpdateRecord
    ''' refuses to save when the stored lastupdated is later than this. It stays Nothing until a
    ''' GetRecord succeeds.
    ''' </summary>
    Private snapshot_time As String
    Public Sub New()

    End Sub
    Public Property referral_type_id() As String
        Get
            referral_type_id = m_referral_type_id
        End Get

        Set(ByVal Value As String)
            m_referral_type_id = Value
            RaiseEvent referral_type_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get

        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get

        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New EventArgs)
        End Set
    End Property
    Public Property description() As String
        Get
            description = m_description
        End Get

        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get

        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get

        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get

        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs)
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get

        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Quotes are doubled after trimming and cutting, so iLen counts the original characters. "a'bc"
    ''' with iLen 4 becomes "a''bc". An iLen of zero or less means no cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' Returns a complete SQL literal: the bare word NULL for an empty string, otherwise the text
    ''' trimmed, cut to iLen, quote-doubled and wrapped in single quotes, so "O'Neil" with iLen 0
    ''' becomes 'O''Neil'. A string of spaces is not empty, so it yields '' rather than NULL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Date needs to return NULL if incoming field is ""
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    ''' <summary>
    ''' Adds this object as a new row under the given co_id and site_id, using those arguments
    ''' rather than the co_id and site_id properties. If referral_type_id is empty, an ID is first
    ''' obtained from clsP3IDGen and assigned through the property, which raises its Changed event.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim clsDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Domain restrictions checking
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            If Len(referral_type_id) < 1 Then
                Dim clsIDGen As New clsP3IDGen
                Me.referral_type_id = clsIDGen.SetEntityID(co_id, site_id, "referral_type", "referral_type_id")
            End If
            ' Written to the field directly, so enteredby_Changed is not raised; the same user_id
            ' also fills lastuser_id below.
            m_enteredby = user_id

            strSQL = "    INSERT INTO referral_type ("
            strSQL = strSQL & "referral_type_id,"
            strSQL = strSQL & "co_id,"
            strSQL = strSQL & "site_id,"
            strSQL = strSQL & "description,"
            strSQL = strSQL & "creationdate,"
            strSQL = strSQL & "enteredby,"
            strSQL = strSQL & "lastupdated,"
            strSQL = strSQL & "lastuser_id) "
            ' INSERT ... SELECT with literal values adds exactly one row. Text values are trimmed
            ' and cut by FixSQL to 15, 4, 20 and 15 characters, so a 25-character description is
            ' stored as its first 20.
            strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_referral_type_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_description, 20) & "',"
            ' creationdate and lastupdated both come from the server clock, so the creationdate
            ' and lastupdated properties play no part in the insert.
            strSQL = strSQL & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            strSQL = strSQL & "GETDATE()" & ","
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

            clsDL.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("classreferral_type::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Saves description and enteredby for the row matching referral_type_id, co_id and site_id,
    ''' after an optimistic-concurrency check against snapshot_time; co_id, site_id and creationdate
    ''' are left unchanged.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim dt As DataTable
        Dim clsDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Domain restrictions checking

            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            ' Check that this record hasn't been changed by someone else since you started
            strSQL = "SELECT lastupdated, lastuser_id FROM referral_type "
            strSQL = strSQL & " WHERE referral_type_id = '" & Replace(Me.referral_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            dt = clsDL.GetDataTable(strSQL)
            If dt.Rows.Count < 1 Then
                ' New Record
                Dim err As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", err)
            Else
                ' Update the record
                If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                    If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim err As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", err)
                    End If
                End If
            End If
            dt = Nothing

            strSQL = "UPDATE referral_type SET "
            ' The SET clause trims the ID and cuts it to 15 characters, while the WHERE clause
            ' only doubles quotes, so an ID held with trailing spaces is matched as held and saved
            ' trimmed.
            strSQL = strSQL & "referral_type_id = '" & FixSQL(Me.m_referral_type_id, 15) & "',"
            strSQL = strSQL & "description = '" & FixSQL(Me.m_description, 20) & "',"
            strSQL = strSQL & "enteredby = '" & FixSQL(Me.m_enteredby, 15) & "',"
            ' lastupdated takes the server time, and snapshot_time is not refreshed here, so a
            ' second UpdateRecord on the same object compares against the older read time; calling
            ' GetRecord again refreshes it.
            strSQL = strSQL & "lastupdated = GETDATE(),"
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            strSQL = strSQL & " WHERE referral_type_id = '" & Replace(Me.referral_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            clsDL.ExecuteSQL(strSQL)
            Me.InDatabase = True
        Catch ex As Exception
            Throw New Exception("classreferral_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Removes the row matching the current referral_type_id within co_id and site_id. The method
    ''' itself makes no check that a row matched.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim strSQL As String
        Dim clsDL As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' Domain restrictions checking
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", err)
            End If

            strSQL = "DELETE FROM  referral_type"
            strSQL = strSQL & " WHERE referral_type_id = '" & Replace(m_referral_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            clsDL.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Looks up the row by the current referral_type_id, so that property must be set before
    ''' calling. On success every property, including referral_type_id, co_id and site_id, is
    ''' overwritten from the row, and InDatabase becomes True.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim clsDL As New P3DataLib.classDataLib(ConnectionString)
        Dim dt As DataTable
        Try
            Dim strSQL As String
            ' Domain restrictions checking
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim err As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", err)
            End If

            ' GETDATE() is read in the same query, so snapshot_time uses the server clock that
            ' also stamps lastupdated, not this machine's clock.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM referral_type WHERE referral_type_id = '" & Replace(Me.referral_type_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            dt = clsDL.GetDataTable(strSQL)

            If dt.Rows.Count < 1 Then
                ' New Record
                Dim err As New Exception
                Throw New Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & strSQL, err)
            Else

                ' Appending "" turns DBNull columns into empty strings, while site_id below maps
                ' DBNull to 0 instead.
                Me.snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
                Me.referral_type_id = dt.Rows(0).Item("referral_type_id") & ""
                Me.co_id = dt.Rows(0).Item("co_id") & ""
                Me.site_id = CLng(IIf(IsDBNull(dt.Rows(0).Item("site_id")), 0, dt.Rows(0).Item("site_id")))
                Me.description = dt.Rows(0).Item("description") & ""
                Me.creationdate = dt.Rows(0).Item("creationdate") & ""
                Me.enteredby = dt.Rows(0).Item("enteredby") & ""
                Me.lastupdated = dt.Rows(0).Item("lastupdated") & ""
                Me.lastuser_id = dt.Rows(0).Item("lastuser_id") & ""
                Me.InDatabase = True
            End If
        Catch ex As Exception
            Throw New Exception("clsreferral_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed whether the lookup succeeded or threw.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    Public Function Setreferral_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim dt As DataTable
        Dim clsDL As New P3DataLib.classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' The new number is the highest numeric tail after the co_id and site_id prefix, plus
            ' one. For co_id "AB", site 12 and an existing "AB127", the prefix "AB12" is 4
            ' characters, so right(…, 5 - 4) gives "7" and the result is "AB128". With no rows,
            ' ISNULL turns max's NULL into 0, and the result is the prefix followed by 1.
            strSQL = "SELECT ISNULL(max(convert(int,right(referral_type_id,(len(referral_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM referral_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            ' If any existing ID for this company and site has a non-numeric tail, the server's
            ' convert to int fails and the error comes back wrapped by the Catch below.
            dt = clsDL.GetDataTable(strSQL)
            ' The prefix is built from the trimmed co_id, so " ab " with site 12 and a Total of 3
            ' gives "AB123". UCase applies to the whole result, so lowercase company codes produce
            ' uppercase IDs.
            Return UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dt.Rows(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classreferral_type::Setreferral_type::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()
        End Try

    End Function
End Class
