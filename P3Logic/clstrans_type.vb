''' <summary>
''' Holds one trans_type row in memory and moves it to and from the database as SQL text built by
''' string concatenation and run by the P3DataLib data layer. Each column has a private field, a
''' property and a matching _Changed event, and the event fires on every set, including the bulk
''' assignment GetRecord performs when loading. Every database method first requires a nonzero
''' site_id and a non-empty co_id, then scopes its WHERE clause by trans_type_id, co_id and site_id.
''' GetRecord stores a server-side snapshot_time that UpdateRecord later compares against the row's
''' lastupdated, so a record should be read before it is updated. FixSQL and FixDate turn field
''' values into quoted, length-capped SQL literals.
''' </summary>
Public Class clstrans_type


#Region "Local Variables"
    ''' <summary>
    ''' Holds the record key; stays empty until a caller or GetRecord sets it, or until InsertRecord
    ''' asks clsP3IDGen for an id because it is still empty. It is saved trimmed and cut to 15
    ''' characters.
    ''' </summary>
    Private m_trans_type_id As String = ""
    ''' <summary>
    ''' These two fields are filled for display by GetRecord, but InsertRecord, UpdateRecord,
    ''' DeleteRecord and GetRecord all take co_id and site_id as parameters and use those instead,
    ''' so changing m_co_id or m_site_id does not change which row is addressed.
    ''' </summary>
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_account_code As Long = 0
    Private m_trans_code As Long = 0
    Private m_description As String = ""
    ''' <summary>
    ''' Saved as a single character, because FixSQL cuts it to a length of 1; setting "XY" stores
    ''' "X".
    ''' </summary>
    Private m_effect As String = ""
    Private m_charge_per_unit As Decimal = 0
    Private m_due_days As Long = 0
    ''' <summary>
    ''' Assigning the integer 0 to a Boolean converts to False; the same holds for every Boolean
    ''' field here.
    ''' </summary>
    Private m_apply_late_fees As Boolean = 0
    Private m_tenant_related As Boolean = 0
    Private m_custom1 As String = ""
    Private m_custom2 As String = ""
    Private m_custom3 As String = ""
    Private m_custom4 As String = ""
    Private m_custom5 As String = ""
    Private m_custom6 As String = ""
    Private m_custom7 As String = ""
    Private m_custom8 As String = ""
    Private m_custom9 As String = ""
    Private m_custom10 As String = ""
    Private m_custom_bit As Boolean = 0
    Private m_custom_bit1 As Boolean = 0
    Private m_custom_bit2 As Boolean = 0
    Private m_custom_bit3 As Boolean = 0
    Private m_custom_money As Decimal = 0
    Private m_custom_money1 As Decimal = 0
    Private m_custom_money2 As Decimal = 0
    Private m_custom_money3 As Decimal = 0
    Private m_custom_money4 As Decimal = 0
    ''' <summary>
    ''' Date fields are held as strings. An empty string is written as NULL by FixDate, and
    ''' GetRecord fills them with the column's text form, so their format follows the current
    ''' culture.
    ''' </summary>
    Private m_custom_date As String = ""
    Private m_custom_date1 As String = ""
    Private m_custom_date2 As String = ""
    Private m_custom_date3 As String = ""
    Private m_custom_date4 As String = ""
    Private m_custom_date5 As String = ""
    ''' <summary>
    ''' creationdate and lastupdated are never sent from the object: InsertRecord writes GETDATE()
    ''' for both, and UpdateRecord sets lastupdated to GETDATE() and leaves creationdate alone, so
    ''' these fields reflect only what GetRecord last read.
    ''' </summary>
    Private m_creationdate As String = ""
    ''' <summary>
    ''' InsertRecord overwrites this field with its user_id argument before building the INSERT;
    ''' UpdateRecord writes whatever value the field holds at that moment.
    ''' </summary>
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    ''' <summary>
    ''' Filled only by GetRecord; the database column is written from the user_id argument of
    ''' InsertRecord and UpdateRecord, not from this field.
    ''' </summary>
    Private m_lastuser_id As String = ""

