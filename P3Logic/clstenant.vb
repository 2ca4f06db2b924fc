Option Strict Off
Option Explicit On
Imports P3DataLib
Imports P3Logic.clsP3IDGen
Imports P3Logic.basLogic
''' <summary>
''' Holds one row of the tenant table in memory and moves it to and from the database using SQL text
''' built by concatenation. GetRecord loads the row whose key is tenant_id within a co_id/site_id
''' domain and records the server time of that read in snapshot_time. UpdateRecord refuses to save
''' when the row's lastupdated is newer than that snapshot. InsertRecord and DeleteRecord take the
''' same domain pair. String values written by InsertRecord and UpdateRecord pass through FixSQL or
''' FixDate, so their length is capped and apostrophes are doubled before they go inside quotes.
''' </summary>
Public Class clstenant
    '--------------------------------------------------------------------------------
    ' tenant.vb 
    ' Class module for table tenant
    '--------------------------------------------------------------------------------



    'local variable(s) to hold property value(s)

    Private m_tenant_id As String = ""  'local copy
    ''' <summary>
    ''' Company code for the row, filled by GetRecord. The database methods take co_id as a
    ''' parameter. Inside them that parameter shadows the property of the same name, so this field
    ''' is not what they filter or insert by.
    ''' </summary>
    Private m_co_id As String = ""  'local copy
    ''' <summary>
    ''' Site number for the row. As with co_id, the database methods use their own site_id
    ''' parameter, and a parameter value of 0 makes them throw before any SQL runs.
    ''' </summary>
    Private m_site_id As Long = 0   'local copy
    ''' <summary>
    ''' Type id kept as text next to the numeric tenant_type_code. The id is quoted and capped at 15
    ''' characters when saved, while the code is written as a bare number.
    ''' </summary>
    Private m_tenant_type_id As String = ""  'local copy
    Private m_tenant_type_code As Long = 0  'local copy
    ''' <summary>
    ''' Name parts are capped only when saved: first and last name at 25 characters and mi at 2.
    ''' Until then the in-memory value may be longer than what ends up in the column.
    ''' </summary>
    Private m_first_name As String = ""  'local copy
    Private m_mi As String = ""  'local copy
    Private m_last_name As String = ""  'local copy
    Private m_spouse_id As String = ""  'local copy
    Private m_address As String = ""  'local copy
    Private m_city As String = ""  'local copy
    Private m_state As String = ""  'local copy
    Private m_zip As String = ""  'local copy
    Private m_phone As String = ""  'local copy
    Private m_work_phone As String = ""  'local copy
    Private m_cellphone As String = ""  'local copy
    Private m_fax_number As String = ""  'local copy
    Private m_email As String = ""  'local copy
    ''' <summary>
    ''' Kept as plain text and capped at 11 characters on save. No format is checked anywhere in
    ''' this class.
    ''' </summary>
    Private m_ssn As String = ""  'local copy
    Private m_dl_number As String = ""  'local copy
    Private m_dll_state As String = ""  'local copy
    ''' <summary>
    ''' Date of birth held as text. When saved, an empty string becomes SQL NULL through FixDate,
    ''' and any other value is sent as a quoted literal for the server to parse.
    ''' </summary>
    Private m_dob As String = ""  'local copy
    Private m_license_plate As String = ""  'local copy
    Private m_occupation As String = ""  'local copy
    Private m_employer As String = ""  'local copy
    ''' <summary>
    ''' Decimal values are written with the invariant culture, so the decimal separator in the SQL
    ''' is always a period.
    ''' </summary>
    Private m_annual_income As Decimal = 0  'local copy
    Private m_work_address1 As String = ""  'local copy
    Private m_work_address2 As String = ""  'local copy
    Private m_work_city As String = ""  'local copy
    Private m_work_state As String = ""  'local copy
    Private m_work_zip As String = ""  'local copy
    ''' <summary>
    ''' Bank names are capped at 25 characters on save and account numbers (saving_accnum,
    ''' checking_accnum) at 14.
    ''' </summary>
    Private m_bank_savings As String = ""  'local copy
    Private m_saving_accnum As String = ""  'local copy
    Private m_bank_checking As String = ""  'local copy
    Private m_checking_accnum As String = ""  'local copy
    Private m_tenant_status_id As String = ""  'local copy
    Private m_tenant_status_code As Long = 0  'local copy
    ''' <summary>
    ''' Whole-number columns such as grace_period, pets_owned and the two *_code fields are
    ''' concatenated without quotes. A database NULL is loaded as 0.
    ''' </summary>
    Private m_grace_period As Long = 0   'local copy
    Private m_referral_type_id As String = ""  'local copy
    Private m_emergency_contact_id As String = ""  'local copy
    Private m_emergency_contact_rel_id As String = ""  'local copy
    Private m_auto1_make As String = ""  'local copy
    Private m_auto1_year As String = ""  'local copy
    Private m_auto1_license As String = ""  'local copy
    Private m_auto1_color_id As String = ""  'local copy
    Private m_auto2_make As String = ""  'local copy
    Private m_auto2_year As String = ""  'local copy
    Private m_auto2_license As String = ""  'local copy
    Private m_auto2_color_id As String = ""  'local copy
    Private m_parking_garage_id As String = ""  'local copy
    Private m_pets_owned As Long = 0   'local copy
    Private m_pet_type As String = ""  'local copy
    ''' <summary>
    ''' The field1..field4 and custom1..custom10 columns are free text. field1-3 are capped at 100
    ''' characters on save, and field4 and custom1..custom10 at 50.
    ''' </summary>
    Private m_field1 As String = ""  'local copy
    Private m_field2 As String = ""  'local copy
    Private m_field3 As String = ""  'local copy
    Private m_field4 As String = ""  'local copy
    Private m_custom1 As String = ""  'local copy
    Private m_custom2 As String = ""  'local copy
    Private m_custom3 As String = ""  'local copy
    Private m_custom4 As String = ""  'local copy
    Private m_custom5 As String = ""  'local copy
    Private m_custom6 As String = ""  'local copy
    Private m_custom7 As String = ""  'local copy
    Private m_custom8 As String = ""  'local copy
    Private m_custom9 As String = ""  'local copy
    Private m_custom10 As String = ""  'local copy
    ''' <summary>
    ''' Flags are written as -1 for True and 0 for False. On load, a database NULL becomes 0 and is
    ''' then converted to False.
    ''' </summary>
    Private m_custom_bit As Boolean = False  'local copy
    Private m_custom_bit1 As Boolean = False  'local copy
    Private m_custom_bit2 As Boolean = False  'local copy
    Private m_custom_bit3 As Boolean = False  'local copy
    ''' <summary>
    ''' Extra money columns are handled like annual_income: invariant-culture text on save, and 0 on
    ''' load when the value is NULL or fails to convert.
    ''' </summary>
    Private m_custom_money As Decimal = 0  'local copy
    Private m_custom_money1 As Decimal = 0  'local copy
    Private m_custom_money2 As Decimal = 0  'local copy
    Private m_custom_money3 As Decimal = 0  'local copy
    Private m_custom_money4 As Decimal = 0  'local copy
    ''' <summary>
    ''' Optional dates held as text. An empty string is saved as NULL, anything else as a quoted
    ''' literal.
    ''' </summary>
    Private m_custom_date As String = ""  'local copy
    Private m_custom_date1 As String = ""  'local copy
    Private m_custom_date2 As String = ""  'local copy
    Private m_custom_date3 As String = ""  'local copy
    Private m_custom_date4 As String = ""  'local copy
    Private m_custom_date5 As String = ""  'local copy
    ''' <summary>
    ''' Filled only by GetRecord. InsertRecord writes the server's GETDATE() into this column
    ''' instead of this value, and UpdateRecord never changes the column.
    ''' </summary>
    Private m_creationdate As String = ""  'local copy
    ''' <summary>
    ''' Set to the caller's user_id by InsertRecord, which writes the field directly, so
    ''' enteredby_Changed is not raised. UpdateRecord writes it back unchanged from whatever was
    ''' loaded.
    ''' </summary>
    Private m_enteredby As String = ""  'local copy
    ''' <summary>
    ''' Loaded by GetRecord for display only. The concurrency check in UpdateRecord re-reads
    ''' lastupdated from the database and compares it with snapshot_time, not with this field.
    ''' </summary>
    Private m_lastupdated As String = ""  'local copy
    ''' <summary>
    ''' Loaded by GetRecord. On save, the lastuser_id column always gets the user_id passed to
    ''' InsertRecord or UpdateRecord, never this field.
    ''' </summary>
    Private m_lastuser_id As String = ""  'local copy
    ''' <summary>
    ''' Capped at 15 characters when written by InsertRecord or UpdateRecord.
    ''' </summary>
    Private m_property_waiting As String = ""  'local copy

    ''' <summary>
    ''' Set to True by GetRecord and by a successful UpdateRecord. InsertRecord and DeleteRecord
    ''' leave it as it was, so callers that track this flag must set it themselves after those
    ''' calls.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Server time captured by GetRecord at the moment the row was read, kept as text. UpdateRecord
    ''' converts it with CDate and needs it to be set, so a GetRecord or an earlier UpdateRecord
    ''' must come before UpdateRecord. After saving, UpdateRecord moves it forward so that a second
    ''' save from the same object does not collide with its own lastupdated.
    ''' </summary>
    Private snapshot_time As String
#Region " Public Events "
    ''' <summary>
    ''' One event per column, raised by the matching property setter with empty EventArgs. Setters
    ''' raise it even when the new value equals the old one, and GetRecord assigns through the
    ''' properties, so loading a row raises these events as well.
    ''' </summary>
    Public Event custom_money4_Changed As EventHandler
    Public Event referral_type_id_Changed As EventHandler
    Public Event grace_period_Changed As EventHandler
    Public Event parking_garage_id_Changed As EventHandler
    Public Event co_id_Changed As EventHandler
    Public Event lastupdated_Changed As EventHandler
    Public Event lastuser_id_Changed As EventHandler
    Public Event custom10_Changed As EventHandler
    Public Event dl_number_Changed As EventHandler
    Public Event custom_date1_Changed As EventHandler
    Public Event custom_date2_Changed As EventHandler
    Public Event custom_date3_Changed As EventHandler
    Public Event site_id_Changed As EventHandler
    Public Event enteredby_Changed As EventHandler
    Public Event custom_date4_Changed As EventHandler
    Public Event custom_date5_Changed As EventHandler
    Public Event creationdate_Changed As EventHandler
    Public Event dob_Changed As EventHandler
    Public Event ssn_Changed As EventHandler
    Public Event mi_Changed As EventHandler
    Public Event work_state_Changed As EventHandler
    Public Event custom_bit_Changed As EventHandler
    Public Event tenant_id_Changed As EventHandler
    Public Event custom9_Changed As EventHandler
    Public Event field1_Changed As EventHandler
    Public Event field2_Changed As EventHandler
    Public Event work_city_Changed As EventHandler
    Public Event field3_Changed As EventHandler
    Public Event bank_savings_Changed As EventHandler
    Public Event field4_Changed As EventHandler
    Public Event custom8_Changed As EventHandler
    Public Event work_address2_Changed As EventHandler
    Public Event custom_bit1_Changed As EventHandler
    Public Event custom7_Changed As EventHandler
    Public Event last_name_Changed As EventHandler
    Public Event first_name_Changed As EventHandler
    Public Event work_address1_Changed As EventHandler
    Public Event saving_accnum_Changed As EventHandler
    Public Event property_waiting_Changed As EventHandler
    Public Event pet_type_Changed As EventHandler
    Public Event custom6_Changed As EventHandler
    Public Event pets_owned_Changed As EventHandler
    Public Event annual_income_Changed As EventHandler
    Public Event custom_bit2_Changed As EventHandler
    Public Event custom5_Changed As EventHandler
    Public Event auto2_color_id_Changed As EventHandler
    Public Event employer_Changed As EventHandler
    Public Event auto2_license_Changed As EventHandler
    Public Event address_Changed As EventHandler
    Public Event auto2_year_Changed As EventHandler
    Public Event auto2_make_Changed As EventHandler
    Public Event city_Changed As EventHandler
    Public Event auto1_color_id_Changed As EventHandler
    Public Event state_Changed As EventHandler
    Public Event auto1_license_Changed As EventHandler
    Public Event zip_Changed As EventHandler
    Public Event auto1_year_Changed As EventHandler
    Public Event phone_Changed As EventHandler
    Public Event custom_date_Changed As EventHandler
    Public Event auto1_make_Changed As EventHandler
    Public Event email_Changed As EventHandler
    Public Event emergency_contact_rel_id_Changed As EventHandler
    Public Event custom_money3_Changed As EventHandler
    Public Event emergency_contact_id_Changed As EventHandler
    Public Event custom_money2_Changed As EventHandler
    Public Event tenant_status_code_Changed As EventHandler
    Public Event tenant_type_id_Changed As EventHandler
    Public Event tenant_type_code_Changed As EventHandler
    Public Event custom_money1_Changed As EventHandler
    Public Event spouse_id_Changed As EventHandler
    Public Event work_phone_Changed As EventHandler
    Public Event tenant_status_id_Changed As EventHandler
    Public Event cellphone_Changed As EventHandler
    Public Event fax_number_Changed As EventHandler
    Public Event custom_money_Changed As EventHandler
    Public Event custom1_Changed As EventHandler
    Public Event dll_state_Changed As EventHandler
    Public Event checking_accnum_Changed As EventHandler
    Public Event custom2_Changed As EventHandler
    Public Event license_plate_Changed As EventHandler
    Public Event custom_bit3_Changed As EventHandler
    Public Event custom3_Changed As EventHandler
    Public Event occupation_Changed As EventHandler
    Public Event bank_checking_Changed As EventHandler
    Public Event custom4_Changed As EventHandler
    Public Event work_zip_Changed As EventHandler

