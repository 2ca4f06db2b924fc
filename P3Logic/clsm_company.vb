' Holds one m_company row in memory and moves it to and from the database as SQL text built by
' string concatenation. Each public property stores into a private field and raises its own
' Changed event. GetRecord fills the properties from one SELECT, InsertRecord and UpdateRecord
' write all the fields back, DeleteRecord removes the row, and Setm_companyID builds a new id
' string. Text values pass through FixSQL for trimming, length cuts and quote doubling, and empty
' dates pass through FixDate to become NULL. GetRecord keeps the server time of the read in
' snapshot_time, and UpdateRecord refuses to save when the row's lastupdated is later than that
' time, so a load must come before each save.
Option Strict Off
Option Explicit On
''' <summary>
''' An instance stands for at most one company row, keyed by co_id. Each database method creates its
''' own data layer object from ConnectionString, so no connection or command object is kept between
''' calls.
''' </summary>
Public Class clsm_company

    ''' <summary>
    ''' There is one event for each property, declared in a different order than the properties.
    ''' Each is raised by its setter right after the new value is stored, with Me as sender and
    ''' empty EventArgs, so handlers can read the new value from the sender.
    ''' </summary>
    Public Event ts_enable_reporting_Changed As System.EventHandler
    Public Event ts_provider_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event db_version_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler
    Public Event ol_pwd_Changed As System.EventHandler
    Public Event ol_id_Changed As System.EventHandler
    Public Event federal_tax_number_Changed As System.EventHandler
    Public Event ts_cookie_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event ts_pwd_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event ts_id_Changed As System.EventHandler
    Public Event last_close_date_Changed As System.EventHandler
    Public Event fiscal_month_Changed As System.EventHandler
    Public Event def_bank_account_id_Changed As System.EventHandler
    Public Event serial_number_Changed As System.EventHandler
    Public Event def_property_type_code_Changed As System.EventHandler
    Public Event def_tenant_type_code_Changed As System.EventHandler
    Public Event workorder_due_days_Changed As System.EventHandler
    Public Event req_bank_for_payment_Changed As System.EventHandler
    Public Event ar_method_Changed As System.EventHandler
    Public Event billing_cycle_Changed As System.EventHandler
    Public Event grace_period_Changed As System.EventHandler
    Public Event billing_day_Changed As System.EventHandler
    Public Event max_sites_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event contact_Changed As System.EventHandler
    Public Event custom_date5_Changed As System.EventHandler
    Public Event custom_date4_Changed As System.EventHandler
    Public Event custom_date3_Changed As System.EventHandler
    Public Event custom_date2_Changed As System.EventHandler
    Public Event custom_date1_Changed As System.EventHandler
    Public Event custom_date_Changed As System.EventHandler
    Public Event custom_money4_Changed As System.EventHandler
    ''' <summary>
    ''' Only the base constructor is called. The field initializers below run as part of this
    ''' constructor right after MyBase.New, so a new instance starts with empty strings, zeros,
    ''' False and InDatabase False before any caller code sees it.
    ''' </summary>
    Public Sub New()
        MyBase.New()
    End Sub
    Public Event custom_money3_Changed As System.EventHandler
    Public Event custom_money2_Changed As System.EventHandler
    Public Event contact_phone_Changed As System.EventHandler
    Public Event custom_money1_Changed As System.EventHandler
    Public Event contact_title_Changed As System.EventHandler
    Public Event custom_money_Changed As System.EventHandler
    Public Event custom_bit3_Changed As System.EventHandler
    Public Event email_Changed As System.EventHandler
    Public Event custom_bit2_Changed As System.EventHandler
    Public Event fax_Changed As System.EventHandler
    Public Event custom_bit1_Changed As System.EventHandler
    Public Event phone_Changed As System.EventHandler
    Public Event custom_bit_Changed As System.EventHandler
    Public Event zip_Changed As System.EventHandler
    Public Event custom10_Changed As System.EventHandler
    Public Event custom1_Changed As System.EventHandler
    Public Event state_Changed As System.EventHandler
    Public Event custom9_Changed As System.EventHandler
    Public Event custom2_Changed As System.EventHandler
    Public Event city_Changed As System.EventHandler
    Public Event custom3_Changed As System.EventHandler
    Public Event custom8_Changed As System.EventHandler
    Public Event custom4_Changed As System.EventHandler
    Public Event address_Changed As System.EventHandler
    Public Event custom5_Changed As System.EventHandler
    Public Event custom7_Changed As System.EventHandler
    Public Event custom6_Changed As System.EventHandler
    ''' <summary>
    ''' No setter compares the old and new values, so assigning an unchanged value still raises the
    ''' event. co_id set here, for example by GetRecord, is used by DeleteRecord. InsertRecord and
    ''' UpdateRecord take the key from their own parameter instead.
    ''' </summary>
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property description() As String
        Get
            description = m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property address() As String
        Get
            address = m_address
        End Get
        Set(ByVal Value As String)
            m_address = Value
            RaiseEvent address_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property city() As String
        Get
            city = m_city
        End Get
        Set(ByVal Value As String)
            m_city = Value
            RaiseEvent city_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property state() As String
        Get
            state = m_state
        End Get
        Set(ByVal Value As String)
            m_state = Value
            RaiseEvent state_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property zip() As String
        Get
            zip = m_zip
        End Get
        Set(ByVal Value As String)
            m_zip = Value
            RaiseEvent zip_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property phone() As String
        Get
            phone = m_phone
        End Get
        Set(ByVal Value As String)
            m_phone = Value
            RaiseEvent phone_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property fax() As String
        Get
            fax = m_fax
        End Get
        Set(ByVal Value As String)
            m_fax = Value
            RaiseEvent fax_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property contact() As String
        Get
            contact = m_contact
        End Get
        Set(ByVal Value As String)
            m_contact = Value
            RaiseEvent contact_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property contact_phone() As String
        Get
            contact_phone = m_contact_phone
        End Get
        Set(ByVal Value As String)
            m_contact_phone = Value
            RaiseEvent contact_phone_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property contact_title() As String
        Get
            contact_title = m_contact_title
        End Get
        Set(ByVal Value As String)
            m_contact_title = Value
            RaiseEvent contact_title_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Numeric settings are Long and are written into the SQL through CStr with no quotes, so 12 is
    ''' sent as 12. No range is checked anywhere in this class: billing_day, grace_period,
    ''' fiscal_month and the others accept any Long, including zero and negatives.
    ''' </summary>
    Public Property max_sites() As Long
        Get
            max_sites = m_max_sites
        End Get
        Set(ByVal Value As Long)
            m_max_sites = Value
            RaiseEvent max_sites_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property serial_number() As String
        Get
            serial_number = m_serial_number
        End Get
        Set(ByVal Value As String)
            m_serial_number = Value
            RaiseEvent serial_number_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property billing_day() As Long
        Get
            billing_day = m_billing_day
        End Get
        Set(ByVal Value As Long)
            m_billing_day = Value
            RaiseEvent billing_day_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property grace_period() As Long
        Get
            grace_period = m_grace_period
        End Get
        Set(ByVal Value As Long)
            m_grace_period = Value
            RaiseEvent grace_period_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property billing_cycle() As Long
        Get
            billing_cycle = m_billing_cycle
        End Get
        Set(ByVal Value As Long)
            m_billing_cycle = Value
            RaiseEvent billing_cycle_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ar_method() As String
        Get
            ar_method = m_ar_method
        End Get
        Set(ByVal Value As String)
            m_ar_method = Value
            RaiseEvent ar_method_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Boolean properties are saved as -1 for True and 0 for False. On load, a NULL column becomes
    ''' False, and any other stored value goes through the normal Boolean conversion, so a nonzero
    ''' value reads as True.
    ''' </summary>
    Public Property req_bank_for_payment() As Boolean
        Get
            req_bank_for_payment = m_req_bank_for_payment
        End Get
        Set(ByVal Value As Boolean)
            m_req_bank_for_payment = Value
            RaiseEvent req_bank_for_payment_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property workorder_due_days() As Long
        Get
            workorder_due_days = m_workorder_due_days
        End Get
        Set(ByVal Value As Long)
            m_workorder_due_days = Value
            RaiseEvent workorder_due_days_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property def_tenant_type_code() As Long
        Get
            def_tenant_type_code = m_def_tenant_type_code
        End Get
        Set(ByVal Value As Long)
            m_def_tenant_type_code = Value
            RaiseEvent def_tenant_type_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property def_property_type_code() As Long
        Get
            def_property_type_code = m_def_property_type_code
        End Get
        Set(ByVal Value As Long)
            m_def_property_type_code = Value
            RaiseEvent def_property_type_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property def_bank_account_id() As String
        Get
            def_bank_account_id = m_def_bank_account_id
        End Get
        Set(ByVal Value As String)
            m_def_bank_account_id = Value
            RaiseEvent def_bank_account_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property email() As String
        Get
            email = m_email
        End Get
        Set(ByVal Value As String)
            m_email = Value
            RaiseEvent email_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property fiscal_month() As Long
        Get
            fiscal_month = m_fiscal_month
        End Get
        Set(ByVal Value As Long)
            m_fiscal_month = Value
            RaiseEvent fiscal_month_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Date properties are kept as text. On save, an empty string becomes NULL, and any other text
    ''' is trimmed, its quotes doubled, and then sent inside quotes for the server to interpret.
    ''' </summary>
    Public Property last_close_date() As String
        Get
            last_close_date = m_last_close_date
        End Get
        Set(ByVal Value As String)
            m_last_close_date = Value
            RaiseEvent last_close_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ts_id() As String
        Get
            ts_id = m_ts_id
        End Get
        Set(ByVal Value As String)
            m_ts_id = Value
            RaiseEvent ts_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ts_pwd() As String
        Get
            ts_pwd = m_ts_pwd
        End Get
        Set(ByVal Value As String)
            m_ts_pwd = Value
            RaiseEvent ts_pwd_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ts_cookie() As String
        Get
            ts_cookie = m_ts_cookie
        End Get
        Set(ByVal Value As String)
            m_ts_cookie = Value
            RaiseEvent ts_cookie_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property federal_tax_number() As String
        Get
            federal_tax_number = m_federal_tax_number
        End Get
        Set(ByVal Value As String)
            m_federal_tax_number = Value
            RaiseEvent federal_tax_number_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ol_id() As String
        Get
            ol_id = m_ol_id
        End Get
        Set(ByVal Value As String)
            m_ol_id = Value
            RaiseEvent ol_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ol_pwd() As String
        Get
            ol_pwd = m_ol_pwd
        End Get
        Set(ByVal Value As String)
            m_ol_pwd = Value
            RaiseEvent ol_pwd_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom1() As String
        Get
            custom1 = m_custom1
        End Get
        Set(ByVal Value As String)
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom2() As String
        Get
            custom2 = m_custom2
        End Get
        Set(ByVal Value As String)
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom3() As String
        Get
            custom3 = m_custom3
        End Get
        Set(ByVal Value As String)
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom4() As String
        Get
            custom4 = m_custom4
        End Get
        Set(ByVal Value As String)
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom5() As String
        Get
            custom5 = m_custom5
        End Get
        Set(ByVal Value As String)
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom6() As String
        Get
            custom6 = m_custom6
        End Get
        Set(ByVal Value As String)
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom7() As String
        Get
            custom7 = m_custom7
        End Get
        Set(ByVal Value As String)
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom8() As String
        Get
            custom8 = m_custom8
        End Get
        Set(ByVal Value As String)
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom9() As String
        Get
            custom9 = m_custom9
        End Get
        Set(ByVal Value As String)
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom10() As String
        Get
            custom10 = m_custom10
        End Get
        Set(ByVal Value As String)
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_bit() As Boolean
        Get
            custom_bit = m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_bit1() As Boolean
        Get
            custom_bit1 = m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_bit2() As Boolean
        Get
            custom_bit2 = m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_bit3() As Boolean
        Get
            custom_bit3 = m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Amounts are Decimal and are written with the invariant culture, so 1234.5 is sent as 1234.5
    ''' with a point whatever the machine's regional settings, which keeps a comma from splitting
    ''' the SQL value list.
    ''' </summary>
    Public Property custom_money() As Decimal
        Get
            custom_money = m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_money1() As Decimal
        Get
            custom_money1 = m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_money2() As Decimal
        Get
            custom_money2 = m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_money3() As Decimal
        Get
            custom_money3 = m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_money4() As Decimal
        Get
            custom_money4 = m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date() As String
        Get
            custom_date = m_custom_date
        End Get
        Set(ByVal Value As String)
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date1() As String
        Get
            custom_date1 = m_custom_date1
        End Get
        Set(ByVal Value As String)
            m_custom_date1 = Value
            RaiseEvent custom_date1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date2() As String
        Get
            custom_date2 = m_custom_date2
        End Get
        Set(ByVal Value As String)
            m_custom_date2 = Value
            RaiseEvent custom_date2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date3() As String
        Get
            custom_date3 = m_custom_date3
        End Get
        Set(ByVal Value As String)
            m_custom_date3 = Value
            RaiseEvent custom_date3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date4() As String
        Get
            custom_date4 = m_custom_date4
        End Get
        Set(ByVal Value As String)
            m_custom_date4 = Value
            RaiseEvent custom_date4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property custom_date5() As String
        Get
            custom_date5 = m_custom_date5
        End Get
        Set(ByVal Value As String)
            m_custom_date5 = Value
            RaiseEvent custom_date5_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' The server sets creationdate through GETDATE() on insert, and neither InsertRecord nor
    ''' UpdateRecord writes the value held here, so assigning it changes only the in-memory copy.
    ''' </summary>
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' InsertRecord overwrites this with its user_id argument before building the SQL. UpdateRecord
    ''' writes back whatever value is held, which after GetRecord is the stored creator unless the
    ''' property was changed.
    ''' </summary>
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' On insert and update the column is set from the server's GETDATE(), never from this
    ''' property. After GetRecord it holds the stored time as text, and UpdateRecord compares the
    ''' stored time, not this value, against snapshot_time.
    ''' </summary>
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Both InsertRecord and UpdateRecord write lastuser_id from their user_id argument, cut to 15
    ''' characters, so a value assigned to this property is not saved.
    ''' </summary>
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property db_version() As Long
        Get
            db_version = m_db_version
        End Get
        Set(ByVal Value As Long)
            m_db_version = Value
            RaiseEvent db_version_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ts_provider_id() As String
        Get
            ts_provider_id = m_ts_provider_id
        End Get
        Set(ByVal Value As String)
            m_ts_provider_id = Value
            RaiseEvent ts_provider_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property ts_enable_reporting() As Boolean
        Get
            ts_enable_reporting = m_ts_enable_reporting
        End Get
        Set(ByVal Value As Boolean)
            m_ts_enable_reporting = Value
            RaiseEvent ts_enable_reporting_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Fields start as empty strings, zero and False. A new instance inserted without setting them
    ''' therefore writes blanks and zeros rather than NULL, but NULL for its empty dates.
    ''' </summary>
    Private m_co_id As String = ""
    Private m_description As String = ""
    Private m_address As String = ""
    Private m_city As String = ""
    Private m_state As String = ""
    Private m_zip As String = ""
    Private m_phone As String = ""
    Private m_fax As String = ""
    Private m_contact As String = ""
    Private m_contact_phone As String = ""
    Private m_contact_title As String = ""
    Private m_max_sites As Long = 0
    Private m_serial_number As String = ""
    Private m_billing_day As Long = 0
    Private m_grace_period As Long = 0
    Private m_billing_cycle As Long = 0
    Private m_ar_method As String = ""
    Private m_req_bank_for_payment As Boolean = False
    Private m_workorder_due_days As Long = 0
    Private m_def_tenant_type_code As Long = 0
    Private m_def_property_type_code As Long = 0
    Private m_def_bank_account_id As String = ""
    Private m_email As String = ""
    Private m_fiscal_month As Long = 0
    Private m_last_close_date As String = ""
    Private m_ts_id As String = ""
    Private m_ts_pwd As String = ""
    Private m_ts_cookie As String = ""
    Private m_federal_tax_number As String = ""
    Private m_ol_id As String = ""
    Private m_ol_pwd As String = ""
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
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    Private m_db_version As Long = 0
    Private m_ts_provider_id As String = ""
    Private m_ts_enable_reporting As Boolean = False
    ''' <summary>
    ''' GetRecord sets this to True after a full load, and UpdateRecord sets it after the UPDATE
    ''' statement runs without an exception. No member of this class sets it back to False, not even
    ''' DeleteRecord.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' This is the server time of the last GetRecord, converted to text. It stays Nothing until
    ''' GetRecord runs, and UpdateRecord passes it to CDate for the concurrency test.
    ''' </summary>
    Private snapshot_time As String
    ''' <summary>
    ''' Every quoted text value and every non-empty date passes through here before being placed
    ''' between single quotes. The second argument is the column width that the value is cut to.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            ' The text is trimmed and cut before quotes are doubled, so the limit counts each
            ' quote once. For example, O'Neil with a limit of 4 becomes O''Ne.
            ' A limit of zero or less means no cut at all.
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            ' Quotes are doubled before trimming here. Trim removes only spaces, so the order does
            ' not change the result: " it's " becomes "it''s". No length limit applies in this
            ' branch.
            FixSQL = Trim(Replace(strIn, "'", "''"))
        End If
    End Function
    ''' <summary>
    ''' Only an exactly empty string becomes the unquoted word NULL. A string of spaces is not empty
    ''' here, so FixSQL trims it to nothing and the result is two quotes with nothing between them,
    ''' an empty string value rather than NULL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
    ''' <summary>
    ''' Writes a new row from the current fields, taking the key from the co_id argument and the
    ''' creator and last user from user_id. InDatabase is left unchanged, and the server, not this
    ''' method, supplies both timestamps.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)
        Dim sSQL As String
        ' Init data layer object
        Dim objDataLayer As New P3DataLib.classDataLib(ConnectionString)

        ' Any failure inside, including in the data layer call, is caught below and rethrown with
        ' the method name and the original exception attached as the inner exception.
        Try
            ' Set update info
            m_enteredby = user_id
            ' INSERT with a SELECT that has a value list and no FROM inserts exactly one row. The
            ' 63 column names here and the 63 values appended below must stay in the same order
            ' and count, or values land in the wrong columns or the statement fails.
            sSQL = "    INSERT INTO m_company ("
            sSQL &= "co_id,"
            sSQL &= "description,"
            sSQL &= "address,"
            sSQL &= "city,"
            sSQL &= "state,"
            sSQL &= "zip,"
            sSQL &= "phone,"
            sSQL &= "fax,"
            sSQL &= "contact,"
            sSQL &= "contact_phone,"
            sSQL &= "contact_title,"
            sSQL &= "max_sites,"
            sSQL &= "serial_number,"
            sSQL &= "billing_day,"
            sSQL &= "grace_period,"
            sSQL &= "billing_cycle,"
            sSQL &= "ar_method,"
            sSQL &= "req_bank_for_payment,"
            sSQL &= "workorder_due_days,"
            sSQL &= "def_tenant_type_code,"
            sSQL &= "def_property_type_code,"
            sSQL &= "def_bank_account_id,"
            sSQL &= "email,"
            sSQL &= "fiscal_month,"
            sSQL &= "last_close_date,"
            sSQL &= "ts_id,"
            sSQL &= "ts_pwd,"
            sSQL &= "ts_cookie,"
            sSQL &= "federal_tax_number,"
            sSQL &= "ol_id,"
            sSQL &= "ol_pwd,"
            sSQL &= "custom1,"
            sSQL &= "custom2,"
            sSQL &= "custom3,"
            sSQL &= "custom4,"
            sSQL &= "custom5,"
            sSQL &= "custom6,"
            sSQL &= "custom7,"
            sSQL &= "custom8,"
            sSQL &= "custom9,"
            sSQL &= "custom10,"
            sSQL &= "custom_bit,"
            sSQL &= "custom_bit1,"
            sSQL &= "custom_bit2,"
            sSQL &= "custom_bit3,"
            sSQL &= "custom_money,"
            sSQL &= "custom_money1,"
            sSQL &= "custom_money2,"
            sSQL &= "custom_money3,"
            sSQL &= "custom_money4,"
            sSQL &= "custom_date,"
            sSQL &= "custom_date1,"
            sSQL &= "custom_date2,"
            sSQL &= "custom_date3,"
            sSQL &= "custom_date4,"
            sSQL &= "custom_date5,"
            sSQL &= "creationdate,"
            sSQL &= "enteredby,"
            sSQL &= "lastupdated,"
            sSQL &= "lastuser_id,"
            sSQL &= "db_version,"
            sSQL &= "ts_provider_id,"
            sSQL &= "ts_enable_reporting) "
            sSQL &= " SELECT "
            ' The key comes from the parameter, not m_co_id, and is cut to 4 characters, so
            ' "ABCDE" is stored as "ABCD". The same cut-down value is what GetRecord and
            ' UpdateRecord must later be given to find the row.
            sSQL &= "'" & FixSQL(co_id, 4) & "',"
            sSQL &= "'" & FixSQL(m_description, 50) & "',"
            sSQL &= "'" & FixSQL(m_address, 50) & "',"
            sSQL &= "'" & FixSQL(m_city, 50) & "',"
            ' State is cut to 2 characters, so "Texas" is stored as "Te". Each text width used
            ' here matches the width used for the same column in UpdateRecord.
            sSQL &= "'" & FixSQL(m_state, 2) & "',"
            sSQL &= "'" & FixSQL(m_zip, 50) & "',"
            sSQL &= "'" & FixSQL(m_phone, 50) & "',"
            sSQL &= "'" & FixSQL(m_fax, 50) & "',"
            sSQL &= "'" & FixSQL(m_contact, 50) & "',"
            sSQL &= "'" & FixSQL(m_contact_phone, 50) & "',"
            sSQL &= "'" & FixSQL(m_contact_title, 50) & "',"
            sSQL &= "" & CStr(m_max_sites) & ","
            ' serial_number allows 800 characters, far more than the 50 used for most text
            ' columns, while def_bank_account_id, enteredby, lastuser_id and ts_provider_id are
            ' cut to 15.
            sSQL &= "'" & FixSQL(m_serial_number, 800) & "',"
            sSQL &= "" & CStr(m_billing_day) & ","
            sSQL &= "" & CStr(m_grace_period) & ","
            sSQL &= "" & CStr(m_billing_cycle) & ","
            sSQL &= "'" & FixSQL(m_ar_method, 50) & "',"
            ' The condition reads the property rather than the field, which returns the same
            ' value. The chosen literal is appended with a trailing comma like every other value
            ' except the last.
            If req_bank_for_payment Then
                sSQL &= CStr(-1) & ","
            Else
                sSQL &= CStr(0) & ","
            End If
            sSQL &= "" & CStr(m_workorder_due_days) & ","
            sSQL &= "" & CStr(m_def_tenant_type_code) & ","
            sSQL &= "" & CStr(m_def_property_type_code) & ","
            sSQL &= "'" & FixSQL(m_def_bank_account_id, 15) & "',"
            sSQL &= "'" & FixSQL(m_email, 150) & "',"
            sSQL &= "" & CStr(m_fiscal_month) & ","
            ' A length of -1 turns off the cut for date text. An empty date is sent as NULL.
            sSQL &= FixDate(m_last_close_date, -1) & ","
            sSQL &= "'" & FixSQL(m_ts_id, 150) & "',"
            sSQL &= "'" & FixSQL(m_ts_pwd, 50) & "',"
            sSQL &= "'" & FixSQL(m_ts_cookie, 50) & "',"
            sSQL &= "'" & FixSQL(m_federal_tax_number, 50) & "',"
            sSQL &= "'" & FixSQL(m_ol_id, 50) & "',"
            sSQL &= "'" & FixSQL(m_ol_pwd, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom1, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom2, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom3, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom4, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom5, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom6, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom7, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom8, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom9, 50) & "',"
            sSQL &= "'" & FixSQL(m_custom10, 50) & "',"
            If custom_bit Then
                sSQL &= CStr(-1) & ","
            Else
                sSQL &= CStr(0) & ","
            End If
            If custom_bit1 Then
                sSQL &= CStr(-1) & ","
            Else
                sSQL &= CStr(0) & ","
            End If
            If custom_bit2 Then
                sSQL &= CStr(-1) & ","
            Else
                sSQL &= CStr(0) & ","
            End If
            If custom_bit3 Then
                sSQL &= CStr(-1) & ","
            Else
                sSQL &= CStr(0) & ","
            End If
            sSQL &= "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL &= "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL &= "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL &= "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL &= "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            sSQL &= FixDate(m_custom_date, -1) & ","
            sSQL &= FixDate(m_custom_date1, -1) & ","
            sSQL &= FixDate(m_custom_date2, -1) & ","
            sSQL &= FixDate(m_custom_date3, -1) & ","
            sSQL &= FixDate(m_custom_date4, -1) & ","
            sSQL &= FixDate(m_custom_date5, -1) & ","
            ' creationdate and lastupdated both come from GETDATE() in the same statement, so a
            ' new row starts with the two set to the server's time of the insert rather than the
            ' client's clock.
            sSQL &= "GETDATE(),"
            ' m_enteredby was set to user_id at the start of this method, so enteredby and
            ' lastuser_id both receive the same user_id, each cut to 15 characters.
            sSQL &= "'" & FixSQL(m_enteredby, 15) & "',"
            sSQL &= "GETDATE(),"
            sSQL &= "'" & FixSQL(user_id, 15) & "',"
            sSQL &= "" & CStr(m_db_version) & ","
            sSQL &= "'" & FixSQL(m_ts_provider_id, 15) & "',"
            ' The last value has no trailing comma, which closes the value list that the 63 column
            ' names require.
            If ts_enable_reporting Then
                sSQL &= CStr(-1) & ""
            Else
                sSQL &= CStr(0) & ""
            End If
            ' Insert row
            objDataLayer.ExecuteSQL(sSQL)
        Catch ex As Exception
            ' The new message embeds ex.ToString, so the inner exception's text and stack trace
            ' appear twice: once in this message and once through InnerException.
            Throw New System.Exception("classm_company::InsertRecord::Error occured." & ex.ToString, ex)
        End Try
    End Sub
    ''' <summary>
    ''' Saves all the fields over the row named by co_id after checking that the row exists and was
    ''' not saved again after this instance's GetRecord. GetRecord must run first, and again before
    ''' every later save, because a successful update moves lastupdated past the snapshot_time that
    ''' is kept.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)
        Dim sSQL As String
        ' Init data layer object
        Dim objDataLayer As New P3DataLib.classDataLib(ConnectionString)

        Try
            ' Concurrency check
            Dim rsTemp As System.Data.DataTable
            ' Check against the database
            sSQL = "SELECT lastupdated, lastuser_id FROM m_company "
            ' The key here is only quote-doubled, not trimmed or cut to 4 as in InsertRecord, so
            ' callers must pass it in the stored form for the row to be found.
            sSQL &= " WHERE co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            rsTemp = objDataLayer.GetDataTable(sSQL)
            ' This exception is thrown inside the Try, so the Catch below wraps it again and
            ' callers see it nested in the UpdateRecord error message.
            If rsTemp.Rows.Count < 1 Then
                ' We have a problem, this ID has already been deleted
                Dim ex As New System.Exception
                Throw New System.Exception("Update_Record: Record not found in database! ", ex)
            End If
            ' Both sides go through CDate, which keeps the date and the time, so this test asks
            ' whether the row was last saved after GetRecord read it.
            ' When lastupdated is null in the row it arrives here as an empty string, the Len test
            ' is false and the check is skipped; AndAlso keeps CDate from ever seeing that
            ' empty string.
            If Len(rsTemp.Rows(0).Item("lastupdated") & "") > 1 AndAlso CDate(rsTemp.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                ' The record was changed by another user since it was read
                Dim ex As New System.Exception
                ' The message names the lastuser_id stored on the row. After this instance's own
                ' successful save, that is its own user, because the row's lastupdated is then
                ' later than the unchanged snapshot_time.
                Throw New System.Exception("Update_Record: This record has been changed by [" & rsTemp.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
            End If
            rsTemp = Nothing
            ' Set update info
            sSQL = "UPDATE m_company SET "
            ' The SET list leaves out co_id and creationdate, so an update never changes the key
            ' or the creation time. Every other column is overwritten from the fields whether or
            ' not its property was assigned since the load.
            sSQL &= "description = '" & FixSQL(m_description, 50) & "',"
            sSQL &= "address = '" & FixSQL(m_address, 50) & "',"
            sSQL &= "city = '" & FixSQL(m_city, 50) & "',"
            sSQL &= "state = '" & FixSQL(m_state, 2) & "',"
            sSQL &= "zip = '" & FixSQL(m_zip, 50) & "',"
            sSQL &= "phone = '" & FixSQL(m_phone, 50) & "',"
            sSQL &= "fax = '" & FixSQL(m_fax, 50) & "',"
            sSQL &= "contact = '" & FixSQL(m_contact, 50) & "',"
            sSQL &= "contact_phone = '" & FixSQL(m_contact_phone, 50) & "',"
            sSQL &= "contact_title = '" & FixSQL(m_contact_title, 50) & "',"
            ' Numeric values are written unquoted, and the extra spaces before each comma are
            ' ignored by SQL, so they only pad the statement text.
            sSQL &= "max_sites = " & CStr(m_max_sites) & "  ,"
            sSQL &= "serial_number = '" & FixSQL(m_serial_number, 800) & "',"
            sSQL &= "billing_day = " & CStr(m_billing_day) & "  ,"
            sSQL &= "grace_period = " & CStr(m_grace_period) & "  ,"
            sSQL &= "billing_cycle = " & CStr(m_billing_cycle) & "  ,"
            sSQL &= "ar_method = '" & FixSQL(m_ar_method, 50) & "',"
            If req_bank_for_payment Then
                sSQL &= "req_bank_for_payment = -1  ,"
            Else
                sSQL &= "req_bank_for_payment = 0   ,"
            End If
            sSQL &= "workorder_due_days = " & CStr(m_workorder_due_days) & "  ,"
            sSQL &= "def_tenant_type_code = " & CStr(m_def_tenant_type_code) & "  ,"
            sSQL &= "def_property_type_code = " & CStr(m_def_property_type_code) & "  ,"
            sSQL &= "def_bank_account_id = '" & FixSQL(m_def_bank_account_id, 15) & "',"
            sSQL &= "email = '" & FixSQL(m_email, 150) & "',"
            sSQL &= "fiscal_month = " & CStr(m_fiscal_month) & "  ,"
            ' Setting a date property to an empty string and then updating clears that column to
            ' NULL. Any other text is sent quoted for the server to parse.
            sSQL &= "last_close_date = " & FixDate(m_last_close_date, -1) & ","
            sSQL &= "ts_id = '" & FixSQL(m_ts_id, 150) & "',"
            sSQL &= "ts_pwd = '" & FixSQL(m_ts_pwd, 50) & "',"
            sSQL &= "ts_cookie = '" & FixSQL(m_ts_cookie, 50) & "',"
            sSQL &= "federal_tax_number = '" & FixSQL(m_federal_tax_number, 50) & "',"
            sSQL &= "ol_id = '" & FixSQL(m_ol_id, 50) & "',"
            sSQL &= "ol_pwd = '" & FixSQL(m_ol_pwd, 50) & "',"
            sSQL &= "custom1 = '" & FixSQL(m_custom1, 50) & "',"
            sSQL &= "custom2 = '" & FixSQL(m_custom2, 50) & "',"
            sSQL &= "custom3 = '" & FixSQL(m_custom3, 50) & "',"
            sSQL &= "custom4 = '" & FixSQL(m_custom4, 50) & "',"
            sSQL &= "custom5 = '" & FixSQL(m_custom5, 50) & "',"
            sSQL &= "custom6 = '" & FixSQL(m_custom6, 50) & "',"
            sSQL &= "custom7 = '" & FixSQL(m_custom7, 50) & "',"
            sSQL &= "custom8 = '" & FixSQL(m_custom8, 50) & "',"
            sSQL &= "custom9 = '" & FixSQL(m_custom9, 50) & "',"
            sSQL &= "custom10 = '" & FixSQL(m_custom10, 50) & "',"
            If custom_bit Then
                sSQL &= "custom_bit = -1  ,"
            Else
                sSQL &= "custom_bit = 0   ,"
            End If
            If custom_bit1 Then
                sSQL &= "custom_bit1 = -1  ,"
            Else
                sSQL &= "custom_bit1 = 0   ,"
            End If
            If custom_bit2 Then
                sSQL &= "custom_bit2 = -1  ,"
            Else
                sSQL &= "custom_bit2 = 0   ,"
            End If
            If custom_bit3 Then
                sSQL &= "custom_bit3 = -1  ,"
            Else
                sSQL &= "custom_bit3 = 0   ,"
            End If
            sSQL &= "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL &= "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL &= "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL &= "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL &= "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            sSQL &= "custom_date = " & FixDate(m_custom_date, -1) & ","
            sSQL &= "custom_date1 = " & FixDate(m_custom_date1, -1) & ","
            sSQL &= "custom_date2 = " & FixDate(m_custom_date2, -1) & ","
            sSQL &= "custom_date3 = " & FixDate(m_custom_date3, -1) & ","
            sSQL &= "custom_date4 = " & FixDate(m_custom_date4, -1) & ","
            sSQL &= "custom_date5 = " & FixDate(m_custom_date5, -1) & ","
            ' enteredby is written from the field, which GetRecord filled from the row, so the
            ' original creator is kept unless a caller assigned a new value.
            sSQL &= "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' The server's GETDATE() becomes the new lastupdated. That later time is what a
            ' concurrent instance's check at the top of this method compares against its own
            ' snapshot_time.
            sSQL &= "lastupdated = GETDATE(),"
            sSQL &= "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            sSQL &= "db_version = " & CStr(m_db_version) & "  ,"
            sSQL &= "ts_provider_id = '" & FixSQL(m_ts_provider_id, 15) & "',"
            If ts_enable_reporting Then
                sSQL &= "ts_enable_reporting = -1  "
            Else
                sSQL &= "ts_enable_reporting = 0   "
            End If
            sSQL &= " WHERE co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            ' The UPDATE and the earlier SELECT run as two separate statements on the data layer
            ' object. InDatabase is set only when ExecuteSQL returns without raising an exception.
            objDataLayer.ExecuteSQL(sSQL)
            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("classm_company::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Removes the row whose co_id matches both the loaded m_co_id and the co_id argument. Neither
    ''' InDatabase nor the fields are changed afterwards.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim sSQL As String
        ' Init data layer object
        Dim objDataLayer As New P3DataLib.classDataLib(ConnectionString)

        Try
            sSQL = "DELETE FROM  m_company"
            ' The first condition uses the loaded m_co_id and the second the argument. When they
            ' differ, for example on a new instance whose m_co_id is empty, the statement matches
            ' no row and nothing is deleted.
            sSQL &= " WHERE co_id = '" & Replace(m_co_id, "'", "''") & "'"
            sSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            objDataLayer.ExecuteSQL(sSQL)
        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally
        End Try
    End Sub
    ''' <summary>
    ''' Loads one row by co_id into every property, so each Changed event fires once during the
    ''' load. Handlers that run early see a partly loaded object. It also records snapshot_time for
    ''' UpdateRecord's concurrency test.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)
        Dim sSQL As String
        ' Init data layer object
        Dim objDataLayer As New P3DataLib.classDataLib(ConnectionString)
        Dim rsTemp As System.Data.DataTable
        Try
            ' The server's GETDATE() is read in the same SELECT as the row, so snapshot_time and
            ' the lastupdated later compared against it both come from the server clock, not the
            ' client's.
            sSQL = "SELECT *,GETDATE() AS snapshot_time FROM m_company WHERE co_id = '" & Replace(co_id, "'", "''") & "'"
            sSQL &= " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            rsTemp = objDataLayer.GetDataTable(sSQL)
            If rsTemp.Rows.Count < 1 Then
                ' We have a problem, this ID has already been deleted
                Dim ex As New System.Exception
                ' The message includes the full SQL text. Because it is thrown inside the Try, the
                ' Catch below wraps it once more in the GetRecord error.
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & sSQL, ex)
            End If
            ' snapshot_time is stored before any property is set, so it is already in place if a
            ' Changed handler raised during the load calls UpdateRecord.
            snapshot_time = rsTemp.Rows(0).Item("snapshot_time") & ""
            ' Appending an empty string turns a NULL column into "" and any other value into its
            ' text, so no string property is ever left as Nothing after a load.
            Me.co_id = rsTemp.Rows(0).Item("co_id") & ""
            Me.description = rsTemp.Rows(0).Item("description") & ""
            Me.address = rsTemp.Rows(0).Item("address") & ""
            Me.city = rsTemp.Rows(0).Item("city") & ""
            Me.state = rsTemp.Rows(0).Item("state") & ""
            Me.zip = rsTemp.Rows(0).Item("zip") & ""
            Me.phone = rsTemp.Rows(0).Item("phone") & ""
            Me.fax = rsTemp.Rows(0).Item("fax") & ""
            Me.contact = rsTemp.Rows(0).Item("contact") & ""
            Me.contact_phone = rsTemp.Rows(0).Item("contact_phone") & ""
            Me.contact_title = rsTemp.Rows(0).Item("contact_title") & ""
            ' IIf evaluates both of its arguments, but reading a DBNull item is harmless. A NULL
            ' column yields 0, and any other value converts to Long on assignment, failing the
            ' whole load if it cannot.
            Me.max_sites = IIf(IsDBNull(rsTemp.Rows(0).Item("max_sites")), 0, rsTemp.Rows(0).Item("max_sites"))
            Me.serial_number = rsTemp.Rows(0).Item("serial_number") & ""
            Me.billing_day = IIf(IsDBNull(rsTemp.Rows(0).Item("billing_day")), 0, rsTemp.Rows(0).Item("billing_day"))
            Me.grace_period = IIf(IsDBNull(rsTemp.Rows(0).Item("grace_period")), 0, rsTemp.Rows(0).Item("grace_period"))
            Me.billing_cycle = IIf(IsDBNull(rsTemp.Rows(0).Item("billing_cycle")), 0, rsTemp.Rows(0).Item("billing_cycle"))
            Me.ar_method = rsTemp.Rows(0).Item("ar_method") & ""
            ' A NULL bit column gives 0, which converts to False. A stored bit arrives as a
            ' Boolean and is kept as it is.
            Me.req_bank_for_payment = IIf(IsDBNull(rsTemp.Rows(0).Item("req_bank_for_payment")), 0, rsTemp.Rows(0).Item("req_bank_for_payment"))
            Me.workorder_due_days = IIf(IsDBNull(rsTemp.Rows(0).Item("workorder_due_days")), 0, rsTemp.Rows(0).Item("workorder_due_days"))
            Me.def_tenant_type_code = IIf(IsDBNull(rsTemp.Rows(0).Item("def_tenant_type_code")), 0, rsTemp.Rows(0).Item("def_tenant_type_code"))
            Me.def_property_type_code = IIf(IsDBNull(rsTemp.Rows(0).Item("def_property_type_code")), 0, rsTemp.Rows(0).Item("def_property_type_code"))
            Me.def_bank_account_id = rsTemp.Rows(0).Item("def_bank_account_id") & ""
            Me.email = rsTemp.Rows(0).Item("email") & ""
            Me.fiscal_month = IIf(IsDBNull(rsTemp.Rows(0).Item("fiscal_month")), 0, rsTemp.Rows(0).Item("fiscal_month"))
            ' A stored date becomes text through the default Date-to-String conversion, which
            ' follows the current culture. A NULL date becomes "", which FixDate later sends back
            ' as NULL.
            Me.last_close_date = rsTemp.Rows(0).Item("last_close_date") & ""
            Me.ts_id = rsTemp.Rows(0).Item("ts_id") & ""
            Me.ts_pwd = rsTemp.Rows(0).Item("ts_pwd") & ""
            Me.ts_cookie = rsTemp.Rows(0).Item("ts_cookie") & ""
            Me.federal_tax_number = rsTemp.Rows(0).Item("federal_tax_number") & ""
            Me.ol_id = rsTemp.Rows(0).Item("ol_id") & ""
            Me.ol_pwd = rsTemp.Rows(0).Item("ol_pwd") & ""
            Me.custom1 = rsTemp.Rows(0).Item("custom1") & ""
            Me.custom2 = rsTemp.Rows(0).Item("custom2") & ""
            Me.custom3 = rsTemp.Rows(0).Item("custom3") & ""
            Me.custom4 = rsTemp.Rows(0).Item("custom4") & ""
            Me.custom5 = rsTemp.Rows(0).Item("custom5") & ""
            Me.custom6 = rsTemp.Rows(0).Item("custom6") & ""
            Me.custom7 = rsTemp.Rows(0).Item("custom7") & ""
            Me.custom8 = rsTemp.Rows(0).Item("custom8") & ""
            Me.custom9 = rsTemp.Rows(0).Item("custom9") & ""
            Me.custom10 = rsTemp.Rows(0).Item("custom10") & ""
            Me.custom_bit = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_bit")), 0, rsTemp.Rows(0).Item("custom_bit"))
            Me.custom_bit1 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_bit1")), 0, rsTemp.Rows(0).Item("custom_bit1"))
            Me.custom_bit2 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_bit2")), 0, rsTemp.Rows(0).Item("custom_bit2"))
            Me.custom_bit3 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_bit3")), 0, rsTemp.Rows(0).Item("custom_bit3"))
            ' The stored amount is converted to Decimal when it is assigned. If that conversion
            ' fails, the field is set to 0 and the load goes on instead of failing as a whole.
            Try
                Me.custom_money = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_money")), 0, rsTemp.Rows(0).Item("custom_money"))
            Catch ex As Exception
                Me.custom_money = 0
            End Try
            Try
                Me.custom_money1 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_money1")), 0, rsTemp.Rows(0).Item("custom_money1"))
            Catch ex As Exception
                Me.custom_money1 = 0
            End Try
            Try
                Me.custom_money2 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_money2")), 0, rsTemp.Rows(0).Item("custom_money2"))
            Catch ex As Exception
                Me.custom_money2 = 0
            End Try
            Try
                Me.custom_money3 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_money3")), 0, rsTemp.Rows(0).Item("custom_money3"))
            Catch ex As Exception
                Me.custom_money3 = 0
            End Try
            Try
                Me.custom_money4 = IIf(IsDBNull(rsTemp.Rows(0).Item("custom_money4")), 0, rsTemp.Rows(0).Item("custom_money4"))
            Catch ex As Exception
                Me.custom_money4 = 0
            End Try
            ' The custom date columns load as text in the same way, so an empty one goes back to
            ' the database as NULL when the record is updated.
            Me.custom_date = rsTemp.Rows(0).Item("custom_date") & ""
            Me.custom_date1 = rsTemp.Rows(0).Item("custom_date1") & ""
            Me.custom_date2 = rsTemp.Rows(0).Item("custom_date2") & ""
            Me.custom_date3 = rsTemp.Rows(0).Item("custom_date3") & ""
            Me.custom_date4 = rsTemp.Rows(0).Item("custom_date4") & ""
            Me.custom_date5 = rsTemp.Rows(0).Item("custom_date5") & ""
            Me.creationdate = rsTemp.Rows(0).Item("creationdate") & ""
            Me.enteredby = rsTemp.Rows(0).Item("enteredby") & ""
            ' lastupdated is kept as text here for callers only. UpdateRecord reads the column
            ' again from the database instead of using this value.
            Me.lastupdated = rsTemp.Rows(0).Item("lastupdated") & ""
            Me.lastuser_id = rsTemp.Rows(0).Item("lastuser_id") & ""
            Me.db_version = IIf(IsDBNull(rsTemp.Rows(0).Item("db_version")), 0, rsTemp.Rows(0).Item("db_version"))
            Me.ts_provider_id = rsTemp.Rows(0).Item("ts_provider_id") & ""
            Me.ts_enable_reporting = IIf(IsDBNull(rsTemp.Rows(0).Item("ts_enable_reporting")), 0, rsTemp.Rows(0).Item("ts_enable_reporting"))
            ' InDatabase is set only after every field has loaded. Any exception earlier in the
            ' load leaves it at its previous value and the fields partly filled.
            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("clsm_company::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' rsTemp stays Nothing if GetDataTable itself failed, so the check keeps Dispose from
            ' being called on Nothing while the exception is still passed on.
            If rsTemp IsNot Nothing Then
                rsTemp.Dispose()
            End If
        End Try
    End Sub
    ''' <summary>
    ''' Returns, without saving anything, an id made of the trimmed co_id, the site number and a
    ''' counter from the database, all upper-cased. For example, "ab" with site 3 and a counter of 1
    ''' gives "AB31".
    ''' </summary>
    Public Function Setm_companyID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim sSQL As String
        Dim rsTemp As System.Data.DataTable
        Dim objDataLayer As New P3DataLib.classDataLib(ConnectionString)
        Try
            ' site_id is a Long and is appended without quotes. co_id is quote-doubled but not
            ' trimmed, while the returned id uses the trimmed value.
            sSQL = "SELECT ISNULL(max(convert(int,right(co_id,(len(co_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM m_company WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rsTemp = objDataLayer.GetDataTable(sSQL)
            ' When no row matches, MAX yields NULL, which ISNULL turns into 0, so Total is 1.
            Setm_companyID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rsTemp.Rows(0).Item("Total") & ""))
        Catch ex As Exception
            Throw New System.Exception("classm_company::Setm_company::Error occured." & ex.ToString, ex)
        Finally
            ' As in GetRecord, the table is disposed only if GetDataTable returned one. An
            ' exception is rethrown wrapped with the method name.
            If rsTemp IsNot Nothing Then
                rsTemp.Dispose()
            End If
        End Try
    End Function
End Class
