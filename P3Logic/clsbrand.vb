Imports System.Data.Sql
Imports P3DataLib
''' <summary>
''' Holds one brand row in memory and moves it to and from the brand table by building SQL text and
''' handing it to classDataLib. GetRecord, InsertRecord and UpdateRecord each store the database
''' server's current time in snapshot_time. UpdateRecord compares the row's lastupdated column with
''' that time and refuses to write if the row changed afterwards, so an object should be loaded or
''' inserted before it is updated. Every database method first rejects an empty co_id, and any
''' failure is rethrown as a new Exception that wraps the original one.
''' </summary>
Public Class clsbrand
    ''' <summary>
    ''' Each property setter raises its Changed event on every assignment, even when the new value
    ''' equals the old one; GetRecord assigns through the properties, so loading a record raises all
    ''' seven events.
    ''' </summary>
    Public Event co_id_Changed As System.EventHandler
    Public Event manufacturer_Changed As System.EventHandler
    Public Event brand_id_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler

    ''' <summary>
    ''' Backing fields start as empty strings rather than Nothing, so the Len and Trim calls below
    ''' work on a fresh object.
    ''' </summary>
    Private m_brand_id As String = ""
    Private m_co_id As String = ""
    Private m_manufacturer As String = ""
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' Set to True by GetRecord and UpdateRecord; InsertRecord never sets it and DeleteRecord never
    ''' clears it.
    ''' </summary>
    Public InDatabase As Boolean = False ' Persistence indicator
    ''' <summary>
    ''' Text form of the server's GETDATE() value, captured after each read or write; it has no
    ''' value until one of those methods has run on this object.
    ''' </summary>
    Private snapshot_time As String    ' record last update snapshot 

    '******************************************************************
    Public Property brand_id() As String
        '*******************************************************************************
        Get
            Return m_brand_id
        End Get
        Set(ByVal Value As String)
            m_brand_id = Value
            RaiseEvent brand_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property co_id() As String
        '*******************************************************************************
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property manufacturer() As String
        '*******************************************************************************
        Get
            Return m_manufacturer
        End Get
        Set(ByVal Value As String)
            m_manufacturer = Value
            RaiseEvent manufacturer_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property creationdate() As String
        '*******************************************************************************
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property enteredby() As String
        '*******************************************************************************
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property lastupdated() As String
        '*******************************************************************************
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    '******************************************************************
    Public Property lastuser_id() As String
        '*******************************************************************************
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    ''' <summary>
    ''' Trims, optionally cuts to iLen characters, then doubles single quotes so the text can sit
    ''' inside a quoted SQL literal. Because the cut happens before the doubling, the result can be
    ''' longer than iLen: FixSQL("O'Brien", 7) keeps all seven characters and returns the
    ''' eight-character O''Brien. With iLen of zero or less nothing is cut.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Purpose: prepare string for input to SQL database
        '***************************************************************************************
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Trim(Replace(strIn, "'", "''"))
        End If
    End Function

    ''' <summary>
    ''' An empty input becomes the bare SQL keyword NULL; any other input becomes a quoted literal,
    ''' built with the same trimming, truncation and quote-doubling as FixSQL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Purpose: prepare string for input to SQL database
        '***************************************************************************************
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Writes the object's brand_id and manufacturer under the co_id argument, not the co_id
    ''' property. creationdate and lastupdated both come from the server clock, and user_id is
    ''' stored as both enterer and last user.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        '******************************************************************************************************
        '   Purpose:   Register a brand in the Domain
        '   Inputs:    co_id, user_id
        '   Outputs:   row added to brand table
        '   Conditions: Input parameter co_id must not be empty
        '****************************************************************************************************
        Dim cmdTmp As String
        Dim dbDataLayer As New classDataLib(ConnectionString)

        Try
            Dim tmpID As clsP3IDGen
            ' Len of Nothing is 0, so a missing co_id is rejected as well as an empty one; the
            ' Catch below wraps this message inside the classbrand::InsertRecord error.
            If Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            ' Set brand ID
            If Len(brand_id) < 1 Then
                tmpID = New clsP3IDGen
                ' Assigned through the property, so brand_id_Changed fires; an id already set on
                ' the object is inserted as it stands.
                brand_id = tmpID.SetEntityID(co_id, 0, "brand", "brand_id")
            End If

            ' Set user ID
            m_enteredby = user_id

            ' m_enteredby was set directly on the field just above, so no enteredby_Changed event
            ' is raised for it.
            cmdTmp = "    INSERT INTO brand ("
            cmdTmp = cmdTmp & "brand_id,"
            cmdTmp = cmdTmp & "co_id,"
            cmdTmp = cmdTmp & "manufacturer,"
            cmdTmp = cmdTmp & "creationdate,"
            cmdTmp = cmdTmp & "enteredby,"
            cmdTmp = cmdTmp & "lastupdated,"
            cmdTmp = cmdTmp & "lastuser_id) "

            cmdTmp = cmdTmp & " SELECT "
            cmdTmp = cmdTmp & "'" & FixSQL(Me.m_brand_id, 15) & "',"
            ' Columns are cut to fixed widths: co_id to 4 characters, manufacturer to 25, and the
            ' ids to 15. Longer values are truncated without any error.
            cmdTmp = cmdTmp & "'" & FixSQL(co_id, 4) & "',"
            cmdTmp = cmdTmp & "'" & FixSQL(Me.m_manufacturer, 25) & "',"
            cmdTmp = cmdTmp & "GETDATE(),"
            cmdTmp = cmdTmp & "'" & FixSQL(Me.m_enteredby, 15) & "',"
            cmdTmp = cmdTmp & "GETDATE(),"
            cmdTmp = cmdTmp & "'" & FixSQL(user_id, 15) & "'"

            dbDataLayer.ExecuteSQL(cmdTmp)
            ' Read in a separate query after the insert, so the snapshot is no earlier than the
            ' stored lastupdated, and an UpdateRecord right after this one passes the change
            ' check.
            snapshot_time = dbDataLayer.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
        Catch ex As Exception
            Throw New Exception("classbrand::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub

    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        '******************************************************************************************************
        '   Purpose:   Update a brand
        '****************************************************************************************************
        Dim cmdTmp As String
        Dim dt As DataTable
        Dim dbDataLayer As New classDataLib(ConnectionString)

        Try
            If Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            ' First we have to check if the record has been updated by another user and not saved
            ' after we read it but before this snapshot
            cmdTmp = "SELECT lastupdated, lastuser_id FROM brand "
            ' Only quotes are doubled here, with no trimming or cutting, so the WHERE clause must
            ' match the stored brand_id exactly.
            cmdTmp = cmdTmp & " WHERE brand_id = '" & Replace(brand_id, "'", "''") & "'"
            cmdTmp = cmdTmp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            dt = dbDataLayer.GetDataTable(cmdTmp)

            If dt.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", e)
            End If

            ' If so simply report that the record was changed by another user
            If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
                ' A strictly later time means someone else wrote the row after this object's
                ' snapshot. For example, a snapshot of 10:00:05 against a lastupdated of 10:00:07
                ' throws and names that lastuser_id, while equal times pass.
                If CDate(dt.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim e As New Exception
                    Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                End If
            End If

            dt = Nothing
            ' Make sure that the don't mistakenly reset the original enterer
            cmdTmp = "UPDATE brand SET "
            ' co_id and creationdate are never rewritten. enteredby is written back from the
            ' object, so it keeps the original enterer only if the object was loaded first.
            cmdTmp = cmdTmp & "brand_id = '" & FixSQL(Me.m_brand_id, 15) & "',"
            cmdTmp = cmdTmp & "manufacturer = '" & FixSQL(Me.m_manufacturer, 25) & "',"
            cmdTmp = cmdTmp & "enteredby = '" & FixSQL(Me.m_enteredby, 15) & "',"
            cmdTmp = cmdTmp & "lastupdated = GETDATE(),"
            cmdTmp = cmdTmp & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            cmdTmp = cmdTmp & " WHERE brand_id = '" & Replace(brand_id, "'", "''") & "'"
            cmdTmp = cmdTmp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dbDataLayer.ExecuteSQL(cmdTmp)
            ' Refreshing the snapshot lets the same object update again without tripping its own
            ' earlier write.
            snapshot_time = dbDataLayer.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            InDatabase = True
        Catch ex As Exception
            Throw New Exception("classbrand::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub

    ''' <summary>
    ''' Deletes by the field m_brand_id together with the co_id argument. The in-memory values and
    ''' InDatabase are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        '******************************************************************************************************
        '   Purpose:    Delete a brand
        '****************************************************************************************************
        Dim cmdTmp As String
        Dim dbDataLayer As New classDataLib(ConnectionString)

        Try
            If Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If


            cmdTmp = "DELETE FROM  brand"
            cmdTmp = cmdTmp & " WHERE brand_id = '" & Replace(m_brand_id, "'", "''") & "'"
            cmdTmp = cmdTmp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dbDataLayer.ExecuteSQL(cmdTmp)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' brand_id must already be set on the object, because it selects the row. The snapshot time is
    ''' taken in the same SELECT as the row data.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        '******************************************************************************************************
        '   Purpose:    Read a brand
        '****************************************************************************************************
        Dim cmdTmp As String
        Dim dbDataLayer As New classDataLib(ConnectionString)
        Dim dt As DataTable

        Try
            If Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If

            cmdTmp = "SELECT *,GETDATE() AS snapshot_time FROM brand WHERE brand_id = '" & Replace(brand_id, "'", "''") & "'"
            cmdTmp = cmdTmp & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            dt = dbDataLayer.GetDataTable(cmdTmp)
            If dt.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & cmdTmp, e)
            End If

            ' The snapshot is stored before the property assignments, which raise Changed events.
            snapshot_time = dt.Rows(0).Item("snapshot_time") & ""
            brand_id = dt.Rows(0).Item("brand_id") & ""
            ' Me is needed here because the co_id parameter hides the property of the same name.
            Me.co_id = dt.Rows(0).Item("co_id") & ""
            manufacturer = dt.Rows(0).Item("manufacturer") & ""
            creationdate = dt.Rows(0).Item("creationdate") & ""
            enteredby = dt.Rows(0).Item("enteredby") & ""
            lastupdated = dt.Rows(0).Item("lastupdated") & ""
            lastuser_id = dt.Rows(0).Item("lastuser_id") & ""

            InDatabase = True
        Catch ex As Exception
            Throw New Exception("clsbrand::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' If GetDataTable threw, dt is still Nothing and nothing is disposed.
            If Not dt Is Nothing Then dt.Dispose()
        End Try
    End Sub

    ''' <summary>
    ''' Builds the next id as co_id, then site_id, then a sequence number. Inside the SQL, co_id and
    ''' site_id refer to each row's own columns, so the part of brand_id after that prefix is read
    ''' as an integer. The highest such number plus one is used, or 1 when no rows match. Example:
    ''' with co_id AB, site_id 3 and existing ids AB31 and AB32, the prefix is 3 characters long, so
    ''' the suffixes are 1 and 2 and the result is AB33.
    ''' </summary>
    Public Function SetbrandID(ByVal co_id As String, ByVal site_id As Long) As String
        '**********************************************************************************
        '   Purpose:    Get a new ID
        '
        '   New v 1.7.7 
        '**********************************************************************************
        Dim dt As DataTable
        Dim cmdTmp As String
        Dim dbDataLayer As New classDataLib(ConnectionString)

        Try
            cmdTmp = "SELECT ISNULL(max(convert(int,right(brand_id,(len(brand_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 " & _
                        "AS Total FROM brand WHERE site_id = " & site_id & _
                        " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            ' If any matching brand_id has a suffix that is not numeric, the SQL conversion fails
            ' and the error is rethrown wrapped.
            dt = dbDataLayer.GetDataTable(cmdTmp)

            ' Trim turns the Long site_id into text, and the whole id is uppercased, so a
            ' lowercase co_id still produces an uppercase prefix.
            SetbrandID = UCase(Trim(co_id) & Trim(site_id) & Trim(dt.Rows(0).Item("Total") & ""))

        Catch ex As Exception
            Throw New Exception("classbrand::Setbrand::Error occured." & ex.ToString, ex)
        Finally
            If Not dt Is Nothing Then dt.Dispose()

        End Try
    End Function

End Class