#End Region
#Region " Public Properties "
    ''' <summary>
    ''' Key used in the WHERE clause of UpdateRecord and GetRecord, and read through m_tenant_id by
    ''' DeleteRecord. It must be set before any of them is called. InsertRecord fills it when it is
    ''' empty.
    ''' </summary>
    Public Property tenant_id() As String
        Get
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Filled by GetRecord through Me.co_id. Setting it has no effect on which row the database
    ''' methods act on, because they use their co_id parameter.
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
    ''' <summary>
    ''' As with co_id, GetRecord fills this property, but the database methods filter by their
    ''' site_id parameter instead.
    ''' </summary>
    Public Property site_id() As Long
        Get
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_type_id() As String
        Get
            tenant_type_id = m_tenant_type_id
        End Get
        Set(ByVal Value As String)
            m_tenant_type_id = Value
            RaiseEvent tenant_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_type_code() As Long
        Get
            tenant_type_code = m_tenant_type_code
        End Get
        Set(ByVal Value As Long)
            m_tenant_type_code = Value
            RaiseEvent tenant_type_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' No length check happens here. For example, a 30-character first name is held in full and
    ''' only cut to its first 25 characters when FixSQL runs during a save.
    ''' </summary>
    Public Property first_name() As String
        Get
            first_name = m_first_name
        End Get
        Set(ByVal Value As String)
            m_first_name = Value
            RaiseEvent first_name_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property mi() As String
        Get
            mi = m_mi
        End Get
        Set(ByVal Value As String)
            m_mi = Value
            RaiseEvent mi_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property last_name() As String
        Get
            last_name = m_last_name
        End Get
        Set(ByVal Value As String)
            m_last_name = Value
            RaiseEvent last_name_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property spouse_id() As String
        Get
            spouse_id = m_spouse_id
        End Get
        Set(ByVal Value As String)
            m_spouse_id = Value
            RaiseEvent spouse_id_Changed(Me, New System.EventArgs())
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
    Public Property work_phone() As String
        Get
            work_phone = m_work_phone
        End Get
        Set(ByVal Value As String)
            m_work_phone = Value
            RaiseEvent work_phone_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property cellphone() As String
        Get
            cellphone = m_cellphone
        End Get
        Set(ByVal Value As String)
            m_cellphone = Value
            RaiseEvent cellphone_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property fax_number() As String
        Get
            fax_number = m_fax_number
        End Get
        Set(ByVal Value As String)
            m_fax_number = Value
            RaiseEvent fax_number_Changed(Me, New System.EventArgs())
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
    Public Property ssn() As String
        Get
            ssn = m_ssn
        End Get
        Set(ByVal Value As String)
            m_ssn = Value
            RaiseEvent ssn_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property dl_number() As String
        Get
            dl_number = m_dl_number
        End Get
        Set(ByVal Value As String)
            m_dl_number = Value
            RaiseEvent dl_number_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property dll_state() As String
        Get
            dll_state = m_dll_state
        End Get
        Set(ByVal Value As String)
            m_dll_state = Value
            RaiseEvent dll_state_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Holds whatever text the database value turned into on load, which depends on the current
    ''' culture. That same text is sent back as a quoted literal on save.
    ''' </summary>
    Public Property dob() As String
        Get
            dob = m_dob
        End Get
        Set(ByVal Value As String)
            m_dob = Value
            RaiseEvent dob_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property license_plate() As String
        Get
            license_plate = m_license_plate
        End Get
        Set(ByVal Value As String)
            m_license_plate = Value
            RaiseEvent license_plate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property occupation() As String
        Get
            occupation = m_occupation
        End Get
        Set(ByVal Value As String)
            m_occupation = Value
            RaiseEvent occupation_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property employer() As String
        Get
            employer = m_employer
        End Get
        Set(ByVal Value As String)
            m_employer = Value
            RaiseEvent employer_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Setter accepts any Decimal. On save, a value such as 1234.5 is written as 1234.5 whatever
    ''' the culture, so a comma separator cannot split it into two SQL values.
    ''' </summary>
    Public Property annual_income() As Decimal
        Get
            annual_income = m_annual_income
        End Get
        Set(ByVal Value As Decimal)
            m_annual_income = Value
            RaiseEvent annual_income_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property work_address1() As String
        Get
            work_address1 = m_work_address1
        End Get
        Set(ByVal Value As String)
            m_work_address1 = Value
            RaiseEvent work_address1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property work_address2() As String
        Get
            work_address2 = m_work_address2
        End Get
        Set(ByVal Value As String)
            m_work_address2 = Value
            RaiseEvent work_address2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property work_city() As String
        Get
            work_city = m_work_city
        End Get
        Set(ByVal Value As String)
            m_work_city = Value
            RaiseEvent work_city_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property work_state() As String
        Get
            work_state = m_work_state
        End Get
        Set(ByVal Value As String)
            m_work_state = Value
            RaiseEvent work_state_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property work_zip() As String
        Get
            work_zip = m_work_zip
        End Get
        Set(ByVal Value As String)
            m_work_zip = Value
            RaiseEvent work_zip_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property bank_savings() As String
        Get
            bank_savings = m_bank_savings
        End Get
        Set(ByVal Value As String)
            m_bank_savings = Value
            RaiseEvent bank_savings_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property saving_accnum() As String
        Get
            saving_accnum = m_saving_accnum
        End Get
        Set(ByVal Value As String)
            m_saving_accnum = Value
            RaiseEvent saving_accnum_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property bank_checking() As String
        Get
            bank_checking = m_bank_checking
        End Get
        Set(ByVal Value As String)
            m_bank_checking = Value
            RaiseEvent bank_checking_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property checking_accnum() As String
        Get
            checking_accnum = m_checking_accnum
        End Get
        Set(ByVal Value As String)
            m_checking_accnum = Value
            RaiseEvent checking_accnum_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_status_id() As String
        Get
            tenant_status_id = m_tenant_status_id
        End Get
        Set(ByVal Value As String)
            m_tenant_status_id = Value
            RaiseEvent tenant_status_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property tenant_status_code() As Long
        Get
            tenant_status_code = m_tenant_status_code
        End Get
        Set(ByVal Value As Long)
            m_tenant_status_code = Value
            RaiseEvent tenant_status_code_Changed(Me, New System.EventArgs())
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
    Public Property referral_type_id() As String
        Get
            referral_type_id = m_referral_type_id
        End Get
        Set(ByVal Value As String)
            m_referral_type_id = Value
            RaiseEvent referral_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property emergency_contact_id() As String
        Get
            emergency_contact_id = m_emergency_contact_id
        End Get
        Set(ByVal Value As String)
            m_emergency_contact_id = Value
            RaiseEvent emergency_contact_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property emergency_contact_rel_id() As String
        Get
            emergency_contact_rel_id = m_emergency_contact_rel_id
        End Get
        Set(ByVal Value As String)
            m_emergency_contact_rel_id = Value
            RaiseEvent emergency_contact_rel_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto1_make() As String
        Get
            auto1_make = m_auto1_make
        End Get
        Set(ByVal Value As String)
            m_auto1_make = Value
            RaiseEvent auto1_make_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto1_year() As String
        Get
            auto1_year = m_auto1_year
        End Get
        Set(ByVal Value As String)
            m_auto1_year = Value
            RaiseEvent auto1_year_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto1_license() As String
        Get
            auto1_license = m_auto1_license
        End Get
        Set(ByVal Value As String)
            m_auto1_license = Value
            RaiseEvent auto1_license_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto1_color_id() As String
        Get
            auto1_color_id = m_auto1_color_id
        End Get
        Set(ByVal Value As String)
            m_auto1_color_id = Value
            RaiseEvent auto1_color_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto2_make() As String
        Get
            auto2_make = m_auto2_make
        End Get
        Set(ByVal Value As String)
            m_auto2_make = Value
            RaiseEvent auto2_make_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto2_year() As String
        Get
            auto2_year = m_auto2_year
        End Get
        Set(ByVal Value As String)
            m_auto2_year = Value
            RaiseEvent auto2_year_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto2_license() As String
        Get
            auto2_license = m_auto2_license
        End Get
        Set(ByVal Value As String)
            m_auto2_license = Value
            RaiseEvent auto2_license_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property auto2_color_id() As String
        Get
            auto2_color_id = m_auto2_color_id
        End Get
        Set(ByVal Value As String)
            m_auto2_color_id = Value
            RaiseEvent auto2_color_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property parking_garage_id() As String
        Get
            parking_garage_id = m_parking_garage_id
        End Get
        Set(ByVal Value As String)
            m_parking_garage_id = Value
            RaiseEvent parking_garage_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property pets_owned() As Long
        Get
            pets_owned = m_pets_owned
        End Get
        Set(ByVal Value As Long)
            m_pets_owned = Value
            RaiseEvent pets_owned_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property pet_type() As String
        Get
            pet_type = m_pet_type
        End Get
        Set(ByVal Value As String)
            m_pet_type = Value
            RaiseEvent pet_type_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property field1() As String
        Get
            field1 = m_field1
        End Get
        Set(ByVal Value As String)
            m_field1 = Value
            RaiseEvent field1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property field2() As String
        Get
            field2 = m_field2
        End Get
        Set(ByVal Value As String)
            m_field2 = Value
            RaiseEvent field2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property field3() As String
        Get
            field3 = m_field3
        End Get
        Set(ByVal Value As String)
            m_field3 = Value
            RaiseEvent field3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property field4() As String
        Get
            field4 = m_field4
        End Get
        Set(ByVal Value As String)
            m_field4 = Value
            RaiseEvent field4_Changed(Me, New System.EventArgs())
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
    ''' <summary>
    ''' The Boolean is turned into -1 or 0 when the SQL is built. GetRecord assigns the loaded
    ''' column value here and lets the Option Strict Off conversion turn it into a Boolean.
    ''' </summary>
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
    ''' Setting this property does not change what is saved, because InsertRecord uses the server's
    ''' GETDATE() and UpdateRecord leaves the column untouched.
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
    ''' InsertRecord overwrites the backing field with its user_id argument. Any value set here
    ''' before an insert is therefore lost.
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
    ''' Value shown here is what GetRecord loaded. UpdateRecord sets the column to GETDATE() but
    ''' does not refresh this property.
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
    ''' Reflects the loaded row only. Saves take the user id from the method parameter instead.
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
    Public Property property_waiting() As String
        Get
            property_waiting = m_property_waiting
        End Get
        Set(ByVal Value As String)
            m_property_waiting = Value
            RaiseEvent property_waiting_Changed(Me, New System.EventArgs())
        End Set
    End Property

#End Region
#Region " Private FixSQL "
    '--------------------------------------------------------------------------------
    ' FixSQL()
    ' Replace single quote with two single quotes according to SQL
    ' convention.  This prevents parsing errors when using the 
    ' single quote (apostrophe) to delimit strings
    '--------------------------------------------------------------------------------
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        ' A positive iLen first trims the value, then keeps at most iLen characters, then doubles
        ' each apostrophe. Cutting before doubling matters: "O'Brien" cut to 2 gives "O'" and then
        ' "O''", a complete escaped quote. Doubling first and then cutting would leave "O'", whose
        ' single quote would close the surrounding SQL literal early. An iLen of 0 or less skips
        ' the cut, which is how FixDate asks for no limit.
        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            ' With no length limit, the value is still trimmed and its apostrophes are still
            ' doubled.
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If
    End Function
#End Region
#Region "Private FixDate - Replace string with NULL if empty"
    ''' <summary>
    ''' Produces a complete SQL value rather than text that goes inside quotes: NULL without quotes,
    ''' or the escaped text wrapped in single quotes.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' The emptiness test is made on the raw value before trimming. A value made only of spaces
        ' therefore passes it, is trimmed to nothing, and comes out as an empty quoted literal,
        ' not NULL.
        If strIn = "" Then
            FixDate = "NULL"
        Else
            ' Callers pass -1, so date text is never cut, only trimmed and escaped.
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
#End Region
#Region "InsertRecord"

    ''' <summary>
    ''' Adds one tenant row under the given company and site, taking the key from tenant_id or
    ''' generating one. The row is stamped with the caller's user_id and the server time. Columns
    ''' are written from the private fields in a fixed order, so a column added to the INSERT list
    ''' needs its value added at the same position in the SELECT list.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        ' Connection holder for this call only, built from the ConnectionString in scope through
        ' the imported modules.
        Dim data As New classDataLib(ConnectionString)

        Try
            ' A site_id of 0 or an empty co_id stops the insert before any SQL is built. Len
            ' returns 0 for Nothing, so a null co_id is rejected too. The exception thrown here is
            ' caught below and wrapped like any other failure.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If

            ' Only an empty key triggers generation, so a tenant_id set by the caller is inserted
            ' as given.
            If Len(tenant_id) < 1 Then
                Dim cId As New clsP3IDGen
                ' Assigning through the property stores the generated id and raises
                ' tenant_id_Changed, letting listeners see the new key before the SQL runs.
                tenant_id = cId.SetEntityID(co_id, site_id, "tenant", "tenant_id")
            End If
            ' Written straight to the field, so no enteredby_Changed event is raised. The value is
            ' capped at 15 characters later in the statement.
            m_enteredby = user_id

            'Generate INSERT SQL-Statement 
            Dim strSQL1 As String

            ' INSERT ... SELECT with a list of literal values and no FROM clause produces a single
            ' row. This lets the server functions GETDATE() sit in the same list as the literal
            ' values.
            strSQL1 = "    INSERT INTO tenant ("
            strSQL1 = strSQL1 + "tenant_id,"
            strSQL1 = strSQL1 + "co_id,"
            strSQL1 = strSQL1 + "site_id,"
            strSQL1 = strSQL1 + "tenant_type_id,"
            strSQL1 = strSQL1 + "tenant_type_code,"
            strSQL1 = strSQL1 + "first_name,"
            strSQL1 = strSQL1 + "mi,"
            strSQL1 = strSQL1 + "last_name,"
            strSQL1 = strSQL1 + "spouse_id,"
            strSQL1 = strSQL1 + "address,"
            strSQL1 = strSQL1 + "city,"
            strSQL1 = strSQL1 + "state,"
            strSQL1 = strSQL1 + "zip,"
            strSQL1 = strSQL1 + "phone,"
            strSQL1 = strSQL1 + "work_phone,"
            strSQL1 = strSQL1 + "cellphone,"
            strSQL1 = strSQL1 + "fax_number,"
            strSQL1 = strSQL1 + "email,"
            strSQL1 = strSQL1 + "ssn,"
            strSQL1 = strSQL1 + "dl_number,"
            strSQL1 = strSQL1 + "dll_state,"
            strSQL1 = strSQL1 + "dob,"
            strSQL1 = strSQL1 + "license_plate,"
            strSQL1 = strSQL1 + "occupation,"
            strSQL1 = strSQL1 + "employer,"
            strSQL1 = strSQL1 + "annual_income,"
            strSQL1 = strSQL1 + "work_address1,"
            strSQL1 = strSQL1 + "work_address2,"
            strSQL1 = strSQL1 + "work_city,"
            strSQL1 = strSQL1 + "work_state,"
            strSQL1 = strSQL1 + "work_zip,"
            strSQL1 = strSQL1 + "bank_savings,"
            strSQL1 = strSQL1 + "saving_accnum,"
            strSQL1 = strSQL1 + "bank_checking,"
            strSQL1 = strSQL1 + "checking_accnum,"
            strSQL1 = strSQL1 + "tenant_status_id,"
            strSQL1 = strSQL1 + "tenant_status_code,"
            strSQL1 = strSQL1 + "grace_period,"
            strSQL1 = strSQL1 + "referral_type_id,"
            strSQL1 = strSQL1 + "emergency_contact_id,"
            strSQL1 = strSQL1 + "emergency_contact_rel_id,"
            strSQL1 = strSQL1 + "auto1_make,"
            strSQL1 = strSQL1 + "auto1_year,"
            strSQL1 = strSQL1 + "auto1_license,"
            strSQL1 = strSQL1 + "auto1_color_id,"
            strSQL1 = strSQL1 + "auto2_make,"
            strSQL1 = strSQL1 + "auto2_year,"
            strSQL1 = strSQL1 + "auto2_license,"
            strSQL1 = strSQL1 + "auto2_color_id,"
            strSQL1 = strSQL1 + "parking_garage_id,"
            strSQL1 = strSQL1 + "pets_owned,"
            strSQL1 = strSQL1 + "pet_type,"
            strSQL1 = strSQL1 + "field1,"
            strSQL1 = strSQL1 + "field2,"
            strSQL1 = strSQL1 + "field3,"
            strSQL1 = strSQL1 + "field4,"
            strSQL1 = strSQL1 + "custom1,"
            strSQL1 = strSQL1 + "custom2,"
            strSQL1 = strSQL1 + "custom3,"
            strSQL1 = strSQL1 + "custom4,"
            strSQL1 = strSQL1 + "custom5,"
            strSQL1 = strSQL1 + "custom6,"
            strSQL1 = strSQL1 + "custom7,"
            strSQL1 = strSQL1 + "custom8,"
            strSQL1 = strSQL1 + "custom9,"
            strSQL1 = strSQL1 + "custom10,"
            strSQL1 = strSQL1 + "custom_bit,"
            strSQL1 = strSQL1 + "custom_bit1,"
            strSQL1 = strSQL1 + "custom_bit2,"
            strSQL1 = strSQL1 + "custom_bit3,"
            strSQL1 = strSQL1 + "custom_money,"
            strSQL1 = strSQL1 + "custom_money1,"
            strSQL1 = strSQL1 + "custom_money2,"
            strSQL1 = strSQL1 + "custom_money3,"
            strSQL1 = strSQL1 + "custom_money4,"
            strSQL1 = strSQL1 + "custom_date,"
            strSQL1 = strSQL1 + "custom_date1,"
            strSQL1 = strSQL1 + "custom_date2,"
            strSQL1 = strSQL1 + "custom_date3,"
            strSQL1 = strSQL1 + "custom_date4,"
            strSQL1 = strSQL1 + "custom_date5,"
            strSQL1 = strSQL1 + "creationdate,"
            strSQL1 = strSQL1 + "enteredby,"
            strSQL1 = strSQL1 + "lastupdated,"
            strSQL1 = strSQL1 + "lastuser_id,"
            strSQL1 = strSQL1 + "property_waiting) "
            ' Values follow from here in exactly the same order as the column names above.
            strSQL1 = strSQL1 + " SELECT "

            ' The key is capped at 15 characters. A longer generated id would be stored cut short,
            ' and later lookups by the full id would not find it.
            strSQL1 = strSQL1 & "'" & FixSQL(m_tenant_id, 15) & "',"
            ' Company code comes from the parameter and is capped at 4 characters.
            strSQL1 = strSQL1 & "'" & FixSQL(co_id, 4) & "',"
            ' Site number is written as a bare number from the parameter, not from m_site_id.
            strSQL1 = strSQL1 & "" & site_id & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_tenant_type_id, 15) & "',"
            ' Long values are joined without quotes or escaping, since their text form is only
            ' digits and an optional minus sign.
            strSQL1 = strSQL1 & "" & m_tenant_type_code & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_first_name, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_mi, 2) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_last_name, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_spouse_id, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_address, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_city, 35) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_state, 2) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_zip, 11) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_phone, 30) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_phone, 30) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_cellphone, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_fax_number, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_email, 150) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_ssn, 11) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_dl_number, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_dll_state, 2) & "',"
            ' Date of birth goes through FixDate, so an empty field becomes NULL rather than an
            ' empty string.
            strSQL1 = strSQL1 & FixDate(m_dob, -1) & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_license_plate, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_occupation, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_employer, 50) & "',"
            ' Invariant culture keeps the decimal point a period. With a comma culture, 1234.5
            ' would become 1234,5 and add an extra value to the SELECT list, shifting every later
            ' column.
            strSQL1 = strSQL1 & "" & m_annual_income.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_address1, 60) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_address2, 40) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_city, 40) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_state, 3) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_work_zip, 11) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_bank_savings, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_saving_accnum, 14) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_bank_checking, 25) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_checking_accnum, 14) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_tenant_status_id, 15) & "',"
            strSQL1 = strSQL1 & "" & m_tenant_status_code & ","
            strSQL1 = strSQL1 & "" & m_grace_period & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_referral_type_id, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_emergency_contact_id, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_emergency_contact_rel_id, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto1_make, 30) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto1_year, 5) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto1_license, 20) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto1_color_id, 15) & "',"
            ' Second vehicle make, year and licence are capped at 10 characters each, tighter than
            ' the first vehicle's 30, 5 and 20.
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto2_make, 10) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto2_year, 10) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto2_license, 10) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_auto2_color_id, 15) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_parking_garage_id, 15) & "',"
            strSQL1 = strSQL1 & "" & m_pets_owned & ","
            strSQL1 = strSQL1 & "'" & FixSQL(m_pet_type, 20) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_field1, 100) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_field2, 100) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_field3, 100) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_field4, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom1, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom2, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom3, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom4, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom5, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom6, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom7, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom8, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom9, 50) & "',"
            strSQL1 = strSQL1 & "'" & FixSQL(m_custom10, 50) & "',"
            ' Each flag becomes -1 or 0. CInt only fixes the literal's type before it is turned
            ' into text.
            If custom_bit = True Then
                strSQL1 = strSQL1 & CInt(-1) & ","
            Else
                strSQL1 = strSQL1 & CInt(0) & ","
            End If
            If custom_bit1 = True Then
                strSQL1 = strSQL1 & CInt(-1) & ","
            Else
                strSQL1 = strSQL1 & CInt(0) & ","
            End If
            If custom_bit2 = True Then
                strSQL1 = strSQL1 & CInt(-1) & ","
            Else
                strSQL1 = strSQL1 & CInt(0) & ","
            End If
            If custom_bit3 = True Then
                strSQL1 = strSQL1 & CInt(-1) & ","
            Else
                strSQL1 = strSQL1 & CInt(0) & ","
            End If
            ' Extra money columns use the same invariant formatting as annual_income.
            strSQL1 = strSQL1 & "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL1 = strSQL1 & "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL1 = strSQL1 & "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL1 = strSQL1 & "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL1 = strSQL1 & "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' Each optional date becomes NULL when empty, otherwise a quoted literal.
            strSQL1 = strSQL1 & FixDate(m_custom_date, -1) & ","
            strSQL1 = strSQL1 & FixDate(m_custom_date1, -1) & ","
            strSQL1 = strSQL1 & FixDate(m_custom_date2, -1) & ","
            strSQL1 = strSQL1 & FixDate(m_custom_date3, -1) & ","
            strSQL1 = strSQL1 & FixDate(m_custom_date4, -1) & ","
            strSQL1 = strSQL1 & FixDate(m_custom_date5, -1) & ","
            ' The creationdate column takes the server's clock rather than m_creationdate.
            strSQL1 = strSQL1 + "GETDATE(),"
            ' Value is the user_id that was copied into m_enteredby above.
            strSQL1 = strSQL1 & "'" & FixSQL(m_enteredby, 15) & "',"
            ' lastupdated also takes the server time at insert, so a later concurrency check has a
            ' starting value to compare.
            strSQL1 = strSQL1 + "GETDATE(),"
            ' lastuser_id column records the inserting user.
            strSQL1 = strSQL1 & "'" & FixSQL(user_id, 15) & "',"
            ' Last value, with no trailing comma, matching property_waiting as the last column
            ' name.
            strSQL1 = strSQL1 & "'" & FixSQL(m_property_waiting, 15) & "'"

            ' The statement runs once. Nothing here sets snapshot_time or InDatabase.
            data.ExecuteSQL(strSQL1)
            Exit Sub
        Catch exErr As Exception
            ' Wraps any failure, including the domain check above, in a new exception. Its message
            ' contains the full text of the original, with stack trace, and the original is kept
            ' as the inner exception.
            Throw New Exception("classtenant::InsertRecord::Error occured." & exErr.ToString, exErr)
        End Try
    End Sub


#End Region
#Region "UpdateRecord"
    '--------------------------------------------------------------------------------
    ' UpdateRecord()
    ' Build and execute UPDATE SQL-statement to save data to database
    '
    ' Parameters:
    '              user_id              login ID of current system user
    '
    ' Check Version to prevent Update of newer record
    '--------------------------------------------------------------------------------
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        ' UpdateRecord first reads the row's lastupdated and refuses to continue if it is newer
        ' than snapshot_time. It then writes every column except co_id, site_id and creationdate,
        ' and finally takes a fresh server time as the new snapshot. The connection holder lives
        ' for this call only.
        Dim data As New classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            ' Same domain rule as InsertRecord: a site_id of 0 or an empty co_id throws before any
            ' SQL runs.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If

            'Check if Record has been modified since READ

            strSQL = "SELECT lastupdated, lastuser_id FROM tenant "
            ' Key and company are escaped only by doubling apostrophes, without trimming or length
            ' caps. They must therefore match the stored values exactly, including any trailing
            ' spaces.
            strSQL = strSQL & " WHERE tenant_id = '" & Replace(tenant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            ' site_id is a Long, so it goes in unquoted.
            strSQL = strSQL & " AND site_id = " & site_id & " "

            ' Holds the result of the concurrency check. It is dropped once the check is done.
            Dim myData As DataTable
            ' Execute SQL -> Returns data table
            myData = data.GetDataTable(strSQL)
            ' No matching row means there is nothing to update, which is reported as an error
            ' rather than switching to an insert.
            If myData.Rows.Count < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Update_Record: Record not found in database! ", ex2)
            Else

                ' A NULL lastupdated turns into an empty string, so rows that were never stamped
                ' skip the check and are always saved.
                If Len(myData.Rows(0).Item("lastupdated") & "") > 1 Then
                    ' Both sides are text converted back with CDate in the current culture. For
                    ' example, a snapshot taken at time T followed by another user's save at T
                    ' plus five minutes makes the stored value greater, so the save is refused.
                    If CDate(myData.Rows(0).Item("lastupdated") & "") > CDate(snapshot_time) Then
                        Dim exUR As New Exception
                        ' The message names the user who made the newer change, taken from
                        ' lastuser_id.
                        Throw New Exception("Update_Record: This record has been changed by [" & myData.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", exUR)
                    End If
                End If
            End If
            ' Releases the reference to the check result before the UPDATE text is built.
            myData = Nothing

            ' Reset all special characters for database
            strSQL = "UPDATE tenant SET "
            ' The key column is rewritten with its own value, capped at 15 characters. The WHERE
            ' clause further down still uses the uncapped tenant_id.
            strSQL = strSQL & "tenant_id = '" & FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL & "tenant_type_id = '" & FixSQL(m_tenant_type_id, 15) & "',"
            ' Numeric assignments carry extra spaces before the comma. SQL ignores these spaces.
            strSQL = strSQL & "tenant_type_code = " & m_tenant_type_code & "  ,"
            strSQL = strSQL & "first_name = '" & FixSQL(m_first_name, 25) & "',"
            strSQL = strSQL & "mi = '" & FixSQL(m_mi, 2) & "',"
            strSQL = strSQL & "last_name = '" & FixSQL(m_last_name, 25) & "',"
            strSQL = strSQL & "spouse_id = '" & FixSQL(m_spouse_id, 15) & "',"
            strSQL = strSQL & "address = '" & FixSQL(m_address, 50) & "',"
            strSQL = strSQL & "city = '" & FixSQL(m_city, 35) & "',"
            strSQL = strSQL & "state = '" & FixSQL(m_state, 2) & "',"
            strSQL = strSQL & "zip = '" & FixSQL(m_zip, 11) & "',"
            strSQL = strSQL & "phone = '" & FixSQL(m_phone, 30) & "',"
            strSQL = strSQL & "work_phone = '" & FixSQL(m_work_phone, 30) & "',"
            strSQL = strSQL & "cellphone = '" & FixSQL(m_cellphone, 15) & "',"
            strSQL = strSQL & "fax_number = '" & FixSQL(m_fax_number, 15) & "',"
            strSQL = strSQL & "email = '" & FixSQL(m_email, 150) & "',"
            strSQL = strSQL & "ssn = '" & FixSQL(m_ssn, 11) & "',"
            strSQL = strSQL & "dl_number = '" & FixSQL(m_dl_number, 25) & "',"
            strSQL = strSQL & "dll_state = '" & FixSQL(m_dll_state, 2) & "',"
            ' dob is set to NULL when the field is empty, so clearing it in memory clears it in
            ' the row.
            strSQL = strSQL & "dob = " & FixDate(m_dob, -1) & ","
            strSQL = strSQL & "license_plate = '" & FixSQL(m_license_plate, 15) & "',"
            strSQL = strSQL & "occupation = '" & FixSQL(m_occupation, 25) & "',"
            strSQL = strSQL & "employer = '" & FixSQL(m_employer, 50) & "',"
            ' Invariant culture ensures the decimal point cannot be read as a list separator in
            ' the SET clause.
            strSQL = strSQL & "annual_income = " & m_annual_income.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "work_address1 = '" & FixSQL(m_work_address1, 60) & "',"
            strSQL = strSQL & "work_address2 = '" & FixSQL(m_work_address2, 40) & "',"
            strSQL = strSQL & "work_city = '" & FixSQL(m_work_city, 40) & "',"
            strSQL = strSQL & "work_state = '" & FixSQL(m_work_state, 3) & "',"
            strSQL = strSQL & "work_zip = '" & FixSQL(m_work_zip, 11) & "',"
            strSQL = strSQL & "bank_savings = '" & FixSQL(m_bank_savings, 25) & "',"
            strSQL = strSQL & "saving_accnum = '" & FixSQL(m_saving_accnum, 14) & "',"
            strSQL = strSQL & "bank_checking = '" & FixSQL(m_bank_checking, 25) & "',"
            strSQL = strSQL & "checking_accnum = '" & FixSQL(m_checking_accnum, 14) & "',"
            strSQL = strSQL & "tenant_status_id = '" & FixSQL(m_tenant_status_id, 15) & "',"
            strSQL = strSQL & "tenant_status_code = " & m_tenant_status_code & "  ,"
            strSQL = strSQL & "grace_period = " & m_grace_period & "  ,"
            strSQL = strSQL & "referral_type_id = '" & FixSQL(m_referral_type_id, 15) & "',"
            strSQL = strSQL & "emergency_contact_id = '" & FixSQL(m_emergency_contact_id, 15) & "',"
            strSQL = strSQL & "emergency_contact_rel_id = '" & FixSQL(m_emergency_contact_rel_id, 15) & "',"
            strSQL = strSQL & "auto1_make = '" & FixSQL(m_auto1_make, 30) & "',"
            strSQL = strSQL & "auto1_year = '" & FixSQL(m_auto1_year, 5) & "',"
            strSQL = strSQL & "auto1_license = '" & FixSQL(m_auto1_license, 20) & "',"
            strSQL = strSQL & "auto1_color_id = '" & FixSQL(m_auto1_color_id, 15) & "',"
            strSQL = strSQL & "auto2_make = '" & FixSQL(m_auto2_make, 10) & "',"
            strSQL = strSQL & "auto2_year = '" & FixSQL(m_auto2_year, 10) & "',"
            strSQL = strSQL & "auto2_license = '" & FixSQL(m_auto2_license, 10) & "',"
            strSQL = strSQL & "auto2_color_id = '" & FixSQL(m_auto2_color_id, 15) & "',"
            strSQL = strSQL & "parking_garage_id = '" & FixSQL(m_parking_garage_id, 15) & "',"
            strSQL = strSQL & "pets_owned = " & m_pets_owned & "  ,"
            strSQL = strSQL & "pet_type = '" & FixSQL(m_pet_type, 20) & "',"
            strSQL = strSQL & "field1 = '" & FixSQL(m_field1, 100) & "',"
            strSQL = strSQL & "field2 = '" & FixSQL(m_field2, 100) & "',"
            strSQL = strSQL & "field3 = '" & FixSQL(m_field3, 100) & "',"
            strSQL = strSQL & "field4 = '" & FixSQL(m_field4, 50) & "',"
            strSQL = strSQL & "custom1 = '" & FixSQL(m_custom1, 50) & "',"
            strSQL = strSQL & "custom2 = '" & FixSQL(m_custom2, 50) & "',"
            strSQL = strSQL & "custom3 = '" & FixSQL(m_custom3, 50) & "',"
            strSQL = strSQL & "custom4 = '" & FixSQL(m_custom4, 50) & "',"
            strSQL = strSQL & "custom5 = '" & FixSQL(m_custom5, 50) & "',"
            strSQL = strSQL & "custom6 = '" & FixSQL(m_custom6, 50) & "',"
            strSQL = strSQL & "custom7 = '" & FixSQL(m_custom7, 50) & "',"
            strSQL = strSQL & "custom8 = '" & FixSQL(m_custom8, 50) & "',"
            strSQL = strSQL & "custom9 = '" & FixSQL(m_custom9, 50) & "',"
            strSQL = strSQL & "custom10 = '" & FixSQL(m_custom10, 50) & "',"
            ' The same -1/0 encoding as InsertRecord, written as name = value pairs.
            If custom_bit = True Then
                strSQL = strSQL & "custom_bit = -1  ,"
            Else
                strSQL = strSQL & "custom_bit = 0   ,"
            End If
            If custom_bit1 = True Then
                strSQL = strSQL & "custom_bit1 = -1  ,"
            Else
                strSQL = strSQL & "custom_bit1 = 0   ,"
            End If
            If custom_bit2 = True Then
                strSQL = strSQL & "custom_bit2 = -1  ,"
            Else
                strSQL = strSQL & "custom_bit2 = 0   ,"
            End If
            If custom_bit3 = True Then
                strSQL = strSQL & "custom_bit3 = -1  ,"
            Else
                strSQL = strSQL & "custom_bit3 = 0   ,"
            End If
            strSQL = strSQL & "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL & "custom_date = " & FixDate(m_custom_date, -1) & ","
            strSQL = strSQL & "custom_date1 = " & FixDate(m_custom_date1, -1) & ","
            strSQL = strSQL & "custom_date2 = " & FixDate(m_custom_date2, -1) & ","
            strSQL = strSQL & "custom_date3 = " & FixDate(m_custom_date3, -1) & ","
            strSQL = strSQL & "custom_date4 = " & FixDate(m_custom_date4, -1) & ","
            strSQL = strSQL & "custom_date5 = " & FixDate(m_custom_date5, -1) & ","
            ' enteredby is written back from the loaded field, so it keeps the original author
            ' unless someone changed the property.
            strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
            ' Server time stamp. This is the value a later concurrency check from another copy of
            ' the row will compare against.
            strSQL = strSQL + "lastupdated = GETDATE(),"
            ' Records the saving user from the parameter.
            strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "',"
            strSQL = strSQL & "property_waiting = '" & FixSQL(m_property_waiting, 15) & "'"
            ' WHERE clause built the same way as in the check above, so the UPDATE targets the row
            ' that was just verified.
            strSQL = strSQL & " WHERE tenant_id = '" & Replace(tenant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "
            ' Runs the UPDATE. If it fails, the lines that follow do not run and snapshot_time
            ' keeps its old value.
            data.ExecuteSQL(strSQL)
            ' A successful save marks the object as backed by a database row.
            InDatabase = True
            ' Moves the snapshot to the server's current time, which is at or after the GETDATE()
            ' just written to lastupdated. A second UpdateRecord on this object therefore passes
            ' its own check, unless another user saves in between.
            snapshot_time = data.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
            ' Exit with no error
            Exit Sub
        Catch exErr As Exception
            ' Wraps the failure with the method name and the original text, and keeps the original
            ' as the inner exception.
            Throw New Exception("classtenant::UpdateRecord::Error occured." & exErr.ToString, exErr)
        Finally

        End Try
    End Sub
#End Region
#Region "DeleteRecord"
    '--------------------------------------------------------------------------------
    ' DeleteRecord()
    ' DELETE SQL-statement from database
    '--------------------------------------------------------------------------------
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        ' Removes the row matching m_tenant_id within the given company and site. Nothing in
        ' memory is cleared, and the connection holder lives for this call only.
        Dim data As New classDataLib(ConnectionString)
        Try

            Dim strSQL As String
            ' The same domain rule as the other record methods, checked before any SQL is built.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex2)
            End If

            strSQL = "DELETE FROM  tenant"
            ' The key comes straight from the field, with apostrophes doubled. An empty key builds
            ' a statement that matches only rows whose tenant_id is empty.
            strSQL = strSQL & " WHERE tenant_id = '" & Replace(m_tenant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            ' Runs without checking how many rows were affected, so deleting a row that does not
            ' exist raises no error.
            data.ExecuteSQL(strSQL)

            ' Exit with no error
            Exit Sub
        Catch exErr As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & exErr.ToString, exErr)
        Finally

        End Try
    End Sub
#End Region
#Region "GetRecord"
    '--------------------------------------------------------------------------------
    ' GetRecord()
    ' Get record by primary key
    '
    ' Snapshot_time for Update check added
    '--------------------------------------------------------------------------------
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        ' Reads the full row plus the server time in one query, then copies each column into the
        ' object through its property. Because of this, the matching _Changed events fire during
        ' the load. tenant_id must be set beforehand, and the co_id/site_id parameters supply the
        ' domain.
        Dim myData As DataTable
        Dim data As New classDataLib(ConnectionString)
        Try
            Dim strSQL As String
            ' The domain must be present before the lookup. The message wording differs from the
            ' other methods, but the rule is the same.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex2 As New Exception
                Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex2)
            End If

            ' GETDATE() in the same SELECT gives a snapshot time taken at the moment the row was
            ' read. This is what UpdateRecord later compares with lastupdated.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM tenant WHERE tenant_id = '" & Replace(tenant_id, "'", "''") & "'"
            strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL & " AND site_id = " & site_id & " "

            ' Execute SQL -> Returns data table
            myData = data.GetDataTable(strSQL)
            ' Zero rows raises an error that includes the SQL text used for the lookup.
            If myData.Rows.Count < 1 Then
                Dim ex3 As New Exception
                Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex3)
            End If

            ' Stored first, directly in the field, so the snapshot is in place even though the
            ' property assignments below raise events.
            snapshot_time = myData.Rows(0).Item("snapshot_time") & ""

            ' Reloading the key through the property raises tenant_id_Changed, even when the value
            ' is the same.
            tenant_id = myData.Rows(0).Item("tenant_id") & ""
            ' Me. is needed here because the co_id parameter hides the property of the same name.
            ' Without it, the line would only assign the parameter.
            Me.co_id = myData.Rows(0).Item("co_id") & ""
            ' Numeric columns use IIf to turn NULL into 0. IIf evaluates both branches, which is
            ' fine here because reading the item has no side effects.
            Me.site_id = IIf(IsDBNull(myData.Rows(0).Item("site_id")), 0, myData.Rows(0).Item("site_id"))
            tenant_type_id = myData.Rows(0).Item("tenant_type_id") & ""
            tenant_type_code = IIf(IsDBNull(myData.Rows(0).Item("tenant_type_code")), 0, myData.Rows(0).Item("tenant_type_code"))
            first_name = myData.Rows(0).Item("first_name") & ""
            mi = myData.Rows(0).Item("mi") & ""
            last_name = myData.Rows(0).Item("last_name") & ""
            spouse_id = myData.Rows(0).Item("spouse_id") & ""
            address = myData.Rows(0).Item("address") & ""
            city = myData.Rows(0).Item("city") & ""
            state = myData.Rows(0).Item("state") & ""
            zip = myData.Rows(0).Item("zip") & ""
            phone = myData.Rows(0).Item("phone") & ""
            work_phone = myData.Rows(0).Item("work_phone") & ""
            cellphone = myData.Rows(0).Item("cellphone") & ""
            fax_number = myData.Rows(0).Item("fax_number") & ""
            email = myData.Rows(0).Item("email") & ""
            ssn = myData.Rows(0).Item("ssn") & ""
            dl_number = myData.Rows(0).Item("dl_number") & ""
            dll_state = myData.Rows(0).Item("dll_state") & ""
            ' A date column turns into culture-dependent text, and NULL turns into an empty
            ' string, which FixDate later writes back as NULL.
            dob = myData.Rows(0).Item("dob") & ""
            license_plate = myData.Rows(0).Item("license_plate") & ""
            occupation = myData.Rows(0).Item("occupation") & ""
            employer = myData.Rows(0).Item("employer") & ""
            ' A conversion failure for the money value sets it to 0 instead of ending the load.
            ' The Long fields have no such guard, so a failure there ends the whole GetRecord.
            Try
                annual_income = IIf(IsDBNull(myData.Rows(0).Item("annual_income")), 0, myData.Rows(0).Item("annual_income"))
            Catch ex As Exception
                annual_income = 0
            End Try
            work_address1 = myData.Rows(0).Item("work_address1") & ""
            work_address2 = myData.Rows(0).Item("work_address2") & ""
            work_city = myData.Rows(0).Item("work_city") & ""
            work_state = myData.Rows(0).Item("work_state") & ""
            work_zip = myData.Rows(0).Item("work_zip") & ""
            bank_savings = myData.Rows(0).Item("bank_savings") & ""
            saving_accnum = myData.Rows(0).Item("saving_accnum") & ""
            bank_checking = myData.Rows(0).Item("bank_checking") & ""
            checking_accnum = myData.Rows(0).Item("checking_accnum") & ""
            tenant_status_id = myData.Rows(0).Item("tenant_status_id") & ""
            tenant_status_code = IIf(IsDBNull(myData.Rows(0).Item("tenant_status_code")), 0, myData.Rows(0).Item("tenant_status_code"))
            grace_period = IIf(IsDBNull(myData.Rows(0).Item("grace_period")), 0, myData.Rows(0).Item("grace_period"))
            referral_type_id = myData.Rows(0).Item("referral_type_id") & ""
            emergency_contact_id = myData.Rows(0).Item("emergency_contact_id") & ""
            emergency_contact_rel_id = myData.Rows(0).Item("emergency_contact_rel_id") & ""
            auto1_make = myData.Rows(0).Item("auto1_make") & ""
            auto1_year = myData.Rows(0).Item("auto1_year") & ""
            auto1_license = myData.Rows(0).Item("auto1_license") & ""
            auto1_color_id = myData.Rows(0).Item("auto1_color_id") & ""
            auto2_make = myData.Rows(0).Item("auto2_make") & ""
            auto2_year = myData.Rows(0).Item("auto2_year") & ""
            auto2_license = myData.Rows(0).Item("auto2_license") & ""
            auto2_color_id = myData.Rows(0).Item("auto2_color_id") & ""
            parking_garage_id = myData.Rows(0).Item("parking_garage_id") & ""
            pets_owned = IIf(IsDBNull(myData.Rows(0).Item("pets_owned")), 0, myData.Rows(0).Item("pets_owned"))
            pet_type = myData.Rows(0).Item("pet_type") & ""
            field1 = myData.Rows(0).Item("field1") & ""
            field2 = myData.Rows(0).Item("field2") & ""
            field3 = myData.Rows(0).Item("field3") & ""
            field4 = myData.Rows(0).Item("field4") & ""
            custom1 = myData.Rows(0).Item("custom1") & ""
            custom2 = myData.Rows(0).Item("custom2") & ""
            custom3 = myData.Rows(0).Item("custom3") & ""
            custom4 = myData.Rows(0).Item("custom4") & ""
            custom5 = myData.Rows(0).Item("custom5") & ""
            custom6 = myData.Rows(0).Item("custom6") & ""
            custom7 = myData.Rows(0).Item("custom7") & ""
            custom8 = myData.Rows(0).Item("custom8") & ""
            custom9 = myData.Rows(0).Item("custom9") & ""
            custom10 = myData.Rows(0).Item("custom10") & ""
            ' The column value, or 0 for NULL, is handed to the Boolean property and converted
            ' there because Option Strict is off.
            custom_bit = IIf(IsDBNull(myData.Rows(0).Item("custom_bit")), 0, myData.Rows(0).Item("custom_bit"))
            custom_bit1 = IIf(IsDBNull(myData.Rows(0).Item("custom_bit1")), 0, myData.Rows(0).Item("custom_bit1"))
            custom_bit2 = IIf(IsDBNull(myData.Rows(0).Item("custom_bit2")), 0, myData.Rows(0).Item("custom_bit2"))
            custom_bit3 = IIf(IsDBNull(myData.Rows(0).Item("custom_bit3")), 0, myData.Rows(0).Item("custom_bit3"))
            ' Each money column is guarded separately, so one value that cannot be converted does
            ' not reset the others.
            Try
                custom_money = IIf(IsDBNull(myData.Rows(0).Item("custom_money")), 0, myData.Rows(0).Item("custom_money"))
            Catch ex As Exception
                custom_money = 0
            End Try
            Try
                custom_money1 = IIf(IsDBNull(myData.Rows(0).Item("custom_money1")), 0, myData.Rows(0).Item("custom_money1"))
            Catch ex As Exception
                custom_money1 = 0
            End Try
            Try
                custom_money2 = IIf(IsDBNull(myData.Rows(0).Item("custom_money2")), 0, myData.Rows(0).Item("custom_money2"))
            Catch ex As Exception
                custom_money2 = 0
            End Try
            Try
                custom_money3 = IIf(IsDBNull(myData.Rows(0).Item("custom_money3")), 0, myData.Rows(0).Item("custom_money3"))
            Catch ex As Exception
                custom_money3 = 0
            End Try
            Try
                custom_money4 = IIf(IsDBNull(myData.Rows(0).Item("custom_money4")), 0, myData.Rows(0).Item("custom_money4"))
            Catch ex As Exception
                custom_money4 = 0
            End Try
            custom_date = myData.Rows(0).Item("custom_date") & ""
            custom_date1 = myData.Rows(0).Item("custom_date1") & ""
            custom_date2 = myData.Rows(0).Item("custom_date2") & ""
            custom_date3 = myData.Rows(0).Item("custom_date3") & ""
            custom_date4 = myData.Rows(0).Item("custom_date4") & ""
            custom_date5 = myData.Rows(0).Item("custom_date5") & ""
            ' Audit columns are loaded as text. InsertRecord and UpdateRecord do not send
            ' creationdate or lastupdated back from these fields.
            creationdate = myData.Rows(0).Item("creationdate") & ""
            enteredby = myData.Rows(0).Item("enteredby") & ""
            ' The in-memory copy of lastupdated. The concurrency check reads the database value
            ' again rather than using this field.
            lastupdated = myData.Rows(0).Item("lastupdated") & ""
            lastuser_id = myData.Rows(0).Item("lastuser_id") & ""
            property_waiting = myData.Rows(0).Item("property_waiting") & ""
            ' Exit with no error
            InDatabase = True
            Exit Sub

        Catch exErr As Exception
            Throw New Exception("clstenant::GetRecord::Error occured." & exErr.ToString, exErr)
        Finally
            ' myData stays Nothing if the failure happened before the query returned, so the check
            ' avoids calling Dispose on nothing.
            If Not myData Is Nothing Then myData.Dispose()
        End Try
    End Sub

#End Region

#Region "SetTenantID()"
    '--------------------------------------------------------------------------------
    'SettenantID()
    ' Create new tenant ID number 
    '--------------------------------------------------------------------------------
    Public Function SettenantID(ByVal co_id As String, ByVal site_id As Long) As String
        ' Computes the next tenant id for a company and site from the ids already stored, without
        ' inserting anything. The result is the co_id, then the site number, then one more than
        ' the highest numeric suffix found.
        Dim myData As DataTable
        Dim data As New classDataLib(ConnectionString)
        Dim strSQL As String
        Try
            ' For each row, the SQL strips the co_id+site_id prefix by length, converts the rest
            ' to int, takes the max and adds 1. ISNULL makes an empty set start at 1. Example:
            ' co_id AB and site 12 give a 4-character prefix, so AB121, AB129 and AB1210 yield 1,
            ' 9 and 10, and Total is 11. The comparison is numeric, so AB1210 counts as higher
            ' than AB129. A suffix that is not a number makes convert fail, which ends up in the
            ' Catch below.
            strSQL = "SELECT ISNULL(max(convert(int,right(tenant_id,(len(tenant_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM tenant WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            myData = data.GetDataTable(strSQL)
            ' Joins the trimmed parts and upper-cases the whole result. The example above returns
            ' AB1211, and an empty table returns AB121.
            SettenantID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(myData.Rows(0).Item("Total") & ""))
            Exit Function
        Catch exErr As Exception
            ' Failures are rethrown with this method's label and the original text, keeping the
            ' original as the inner exception.
            Throw New Exception("classtenant::Settenant::Error occured." & exErr.ToString, exErr)
        Finally
            ' Releases the table once the id has been built. The check covers a failure that
            ' occurs before myData is assigned.
            If Not myData Is Nothing Then myData.Dispose()
        End Try
    End Function
#End Region

End Class
