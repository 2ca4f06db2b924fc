Option Strict Off
Option Explicit On

Imports P3DataLib
Imports GLLogic

''' <summary>
''' Holds one lease row, keyed by lease_id within a co_id and site_id. Each database method takes
''' co_id and site_id as parameters and uses those, not the co_id and site_id properties, in its
''' WHERE clause or INSERT values. GetRecord, UpdateRecord and DeleteRecord find the row by
''' lease_id, so that property must be set before calling them. UpdateRecord relies on
''' snapshot_time, which GetRecord, InsertRecord and UpdateRecord set, to refuse a save over a later
''' change by someone else.
''' </summary>
Public Class clslease

    ''' <summary>
    ''' Each property setter stores its value and then raises the matching event, even when the new
    ''' value equals the old one. A successful GetRecord therefore raises every one of these events
    ''' once, and InsertRecord raises lease_id_Changed when it generates an id.
    ''' </summary>
    Public Event reason_id_Changed As System.EventHandler
    Public Event custom5_Changed As System.EventHandler
    Public Event lease_status_code_Changed As System.EventHandler
    Public Event cosigner_id_Changed As System.EventHandler
    Public Event custom6_Changed As System.EventHandler
    Public Event deposit_Changed As System.EventHandler
    Public Event custom7_Changed As System.EventHandler
    Public Event custom3_Changed As System.EventHandler
    Public Event balance_forward_Changed As System.EventHandler
    Public Event custom8_Changed As System.EventHandler
    Public Event move_in_Changed As System.EventHandler
    Public Event custom9_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event move_out_Changed As System.EventHandler
    Public Event custom10_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event rent_Changed As System.EventHandler
    Public Event custom_bit_Changed As System.EventHandler
    Public Event termination_id_Changed As System.EventHandler
    Public Event custom_bit1_Changed As System.EventHandler
    Public Event termination_code_Changed As System.EventHandler
    Public Event custom_bit2_Changed As System.EventHandler
    Public Event lease_status_id_Changed As System.EventHandler
    Public Event custom2_Changed As System.EventHandler
    Public Event lease_type_id_Changed As System.EventHandler
    Public Event subsized_rent_Changed As System.EventHandler
    Public Event custom_bit3_Changed As System.EventHandler
    Public Event subsidy_id_Changed As System.EventHandler
    Public Event custom_money_Changed As System.EventHandler
    Public Event billing_frequency_Changed As System.EventHandler
    Public Event custom_money1_Changed As System.EventHandler
    Public Event last_billing_date_Changed As System.EventHandler
    Public Event custom_money2_Changed As System.EventHandler
    Public Event next_billing_date_Changed As System.EventHandler
    Public Event custom_money3_Changed As System.EventHandler
    Public Event custom1_Changed As System.EventHandler
    Public Event unit_code_Changed As System.EventHandler
    Public Event property_code_Changed As System.EventHandler
    Public Event custom_money4_Changed As System.EventHandler
    Public Event custom_date1_Changed As System.EventHandler
    Public Event custom_date_Changed As System.EventHandler
    Public Event custom_date2_Changed As System.EventHandler
    Public Event lease_id_Changed As System.EventHandler
    Public Event custom_date3_Changed As System.EventHandler
    Public Event custom_date4_Changed As System.EventHandler
    Public Event custom_date5_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event property_id_Changed As System.EventHandler
    Public Event tenant_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event custom4_Changed As System.EventHandler

    ''' <summary>
    ''' The backing fields start as empty strings, zero or False, and these are the values a fresh
    ''' object writes on InsertRecord. Date-like values are kept as text, and an empty string is
    ''' written as SQL NULL through FixDate.
    ''' </summary>
    Private m_lease_id As String = ""
    Private m_co_id As String = ""
    Private m_site_id As Long = 0
    Private m_tenant_id As String = ""
    Private m_property_id As String = ""
    Private m_property_code As String = ""
    Private m_unit_code As String = ""
    Private m_lease_type_id As String = ""
    Private m_lease_status_id As String = ""
    Private m_lease_status_code As Long = 0
    Private m_reason_id As String = ""
    Private m_cosigner_id As String = ""
    Private m_deposit As Decimal = 0
    Private m_balance_forward As Decimal = 0
    ''' <summary>
    ''' This holds the text GetRecord read from the column. InsertRecord and UpdateRecord pass it
    ''' through FixDate, so an empty string becomes NULL and any other text goes to the server as a
    ''' quoted literal that the server must be able to parse as a date.
    ''' </summary>
    Private m_move_in As String = ""
    Private m_move_out As String = ""
    Private m_rent As Decimal = 0
    Private m_termination_id As String = ""
    Private m_termination_code As Long = 0
    Private m_subsized_rent As Decimal = 0
    Private m_subsidy_id As String = ""
    Private m_billing_frequency As String = ""
    Private m_last_billing_date As String = ""
    Private m_next_billing_date As String = ""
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
    Private m_custom_bit As Boolean = False
    Private m_custom_bit1 As Boolean = False
    Private m_custom_bit2 As Boolean = False
    Private m_custom_bit3 As Boolean = False
    Private m_custom_money As Decimal = 0
    Private m_custom_money1 As Decimal = 0
    Private m_custom_money2 As Decimal = 0
    Private m_custom_money3 As Decimal = 0
    Private m_custom_money4 As Decimal = 0
    Private m_custom_date As String = ""
    Private m_custom_date1 As String = ""
    Private m_custom_date2 As String = ""
    Private m_custom_date3 As String = ""
    Private m_custom_date4 As String = ""
    Private m_custom_date5 As String = ""
    ''' <summary>
    ''' GetRecord is the only method here that fills this field. InsertRecord writes GETDATE()
    ''' instead and UpdateRecord leaves creationdate out of its SET list, so changing this field
    ''' never changes the stored row.
    ''' </summary>
    Private m_creationdate As String = ""
    ''' <summary>
    ''' InsertRecord overwrites this field with its user_id. UpdateRecord writes it back as it
    ''' stands, so after GetRecord the original author is kept while lastuser_id takes the current
    ''' user.
    ''' </summary>
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""

    ''' <summary>
    ''' GetRecord, InsertRecord and UpdateRecord set this to True only after their database work
    ''' succeeds. No method here sets it back to False, and that includes DeleteRecord.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' This is the server time, as text, of the last successful GetRecord, InsertRecord or
    ''' UpdateRecord on this instance. UpdateRecord refuses to save when the stored lastupdated is
    ''' later than this value, so the record must have been loaded or written through this instance
    ''' before it can be updated.
    ''' </summary>
    Dim snapshot_time As String

    ''' <summary>
    ''' GetRecord and UpdateRecord find the row by this value, and DeleteRecord uses its backing
    ''' field, so it must be set before those calls. InsertRecord keeps a value the caller has set
    ''' and fills it only when it is empty.
    ''' </summary>
    Public Property lease_id() As String
        Get
            lease_id = m_lease_id
        End Get
        Set(ByVal Value As String)
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Within this class only GetRecord sets this property, from the stored row. The database
    ''' methods use their own co_id parameter, so setting this property does not change which row is
    ''' read or written.
    ''' </summary>
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' As with co_id, only GetRecord sets this property here, and the database methods take site_id
    ''' as a parameter instead.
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
    Public Property tenant_id() As String
        Get
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property property_id() As String
        Get
            property_id = m_property_id
        End Get
        Set(ByVal Value As String)
            m_property_id = Value
            RaiseEvent property_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property property_code() As String
        Get
            property_code = m_property_code
        End Get
        Set(ByVal Value As String)
            m_property_code = Value
            RaiseEvent property_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property unit_code() As String
        Get
            unit_code = m_unit_code
        End Get
        Set(ByVal Value As String)
            m_unit_code = Value
            RaiseEvent unit_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lease_type_id() As String
        Get
            lease_type_id = m_lease_type_id
        End Get
        Set(ByVal Value As String)
            m_lease_type_id = Value
            RaiseEvent lease_type_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property lease_status_id() As String
        Get
            lease_status_id = m_lease_status_id
        End Get
        Set(ByVal Value As String)
            m_lease_status_id = Value
            RaiseEvent lease_status_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Long codes such as this one are written unquoted through CStr. GetRecord loads a NULL column
    ''' as 0.
    ''' </summary>
    Public Property lease_status_code() As Long
        Get
            lease_status_code = m_lease_status_code
        End Get
        Set(ByVal Value As Long)
            m_lease_status_code = Value
            RaiseEvent lease_status_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property reason_id() As String
        Get
            reason_id = m_reason_id
        End Get
        Set(ByVal Value As String)
            m_reason_id = Value
            RaiseEvent reason_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property cosigner_id() As String
        Get
            cosigner_id = m_cosigner_id
        End Get
        Set(ByVal Value As String)
            m_cosigner_id = Value
            RaiseEvent cosigner_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' Decimal amounts are written with the invariant culture. GetRecord sets this property to 0
    ''' when the stored value is NULL or cannot be converted.
    ''' </summary>
    Public Property deposit() As Decimal
        Get
            deposit = m_deposit
        End Get
        Set(ByVal Value As Decimal)
            m_deposit = Value
            RaiseEvent deposit_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property balance_forward() As Decimal
        Get
            balance_forward = m_balance_forward
        End Get
        Set(ByVal Value As Decimal)
            m_balance_forward = Value
            RaiseEvent balance_forward_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property move_in() As String
        Get
            move_in = m_move_in
        End Get
        Set(ByVal Value As String)
            m_move_in = Value
            RaiseEvent move_in_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property move_out() As String
        Get
            move_out = m_move_out
        End Get
        Set(ByVal Value As String)
            m_move_out = Value
            RaiseEvent move_out_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property rent() As Decimal
        Get
            rent = m_rent
        End Get
        Set(ByVal Value As Decimal)
            m_rent = Value
            RaiseEvent rent_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property termination_id() As String
        Get
            termination_id = m_termination_id
        End Get
        Set(ByVal Value As String)
            m_termination_id = Value
            RaiseEvent termination_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property termination_code() As Long
        Get
            termination_code = m_termination_code
        End Get
        Set(ByVal Value As Long)
            m_termination_code = Value
            RaiseEvent termination_code_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property subsized_rent() As Decimal
        Get
            subsized_rent = m_subsized_rent
        End Get
        Set(ByVal Value As Decimal)
            m_subsized_rent = Value
            RaiseEvent subsized_rent_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property subsidy_id() As String
        Get
            subsidy_id = m_subsidy_id
        End Get
        Set(ByVal Value As String)
            m_subsidy_id = Value
            RaiseEvent subsidy_id_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property billing_frequency() As String
        Get
            billing_frequency = m_billing_frequency
        End Get
        Set(ByVal Value As String)
            m_billing_frequency = Value
            RaiseEvent billing_frequency_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property last_billing_date() As String
        Get
            last_billing_date = m_last_billing_date
        End Get
        Set(ByVal Value As String)
            m_last_billing_date = Value
            RaiseEvent last_billing_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property next_billing_date() As String
        Get
            next_billing_date = m_next_billing_date
        End Get
        Set(ByVal Value As String)
            m_next_billing_date = Value
            RaiseEvent next_billing_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom1() As String
        Get
            custom1 = m_custom1
        End Get
        Set(ByVal Value As String)
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom2() As String
        Get
            custom2 = m_custom2
        End Get
        Set(ByVal Value As String)
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom3() As String
        Get
            custom3 = m_custom3
        End Get
        Set(ByVal Value As String)
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom4() As String
        Get
            custom4 = m_custom4
        End Get
        Set(ByVal Value As String)
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom5() As String
        Get
            custom5 = m_custom5
        End Get
        Set(ByVal Value As String)
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom6() As String
        Get
            custom6 = m_custom6
        End Get
        Set(ByVal Value As String)
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom7() As String
        Get
            custom7 = m_custom7
        End Get
        Set(ByVal Value As String)
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom8() As String
        Get
            custom8 = m_custom8
        End Get
        Set(ByVal Value As String)
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom9() As String
        Get
            custom9 = m_custom9
        End Get
        Set(ByVal Value As String)
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom10() As String
        Get
            custom10 = m_custom10
        End Get
        Set(ByVal Value As String)
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New System.EventArgs)
        End Set
    End Property
    ''' <summary>
    ''' InsertRecord and UpdateRecord store the custom bits as -1 for True and 0 for False.
    ''' GetRecord loads a NULL column as False.
    ''' </summary>
    Public Property custom_bit() As Boolean
        Get
            custom_bit = m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_bit1() As Boolean
        Get
            custom_bit1 = m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_bit2() As Boolean
        Get
            custom_bit2 = m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_bit3() As Boolean
        Get
            custom_bit3 = m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_money() As Decimal
        Get
            custom_money = m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_money1() As Decimal
        Get
            custom_money1 = m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_money2() As Decimal
        Get
            custom_money2 = m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_money3() As Decimal
        Get
            custom_money3 = m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_money4() As Decimal
        Get
            custom_money4 = m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date() As String
        Get
            custom_date = m_custom_date
        End Get
        Set(ByVal Value As String)
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date1() As String
        Get
            custom_date1 = m_custom_date1
        End Get
        Set(ByVal Value As String)
            m_custom_date1 = Value
            RaiseEvent custom_date1_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date2() As String
        Get
            custom_date2 = m_custom_date2
        End Get
        Set(ByVal Value As String)
            m_custom_date2 = Value
            RaiseEvent custom_date2_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date3() As String
        Get
            custom_date3 = m_custom_date3
        End Get
        Set(ByVal Value As String)
            m_custom_date3 = Value
            RaiseEvent custom_date3_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date4() As String
        Get
            custom_date4 = m_custom_date4
        End Get
        Set(ByVal Value As String)
            m_custom_date4 = Value
            RaiseEvent custom_date4_Changed(Me, New System.EventArgs)
        End Set
    End Property
    Public Property custom_date5() As String
        Get
            custom_date5 = m_custom_date5
        End Get
        Set(ByVal Value As String)
            m_custom_date5 = Value
            RaiseEvent custom_date5_Changed(Me, New System.EventArgs)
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
    ''' <summary>
    ''' GetRecord loads this property for display only. UpdateRecord's concurrency check reads
    ''' lastupdated fresh from the database and compares it with snapshot_time, never with this
    ''' property.
    ''' </summary>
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
    '************************************************************
    ' Purpose:  Utility function to fix string text syntax for
    '           insert and update SQL statements.
    ' Inputs:   strIn, String, text to be fixed
    ' Outputs:  String
    ' Revision History: Created 11/20/2001
    '************************************************************
    '
    Private Function FixSQL(strIn As String, iLen As Integer) As String
        ' With a positive iLen the text is trimmed, cut to iLen and only then has its quotes
        ' doubled, so the SQL literal can be longer than iLen while the stored value is not. For
        ' example, "  O'Neil " with 4 gives "O'Ne", then "O''Ne", which the server stores as O'Ne.
        If iLen > 0 Then
            FixSQL = Trim(Replace(Left(Trim(strIn), iLen), "'", "''"))
        Else
            ' An iLen of 0 or less, such as the -1 the date callers pass, skips the cut. Quotes
            ' are doubled and the outer spaces are trimmed.
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    Private Function FixDate(strIn As String, iLen As Integer) As String
        ' Empty text gives the unquoted keyword NULL, so a cleared date clears its column. VB
        ' compares Nothing as equal to "", so Nothing also gives NULL. Text made only of spaces is
        ' not empty here, so it becomes the literal '' once FixSQL trims it.
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" + FixSQL(strIn, iLen) + "'"
        End If
    End Function
    ''' <summary>
    ''' Writes the current field values as one new lease row. The key columns take the co_id and
    ''' site_id parameters, and user_id goes into both enteredby and lastuser_id. Creation and
    ''' update times come from the server clock. Afterwards snapshot_time is refreshed, so this
    ''' instance can call UpdateRecord without calling GetRecord first.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objData As New classDataLib(ConnectionString)
        Dim strQuery As String

        Try

            ' A site_id below 1 or an empty co_id stops the call before anything is written. The
            ' check sits inside the Try, so this exception is caught below and rethrown with the
            ' classlease::InsertRecord prefix, the same way as a database error.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            ' Only an empty lease_id gets a generated id, and the result of SetEntityID is used as
            ' returned. Assigning through the property raises lease_id_Changed, and the later
            ' steps read the new value from m_lease_id.
            If Len(Me.lease_id) < 1 Then
                Dim NewID As New clsP3IDGen
                Me.lease_id = NewID.SetEntityID(co_id, site_id, "lease", "lease_id")
            End If
            ' The field is assigned directly, so enteredby_Changed is not raised. The enteredby
            ' property still reads back the user_id that is inserted.
            m_enteredby = user_id

            ' INSERT with a SELECT of plain values and no FROM adds exactly one row. The column
            ' list here and the value list below must keep the same order; both have 53 entries.
            strQuery = "    INSERT INTO lease ("
            strQuery = strQuery & "lease_id,"
            strQuery = strQuery & "co_id,"
            strQuery = strQuery & "site_id,"
            strQuery = strQuery & "tenant_id,"
            strQuery = strQuery & "property_id,"
            strQuery = strQuery & "property_code,"
            strQuery = strQuery & "unit_code,"
            strQuery = strQuery & "lease_type_id,"
            strQuery = strQuery & "lease_status_id,"
            strQuery = strQuery & "lease_status_code,"
            strQuery = strQuery & "reason_id,"
            strQuery = strQuery & "cosigner_id,"
            strQuery = strQuery & "deposit,"
            strQuery = strQuery & "balance_forward,"
            strQuery = strQuery & "move_in,"
            strQuery = strQuery & "move_out,"
            strQuery = strQuery & "rent,"
            strQuery = strQuery & "termination_id,"
            strQuery = strQuery & "termination_code,"
            strQuery = strQuery & "subsized_rent,"
            strQuery = strQuery & "subsidy_id,"
            strQuery = strQuery & "billing_frequency,"
            strQuery = strQuery & "last_billing_date,"
            strQuery = strQuery & "next_billing_date,"
            strQuery = strQuery & "custom1,"
            strQuery = strQuery & "custom2,"
            strQuery = strQuery & "custom3,"
            strQuery = strQuery & "custom4,"
            strQuery = strQuery & "custom5,"
            strQuery = strQuery & "custom6,"
            strQuery = strQuery & "custom7,"
            strQuery = strQuery & "custom8,"
            strQuery = strQuery & "custom9,"
            strQuery = strQuery & "custom10,"
            strQuery = strQuery & "custom_bit,"
            strQuery = strQuery & "custom_bit1,"
            strQuery = strQuery & "custom_bit2,"
            strQuery = strQuery & "custom_bit3,"
            strQuery = strQuery & "custom_money,"
            strQuery = strQuery & "custom_money1,"
            strQuery = strQuery & "custom_money2,"
            strQuery = strQuery & "custom_money3,"
            strQuery = strQuery & "custom_money4,"
            strQuery = strQuery & "custom_date,"
            strQuery = strQuery & "custom_date1,"
            strQuery = strQuery & "custom_date2,"
            strQuery = strQuery & "custom_date3,"
            strQuery = strQuery & "custom_date4,"
            strQuery = strQuery & "custom_date5,"
            strQuery = strQuery & "creationdate,"
            strQuery = strQuery & "enteredby,"
            strQuery = strQuery & "lastupdated,"
            strQuery = strQuery & "lastuser_id) "
            strQuery = strQuery & " SELECT "
            ' The id is trimmed and cut to 15 characters for the insert, so an id longer than that
            ' is stored shorter than the text left in lease_id.
            strQuery = strQuery & "'" & FixSQL(m_lease_id, 15) & "',"
            ' The co_id parameter is inserted here, not the co_id property, and it is trimmed and
            ' cut to 4 characters.
            strQuery = strQuery & "'" & FixSQL(co_id, 4) & "',"
            ' site_id goes in unquoted. CStr of a Long produces digits without group separators,
            ' so the text is a valid SQL number.
            strQuery = strQuery & "" & CStr(site_id) & ","
            strQuery = strQuery & "'" & FixSQL(m_tenant_id, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_property_id, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_property_code, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_unit_code, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_lease_type_id, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_lease_status_id, 15) & "',"
            strQuery = strQuery & "" & CStr(m_lease_status_code) & ","
            strQuery = strQuery & "'" & FixSQL(m_reason_id, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_cosigner_id, 15) & "',"
            ' Decimals use the invariant culture, so the separator is always a period. For
            ' example, 1234.5 is written as 1234.5, not 1234,5, which under a comma-decimal
            ' culture would split into two values and break the column count.
            strQuery = strQuery & "" & m_deposit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "" & m_balance_forward.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Dates pass through FixDate with -1, so they are not cut. Empty text becomes NULL,
            ' and any other text is sent quoted for the server to parse.
            strQuery = strQuery & FixDate(m_move_in, -1) & ","
            strQuery = strQuery & FixDate(m_move_out, -1) & ","
            strQuery = strQuery & "" & m_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "'" & FixSQL(m_termination_id, 15) & "',"
            strQuery = strQuery & "" & CStr(m_termination_code) & ","
            strQuery = strQuery & "" & m_subsized_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "'" & FixSQL(m_subsidy_id, 15) & "',"
            strQuery = strQuery & "'" & FixSQL(m_billing_frequency, 15) & "',"
            strQuery = strQuery & FixDate(m_last_billing_date, -1) & ","
            strQuery = strQuery & FixDate(m_next_billing_date, -1) & ","
            ' The ten custom text columns are each trimmed and cut to 50 characters.
            strQuery = strQuery & "'" & FixSQL(m_custom1, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom2, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom3, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom4, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom5, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom6, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom7, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom8, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom9, 50) & "',"
            strQuery = strQuery & "'" & FixSQL(m_custom10, 50) & "',"
            ' Each custom bit is written as -1 for True and 0 for False.
            If custom_bit Then
                strQuery = strQuery & CStr(-1) & ","
            Else
                strQuery = strQuery & CStr(0) & ","
            End If
            If custom_bit1 Then
                strQuery = strQuery & CStr(-1) & ","
            Else
                strQuery = strQuery & CStr(0) & ","
            End If
            If custom_bit2 Then
                strQuery = strQuery & CStr(-1) & ","
            Else
                strQuery = strQuery & CStr(0) & ","
            End If
            If custom_bit3 Then
                strQuery = strQuery & CStr(-1) & ","
            Else
                strQuery = strQuery & CStr(0) & ","
            End If
            strQuery = strQuery & "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strQuery = strQuery & FixDate(m_custom_date, -1) & ","
            strQuery = strQuery & FixDate(m_custom_date1, -1) & ","
            strQuery = strQuery & FixDate(m_custom_date2, -1) & ","
            strQuery = strQuery & FixDate(m_custom_date3, -1) & ","
            strQuery = strQuery & FixDate(m_custom_date4, -1) & ","
            strQuery = strQuery & FixDate(m_custom_date5, -1) & ","
            ' creationdate and lastupdated both take the server's GETDATE(), so the properties of
            ' the same names are ignored on insert.
            strQuery = strQuery & "GETDATE()" & ","
            strQuery = strQuery & "'" & FixSQL(m_enteredby, 15) & "',"
            strQuery = strQuery & "GETDATE()" & ","
            ' lastuser_id takes the user_id parameter, the same value that went into enteredby.
            strQuery = strQuery & "'" & FixSQL(user_id, 15) & "'"

            objData.ExecuteSQL(strQuery)

            ' The time is read after the INSERT from the same server clock that set lastupdated,
            ' so the new row's lastupdated is not later than snapshot_time and an UpdateRecord on
            ' this instance passes its check. Without this step, UpdateRecord would compare
            ' against whatever snapshot_time held before.
            snapshot_time = objData.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            ' InDatabase becomes True only after both the insert and the snapshot read succeed.
            InDatabase = True

        Catch ex As Exception
            ' Any failure, including the domain check above, is rethrown as a new Exception. Its
            ' message holds the full text of the original exception, and the original is kept as
            ' InnerException.
            Throw New Exception("classlease::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Saves the current field values over the stored row, matched by lease_id and the co_id and
    ''' site_id parameters, after checking that nobody has changed the row since this instance last
    ''' read or wrote it. co_id, site_id and creationdate are not in the SET list, so they never
    ''' change here.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objData As New classDataLib(ConnectionString)
        Dim dtData As DataTable
        Dim strQuery As String

        Try

            ' As in InsertRecord, this check runs inside the Try, so its exception is rethrown
            ' with the UpdateRecord prefix.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            'check last updated here.
            strQuery = "SELECT lastupdated, lastuser_id FROM lease "
            ' The row is looked up with the lease_id property text, with quotes doubled but not
            ' trimmed or cut. The UPDATE's WHERE below uses the same text.
            strQuery = strQuery & " WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            strQuery = strQuery & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strQuery = strQuery & " AND site_id = " & CStr(site_id) & " "

            dtData = objData.GetDataTable(strQuery)

            ' When no row matches, for example after a DeleteRecord or with a wrong co_id or
            ' site_id, the save stops and nothing is written.
            If dtData.Rows.Count < 1 Then
                'value doesn't exits here?
                Dim e As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", e)
            Else
                ' A NULL lastupdated reads as an empty string, so the check is skipped and such a
                ' row is never refused here.
                If Len(dtData.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' The save is refused when the stored time is later than snapshot_time. For
                    ' example, if the record was read at 10:00:00 and another user saved at
                    ' 10:05:00, then 10:05:00 > 10:00:00, so this throws and names that user's
                    ' lastuser_id. An equal time passes. Both values come from text and are turned
                    ' back into dates by CDate under the current culture.
                    If CDate(dtData.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim e As New Exception
                        Throw New Exception("Update_Record: This record has been changed by [" & dtData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", e)
                    End If
                End If
            End If
            dtData = Nothing

            strQuery = "UPDATE lease SET "

            ' The SET writes lease_id back trimmed and cut to 15 characters, while the WHERE below
            ' matches the uncut property text.
            strQuery = strQuery & "lease_id = '" & FixSQL(m_lease_id, 15) & "',"
            strQuery = strQuery & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strQuery = strQuery & "property_id = '" & FixSQL(m_property_id, 15) & "',"
            strQuery = strQuery & "property_code = '" & FixSQL(m_property_code, 15) & "',"
            strQuery = strQuery & "unit_code = '" & FixSQL(m_unit_code, 15) & "',"
            strQuery = strQuery & "lease_type_id = '" & FixSQL(m_lease_type_id, 15) & "',"
            strQuery = strQuery & "lease_status_id = '" & FixSQL(m_lease_status_id, 15) & "',"
            ' Long codes go in unquoted, and decimals below use the invariant culture for the same
            ' reason given in InsertRecord.
            strQuery = strQuery & "lease_status_code = " & CStr(m_lease_status_code) & "  ,"
            strQuery = strQuery & "reason_id = '" & FixSQL(m_reason_id, 15) & "',"
            strQuery = strQuery & "cosigner_id = '" & FixSQL(m_cosigner_id, 15) & "',"
            strQuery = strQuery & "deposit = " & m_deposit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "balance_forward = " & m_balance_forward.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            ' A date property cleared to an empty string sets its column to NULL through FixDate.
            strQuery = strQuery & "move_in = " & FixDate(m_move_in, -1) & ","
            strQuery = strQuery & "move_out = " & FixDate(m_move_out, -1) & ","
            strQuery = strQuery & "rent = " & m_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "termination_id = '" & FixSQL(m_termination_id, 15) & "',"
            strQuery = strQuery & "termination_code = " & CStr(m_termination_code) & "  ,"
            strQuery = strQuery & "subsized_rent = " & m_subsized_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "subsidy_id = '" & FixSQL(m_subsidy_id, 15) & "',"
            strQuery = strQuery & "billing_frequency = '" & FixSQL(m_billing_frequency, 15) & "',"
            strQuery = strQuery & "last_billing_date = " & FixDate(m_last_billing_date, -1) & ","
            strQuery = strQuery & "next_billing_date = " & FixDate(m_next_billing_date, -1) & ","
            strQuery = strQuery & "custom1 = '" & FixSQL(m_custom1, 50) & "',"
            strQuery = strQuery & "custom2 = '" & FixSQL(m_custom2, 50) & "',"
            strQuery = strQuery & "custom3 = '" & FixSQL(m_custom3, 50) & "',"
            strQuery = strQuery & "custom4 = '" & FixSQL(m_custom4, 50) & "',"
            strQuery = strQuery & "custom5 = '" & FixSQL(m_custom5, 50) & "',"
            strQuery = strQuery & "custom6 = '" & FixSQL(m_custom6, 50) & "',"
            strQuery = strQuery & "custom7 = '" & FixSQL(m_custom7, 50) & "',"
            strQuery = strQuery & "custom8 = '" & FixSQL(m_custom8, 50) & "',"
            strQuery = strQuery & "custom9 = '" & FixSQL(m_custom9, 50) & "',"
            strQuery = strQuery & "custom10 = '" & FixSQL(m_custom10, 50) & "',"
            If custom_bit Then
                strQuery = strQuery & "custom_bit = -1  ,"
            Else
                strQuery = strQuery & "custom_bit = 0   ,"
            End If
            If custom_bit1 Then
                strQuery = strQuery & "custom_bit1 = -1  ,"
            Else
                strQuery = strQuery & "custom_bit1 = 0   ,"
            End If
            If custom_bit2 Then
                strQuery = strQuery & "custom_bit2 = -1  ,"
            Else
                strQuery = strQuery & "custom_bit2 = 0   ,"
            End If
            If custom_bit3 Then
                strQuery = strQuery & "custom_bit3 = -1  ,"
            Else
                strQuery = strQuery & "custom_bit3 = 0   ,"
            End If
            strQuery = strQuery & "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strQuery = strQuery & "custom_date = " & FixDate(m_custom_date, -1) & ","
            strQuery = strQuery & "custom_date1 = " & FixDate(m_custom_date1, -1) & ","
            strQuery = strQuery & "custom_date2 = " & FixDate(m_custom_date2, -1) & ","
            strQuery = strQuery & "custom_date3 = " & FixDate(m_custom_date3, -1) & ","
            strQuery = strQuery & "custom_date4 = " & FixDate(m_custom_date4, -1) & ","
            strQuery = strQuery & "custom_date5 = " & FixDate(m_custom_date5, -1) & ","
            ' enteredby is written from the field, so the author loaded by GetRecord, or the
            ' user_id set by InsertRecord, is kept. Only lastuser_id takes this call's user_id.
            strQuery = strQuery & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' The server time written here is what the next UpdateRecord, from this instance or
            ' another, compares against its own snapshot_time.
            strQuery = strQuery & "lastupdated = GETDATE()" & ","
            strQuery = strQuery & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' The WHERE uses the co_id and site_id parameters, so a row can only be updated within
            ' the company and site the caller passes.
            strQuery = strQuery & " WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            strQuery = strQuery & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strQuery = strQuery & " AND site_id = " & CStr(site_id) & " "

            objData.ExecuteSQL(strQuery)

            ' snapshot_time is refreshed after the UPDATE so this instance can save again without
            ' reloading. Without this step, the lastupdated just written would be later than the
            ' old snapshot_time, and the next UpdateRecord from this instance would refuse its own
            ' change.
            snapshot_time = objData.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("classlease::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Removes the row that matches the lease_id field and the co_id and site_id parameters.
    ''' user_id is not used and no concurrency check is made. InDatabase and the field values keep
    ''' what they held.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objData As New classDataLib(ConnectionString)
        Dim strQuery As String

        Try
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", e)
            End If

            strQuery = "DELETE FROM  lease"
            ' The key comes from the field, which holds the same value as the lease_id property.
            ' Quotes are doubled, but the text is not trimmed or cut.
            strQuery = strQuery & " WHERE lease_id = '" & Replace(m_lease_id, "'", "''") & "'"
            strQuery = strQuery & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strQuery = strQuery & " AND site_id = " & CStr(site_id) & " "

            objData.ExecuteSQL(strQuery)

        Catch ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try

    End Sub
    ''' <summary>
    ''' Loads the row for the current lease_id and the co_id and site_id parameters into the
    ''' properties, raising each Changed event once. It also stores the server time from the same
    ''' query as snapshot_time, for UpdateRecord's check.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim objData As New classDataLib(ConnectionString)
        Dim dtData As DataTable
        Dim strQuery As String

        Try

            ' As in the other methods, this check runs inside the Try, so its exception comes out
            ' wrapped with the clslease::GetRecord prefix.
            If site_id < 1 Or Len(co_id) < 1 Then
                Dim e As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", e)
            End If

            ' GETDATE() in the same SELECT takes the snapshot from the server clock at the moment
            ' of the read. UpdateRecord also uses that clock when it sets lastupdated.
            strQuery = "SELECT *,GETDATE() AS snapshot_time FROM lease WHERE lease_id = '" & Replace(lease_id, "'", "''") & "'"
            strQuery = strQuery & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strQuery = strQuery & " AND site_id = " & CStr(site_id) & " "

            dtData = objData.GetDataTable(strQuery)

            ' When no row matches, nothing is assigned, so the properties, snapshot_time and
            ' InDatabase keep their earlier values. The message includes the SQL text that was
            ' run.
            If dtData.Rows.Count < 1 Then
                Dim e As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strQuery, e)
            End If

            ' snapshot_time is set before the properties. If a later conversion throws,
            ' snapshot_time is already new while the remaining properties keep their old values
            ' and InDatabase is not set.
            snapshot_time = dtData.Rows(0).Item("snapshot_time") & ""

            ' The lookup value is replaced with the row's own stored text, which may differ in
            ' case or trailing spaces from what the caller set.
            lease_id = dtData.Rows(0).Item("lease_id") & ""
            ' Me. is needed because the co_id parameter hides the property; without it, only the
            ' parameter would change.
            Me.co_id = dtData.Rows(0).Item("co_id") & ""
            ' IIf evaluates both branches, and with Option Strict Off the Object it returns is
            ' converted to Long at run time. A NULL column gives 0. Me. is needed here for the
            ' same reason as for co_id.
            Me.site_id = IIf(IsDBNull(dtData.Rows(0).Item("site_id")), 0, dtData.Rows(0).Item("site_id"))
            tenant_id = dtData.Rows(0).Item("tenant_id") & ""
            property_id = dtData.Rows(0).Item("property_id") & ""
            property_code = dtData.Rows(0).Item("property_code") & ""
            unit_code = dtData.Rows(0).Item("unit_code") & ""
            lease_type_id = dtData.Rows(0).Item("lease_type_id") & ""
            lease_status_id = dtData.Rows(0).Item("lease_status_id") & ""
            ' This assignment has no Try of its own, so a value that cannot convert to Long fails
            ' the whole read.
            lease_status_code = IIf(IsDBNull(dtData.Rows(0).Item("lease_status_code")), 0, dtData.Rows(0).Item("lease_status_code"))
            reason_id = dtData.Rows(0).Item("reason_id") & ""
            cosigner_id = dtData.Rows(0).Item("cosigner_id") & ""
            ' Each decimal column has its own Try, so a value that will not convert leaves that
            ' property at 0 and the read goes on. The Changed event still fires once, from the
            ' fallback assignment.
            Try
                deposit = IIf(IsDBNull(dtData.Rows(0).Item("deposit")), 0, dtData.Rows(0).Item("deposit"))
            Catch ex As Exception
                deposit = 0
            End Try
            Try
                balance_forward = IIf(IsDBNull(dtData.Rows(0).Item("balance_forward")), 0, dtData.Rows(0).Item("balance_forward"))
            Catch ex As Exception
                balance_forward = 0
            End Try
            ' Dates are read as text through & "". NULL gives "", and a stored date gives the
            ' current culture's date text, which FixDate sends back as it stands on the next save.
            move_in = dtData.Rows(0).Item("move_in") & ""
            move_out = dtData.Rows(0).Item("move_out") & ""
            Try
                rent = IIf(IsDBNull(dtData.Rows(0).Item("rent")), 0, dtData.Rows(0).Item("rent"))
            Catch ex As Exception
                rent = 0
            End Try
            termination_id = dtData.Rows(0).Item("termination_id") & ""
            ' As with lease_status_code, a value that will not convert to Long fails the whole
            ' read.
            termination_code = IIf(IsDBNull(dtData.Rows(0).Item("termination_code")), 0, dtData.Rows(0).Item("termination_code"))
            Try
                subsized_rent = IIf(IsDBNull(dtData.Rows(0).Item("subsized_rent")), 0, dtData.Rows(0).Item("subsized_rent"))
            Catch ex As Exception
                subsized_rent = 0
            End Try
            subsidy_id = dtData.Rows(0).Item("subsidy_id") & ""
            billing_frequency = dtData.Rows(0).Item("billing_frequency") & ""
            last_billing_date = dtData.Rows(0).Item("last_billing_date") & ""
            next_billing_date = dtData.Rows(0).Item("next_billing_date") & ""
            custom1 = dtData.Rows(0).Item("custom1") & ""
            custom2 = dtData.Rows(0).Item("custom2") & ""
            custom3 = dtData.Rows(0).Item("custom3") & ""
            custom4 = dtData.Rows(0).Item("custom4") & ""
            custom5 = dtData.Rows(0).Item("custom5") & ""
            custom6 = dtData.Rows(0).Item("custom6") & ""
            custom7 = dtData.Rows(0).Item("custom7") & ""
            custom8 = dtData.Rows(0).Item("custom8") & ""
            custom9 = dtData.Rows(0).Item("custom9") & ""
            custom10 = dtData.Rows(0).Item("custom10") & ""
            ' NULL gives 0, which converts to False, and a stored bit converts to True or False.
            ' These lines have no Try, so a failed conversion ends the read.
            custom_bit = IIf(IsDBNull(dtData.Rows(0).Item("custom_bit")), 0, dtData.Rows(0).Item("custom_bit"))
            custom_bit1 = IIf(IsDBNull(dtData.Rows(0).Item("custom_bit1")), 0, dtData.Rows(0).Item("custom_bit1"))
            custom_bit2 = IIf(IsDBNull(dtData.Rows(0).Item("custom_bit2")), 0, dtData.Rows(0).Item("custom_bit2"))
            custom_bit3 = IIf(IsDBNull(dtData.Rows(0).Item("custom_bit3")), 0, dtData.Rows(0).Item("custom_bit3"))
            Try
                custom_money = IIf(IsDBNull(dtData.Rows(0).Item("custom_money")), 0, dtData.Rows(0).Item("custom_money"))
            Catch ex As Exception
                custom_money = 0
            End Try
            Try
                custom_money1 = IIf(IsDBNull(dtData.Rows(0).Item("custom_money1")), 0, dtData.Rows(0).Item("custom_money1"))
            Catch ex As Exception
                custom_money1 = 0
            End Try
            Try
                custom_money2 = IIf(IsDBNull(dtData.Rows(0).Item("custom_money2")), 0, dtData.Rows(0).Item("custom_money2"))
            Catch ex As Exception
                custom_money2 = 0
            End Try
            Try
                custom_money3 = IIf(IsDBNull(dtData.Rows(0).Item("custom_money3")), 0, dtData.Rows(0).Item("custom_money3"))
            Catch ex As Exception
                custom_money3 = 0
            End Try
            Try
                custom_money4 = IIf(IsDBNull(dtData.Rows(0).Item("custom_money4")), 0, dtData.Rows(0).Item("custom_money4"))
            Catch ex As Exception
                custom_money4 = 0
            End Try
            custom_date = dtData.Rows(0).Item("custom_date") & ""
            custom_date1 = dtData.Rows(0).Item("custom_date1") & ""
            custom_date2 = dtData.Rows(0).Item("custom_date2") & ""
            custom_date3 = dtData.Rows(0).Item("custom_date3") & ""
            custom_date4 = dtData.Rows(0).Item("custom_date4") & ""
            custom_date5 = dtData.Rows(0).Item("custom_date5") & ""
            ' creationdate, enteredby, lastupdated and lastuser_id are loaded for display. Of the
            ' four, only enteredby is written back by UpdateRecord.
            creationdate = dtData.Rows(0).Item("creationdate") & ""
            enteredby = dtData.Rows(0).Item("enteredby") & ""
            lastupdated = dtData.Rows(0).Item("lastupdated") & ""
            lastuser_id = dtData.Rows(0).Item("lastuser_id") & ""

            ' InDatabase is set only after every property has loaded.
            InDatabase = True

        Catch ex As Exception
            Throw New Exception("clslease::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' If the query itself failed, dtData is still Nothing and there is nothing to dispose.
            If Not dtData Is Nothing Then dtData.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Computes the next lease id for a company and site: co_id, then site_id, then one more than
    ''' the highest numeric suffix already stored, all upper-cased. It only reads; nothing is
    ''' reserved or written, and unlike the other methods it makes no co_id or site_id check.
    ''' </summary>
    Function SetleaseID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim objData As New classDataLib(ConnectionString)
        Dim dtData As DataTable
        Dim strQuery As String


        Try
            ' For co_id "AB" and site_id 3, the prefix "AB3" has length 3. Ids AB31 and AB32 give
            ' suffixes 1 and 2, the max is 2, so Total is 3 and the result is "AB33". With no
            ' rows, ISNULL gives 0 and Total is 1. A suffix that is not a whole number makes
            ' convert fail, and the call throws.
            strQuery = "SELECT ISNULL(max(convert(int,right(lease_id,(len(lease_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1" & _
                    " AS Total " & _
                    "FROM lease " & _
                    "WHERE site_id = " & CStr(site_id) & " " & _
                    "AND co_id = '" & Replace(co_id, "'", "''") & "'"

            dtData = objData.GetDataTable(strQuery)

            ' Trim strips spaces from the co_id and number texts before they are joined, and UCase
            ' turns a lower-case co_id into an upper-case id. For example, "ab" with site 3 and
            ' Total 3 gives "AB33".
            SetleaseID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(dtData.Rows(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New Exception("classlease::Setlease::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed only when the query returned one; a failed query leaves dtData
            ' as Nothing.
            If Not dtData Is Nothing Then dtData.Dispose()
        End Try

    End Function
End Class
