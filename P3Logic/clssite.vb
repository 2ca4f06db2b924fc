' Holds one row of the site table, keyed by co_id and site_id, and moves it to and from the
' database. The SQL text is built by string concatenation and run through P3DataLib.classDataLib.
' Each property setter stores its value and raises a matching Changed event. GetRecord fills every
' property and records the server time of the read in snapshot_time; UpdateRecord compares that
' time with the stored lastupdated, so GetRecord must run on the same instance first. Every
' database method wraps any failure, its own checks included, in a new exception carrying the
' original ex.ToString text.
Option Strict Off
Option Explicit On

Imports P3Logic.basLogic

Public Class clssite
   Private m_site_id As Long = 0
   Private m_co_id As String = ""
   Private m_description As String = ""
   Private m_address1 As String = ""
   Private m_address2 As String = ""
   Private m_city As String = ""
   Private m_state As String = ""
   Private m_zip As String = ""
   Private m_phone As String = ""
   Private m_contact As String = ""
   Private m_contact_phone As String = ""
   Private m_contact_title As String = ""
   Private m_p_manager_id As String = ""
   Private m_creationdate As String = ""
   Private m_enteredby As String = ""
   Private m_lastupdated As String = ""
   Private m_lastuser_id As String = ""
   ''' <summary>
   ''' Set to True by GetRecord after it loads a row and by UpdateRecord after its UPDATE runs;
   ''' nothing in this class sets it back to False.
   ''' </summary>
   Public InDatabase As Boolean = False
   ''' <summary>
   ''' Server time returned by the last GetRecord query. It stays Nothing until GetRecord has run,
   ''' and UpdateRecord reads it for the changed-since-read check.
   ''' </summary>
   Private snapshot_time As String
   ''' <summary>
   ''' Each property has one event of this kind, raised by its setter with Me as sender and an empty
   ''' EventArgs; assigning the m_ field directly raises nothing.
   ''' </summary>
   Public Event address2_Changed As EventHandler

   Public Event co_id_Changed As EventHandler

   Public Event description_Changed As EventHandler

   Public Event p_manager_id_Changed As EventHandler

   Public Event creationdate_Changed As EventHandler

   Public Event address1_Changed As EventHandler

   Public Event lastupdated_Changed As EventHandler

   Public Event state_Changed As EventHandler

   Public Event enteredby_Changed As EventHandler

   Public Event zip_Changed As EventHandler

   Public Event lastuser_id_Changed As EventHandler

   Public Event site_id_Changed As EventHandler

   Public Event phone_Changed As EventHandler

   Public Event contact_Changed As EventHandler

   Public Event contact_phone_Changed As EventHandler

   Public Event contact_title_Changed As EventHandler

   Public Event city_Changed As EventHandler

   ''' <summary>
   ''' Every setter raises its event on every assignment, even when the new value equals the old
   ''' one, so GetRecord fires all seventeen events once per load.
   ''' </summary>
   Public Property site_id() As Long
      Get
         site_id = m_site_id
      End Get
      Set(ByVal Value As Long)
         m_site_id = Value
         RaiseEvent site_id_Changed(Me, New System.EventArgs)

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
   Public Property description() As String
      Get
         description = m_description
      End Get
      Set(ByVal Value As String)
         m_description = Value
         RaiseEvent description_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property address1() As String
      Get
         address1 = m_address1
      End Get
      Set(ByVal Value As String)
         m_address1 = Value
         RaiseEvent address1_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property address2() As String
      Get
         address2 = m_address2
      End Get
      Set(ByVal Value As String)
         m_address2 = Value
         RaiseEvent address2_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property city() As String
      Get
         city = m_city
      End Get
      Set(ByVal Value As String)
         m_city = Value
         RaiseEvent city_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property state() As String
      Get
         state = m_state
      End Get
      Set(ByVal Value As String)
         m_state = Value
         RaiseEvent state_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property zip() As String
      Get
         zip = m_zip
      End Get
      Set(ByVal Value As String)
         m_zip = Value
         RaiseEvent zip_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property phone() As String
      Get
         phone = m_phone
      End Get
      Set(ByVal Value As String)
         m_phone = Value
         RaiseEvent phone_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property contact() As String
      Get
         contact = m_contact
      End Get
      Set(ByVal Value As String)
         m_contact = Value
         RaiseEvent contact_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property contact_phone() As String
      Get
         contact_phone = m_contact_phone
      End Get
      Set(ByVal Value As String)
         m_contact_phone = Value
         RaiseEvent contact_phone_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property contact_title() As String
      Get
         contact_title = m_contact_title
      End Get
      Set(ByVal Value As String)
         m_contact_title = Value
         RaiseEvent contact_title_Changed(Me, New System.EventArgs)

      End Set
   End Property
   Public Property p_manager_id() As String
      Get
         p_manager_id = m_p_manager_id
      End Get
      Set(ByVal Value As String)
         m_p_manager_id = Value
         RaiseEvent p_manager_id_Changed(Me, New System.EventArgs)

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
   ''' With iLen above zero the text is trimmed and cut before quotes are doubled, so "  O'Brien  "
   ''' with 4 becomes "O'Br" and then "O''Br", five characters. The limit counts characters before
   ''' doubling.
   ''' </summary>
   Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
      ' Makes record safe for SQL DML

      If iLen > 0 Then
         ' Length specified
         FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
      Else
         ' No length specified
         FixSQL = Trim(Replace(strIn, "'", "''"))
      End If

   End Function
   Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
      ' Returns date value for SQL DML

      If strIn = "" Then
         FixDate = "NULL"
      Else
         FixDate = "'" & FixSQL(strIn, iLen) & "'"
      End If

   End Function
   ''' <summary>
   ''' Gets a new site_id from clsP3IDGen, stores it in the site_id property and inserts the current
   ''' field values. user_id is used both as enteredby and as lastuser_id.
   ''' </summary>
   Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

      ' --------------------------------------------------
      ' SUB: InsertRecord
      ' --------------------------------------------------
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Try

         Dim strSQL As String
         Dim objIDGen As clsP3IDGen
         ' An empty or Nothing co_id gives Len 0 and throws here, before any ID is generated; the
         ' Catch below then wraps this message too.
         If Len(site_id) < 1 Or Len(co_id) < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", p3ex)
         End If
         objIDGen = New clsP3IDGen
         ' The value passed in is only an input to SetEntityID; the ID it returns replaces it and
         ' is what the INSERT writes.
         site_id = CLng(objIDGen.SetEntityID(co_id, site_id, "site", "site_id"))
         ' Going through the property raises site_id_Changed, so listeners see the generated ID.
         Me.site_id = site_id
         ' Writes the field directly, so enteredby_Changed is not raised for this change.
         m_enteredby = user_id
         ' INSERT ... SELECT with a value list and no FROM produces exactly one row in SQL Server.
         strSQL = "    INSERT INTO site ("
         strSQL = strSQL & "site_id,"
         strSQL = strSQL & "co_id,"
         strSQL = strSQL & "description,"
         strSQL = strSQL & "address1,"
         strSQL = strSQL & "address2,"
         strSQL = strSQL & "city,"
         strSQL = strSQL & "state,"
         strSQL = strSQL & "zip,"
         strSQL = strSQL & "phone,"
         strSQL = strSQL & "contact,"
         strSQL = strSQL & "contact_phone,"
         strSQL = strSQL & "contact_title,"
         strSQL = strSQL & "p_manager_id,"
         strSQL = strSQL & "creationdate,"
         strSQL = strSQL & "enteredby,"
         strSQL = strSQL & "lastupdated,"
         strSQL = strSQL & "lastuser_id) "

         strSQL = strSQL & " SELECT "
         strSQL = strSQL & "" & CStr(site_id) & ","
         ' The co_id argument is written, not the m_co_id field, trimmed and cut to 4 characters.
         strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
         strSQL = strSQL & "'" & FixSQL(m_description, 50) & "',"
         strSQL = strSQL & "'" & FixSQL(m_address1, 35) & "',"
         strSQL = strSQL & "'" & FixSQL(m_address2, 35) & "',"
         strSQL = strSQL & "'" & FixSQL(m_city, 30) & "',"
         strSQL = strSQL & "'" & FixSQL(m_state, 2) & "',"
         strSQL = strSQL & "'" & FixSQL(m_zip, 15) & "',"
         strSQL = strSQL & "'" & FixSQL(m_phone, 15) & "',"
         strSQL = strSQL & "'" & FixSQL(m_contact, 15) & "',"
         strSQL = strSQL & "'" & FixSQL(m_contact_phone, 15) & "',"
         strSQL = strSQL & "'" & FixSQL(m_contact_title, 15) & "',"
         strSQL = strSQL & "'" & FixSQL(m_p_manager_id, 15) & "',"
         ' Both creationdate and lastupdated take the same server time, so a fresh row's
         ' lastupdated equals its creation time.
         strSQL = strSQL & "GETDATE(),"
         strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
         strSQL = strSQL & "GETDATE(),"
         strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"

         db.ExecuteSQL(strSQL)

      Catch ex As Exception
         ' The new message repeats the full text of the caught exception, and the caught exception
         ' is also kept as InnerException.
         Throw New Exception("classsite::InsertRecord::Error occured." & ex.ToString, ex)
      End Try

   End Sub
   ''' <summary>
   ''' Saves the current fields over the stored row only if the row has not been saved again since
   ''' GetRecord read it on this instance.
   ''' </summary>
   Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)


      ' --------------------------------------------------
      ' SUB: UpdateRecord
      ' --------------------------------------------------
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Try
         Dim r As System.Data.DataTable
         Dim strSQL As String

         If Len(site_id) < 1 Or Len(co_id) < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", p3ex)
         End If

         ' Reads the stored lastupdated and lastuser_id for the optimistic check before writing
         ' anything.
         strSQL = "SELECT lastupdated, lastuser_id FROM site "
         strSQL = strSQL & " WHERE site_id = '" & site_id & "'"
         strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
         strSQL = strSQL & " AND site_id = " & site_id & " "

         r = db.GetDataTable(strSQL)
         ' No matching row means there is nothing to update, so the method stops here rather than
         ' running an UPDATE that would touch no rows.
         If r.Rows.Count < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Update_Record: Record not found in database! ", p3ex)
         End If

         ' Check to see if row has been updated (changed) since last SELECT
         If CStr(r.Rows(0)("lastupdated") & "").Length > 1 Then
            ' The full date and time of day are compared, so a save made after the read, even
            ' later on the same day, stops the update.
            If CDate(CStr(r.Rows(0)("lastupdated") & "")) > CDate(snapshot_time) Then
               ' Example: GetRecord ran at 10:00:00 and another save set lastupdated to 10:05:00.
               ' Since 10:05 is later than 10:00, this throws and names the lastuser_id stored by
               ' that save. A row whose lastupdated is empty or NULL skips the check.
               Dim p3ex As New Exception
               Throw New Exception("Update_Record: This record has been changed by [" & r.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", p3ex)
            End If
         End If
         r = Nothing

         ' co_id, site_id and creationdate are not in the SET list, so an update never moves a row
         ' to another key or changes its creation time.
         strSQL = "UPDATE site SET "
         strSQL = strSQL & "description = '" & FixSQL(m_description, 50) & "',"
         strSQL = strSQL & "address1 = '" & FixSQL(m_address1, 35) & "',"
         strSQL = strSQL & "address2 = '" & FixSQL(m_address2, 35) & "',"
         strSQL = strSQL & "city = '" & FixSQL(m_city, 30) & "',"
         strSQL = strSQL & "state = '" & FixSQL(m_state, 2) & "',"
         strSQL = strSQL & "zip = '" & FixSQL(m_zip, 15) & "',"
         strSQL = strSQL & "phone = '" & FixSQL(m_phone, 15) & "',"
         strSQL = strSQL & "contact = '" & FixSQL(m_contact, 15) & "',"
         strSQL = strSQL & "contact_phone = '" & FixSQL(m_contact_phone, 15) & "',"
         strSQL = strSQL & "contact_title = '" & FixSQL(m_contact_title, 15) & "',"
         strSQL = strSQL & "p_manager_id = '" & FixSQL(m_p_manager_id, 15) & "',"
         strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
         ' Stamping the server time here means any other instance that read the row before this
         ' moment will fail its own check on its next UpdateRecord.
         strSQL = strSQL & "lastupdated = GETDATE(),"
         strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

         ' WHERE clause
         strSQL = strSQL & " WHERE site_id = '" & site_id & "'"
         strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
         strSQL = strSQL & " AND site_id = " & site_id & " "

         db.ExecuteSQL(strSQL)
         ' snapshot_time is not refreshed here, so a second UpdateRecord on this instance will
         ' fail its check: the stored lastupdated is now later than the snapshot. GetRecord must
         ' be called again first.
         InDatabase = True

      Catch ex As Exception
         Throw New Exception("classsite::UpdateRecord::Error occured." & ex.ToString, ex)
      Finally

      End Try

   End Sub
   ''' <summary>
   ''' Removes the row matching co_id and site_id; user_id is not used in the statement.
   ''' </summary>
   Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

      ' --------------------------------------------------
      ' SUB: DeleteRecord
      ' --------------------------------------------------
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Try

         Dim strSQL As String

         If Len(site_id) < 1 Or Len(co_id) < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", p3ex)
         End If

         strSQL = "DELETE FROM  site"
         strSQL = strSQL & " WHERE site_id = '" & site_id & "'"
         strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
         strSQL = strSQL & " AND site_id = " & site_id & " "

         db.ExecuteSQL(strSQL)

      Catch ex As Exception
         Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
      Finally

      End Try
   End Sub
   ''' <summary>
   ''' Returns the matching rows as a DataTable without touching any field or property of this
   ''' instance.
   ''' </summary>
   Public Function GetAllInDataTable(ByVal co_id As String, ByVal site_id As Long) As System.Data.DataTable

      ' --------------------------------------------------
      ' SUB: GetAllInDataTable
      ' --------------------------------------------------
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Try
         Dim strSQL As String
         Dim r As System.Data.DataTable

         strSQL = "SELECT * FROM site WHERE co_id = '" & Replace(co_id, "'", "''") & "' AND site_id = " & site_id & ""

         r = db.GetDataTable(strSQL)
         ' An empty result is treated as an error, and the message includes the SQL that was run.
         If r.Rows.Count < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Record(s) not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, p3ex)
         End If

         ' The table is returned undisposed, so the caller owns it.
         Return r
      Catch ex As Exception
         Throw New Exception("classsite::GetAllInDataTable::Error occured." & ex.ToString, ex)
      Finally
         db = Nothing
      End Try
   End Function
   ''' <summary>
   ''' Loads the single row for co_id and site_id into this instance's properties and records when
   ''' it was read.
   ''' </summary>
   Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

      ' --------------------------------------------------
      ' SUB: GetRecord
      ' --------------------------------------------------
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Dim r As System.Data.DataTable = Nothing
      Try
         Dim strSQL As String

         If Len(site_id) < 1 Or Len(co_id) < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Get_Record: Domain restrictions missing (site_id and or co_id)! ", p3ex)
         End If

         ' GETDATE() is taken from the same server clock that stamps lastupdated on save, so
         ' UpdateRecord compares two times from one clock.
         strSQL = "SELECT *,GETDATE() AS snapshot_time FROM site WHERE "
         strSQL = strSQL & " co_id = '" & Replace(co_id, "'", "''") & "' "
         strSQL = strSQL & " AND site_id = " & CStr(site_id) & " "

         r = db.GetDataTable(strSQL)
         If r.Rows.Count < 1 Then
            Dim p3ex As New Exception
            Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, p3ex)
         End If

         ' Values go through the property setters, so each Changed event fires as the row is
         ' copied in.
         With Me
            ' Stored before the other fields, so it reflects the server time of this same query;
            ' CStr turns it into text that UpdateRecord converts back with CDate.
            snapshot_time = CStr(r.Rows(0)("snapshot_time") & "")
            ' A NULL site_id becomes 0 rather than failing in CLng.
            .site_id = CLng(IIf(IsDBNull(r.Rows(0)("site_id")), 0, r.Rows(0)("site_id")))
            ' Concatenating a DBNull column with "" yields an empty string in VB, so NULL columns
            ' load as "" instead of throwing.
            .co_id = CStr(r.Rows(0)("co_id") & "")
            .description = CStr(r.Rows(0)("description") & "")
            .address1 = CStr(r.Rows(0)("address1") & "")
            .address2 = CStr(r.Rows(0)("address2") & "")
            .city = CStr(r.Rows(0)("city") & "")
            .state = CStr(r.Rows(0)("state") & "")
            .zip = CStr(r.Rows(0)("zip") & "")
            .phone = CStr(r.Rows(0)("phone") & "")
            .contact = CStr(r.Rows(0)("contact") & "")
            .contact_phone = CStr(r.Rows(0)("contact_phone") & "")
            .contact_title = CStr(r.Rows(0)("contact_title") & "")
            .p_manager_id = CStr(r.Rows(0)("p_manager_id") & "")
            .creationdate = CStr(r.Rows(0)("creationdate") & "")
            .enteredby = CStr(r.Rows(0)("enteredby") & "")
            .lastupdated = CStr(r.Rows(0)("lastupdated") & "")
            .lastuser_id = CStr(r.Rows(0)("lastuser_id") & "")
            InDatabase = True
         End With


      Catch ex As Exception
         Throw New Exception("clssite::GetRecord::Error occured." & ex.ToString, ex)
      Finally
         ' Disposing is safe to do here because every value was already copied into string and
         ' Long fields.
         If Not r Is Nothing Then r.Dispose()
      End Try

   End Sub
   ''' <summary>
   ''' Builds an identifier string from co_id, site_id and a counter read from the site table,
   ''' without storing it anywhere.
   ''' </summary>
   Public Function SetsiteID(ByVal co_id As String, ByVal site_id As Long) As String
      Dim r As System.Data.DataTable = Nothing
      Dim db As New P3DataLib.classDataLib(ConnectionString)
      Try


         Dim strSQL As String

         ' With no matching row, MAX returns NULL, which ISNULL turns into 0, so Total is 1.
         strSQL = "SELECT ISNULL(max(convert(int,right(site_id,(len(site_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM site WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
         ' The query is a single aggregate with no GROUP BY, so it always returns exactly one row
         ' and Rows(0) exists.
         r = db.GetDataTable(strSQL)
         ' Example: co_id " ab " and site_id 7 with no matching row give Total 1. The pieces "ab",
         ' "7" and "1" are joined and uppercased to "AB71".
         Return UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(r.Rows(0)("Total") & ""))
      Catch ex As Exception
         Throw New Exception("classsite::Setsite::Error occured." & ex.ToString, ex)
      Finally
         If Not r Is Nothing Then r.Dispose()
      End Try

   End Function

End Class