#End Region

    ''' <summary>
    ''' Set to True by GetRecord and by a completed UpdateRecord; InsertRecord and DeleteRecord
    ''' leave it as it was, so after an insert it still reads False unless the caller sets it.
    ''' </summary>
    Public InDatabase As Boolean = 0
    ''' <summary>
    ''' Server time from GETDATE(), held as text. GetRecord takes it in the same query that reads
    ''' the row, and each UpdateRecord refreshes it. UpdateRecord refuses to save if the row's
    ''' lastupdated is later than this value.
    ''' </summary>
    Dim snapshot_time As String

#Region "Events"

    ''' <summary>
    ''' One event per property. Each setter raises its event unconditionally, even when the new
    ''' value equals the old one, and GetRecord sets every property, so a load raises all of them.
    ''' </summary>
    Public Event trans_type_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event account_code_Changed As EventHandler
    Public Event trans_code_Changed As EventHandler
    Public Event description_Changed As EventHandler
    Public Event effect_Changed As EventHandler
    Public Event charge_per_unit_Changed As EventHandler
    Public Event due_days_Changed As EventHandler
    Public Event apply_late_fees_Changed As EventHandler
    Public Event tenant_related_Changed As EventHandler
    Public Event custom1_Changed As EventHandler
    Public Event custom2_Changed As EventHandler
    Public Event custom3_Changed As EventHandler
    Public Event custom4_Changed As EventHandler
    Public Event custom5_Changed As EventHandler
    Public Event custom6_Changed As EventHandler
    Public Event custom7_Changed As EventHandler
    Public Event custom8_Changed As EventHandler
    Public Event custom9_Changed As EventHandler
    Public Event custom10_Changed As EventHandler
    Public Event custom_bit_Changed As EventHandler
    Public Event custom_bit1_Changed As EventHandler
    Public Event custom_bit2_Changed As EventHandler
    Public Event custom_bit3_Changed As EventHandler
    Public Event custom_money_Changed As EventHandler
    Public Event custom_money1_Changed As EventHandler
    Public Event custom_money2_Changed As EventHandler
    Public Event custom_money3_Changed As EventHandler
    Public Event custom_money4_Changed As EventHandler
    Public Event custom_date_Changed As EventHandler
    Public Event custom_date1_Changed As EventHandler
    Public Event custom_date2_Changed As EventHandler
    Public Event custom_date3_Changed As EventHandler
    Public Event custom_date4_Changed As EventHandler
    Public Event custom_date5_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler

#End Region

#Region "Properties"

    ''' <summary>
    ''' Used as the key in the WHERE clauses of GetRecord and UpdateRecord, so set it before calling
    ''' either of them.
    ''' </summary>
    Public Property trans_type_id() As String
        Get
            Return m_trans_type_id
        End Get
        Set(ByVal Value As String)
            m_trans_type_id = Value
            ' Raised after the field is stored, so a handler that reads the property sees the new
            ' value.
            RaiseEvent trans_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property account_code() As Long
        Get
            Return m_account_code
        End Get
        Set(ByVal Value As Long)
            m_account_code = Value
            RaiseEvent account_code_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property trans_code() As Long
        Get
            Return m_trans_code
        End Get
        Set(ByVal Value As Long)
            m_trans_code = Value
            RaiseEvent trans_code_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Saved trimmed and cut to 35 characters, so a longer value differs from what was set when it
    ''' is read back after saving.
    ''' </summary>
    Public Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property effect() As String
        Get
            Return m_effect
        End Get
        Set(ByVal Value As String)
            m_effect = Value
            RaiseEvent effect_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' On load, a value that cannot be converted to Decimal becomes 0 instead of failing GetRecord.
    ''' </summary>
    Public Property charge_per_unit() As Decimal
        Get
            Return m_charge_per_unit
        End Get
        Set(ByVal Value As Decimal)
            m_charge_per_unit = Value
            RaiseEvent charge_per_unit_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property due_days() As Long
        Get
            Return m_due_days
        End Get
        Set(ByVal Value As Long)
            m_due_days = Value
            RaiseEvent due_days_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Saved as -1 for True and 0 for False, which matches the numeric value of True in VB.
    ''' </summary>
    Public Property apply_late_fees() As Boolean
        Get
            Return m_apply_late_fees
        End Get
        Set(ByVal Value As Boolean)
            m_apply_late_fees = Value
            RaiseEvent apply_late_fees_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property tenant_related() As Boolean
        Get
            Return m_tenant_related
        End Get
        Set(ByVal Value As Boolean)
            m_tenant_related = Value
            RaiseEvent tenant_related_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Each of custom1 to custom10 is saved trimmed and cut to 50 characters.
    ''' </summary>
    Public Property custom1() As String
        Get
            Return m_custom1
        End Get
        Set(ByVal Value As String)
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom2() As String
        Get
            Return m_custom2
        End Get
        Set(ByVal Value As String)
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom3() As String
        Get
            Return m_custom3
        End Get
        Set(ByVal Value As String)
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom4() As String
        Get
            Return m_custom4
        End Get
        Set(ByVal Value As String)
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom5() As String
        Get
            Return m_custom5
        End Get
        Set(ByVal Value As String)
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom6() As String
        Get
            Return m_custom6
        End Get
        Set(ByVal Value As String)
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom7() As String
        Get
            Return m_custom7
        End Get
        Set(ByVal Value As String)
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom8() As String
        Get
            Return m_custom8
        End Get
        Set(ByVal Value As String)
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom9() As String
        Get
            Return m_custom9
        End Get
        Set(ByVal Value As String)
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom10() As String
        Get
            Return m_custom10
        End Get
        Set(ByVal Value As String)
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_bit() As Boolean
        Get
            Return m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_bit1() As Boolean
        Get
            Return m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_bit2() As Boolean
        Get
            Return m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_bit3() As Boolean
        Get
            Return m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' The five money fields load with the same fallback as charge_per_unit: a NULL or
    ''' unconvertible value gives 0.
    ''' </summary>
    Public Property custom_money() As Decimal
        Get
            Return m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_money1() As Decimal
        Get
            Return m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_money2() As Decimal
        Get
            Return m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_money3() As Decimal
        Get
            Return m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_money4() As Decimal
        Get
            Return m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New System.EventArgs)
        End Set
    End Property

    ''' <summary>
    ''' Set to an empty string to store NULL. Any other text is sent quoted and untruncated, so it
    ''' must be in a form the database can convert to a date.
    ''' </summary>
    Public Property custom_date() As String
        Get
            Return m_custom_date
        End Get
        Set(ByVal Value As String)
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_date1() As String
        Get
            Return m_custom_date1
        End Get
        Set(ByVal Value As String)
            m_custom_date1 = Value
            RaiseEvent custom_date1_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_date2() As String
        Get
            Return m_custom_date2
        End Get
        Set(ByVal Value As String)
            m_custom_date2 = Value
            RaiseEvent custom_date2_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_date3() As String
        Get
            Return m_custom_date3
        End Get
        Set(ByVal Value As String)
            m_custom_date3 = Value
            RaiseEvent custom_date3_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_date4() As String
        Get
            Return m_custom_date4
        End Get
        Set(ByVal Value As String)
            m_custom_date4 = Value
            RaiseEvent custom_date4_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property custom_date5() As String
        Get
            Return m_custom_date5
        End Get
        Set(ByVal Value As String)
            m_custom_date5 = Value
            RaiseEvent custom_date5_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs)
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs)
        End Set
    End Property

