Imports P3DataLib
''' <summary>
''' Holds one relationship row in memory, identified by relationship_id together with co_id and
''' site_id. GetRecord fills it and records the server time of the read, and UpdateRecord uses that
''' time to refuse saving over a newer change.
''' </summary>
Public Class clsrelationship
    ''sets default values
    Public Sub New()
        MyBase.New()
    End Sub
    ''' <summary>
    ''' Every property setter raises its matching _Changed event on each assignment, even when the
    ''' value is the same. GetRecord assigns all eight properties through their setters, so loading
    ''' a record raises all eight events.
    ''' </summary>
    Public Event co_id_Changed As EventHandler
    Public Event relationship_id_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Private m_relationship_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_description As String = ""

    ''' <summary>
    ''' Dates are kept as the text read from the database. InsertRecord and UpdateRecord never send
    ''' m_creationdate or m_lastupdated and let GETDATE() fill those columns instead.
    ''' </summary>
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""

    Private m_lastuser_id As String = ""


    ''' <summary>
    ''' Only GetRecord and UpdateRecord set this to True. InsertRecord and DeleteRecord leave it as
    ''' it was.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time captured by GetRecord. When the stored row has a lastupdated value, UpdateRecord
    ''' compares it against this, so GetRecord must run on the same object before UpdateRecord.
    ''' </summary>
    Private snapshot_time As String
    Public Property relationship_id() As String
        Get
            relationship_id = m_relationship_id
        End Get
        Set(ByVal Value As String)
            m_relationship_id = Value
            RaiseEvent relationship_id_Changed(Me, New System.EventArgs)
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
    ''' Trims the input, cuts it to iLen characters when iLen &gt; 0, then doubles single quotes so
    ''' the value fits inside a quoted SQL literal. Example: "  O'Neil  " with 4 becomes "O'Neil",
    ''' then "O'Ne", then "O''Ne". Because quotes are doubled after the cut, the result can be
    ''' longer than iLen.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If (iLen) > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    ''' <summary>
    ''' Writes this object as a new row. The caller's user_id becomes both enteredby and
    ''' lastuser_id, and the server sets creationdate and lastupdated.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim tmpData As classDataLib
        tmpData = New classDataLib(ConnectionString)
        Try
            Dim SQLIns As String

            ' Or evaluates both sides, so a site_id of 0 or an empty co_id is rejected. The throw
            ' is caught below and wrapped again, so callers see this text inside the InsertRecord
            ' message.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            ' An ID is generated only when none is set. It is assigned through the property, so
            ' relationship_id_Changed fires.
            If Len(relationship_id) < 1 Then
                Dim m_ID As New clsP3IDGen
                relationship_id = m_ID.SetEntityID(co_id, site_id, "relationship", "relationship_id")

            End If
            ' Assigned to the field, so enteredby_Changed is not raised.
            m_enteredby = user_id


            SQLIns = "    INSERT INTO relationship ("
            SQLIns = SQLIns & "relationship_id,"
            SQLIns = SQLIns & "co_id,"
            SQLIns = SQLIns & "site_id,"
            SQLIns = SQLIns & "description,"
            SQLIns = SQLIns & "creationdate,"
            SQLIns = SQLIns & "enteredby,"
            SQLIns = SQLIns & "lastupdated,"
            SQLIns = SQLIns & "lastuser_id) "
            ' INSERT ... SELECT with constant values adds exactly one row. The lengths 15, 4, 30
            ' and 15 cap each text value before its quotes are doubled.
            SQLIns = SQLIns & " SELECT "
            SQLIns = SQLIns & "'" & FixSQL(m_relationship_id, 15) & "',"
            SQLIns = SQLIns & "'" & FixSQL(co_id, 4) & "',"
            ' site_id is numeric and is placed without quotes.
            SQLIns = SQLIns & "" & site_id & ","
            SQLIns = SQLIns & "'" & FixSQL(m_description, 30) & "',"
            SQLIns = SQLIns & "GETDATE(),"
            SQLIns = SQLIns & "'" & FixSQL(m_enteredby, 15) & "',"
            SQLIns = SQLIns & "GETDATE(),"
            SQLIns = SQLIns & "'" & FixSQL(user_id, 15) & "'"

            tmpData.ExecuteSQL(SQLIns)

        Catch ex As Exception
            Throw New Exception("classrelationship::InsertRecord::Error occured." & ex.ToString(), ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves in-memory changes after an optimistic check against concurrent edits. co_id, site_id
    ''' and creationdate are not changed, and enteredby is rewritten from memory.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim tmpData As classDataLib
        tmpData = New classDataLib(ConnectionString)
        Dim SQLUp As String
        Dim tmpTTable As DataTable
        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            SQLUp = "SELECT lastupdated, lastuser_id FROM relationship "
            ' The WHERE key uses relationship_id as held in the object, with only quotes doubled.
            ' It is not trimmed or cut the way FixSQL treats it in the SET clause.
            SQLUp = SQLUp & " WHERE relationship_id = '" & Replace(relationship_id, "'", "''") & "'"
            SQLUp = SQLUp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLUp = SQLUp & " AND site_id = " & site_id & " "

            tmpTTable = tmpData.GetDataTable(SQLUp)
            If tmpTTable.Rows.Count < 1 Then
                Dim ex As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex)
            End If
            ' A NULL lastupdated becomes "" through & "" and skips the check. Example: if
            ' snapshot_time is 10:00 and the stored lastupdated is 10:05, the update is refused
            ' and names the last user; if it is 09:59, the update goes ahead.
            If Len(tmpTTable.Rows(0).Item("lastupdated") & "") > 1 Then
                If CDate(tmpTTable.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & tmpTTable.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            tmpTTable = Nothing

            SQLUp = "UPDATE relationship SET "
            SQLUp = SQLUp & "relationship_id = '" & FixSQL(m_relationship_id, 15) & "',"
            SQLUp = SQLUp & "description = '" & FixSQL(m_description, 30) & "',"
            SQLUp = SQLUp & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Setting server time here makes any other object that read the row earlier fail its
            ' check. snapshot_time is not refreshed, so a second UpdateRecord on this same object
            ' fails too unless GetRecord runs again in between.
            SQLUp = SQLUp & "lastupdated = GETDATE(),"
            SQLUp = SQLUp & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            SQLUp = SQLUp & " WHERE relationship_id = '" & Replace(relationship_id, "'", "''") & "'"
            SQLUp = SQLUp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLUp = SQLUp & " AND site_id = " & site_id & " "
            tmpData.ExecuteSQL(SQLUp)
            'bool indatabase is now true since it has to be in the database to be updated
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classrelationship::UpdateRecord::Error occured." & ex.ToString(), ex)

        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Removes the row matching m_relationship_id, co_id and site_id with no concurrency check.
    ''' InDatabase is not reset.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim tmpData As classDataLib
        tmpData = New classDataLib(ConnectionString)
        Try
            Dim SQLDel As String
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception()
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            SQLDel = "DELETE FROM  relationship"
            SQLDel = SQLDel & " WHERE relationship_id = '" & Replace(m_relationship_id, "'", "''") & "'"
            SQLDel = SQLDel & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLDel = SQLDel & " AND site_id = " & site_id & " "

            tmpData.ExecuteSQL(SQLDel)
        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString(), ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Loads the row for the current relationship_id into this object and sets InDatabase. Both the
    ''' domain check and a missing row raise errors, which are wrapped with this method's name.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim tmpData As classDataLib
        tmpData = New classDataLib(ConnectionString)
        Dim tmpRTable As DataTable
        Try
            Dim SQLGet As String


            If site_id < 1 Or Len(co_id) < 1 Then
                Dim ex As New Exception()
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If

            ' GETDATE() is read in the same query as the row. snapshot_time therefore comes from
            ' the same server clock that writes lastupdated, which keeps the comparison in
            ' UpdateRecord consistent.
            SQLGet = "SELECT *,GETDATE() AS snapshot_time FROM relationship WHERE relationship_id = '" & Replace(relationship_id, "'", "''") & "'"
            SQLGet = SQLGet & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQLGet = SQLGet & " AND site_id = " & site_id & " "

            tmpRTable = tmpData.GetDataTable(SQLGet)
            If tmpRTable.Rows.Count < 1 Then
                Dim ex As New Exception()
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQLGet, ex)
            End If
            'store the snapshot_time in the attribute
            snapshot_time = tmpRTable.Rows(0).Item("snapshot_time") & ""

            relationship_id = tmpRTable.Rows(0).Item("relationship_id") & ""
            ' Me is required because the co_id parameter shadows the property. Without it, only
            ' the parameter would change.
            Me.co_id = tmpRTable.Rows(0).Item("co_id") & ""
            ' A NULL site_id becomes 0.
            Me.site_id = IIf(IsDBNull(tmpRTable.Rows(0).Item("site_id")), 0, tmpRTable.Rows(0).Item("site_id"))

            ' Appending "" turns DBNull into an empty string instead of failing the assignment to
            ' a String property.
            description = tmpRTable.Rows(0).Item("description") & ""


            creationdate = tmpRTable.Rows(0).Item("creationdate") & ""
            enteredby = tmpRTable.Rows(0).Item("enteredby") & ""
            lastupdated = tmpRTable.Rows(0).Item("lastupdated") & ""
            lastuser_id = tmpRTable.Rows(0).Item("lastuser_id") & ""
            'bool indatabase is now true since it has to be in the database to be updated
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsrelationship::GetRecord::Error occured." & ex.ToString(), ex)
        Finally
            ' Runs on success and failure alike. tmpRTable is still Nothing if the query itself
            ' threw.
            If tmpRTable IsNot Nothing Then
                tmpRTable.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns the next ID as co_id, then site_id, then a counter. The SQL strips the co_id+site_id
    ''' prefix length from each stored ID, converts the rest to int and takes the maximum plus one,
    ''' or 1 when none exist. Example: co_id "AB", site_id 3, existing "AB37" and "AB312" give a
    ''' prefix length of 3, suffixes 7 and 12, and a result of "AB313". A non-numeric suffix makes
    ''' the convert fail, and that error is rethrown.
    ''' </summary>
    Public Function SetrelationshipID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim tmpData As classDataLib
        Dim tmpTTable As DataTable
        tmpData = New classDataLib(ConnectionString)
        Try
            Dim SQLGet As String
            SQLGet = "SELECT ISNULL(max(convert(int,right(relationship_id,(len(relationship_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM relationship WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            tmpTTable = tmpData.GetDataTable(SQLGet)
            ' Trim(site_id) converts the Long to text, and UCase upper-cases the whole ID.
            SetrelationshipID = UCase(Trim(co_id) & Trim(site_id) & Trim(tmpTTable.Rows(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classrelationship::Setrelationship::Error occured." & ex.ToString(), ex)
        Finally
            If tmpTTable IsNot Nothing Then
                tmpTTable.Dispose()
            End If
        End Try
    End Function
End Class