#End Region

    'some private utility functions for formatting and fixing different SQL elements
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Trims first, then cuts to iLen, then doubles each single quote so the value can sit
        ' between quotes in the SQL. Because the doubling comes last, the result can be longer
        ' than iLen: " O'Brien " with iLen 2 trims to "O'Brien", cuts to "O'" and returns "O''".
        ' An iLen of 0 or less skips the cut.
        If iLen > 0 Then
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            Return Replace(Trim(strIn), "'", "''")
        End If
    End Function

    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' The empty check runs on the untrimmed input, so "" becomes the bare keyword NULL, while
        ' "   " becomes '' (a quoted empty string) once FixSQL trims it. Every other value comes
        ' back wrapped in single quotes.
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    ''' <summary>
    ''' Builds one INSERT ... SELECT statement from the current field values and runs it; the co_id
    ''' and site_id arguments, not the object's fields, supply those two columns. Any failure,
    ''' including the domain check below, is rethrown wrapped with a classtrans_type::InsertRecord
    ''' prefix and the original exception's text.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        ' The data object is created before the Try, so a failure in its constructor is not
        ' wrapped by the Catch below.
        Dim objData As New P3DataLib.classDataLib(ConnectionString)
        Dim SQL As String

        Try
            'make sure you write these two lines of code for every function.
            'this make certain that everybody has the correct domain set when they
            'call the function
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim e As New System.Exception
                ' The inner exception passed here is a new empty one, so the message text is the
                ' only detail, and the Catch below wraps this exception again.
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            'check to see if a trans_type_id has been set. If not, get the next ID.
            If Len(trans_type_id) < 1 Then
                ' The new id is assigned through the property, so trans_type_id_Changed fires
                ' before the INSERT runs. The Settrans_typeID function of this class is not used
                ' here.
                Dim m_clsIDGen As New clsP3IDGen
                trans_type_id = m_clsIDGen.SetEntityID(co_id, site_id, "trans_type", "trans_type_id")
            End If

            'always set the last user id and the date
            'this can save you lots of debugging!
            m_enteredby = user_id

            ' The column list and the SELECT list below must keep the same order and count; adding
            ' a column means adding it to both at matching positions.
            SQL = "    INSERT INTO trans_type ("
            SQL &= "trans_type_id,"
            SQL &= "co_id,"
            SQL &= "site_id,"
            SQL &= "account_code,"
            SQL &= "trans_code,"
            SQL &= "description,"
            SQL &= "effect,"
            SQL &= "charge_per_unit,"
            SQL &= "due_days,"
            SQL &= "apply_late_fees,"
            SQL &= "tenant_related,"
            SQL &= "custom1,"
            SQL &= "custom2,"
            SQL &= "custom3,"
            SQL &= "custom4,"
            SQL &= "custom5,"
            SQL &= "custom6,"
            SQL &= "custom7,"
            SQL &= "custom8,"
            SQL &= "custom9,"
            SQL &= "custom10,"
            SQL &= "custom_bit,"
            SQL &= "custom_bit1,"
            SQL &= "custom_bit2,"
            SQL &= "custom_bit3,"
            SQL &= "custom_money,"
            SQL &= "custom_money1,"
            SQL &= "custom_money2,"
            SQL &= "custom_money3,"
            SQL &= "custom_money4,"
            SQL &= "custom_date,"
            SQL &= "custom_date1,"
            SQL &= "custom_date2,"
            SQL &= "custom_date3,"
            SQL &= "custom_date4,"
            SQL &= "custom_date5,"
            SQL &= "creationdate,"
            SQL &= "enteredby,"
            SQL &= "lastupdated,"
            SQL &= "lastuser_id) "

            ' A SELECT of literal values with no FROM yields exactly one row to insert.
            SQL &= " SELECT "
            SQL &= "'" & FixSQL(m_trans_type_id, 15) & "',"
            ' co_id and site_id here are the method arguments, which shadow the properties of the
            ' same name inside this method.
            SQL &= "'" & FixSQL(co_id, 4) & "',"
            SQL &= "" & site_id & ","
            SQL &= "" & m_account_code & ","
            SQL &= "" & m_trans_code & ","
            SQL &= "'" & FixSQL(m_description, 35) & "',"
            SQL &= "'" & FixSQL(m_effect, 1) & "',"
            ' Written with the invariant culture, so 12.5 appears as 12.5 in the SQL even where
            ' the current culture would print 12,5 and add an extra comma to the value list.
            SQL &= "" & m_charge_per_unit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL &= "" & m_due_days & ","
            ' True is written as -1 and False as 0; a SQL Server bit column stores any nonzero
            ' value as 1.
            If apply_late_fees = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            If tenant_related = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            SQL &= "'" & FixSQL(m_custom1, 50) & "',"
            SQL &= "'" & FixSQL(m_custom2, 50) & "',"
            SQL &= "'" & FixSQL(m_custom3, 50) & "',"
            SQL &= "'" & FixSQL(m_custom4, 50) & "',"
            SQL &= "'" & FixSQL(m_custom5, 50) & "',"
            SQL &= "'" & FixSQL(m_custom6, 50) & "',"
            SQL &= "'" & FixSQL(m_custom7, 50) & "',"
            SQL &= "'" & FixSQL(m_custom8, 50) & "',"
            SQL &= "'" & FixSQL(m_custom9, 50) & "',"
            SQL &= "'" & FixSQL(m_custom10, 50) & "',"
            If custom_bit = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            If custom_bit1 = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            If custom_bit2 = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            If custom_bit3 = True Then
                SQL &= -1 & ","
            Else
                SQL &= 0 & ","
            End If
            SQL &= "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL &= "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL &= "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL &= "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL &= "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Passing -1 turns off truncation in FixSQL, so date text is sent in full, and empty
            ' strings become NULL.
            SQL &= FixDate(m_custom_date, -1) & ","
            SQL &= FixDate(m_custom_date1, -1) & ","
            SQL &= FixDate(m_custom_date2, -1) & ","
            SQL &= FixDate(m_custom_date3, -1) & ","
            SQL &= FixDate(m_custom_date4, -1) & ","
            SQL &= FixDate(m_custom_date5, -1) & ","
            ' creationdate and lastupdated both come from the server clock, the same clock
            ' GetRecord uses for snapshot_time.
            SQL &= "GETDATE(),"
            ' m_enteredby was set to user_id just above, so enteredby and lastuser_id receive the
            ' same value, each cut to 15 characters.
            SQL &= "'" & FixSQL(m_enteredby, 15) & "',"
            SQL &= "GETDATE(),"
            SQL &= "'" & FixSQL(user_id, 15) & "'"

            ' The statement runs once. Nothing on the object, such as InDatabase or snapshot_time,
            ' is updated after it completes.
            objData.ExecuteSQL(SQL)

        Catch ex As Exception
            ' Every failure is wrapped, so callers see one exception type whose message carries
            ' the full text and stack of the original.
            Throw New System.Exception("classtrans_type::InsertRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Checks that the row still exists and has not been saved by anyone since this object's
    ''' snapshot_time, then rewrites every column except co_id, site_id and creationdate. It finally
    ''' takes a new snapshot, so a second save from the same object passes the check.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        'create instance of data layer
        Dim objData As New P3DataLib.classDataLib(ConnectionString)
        Dim objDT As System.Data.DataTable
        Dim SQL As String
        Try
            'make sure you write these two lines of code for every function.
            'this make certain that everybody has the correct domain set when they
            'call the function
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            'check if exists
            SQL = "SELECT lastupdated, lastuser_id FROM trans_type "
            ' The row is located by the trans_type_id property and the co_id and site_id
            ' arguments, the same key the final UPDATE uses.
            SQL &= " WHERE trans_type_id = '" & Replace(trans_type_id, "'", "''") & "'"
            SQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL &= " AND site_id = " & site_id & " "

            objDT = objData.GetDataTable(SQL)
            'see if anything is found
            If objDT.Rows.Count < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", e)
            End If

            'check if the file has been updated in the meantime
            If Len(objDT.Rows(0).Item("lastupdated") & "") > 1 Then
                ' Both sides go through CDate, so snapshot_time must be text that parses as a date
                ' in the current culture. For example, with a snapshot of 10:00:00 and another
                ' user's save at 10:05:00, lastupdated is later and this save is refused, naming
                ' that user.
                If CDate(objDT.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim e As New System.Exception
                    Throw New System.Exception("Update_Record: This record has been changed by [" & objDT.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                End If
            End If

            'now clean up the data table
            objDT = Nothing

            ' trans_type_id is written back with the value the WHERE uses to find the row, trimmed
            ' and capped at 15 characters. co_id, site_id and creationdate are not in the SET
            ' list, so they keep their stored values.
            SQL = "UPDATE trans_type SET "
            SQL &= "trans_type_id = '" & FixSQL(m_trans_type_id, 15) & "',"
            SQL &= "account_code = " & m_account_code & "  ,"
            SQL &= "trans_code = " & m_trans_code & "  ,"
            SQL &= "description = '" & FixSQL(m_description, 35) & "',"
            SQL &= "effect = '" & FixSQL(m_effect, 1) & "',"
            SQL &= "charge_per_unit = " & m_charge_per_unit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "due_days = " & m_due_days & "  ,"
            If apply_late_fees = True Then
                SQL &= "apply_late_fees = -1  ,"
            Else
                SQL &= "apply_late_fees = 0   ,"
            End If
            If tenant_related = True Then
                SQL &= "tenant_related = -1  ,"
            Else
                SQL &= "tenant_related = 0   ,"
            End If
            SQL &= "custom1 = '" & FixSQL(m_custom1, 50) & "',"
            SQL &= "custom2 = '" & FixSQL(m_custom2, 50) & "',"
            SQL &= "custom3 = '" & FixSQL(m_custom3, 50) & "',"
            SQL &= "custom4 = '" & FixSQL(m_custom4, 50) & "',"
            SQL &= "custom5 = '" & FixSQL(m_custom5, 50) & "',"
            SQL &= "custom6 = '" & FixSQL(m_custom6, 50) & "',"
            SQL &= "custom7 = '" & FixSQL(m_custom7, 50) & "',"
            SQL &= "custom8 = '" & FixSQL(m_custom8, 50) & "',"
            SQL &= "custom9 = '" & FixSQL(m_custom9, 50) & "',"
            SQL &= "custom10 = '" & FixSQL(m_custom10, 50) & "',"
            If custom_bit = True Then
                SQL &= "custom_bit = -1  ,"
            Else
                SQL &= "custom_bit = 0   ,"
            End If
            If custom_bit1 = True Then
                SQL &= "custom_bit1 = -1  ,"
            Else
                SQL &= "custom_bit1 = 0   ,"
            End If
            If custom_bit2 = True Then
                SQL &= "custom_bit2 = -1  ,"
            Else
                SQL &= "custom_bit2 = 0   ,"
            End If
            If custom_bit3 = True Then
                SQL &= "custom_bit3 = -1  ,"
            Else
                SQL &= "custom_bit3 = 0   ,"
            End If
            SQL &= "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL &= "custom_date = " & FixDate(m_custom_date, -1) & ","
            SQL &= "custom_date1 = " & FixDate(m_custom_date1, -1) & ","
            SQL &= "custom_date2 = " & FixDate(m_custom_date2, -1) & ","
            SQL &= "custom_date3 = " & FixDate(m_custom_date3, -1) & ","
            SQL &= "custom_date4 = " & FixDate(m_custom_date4, -1) & ","
            SQL &= "custom_date5 = " & FixDate(m_custom_date5, -1) & ","
            ' enteredby is written from the field, so a value loaded by GetRecord is carried
            ' through unchanged unless the caller altered it.
            SQL &= "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            SQL &= "lastupdated = GETDATE(),"
            ' lastuser_id comes from the user_id argument, not from the lastuser_id property.
            SQL &= "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            SQL &= " WHERE trans_type_id = '" & Replace(trans_type_id, "'", "''") & "'"
            SQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL &= " AND site_id = " & site_id & " "
            objData.ExecuteSQL(SQL)
            ' Takes a fresh server time after the write, so the next UpdateRecord from this object
            ' compares against a time no earlier than the lastupdated just stored.
            objDT = objData.GetDataTable("SELECT GETDATE() AS snapshot_time")
            snapshot_time = objDT.Rows(0).Item("snapshot_time") & ""
            objDT = Nothing
            ' InDatabase is set only after both the UPDATE and the snapshot query complete.
            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("classtrans_type::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row that matches m_trans_type_id and the co_id and site_id arguments. No
    ''' existence check is made before the DELETE, and the object's fields and InDatabase stay as
    ''' they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim objData As New P3DataLib.classDataLib(ConnectionString)
        Dim SQL As String

        Try
            'make sure you write these two lines of code for every function.
            'this make certain that everybody has the correct domain set when they
            'call the function
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            SQL = "DELETE FROM  trans_type"
            SQL &= " WHERE trans_type_id = '" & Replace(m_trans_type_id, "'", "''") & "'"
            SQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL &= " AND site_id = " & site_id & " "

            objData.ExecuteSQL(SQL)

        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try

    End Sub

    ''' <summary>
    ''' Loads one row into the object by the trans_type_id property plus the co_id and site_id
    ''' arguments, overwriting every field through its property so each _Changed event fires. It
    ''' also records the server time of the read in snapshot_time for the check in UpdateRecord.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objData As New P3DataLib.classDataLib(ConnectionString)
        Dim objDT As System.Data.DataTable
        Dim SQL As String
        Try

            'make sure you write these two lines of code for every function.
            'this make certain that everybody has the correct domain set when they
            'call the function
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim e As New System.Exception
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If

            ' GETDATE() is taken in the same query as the row, so snapshot_time and the row's
            ' lastupdated come from one server clock.
            SQL = "SELECT *,GETDATE() AS snapshot_time FROM trans_type WHERE trans_type_id = '" & Replace(trans_type_id, "'", "''") & "'"
            SQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL &= " AND site_id = " & site_id & " "

            objDT = objData.GetDataTable(SQL)

            'see if anything is found
            If objDT.Rows.Count < 1 Then
                Dim e As New System.Exception
                ' Unlike the other error messages, this one includes the SQL text that was run.
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, e)
            End If

            'bring it in the object
            snapshot_time = objDT.Rows(0).Item("snapshot_time") & ""
            ' Concatenating with "" turns a DBNull column into an empty string instead of
            ' throwing.
            trans_type_id = objDT.Rows(0).Item("trans_type_id") & ""
            ' Me. is needed because co_id and site_id here name the method arguments; without it,
            ' the assignment would change the argument, not the object.
            Me.co_id = objDT.Rows(0).Item("co_id") & ""
            ' IIf evaluates both branches, so the column is read twice. A NULL becomes 0, and
            ' anything else is converted on assignment to the Long property.
            Me.site_id = IIf(IsDBNull(objDT.Rows(0).Item("site_id")), 0, objDT.Rows(0).Item("site_id"))
            account_code = IIf(IsDBNull(objDT.Rows(0).Item("account_code")), 0, objDT.Rows(0).Item("account_code"))
            trans_code = IIf(IsDBNull(objDT.Rows(0).Item("trans_code")), 0, objDT.Rows(0).Item("trans_code"))
            description = objDT.Rows(0).Item("description") & ""
            effect = objDT.Rows(0).Item("effect") & ""
            Try
                ' A value that cannot be converted to Decimal sets 0 instead of aborting the whole
                ' load; the same pattern guards each custom_money field.
                charge_per_unit = IIf(IsDBNull(objDT.Rows(0).Item("charge_per_unit")), 0, objDT.Rows(0).Item("charge_per_unit"))
            Catch ex As Exception
                charge_per_unit = 0
            End Try
            due_days = IIf(IsDBNull(objDT.Rows(0).Item("due_days")), 0, objDT.Rows(0).Item("due_days"))
            ' A NULL flag becomes 0, which converts to False; a stored bit converts to its Boolean
            ' value.
            apply_late_fees = IIf(IsDBNull(objDT.Rows(0).Item("apply_late_fees")), 0, objDT.Rows(0).Item("apply_late_fees"))
            tenant_related = IIf(IsDBNull(objDT.Rows(0).Item("tenant_related")), 0, objDT.Rows(0).Item("tenant_related"))
            custom1 = objDT.Rows(0).Item("custom1") & ""
            custom2 = objDT.Rows(0).Item("custom2") & ""
            custom3 = objDT.Rows(0).Item("custom3") & ""
            custom4 = objDT.Rows(0).Item("custom4") & ""
            custom5 = objDT.Rows(0).Item("custom5") & ""
            custom6 = objDT.Rows(0).Item("custom6") & ""
            custom7 = objDT.Rows(0).Item("custom7") & ""
            custom8 = objDT.Rows(0).Item("custom8") & ""
            custom9 = objDT.Rows(0).Item("custom9") & ""
            custom10 = objDT.Rows(0).Item("custom10") & ""
            custom_bit = IIf(IsDBNull(objDT.Rows(0).Item("custom_bit")), 0, objDT.Rows(0).Item("custom_bit"))
            custom_bit1 = IIf(IsDBNull(objDT.Rows(0).Item("custom_bit1")), 0, objDT.Rows(0).Item("custom_bit1"))
            custom_bit2 = IIf(IsDBNull(objDT.Rows(0).Item("custom_bit2")), 0, objDT.Rows(0).Item("custom_bit2"))
            custom_bit3 = IIf(IsDBNull(objDT.Rows(0).Item("custom_bit3")), 0, objDT.Rows(0).Item("custom_bit3"))
            Try
                custom_money = IIf(IsDBNull(objDT.Rows(0).Item("custom_money")), 0, objDT.Rows(0).Item("custom_money"))
            Catch ex As Exception
                custom_money = 0
            End Try
            Try
                custom_money1 = IIf(IsDBNull(objDT.Rows(0).Item("custom_money1")), 0, objDT.Rows(0).Item("custom_money1"))
            Catch ex As Exception
                custom_money1 = 0
            End Try
            Try
                custom_money2 = IIf(IsDBNull(objDT.Rows(0).Item("custom_money2")), 0, objDT.Rows(0).Item("custom_money2"))
            Catch ex As Exception
                custom_money2 = 0
            End Try
            Try
                custom_money3 = IIf(IsDBNull(objDT.Rows(0).Item("custom_money3")), 0, objDT.Rows(0).Item("custom_money3"))
            Catch ex As Exception
                custom_money3 = 0
            End Try
            Try
                custom_money4 = IIf(IsDBNull(objDT.Rows(0).Item("custom_money4")), 0, objDT.Rows(0).Item("custom_money4"))
            Catch ex As Exception
                custom_money4 = 0
            End Try
            ' Dates come back as the text form of the column value in the current culture, and
            ' NULL comes back as an empty string, which FixDate would write back as NULL.
            custom_date = objDT.Rows(0).Item("custom_date") & ""
            custom_date1 = objDT.Rows(0).Item("custom_date1") & ""
            custom_date2 = objDT.Rows(0).Item("custom_date2") & ""
            custom_date3 = objDT.Rows(0).Item("custom_date3") & ""
            custom_date4 = objDT.Rows(0).Item("custom_date4") & ""
            custom_date5 = objDT.Rows(0).Item("custom_date5") & ""
            creationdate = objDT.Rows(0).Item("creationdate") & ""
            enteredby = objDT.Rows(0).Item("enteredby") & ""
            lastupdated = objDT.Rows(0).Item("lastupdated") & ""
            lastuser_id = objDT.Rows(0).Item("lastuser_id") & ""

            'set the indatabase flag. This way you can check it outside this object.
            InDatabase = True

        Catch ex As Exception
            ' The inner Try blocks catch only money conversion failures. Any other failure reaches
            ' here, and the object may be left partly filled, with InDatabase unchanged.
            Throw New System.Exception("clstrans_type::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' Runs on both success and failure; objDT is still Nothing if the query itself failed.
            If objDT IsNot Nothing Then objDT.Dispose()
        End Try

    End Sub

    ''' <summary>
    ''' Computes the next id as co_id followed by site_id followed by one more than the largest
    ''' numeric suffix already used under that company and site.
    ''' </summary>
    Public Function Settrans_typeID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim objData As New P3DataLib.classDataLib(ConnectionString)
        Dim objDT As System.Data.DataTable
        Dim SQL As String
        Try
            ' The suffix is what remains after removing as many leading characters as co_id plus
            ' site_id have. For example, co_id AB and site_id 12 with rows AB125 and AB129 give
            ' suffixes 5 and 9, so Total is 10 and the id is AB1210. With no rows, ISNULL gives 0
            ' and the id is AB121. A suffix that is not numeric makes convert fail, and the call
            ' throws.
            SQL = "SELECT ISNULL(max(convert(int,right(trans_type_id,(len(trans_type_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM trans_type WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            objDT = objData.GetDataTable(SQL)
            ' UCase makes the result upper case; the Long site_id and the Total value are turned
            ' into text before joining.
            Settrans_typeID = UCase(Trim(co_id) & Trim(site_id) & Trim((objDT.Rows(0).Item("Total") & "")))
        Catch ex As Exception
            Throw New System.Exception("classtrans_type::Settrans_type::Error occured." & ex.ToString, ex)
        Finally
            ' Disposes the table on both paths. The return value was already assigned as a string,
            ' so disposing does not affect it.
            If objDT IsNot Nothing Then objDT.Dispose()
        End Try
    End Function

End Class
