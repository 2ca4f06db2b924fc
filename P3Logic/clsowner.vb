Option Strict Off
Option Explicit On

Imports P3DataLib
Imports GLLogic

''' <summary>
''' Holds one row of the owner table in private fields behind properties that raise change events.
''' It builds literal SQL text to insert, update, delete and load that row through classDataLib. The
''' row is keyed by owner_id together with the co_id argument passed to each data method. GetRecord
''' should run before UpdateRecord on an instance, because the update compares the row's lastupdated
''' against the snapshot_time that GetRecord or an earlier UpdateRecord stored.
''' </summary>
Public Class clsowner

#Region "Properites"
    ''' <summary>
    ''' Key of the row. InsertRecord fills it with a generated ID when it is empty, and GetRecord,
    ''' UpdateRecord and DeleteRecord all match rows on it.
    ''' </summary>
    Private m_owner_id As String = ""
    Private m_co_id As String = ""
    Private m_owner_type_id As String = ""
    ''' <summary>
    ''' Whole-number fields are joined into the SQL without quotes, so the default 0 is written as 0
    ''' and never as NULL.
    ''' </summary>
    Private m_owner_type_code As Long = 0
    Private m_company_name As String = ""
    Private m_first_name As String = ""
    Private m_last_name As String = ""
    Private m_mi As String = ""
    Private m_address As String = ""
    Private m_city As String = ""
    Private m_state As String = ""
    Private m_zip As String = ""
    Private m_phone As String = ""
    Private m_evening_phone As String = ""
    Private m_cell_phone As String = ""
    Private m_fax As String = ""
    Private m_email As String = ""
    Private m_tax_id As String = ""
    Private m_ssn As String = ""
    ''' <summary>
    ''' Date columns are kept as text. FixDate writes an empty string as SQL NULL, and GetRecord
    ''' turns a NULL back into an empty string, so "" and NULL go both ways.
    ''' </summary>
    Private m_dob As String = ""
    Private m_salutation As String = ""
    Private m_num_of_properties As Long = 0
    Private m_payee_name As String = ""
    Private m_payee_address As String = ""
    Private m_payee_address2 As String = ""
    Private m_payee_city As String = ""
    Private m_payee_state As String = ""
    Private m_payee_zip As String = ""
    Private m_check_memo As String = ""
    Private m_contract_start As String = ""
    Private m_contract_end As String = ""
    ''' <summary>
    ''' Money fields are Decimal and are always written with the invariant culture, so the SQL gets
    ''' a period as the decimal separator.
    ''' </summary>
    Private m_owner_reserve As Decimal = 0
    Private m_fiscal_year_begin As String = ""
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
    ''' <summary>
    ''' The four bit fields are written as -1 for True and 0 for False by both InsertRecord and
    ''' UpdateRecord.
    ''' </summary>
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
    ''' On writes the server's GETDATE() fills creationdate and lastupdated; these fields only hold
    ''' what GetRecord last read.
    ''' </summary>
    Private m_creationdate As String = ""
    Private m_enteredby As String = ""
    Private m_lastupdated As String = ""
    Private m_lastuser_id As String = ""
    ''' <summary>
    ''' Set True after a successful GetRecord or UpdateRecord. InsertRecord and DeleteRecord do not
    ''' touch it.
    ''' </summary>
    Public InDatabase As Boolean = False
    ''' <summary>
    ''' Server time, as text, of this instance's last read or update. UpdateRecord refuses to save
    ''' when the row's lastupdated is later than this. Unlike the m_ fields it has no initial value,
    ''' so it stays Nothing until GetRecord or UpdateRecord sets it.
    ''' </summary>
    Private snapshot_time As String


	''' <summary>
	''' Each setter raises its matching event with empty EventArgs on every assignment, even when
	''' the value does not change, so GetRecord fires all of them once per load. Code that writes an
	''' m_ field directly, as InsertRecord does for enteredby, raises nothing.
	''' </summary>
	Public Event owner_id_Changed As EventHandler
	Public Event co_id_Changed As EventHandler
	Public Event owner_type_id_Changed As EventHandler
	Public Event owner_type_code_Changed As EventHandler
	Public Event company_name_Changed As EventHandler
	Public Event first_name_Changed As EventHandler
	Public Event last_name_Changed As EventHandler
	Public Event mi_Changed As EventHandler
	Public Event address_Changed As EventHandler
	Public Event city_Changed As EventHandler
	Public Event state_Changed As EventHandler
	Public Event zip_Changed As EventHandler
	Public Event phone_Changed As EventHandler
	Public Event evening_phone_Changed As EventHandler
	Public Event cell_phone_Changed As EventHandler
	Public Event fax_Changed As EventHandler
	Public Event email_Changed As EventHandler
	Public Event tax_id_Changed As EventHandler
	Public Event ssn_Changed As EventHandler
	Public Event dob_Changed As EventHandler
	Public Event salutation_Changed As EventHandler
	Public Event num_of_properties_Changed As EventHandler
	Public Event payee_name_Changed As EventHandler
	Public Event payee_address_Changed As EventHandler
	Public Event payee_address2_Changed As EventHandler
	Public Event payee_city_Changed As EventHandler
	Public Event payee_state_Changed As EventHandler
	Public Event payee_zip_Changed As EventHandler
	Public Event check_memo_Changed As EventHandler
	Public Event contract_start_Changed As EventHandler
	Public Event contract_end_Changed As EventHandler
	Public Event owner_reserve_Changed As EventHandler
	Public Event fiscal_year_begin_Changed As EventHandler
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

    ''' <summary>
    ''' GetRecord and UpdateRecord read this property for their WHERE clause, so it must hold the
    ''' key of the wanted row before either is called.
    ''' </summary>
    Public Property owner_id() As String
        Get
            owner_id = m_owner_id
        End Get
        Set(ByVal Value As String)
            m_owner_id = Value
            RaiseEvent owner_id_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Only GetRecord sets this, from the loaded row. The data methods filter and insert with their
    ''' own co_id argument, not with this property.
    ''' </summary>
    Public Property co_id() As String
        Get
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property owner_type_id() As String
        Get
            owner_type_id = m_owner_type_id
        End Get
        Set(ByVal Value As String)
            m_owner_type_id = Value
            RaiseEvent owner_type_id_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Assigning a value that is not a whole number goes through Long conversion; GetRecord relies
    ''' on that when it copies the column.
    ''' </summary>
    Public Property owner_type_code() As Long
        Get
            owner_type_code = m_owner_type_code
        End Get
        Set(ByVal Value As Long)
            m_owner_type_code = Value
            RaiseEvent owner_type_code_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property company_name() As String
        Get
            company_name = m_company_name
        End Get
        Set(ByVal Value As String)
            m_company_name = Value
            RaiseEvent company_name_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property first_name() As String
        Get
            first_name = m_first_name
        End Get
        Set(ByVal Value As String)
            m_first_name = Value
            RaiseEvent first_name_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property last_name() As String
        Get
            last_name = m_last_name
        End Get
        Set(ByVal Value As String)
            m_last_name = Value
            RaiseEvent last_name_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property mi() As String
        Get
            mi = m_mi
        End Get
        Set(ByVal Value As String)
            m_mi = Value
            RaiseEvent mi_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property address() As String
        Get
            address = m_address
        End Get
        Set(ByVal Value As String)
            m_address = Value
            RaiseEvent address_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property city() As String
        Get
            city = m_city
        End Get
        Set(ByVal Value As String)
            m_city = Value
            RaiseEvent city_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property state() As String
        Get
            state = m_state
        End Get
        Set(ByVal Value As String)
            m_state = Value
            RaiseEvent state_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property zip() As String
        Get
            zip = m_zip
        End Get
        Set(ByVal Value As String)
            m_zip = Value
            RaiseEvent zip_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property phone() As String
        Get
            phone = m_phone
        End Get
        Set(ByVal Value As String)
            m_phone = Value
            RaiseEvent phone_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property evening_phone() As String
        Get
            evening_phone = m_evening_phone
        End Get
        Set(ByVal Value As String)
            m_evening_phone = Value
            RaiseEvent evening_phone_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property cell_phone() As String
        Get
            cell_phone = m_cell_phone
        End Get
        Set(ByVal Value As String)
            m_cell_phone = Value
            RaiseEvent cell_phone_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property fax() As String
        Get
            fax = m_fax
        End Get
        Set(ByVal Value As String)
            m_fax = Value
            RaiseEvent fax_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property email() As String
        Get
            email = m_email
        End Get
        Set(ByVal Value As String)
            m_email = Value
            RaiseEvent email_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property tax_id() As String
        Get
            tax_id = m_tax_id
        End Get
        Set(ByVal Value As String)
            m_tax_id = Value
            RaiseEvent tax_id_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property ssn() As String
        Get
            ssn = m_ssn
        End Get
        Set(ByVal Value As String)
            m_ssn = Value
            RaiseEvent ssn_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property dob() As String
        Get
            dob = m_dob
        End Get
        Set(ByVal Value As String)
            m_dob = Value
            RaiseEvent dob_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property salutation() As String
        Get
            salutation = m_salutation
        End Get
        Set(ByVal Value As String)
            m_salutation = Value
            RaiseEvent salutation_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Written unquoted like owner_type_code, and read back as 0 when the column is NULL.
    ''' </summary>
    Public Property num_of_properties() As Long
        Get
            num_of_properties = m_num_of_properties
        End Get
        Set(ByVal Value As Long)
            m_num_of_properties = Value
            RaiseEvent num_of_properties_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_name() As String
        Get
            payee_name = m_payee_name
        End Get
        Set(ByVal Value As String)
            m_payee_name = Value
            RaiseEvent payee_name_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_address() As String
        Get
            payee_address = m_payee_address
        End Get
        Set(ByVal Value As String)
            m_payee_address = Value
            RaiseEvent payee_address_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_address2() As String
        Get
            payee_address2 = m_payee_address2
        End Get
        Set(ByVal Value As String)
            m_payee_address2 = Value
            RaiseEvent payee_address2_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_city() As String
        Get
            payee_city = m_payee_city
        End Get
        Set(ByVal Value As String)
            m_payee_city = Value
            RaiseEvent payee_city_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_state() As String
        Get
            payee_state = m_payee_state
        End Get
        Set(ByVal Value As String)
            m_payee_state = Value
            RaiseEvent payee_state_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property payee_zip() As String
        Get
            payee_zip = m_payee_zip
        End Get
        Set(ByVal Value As String)
            m_payee_zip = Value
            RaiseEvent payee_zip_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property check_memo() As String
        Get
            check_memo = m_check_memo
        End Get
        Set(ByVal Value As String)
            m_check_memo = Value
            RaiseEvent check_memo_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property contract_start() As String
        Get
            contract_start = m_contract_start
        End Get
        Set(ByVal Value As String)
            m_contract_start = Value
            RaiseEvent contract_start_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property contract_end() As String
        Get
            contract_end = m_contract_end
        End Get
        Set(ByVal Value As String)
            m_contract_end = Value
            RaiseEvent contract_end_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' GetRecord sets this to 0 when the column is NULL or cannot be converted, so 0 does not tell
    ''' those two cases apart.
    ''' </summary>
    Public Property owner_reserve() As Decimal
        Get
            owner_reserve = m_owner_reserve
        End Get
        Set(ByVal Value As Decimal)
            m_owner_reserve = Value
            RaiseEvent owner_reserve_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property fiscal_year_begin() As String
        Get
            fiscal_year_begin = m_fiscal_year_begin
        End Get
        Set(ByVal Value As String)
            m_fiscal_year_begin = Value
            RaiseEvent fiscal_year_begin_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom1() As String
        Get
            custom1 = m_custom1
        End Get
        Set(ByVal Value As String)
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom2() As String
        Get
            custom2 = m_custom2
        End Get
        Set(ByVal Value As String)
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom3() As String
        Get
            custom3 = m_custom3
        End Get
        Set(ByVal Value As String)
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom4() As String
        Get
            custom4 = m_custom4
        End Get
        Set(ByVal Value As String)
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom5() As String
        Get
            custom5 = m_custom5
        End Get
        Set(ByVal Value As String)
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom6() As String
        Get
            custom6 = m_custom6
        End Get
        Set(ByVal Value As String)
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom7() As String
        Get
            custom7 = m_custom7
        End Get
        Set(ByVal Value As String)
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom8() As String
        Get
            custom8 = m_custom8
        End Get
        Set(ByVal Value As String)
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom9() As String
        Get
            custom9 = m_custom9
        End Get
        Set(ByVal Value As String)
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom10() As String
        Get
            custom10 = m_custom10
        End Get
        Set(ByVal Value As String)
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' GetRecord maps a NULL column to False, so a stored NULL reads as False and is written back
    ''' as 0 on the next update.
    ''' </summary>
    Public Property custom_bit() As Boolean
        Get
            custom_bit = m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_bit1() As Boolean
        Get
            custom_bit1 = m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_bit2() As Boolean
        Get
            custom_bit2 = m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_bit3() As Boolean
        Get
            custom_bit3 = m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_money() As Decimal
        Get
            custom_money = m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_money1() As Decimal
        Get
            custom_money1 = m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_money2() As Decimal
        Get
            custom_money2 = m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_money3() As Decimal
        Get
            custom_money3 = m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_money4() As Decimal
        Get
            custom_money4 = m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Free text that FixDate sends as a quoted literal, so it must be text the server can read as
    ''' a date, or empty for NULL.
    ''' </summary>
    Public Property custom_date() As String
        Get
            custom_date = m_custom_date
        End Get
        Set(ByVal Value As String)
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_date1() As String
        Get
            custom_date1 = m_custom_date1
        End Get
        Set(ByVal Value As String)
            m_custom_date1 = Value
            RaiseEvent custom_date1_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_date2() As String
        Get
            custom_date2 = m_custom_date2
        End Get
        Set(ByVal Value As String)
            m_custom_date2 = Value
            RaiseEvent custom_date2_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_date3() As String
        Get
            custom_date3 = m_custom_date3
        End Get
        Set(ByVal Value As String)
            m_custom_date3 = Value
            RaiseEvent custom_date3_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_date4() As String
        Get
            custom_date4 = m_custom_date4
        End Get
        Set(ByVal Value As String)
            m_custom_date4 = Value
            RaiseEvent custom_date4_Changed(Me, New EventArgs())
        End Set
    End Property
    Public Property custom_date5() As String
        Get
            custom_date5 = m_custom_date5
        End Get
        Set(ByVal Value As String)
            m_custom_date5 = Value
            RaiseEvent custom_date5_Changed(Me, New EventArgs())
        End Set
    End Property


    ''' <summary>
    ''' UpdateRecord's SET list leaves this column out, so it keeps the value the server gave it at
    ''' insert.
    ''' </summary>
    Public Property creationdate() As String
        Get
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' InsertRecord sets this from its user_id argument, and UpdateRecord writes back whatever is
    ''' held here, so a loaded value survives updates.
    ''' </summary>
    Public Property enteredby() As String
        Get
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Loaded only for display; UpdateRecord's conflict check reads lastupdated fresh from the
    ''' database and ignores this copy.
    ''' </summary>
    Public Property lastupdated() As String
        Get
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Both writes fill the column from their user_id argument, not from this property.
    ''' </summary>
    Public Property lastuser_id() As String
        Get
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New EventArgs())
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Trims the text, then keeps the first iLen characters when iLen is positive, then doubles
    ''' each apostrophe so the text can sit inside a SQL string literal. Truncation comes before
    ''' doubling, so the stored text still fits iLen: "O'Brien" with iLen 3 becomes "O'B" and then
    ''' "O''B". A zero or negative iLen, such as the -1 used for dates, keeps the whole trimmed
    ''' text.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String

        If iLen > 0 Then
            FixSQL = Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            FixSQL = Replace(Trim(strIn), "'", "''")
        End If

    End Function

    ''' <summary>
    ''' Returns the bare word NULL for an empty string and otherwise a quoted, escaped literal, so
    ''' callers must not add quotes around the result. Only "" counts as empty: "   " is trimmed by
    ''' FixSQL and becomes the empty literal '' instead of NULL.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        If strIn = "" Then
            FixDate = "NULL"
        Else
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

	''' <summary>
	''' Builds one INSERT ... SELECT of literal values with no FROM clause and runs it through
	''' classDataLib.ExecuteSQL. The co_id argument is what gets stored, not the co_id property. It
	''' sets neither InDatabase nor snapshot_time, so an UpdateRecord on the same instance still
	''' needs a GetRecord first.
	''' </summary>
	Public Sub InsertRecord(ByVal co_id As String, ByVal user_id As String)

        Dim clsDL As classDataLib = New classDataLib(basLogic.ConnectionString)

        Dim SQL As String

        Try

            ' An empty co_id stops every data method before any SQL is built. Len returns 0 for
            ' Nothing, so Nothing is refused as well.
            If Len(co_id) < 1 Then
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception) 'E_INVALID_DATA
            End If

            ' The ID is assigned through the owner_id property, so owner_id_Changed fires. An ID
            ' the caller already set is kept as it is.
            If Len(owner_id) < 1 Then
                Dim oID As New clsP3IDGen
                owner_id = oID.SetEntityID(co_id, 0, "owner", "owner_id")
            End If

            ' Written to the field, so no enteredby_Changed event fires here.
            m_enteredby = user_id

            ' The column list and the value list below must keep the same order and count. A new
            ' column has to go into both at the same position, or values land in the wrong
            ' columns.
            SQL = "    INSERT INTO owner ("
            SQL = SQL + "owner_id,"
            SQL = SQL + "co_id,"
            SQL = SQL + "owner_type_id,"
            SQL = SQL + "owner_type_code,"
            SQL = SQL + "company_name,"
            SQL = SQL + "first_name,"
            SQL = SQL + "last_name,"
            SQL = SQL + "mi,"
            SQL = SQL + "address,"
            SQL = SQL + "city,"
            SQL = SQL + "state,"
            SQL = SQL + "zip,"
            SQL = SQL + "phone,"
            SQL = SQL + "evening_phone,"
            SQL = SQL + "cell_phone,"
            SQL = SQL + "fax,"
            SQL = SQL + "email,"
            SQL = SQL + "tax_id,"
            SQL = SQL + "ssn,"
            SQL = SQL + "dob,"
            SQL = SQL + "salutation,"
            SQL = SQL + "num_of_properties,"
            SQL = SQL + "payee_name,"
            SQL = SQL + "payee_address,"
            SQL = SQL + "payee_address2,"
            SQL = SQL + "payee_city,"
            SQL = SQL + "payee_state,"
            SQL = SQL + "payee_zip,"
            SQL = SQL + "check_memo,"
            SQL = SQL + "contract_start,"
            SQL = SQL + "contract_end,"
            SQL = SQL + "owner_reserve,"
            SQL = SQL + "fiscal_year_begin,"
            SQL = SQL + "custom1,"
            SQL = SQL + "custom2,"
            SQL = SQL + "custom3,"
            SQL = SQL + "custom4,"
            SQL = SQL + "custom5,"
            SQL = SQL + "custom6,"
            SQL = SQL + "custom7,"
            SQL = SQL + "custom8,"
            SQL = SQL + "custom9,"
            SQL = SQL + "custom10,"
            SQL = SQL + "custom_bit,"
            SQL = SQL + "custom_bit1,"
            SQL = SQL + "custom_bit2,"
            SQL = SQL + "custom_bit3,"
            SQL = SQL + "custom_money,"
            SQL = SQL + "custom_money1,"
            SQL = SQL + "custom_money2,"
            SQL = SQL + "custom_money3,"
            SQL = SQL + "custom_money4,"
            SQL = SQL + "custom_date,"
            SQL = SQL + "custom_date1,"
            SQL = SQL + "custom_date2,"
            SQL = SQL + "custom_date3,"
            SQL = SQL + "custom_date4,"
            SQL = SQL + "custom_date5,"
            SQL = SQL + "creationdate,"
            SQL = SQL + "enteredby,"
            SQL = SQL + "lastupdated,"
            SQL = SQL + "lastuser_id) "
            SQL = SQL + " SELECT "

            ' Each FixSQL limit shortens longer text before it is sent. UpdateRecord uses the same
            ' limits, and the two lists must change together.
            SQL = SQL & "'" & FixSQL(m_owner_id, 15) & "',"
            SQL = SQL & "'" & FixSQL(co_id, 4) & "',"
            SQL = SQL & "'" & FixSQL(m_owner_type_id, 15) & "',"
            ' A Long turns into plain digits with an optional minus sign, so it needs no quotes or
            ' escaping.
            SQL = SQL & "" & m_owner_type_code & ","
            SQL = SQL & "'" & FixSQL(m_company_name, 70) & "',"
            SQL = SQL & "'" & FixSQL(m_first_name, 25) & "',"
            SQL = SQL & "'" & FixSQL(m_last_name, 25) & "',"
            SQL = SQL & "'" & FixSQL(m_mi, 1) & "',"
            SQL = SQL & "'" & FixSQL(m_address, 35) & "',"
            SQL = SQL & "'" & FixSQL(m_city, 35) & "',"
            SQL = SQL & "'" & FixSQL(m_state, 2) & "',"
            SQL = SQL & "'" & FixSQL(m_zip, 11) & "',"
            SQL = SQL & "'" & FixSQL(m_phone, 25) & "',"
            SQL = SQL & "'" & FixSQL(m_evening_phone, 25) & "',"
            SQL = SQL & "'" & FixSQL(m_cell_phone, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_fax, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_email, 150) & "',"
            SQL = SQL & "'" & FixSQL(m_tax_id, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_ssn, 15) & "',"
            ' FixDate's output already carries its own quotes or the word NULL, so none are added
            ' here.
            SQL = SQL & FixDate(m_dob, -1) & ","
            SQL = SQL & "'" & FixSQL(m_salutation, 15) & "',"
            SQL = SQL & "" & m_num_of_properties & ","
            SQL = SQL & "'" & FixSQL(m_payee_name, 70) & "',"
            SQL = SQL & "'" & FixSQL(m_payee_address, 35) & "',"
            SQL = SQL & "'" & FixSQL(m_payee_address2, 35) & "',"
            SQL = SQL & "'" & FixSQL(m_payee_city, 40) & "',"
            SQL = SQL & "'" & FixSQL(m_payee_state, 2) & "',"
            SQL = SQL & "'" & FixSQL(m_payee_zip, 11) & "',"
            SQL = SQL & "'" & FixSQL(m_check_memo, 25) & "',"
            SQL = SQL & FixDate(m_contract_start, -1) & ","
            SQL = SQL & FixDate(m_contract_end, -1) & ","
            ' The invariant culture keeps 1234.5 as "1234.5". A culture with a comma separator
            ' would give "1234,5", and that comma would split it into two values in the list.
            SQL = SQL & "" & m_owner_reserve.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & FixDate(m_fiscal_year_begin, -1) & ","
            SQL = SQL & "'" & FixSQL(m_custom1, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom2, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom3, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom4, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom5, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom6, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom7, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom8, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom9, 50) & "',"
            SQL = SQL & "'" & FixSQL(m_custom10, 50) & "',"
            ' Tests the property, which returns the same field, and sends -1 for True and 0 for
            ' False.
            If custom_bit = True Then
                SQL = SQL & CStr(-1) & ","
            Else
                SQL = SQL & CStr(0) & ","
            End If
            If custom_bit1 = True Then
                SQL = SQL & CStr(-1) & ","
            Else
                SQL = SQL & CStr(0) & ","
            End If
            If custom_bit2 = True Then
                SQL = SQL & CStr(-1) & ","
            Else
                SQL = SQL & CStr(0) & ","
            End If
            If custom_bit3 = True Then
                SQL = SQL & CStr(-1) & ","
            Else
                SQL = SQL & CStr(0) & ","
            End If
            SQL = SQL & "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL = SQL & FixDate(m_custom_date, -1) & ","
            SQL = SQL & FixDate(m_custom_date1, -1) & ","
            SQL = SQL & FixDate(m_custom_date2, -1) & ","
            SQL = SQL & FixDate(m_custom_date3, -1) & ","
            SQL = SQL & FixDate(m_custom_date4, -1) & ","
            SQL = SQL & FixDate(m_custom_date5, -1) & ","
            ' creationdate and lastupdated both take the server clock and ignore m_creationdate
            ' and m_lastupdated.
            SQL = SQL + "GETDATE(),"
            SQL = SQL & "'" & FixSQL(m_enteredby, 15) & "',"
            SQL = SQL + "GETDATE(),"
            ' lastuser_id comes from the user_id argument, the same value just put into enteredby.
            SQL = SQL & "'" & FixSQL(user_id, 15) & "'"

            clsDL.ExecuteSQL(SQL)

        Catch ex As Exception

            ' Every failure, including the co_id check, is rethrown with the method name and the
            ' full inner text, keeping the original as InnerException.
            Throw New Exception("classowner::InsertRecord::Error occured." + ex.ToString, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Saves every field over the row for owner_id and the co_id argument, after checking the row
    ''' has not been saved by anyone since this instance read it. Both the check and the write need
    ''' snapshot_time, which only GetRecord or an earlier UpdateRecord sets.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal user_id As String)

        Dim clsDL As classDataLib = New classDataLib(basLogic.ConnectionString)
        Dim nDS As DataTable

        Dim SQL As String

        Try

            If Len(co_id) < 1 Then
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception) 'E_INVALID_DATA
            End If

            'verify no one changed data between read and write

            SQL = "SELECT lastupdated, lastuser_id FROM owner "
            ' The key is only escaped by doubling apostrophes here, with no trimming or shortening
            ' as FixSQL does in the SET list.
            SQL = SQL & " WHERE owner_id = '" & Replace(owner_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            ' This read and the UPDATE below are separate calls to classDataLib.
            nDS = clsDL.GetDataTable(SQL)

            ' A missing row raises an error; there is no fallback to InsertRecord.
            If nDS.Rows.Count < 1 Then
                Throw New System.Exception("Update_Record: Record not found in database! ", New Exception) 'E_INVALID_DATA
            Else
                ' NULL becomes "" after appending "", so a row with no lastupdated skips the
                ' conflict check.
                If Len(CStr((nDS.Rows(0)("lastupdated") & ""))) > 1 Then
                    ' Example: GetRecord stored 12:00:00 and another user saved at 12:00:07, so
                    ' the row's time is later and the save is refused, naming that user. If nobody
                    ' saved since, lastupdated is at or before the snapshot and the update goes
                    ' ahead.
                    If CDate(nDS.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then ' compared to the second.
                        Throw New System.Exception("Update_Record: This record has been changed by [" & nDS.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception) 'E_INVALID_DATA
                    End If
                End If
            End If
            ' The table is reused for the snapshot query after the write.
            nDS = Nothing

            ' SET covers every column except co_id and creationdate, with the same length limits
            ' as InsertRecord.
            SQL = "UPDATE owner SET "

            ' owner_id is written with its own current value, the same property the WHERE clause
            ' matches on.
            SQL = SQL & "owner_id = '" & FixSQL(m_owner_id, 15) & "',"

            SQL = SQL & "owner_type_id = '" & FixSQL(m_owner_type_id, 15) & "',"

            SQL = SQL & "owner_type_code = " & m_owner_type_code & "  ,"

            SQL = SQL & "company_name = '" & FixSQL(m_company_name, 70) & "',"

            SQL = SQL & "first_name = '" & FixSQL(m_first_name, 25) & "',"

            SQL = SQL & "last_name = '" & FixSQL(m_last_name, 25) & "',"

            SQL = SQL & "mi = '" & FixSQL(m_mi, 1) & "',"

            SQL = SQL & "address = '" & FixSQL(m_address, 35) & "',"

            SQL = SQL & "city = '" & FixSQL(m_city, 35) & "',"

            SQL = SQL & "state = '" & FixSQL(m_state, 2) & "',"

            SQL = SQL & "zip = '" & FixSQL(m_zip, 11) & "',"

            SQL = SQL & "phone = '" & FixSQL(m_phone, 25) & "',"

            SQL = SQL & "evening_phone = '" & FixSQL(m_evening_phone, 25) & "',"

            SQL = SQL & "cell_phone = '" & FixSQL(m_cell_phone, 50) & "',"

            SQL = SQL & "fax = '" & FixSQL(m_fax, 50) & "',"

            SQL = SQL & "email = '" & FixSQL(m_email, 150) & "',"

            SQL = SQL & "tax_id = '" & FixSQL(m_tax_id, 50) & "',"

            SQL = SQL & "ssn = '" & FixSQL(m_ssn, 15) & "',"

            ' An empty dob sets the column to NULL rather than leaving it as it was.
            SQL = SQL & "dob = " & FixDate(m_dob, -1) & ","

            SQL = SQL & "salutation = '" & FixSQL(m_salutation, 15) & "',"

            SQL = SQL & "num_of_properties = " & m_num_of_properties & "  ,"

            SQL = SQL & "payee_name = '" & FixSQL(m_payee_name, 70) & "',"

            SQL = SQL & "payee_address = '" & FixSQL(m_payee_address, 35) & "',"

            SQL = SQL & "payee_address2 = '" & FixSQL(m_payee_address2, 35) & "',"

            SQL = SQL & "payee_city = '" & FixSQL(m_payee_city, 40) & "',"

            SQL = SQL & "payee_state = '" & FixSQL(m_payee_state, 2) & "',"

            SQL = SQL & "payee_zip = '" & FixSQL(m_payee_zip, 11) & "',"

            SQL = SQL & "check_memo = '" & FixSQL(m_check_memo, 25) & "',"

            SQL = SQL & "contract_start = " & FixDate(m_contract_start, -1) & ","

            SQL = SQL & "contract_end = " & FixDate(m_contract_end, -1) & ","

            SQL = SQL & "owner_reserve = " & m_owner_reserve.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "fiscal_year_begin = " & FixDate(m_fiscal_year_begin, -1) & ","

            SQL = SQL & "custom1 = '" & FixSQL(m_custom1, 50) & "',"

            SQL = SQL & "custom2 = '" & FixSQL(m_custom2, 50) & "',"

            SQL = SQL & "custom3 = '" & FixSQL(m_custom3, 50) & "',"

            SQL = SQL & "custom4 = '" & FixSQL(m_custom4, 50) & "',"

            SQL = SQL & "custom5 = '" & FixSQL(m_custom5, 50) & "',"

            SQL = SQL & "custom6 = '" & FixSQL(m_custom6, 50) & "',"

            SQL = SQL & "custom7 = '" & FixSQL(m_custom7, 50) & "',"

            SQL = SQL & "custom8 = '" & FixSQL(m_custom8, 50) & "',"

            SQL = SQL & "custom9 = '" & FixSQL(m_custom9, 50) & "',"

            SQL = SQL & "custom10 = '" & FixSQL(m_custom10, 50) & "',"

            ' Same -1 and 0 encoding as InsertRecord.
            If custom_bit = True Then
                SQL = SQL & "custom_bit = -1  ,"
            Else
                SQL = SQL & "custom_bit = 0   ,"
            End If
            If custom_bit1 = True Then
                SQL = SQL & "custom_bit1 = -1  ,"
            Else
                SQL = SQL & "custom_bit1 = 0   ,"
            End If
            If custom_bit2 = True Then
                SQL = SQL & "custom_bit2 = -1  ,"
            Else
                SQL = SQL & "custom_bit2 = 0   ,"
            End If
            If custom_bit3 = True Then
                SQL = SQL & "custom_bit3 = -1  ,"
            Else
                SQL = SQL & "custom_bit3 = 0   ,"
            End If
            SQL = SQL & "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"

            SQL = SQL & "custom_date = " & FixDate(m_custom_date, -1) & ","

            SQL = SQL & "custom_date1 = " & FixDate(m_custom_date1, -1) & ","

            SQL = SQL & "custom_date2 = " & FixDate(m_custom_date2, -1) & ","

            SQL = SQL & "custom_date3 = " & FixDate(m_custom_date3, -1) & ","

            SQL = SQL & "custom_date4 = " & FixDate(m_custom_date4, -1) & ","

            SQL = SQL & "custom_date5 = " & FixDate(m_custom_date5, -1) & ","

            ' enteredby is written back from the field, so the value loaded by GetRecord is kept.
            ' lastuser_id takes this call's user_id.
            SQL = SQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"

            ' Server time again, which the next conflict check compares against the snapshot.
            SQL = SQL & "lastupdated = GETDATE(),"

            SQL = SQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"

            ' Same key filter as the check above, so the row that was checked is the row that is
            ' updated.
            SQL = SQL & " WHERE owner_id = '" & Replace(owner_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            clsDL.ExecuteSQL(SQL)

            ' InDatabase is set only after ExecuteSQL returns without throwing.
            InDatabase = True

            ' A new server time is taken after the write, so it is not earlier than the
            ' lastupdated this save just stored. A second UpdateRecord without reloading therefore
            ' passes the check.
            nDS = clsDL.GetDataTable("SELECT GETDATE() AS snapshot_time")
            snapshot_time = nDS.Rows(0)("snapshot_time") & ""

        Catch ex As Exception

            ' Wrapped the same way as InsertRecord; if anything throws before the new snapshot is
            ' read, snapshot_time keeps its old value.
            Throw New Exception("classowner::UpdateRecord::Error occured." + ex.ToString, ex)

        Finally

        End Try

    End Sub

    ''' <summary>
    ''' Deletes by the m_owner_id field and the co_id argument, with no lastupdated check. It does
    ''' not look at how many rows were removed, and it leaves the fields and InDatabase as they
    ''' were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal user_id As String)
        Dim clsDL As classDataLib = New classDataLib(basLogic.ConnectionString)
        Dim SQL As String
        Try
            If Len(co_id) < 1 Then
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception) 'E_INVALID_DATA
            End If

            ' The WHERE clause below limits the delete to one owner_id within one co_id.
            SQL = "DELETE FROM  owner"

            'restricted row here
            SQL = SQL & " WHERE owner_id = '" & Replace(m_owner_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            clsDL.ExecuteSQL(SQL)


        Catch ex As Exception

            Throw New Exception("classm_company::DeleteRecord::Error occured." + ex.ToString, ex)

        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Loads the row for the current owner_id property and the co_id argument, so owner_id must be
    ''' set first. The server time is read in the same SELECT, so snapshot_time marks the moment of
    ''' this read.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal user_id As String)

        Dim clsDL As classDataLib = New classDataLib(basLogic.ConnectionString)
        Dim nDS As DataTable
        Dim SQL As String

        Try

            If Len(co_id) < 1 Then
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception) 'E_INVALID_DATA
            End If

            ' SELECT * brings every column. The copies below pick columns by name, so a renamed
            ' column fails the whole load.
            SQL = "SELECT *,GETDATE() AS snapshot_time FROM owner WHERE owner_id = '" & Replace(owner_id, "'", "''") & "'"
            SQL = SQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "

            nDS = clsDL.GetDataTable(SQL)

            ' When no row is found it throws with the SQL text in the message and leaves the
            ' fields and InDatabase untouched.
            If nDS.Rows.Count < 1 Then
                Throw New System.Exception("Record not found in database! " & vbNewLine & vbNewLine & "SQL -> " & SQL, New Exception) 'E_INVALID_DATA
            Else

                ' Stored first, from the same row as the data, for UpdateRecord's conflict check.
                snapshot_time = nDS.Rows(0)("snapshot_time") & ""

                ' Every assignment goes through a property setter, so each _Changed event fires
                ' once, in this order.
                owner_id = nDS.Rows(0)("owner_id") & ""

                ' Me. is needed because the co_id parameter hides the property of the same name.
                Me.co_id = nDS.Rows(0)("co_id") & ""

                owner_type_id = nDS.Rows(0)("owner_type_id") & ""

                ' IIf evaluates both branches, which is fine because reading a DBNull cell does
                ' not throw. A NULL gives 0; otherwise the value is converted to Long on
                ' assignment, which Option Strict Off allows.
                owner_type_code = IIf(IsDBNull(nDS.Rows(0)("owner_type_code")) = True, 0, nDS.Rows(0)("owner_type_code"))

                company_name = nDS.Rows(0)("company_name") & ""

                first_name = nDS.Rows(0)("first_name") & ""

                last_name = nDS.Rows(0)("last_name") & ""

                mi = nDS.Rows(0)("mi") & ""

                address = nDS.Rows(0)("address") & ""

                city = nDS.Rows(0)("city") & ""

                state = nDS.Rows(0)("state") & ""

                zip = nDS.Rows(0)("zip") & ""

                phone = nDS.Rows(0)("phone") & ""

                evening_phone = nDS.Rows(0)("evening_phone") & ""

                cell_phone = nDS.Rows(0)("cell_phone") & ""

                fax = nDS.Rows(0)("fax") & ""

                email = nDS.Rows(0)("email") & ""

                tax_id = nDS.Rows(0)("tax_id") & ""

                ssn = nDS.Rows(0)("ssn") & ""

                ' Appending "" turns DBNull into "" and a date into its text in the current
                ' culture. FixDate later sends that text back as a quoted literal.
                dob = nDS.Rows(0)("dob") & ""

                salutation = nDS.Rows(0)("salutation") & ""

                num_of_properties = IIf(IsDBNull(nDS.Rows(0)("num_of_properties")) = True, 0, nDS.Rows(0)("num_of_properties"))

                payee_name = nDS.Rows(0)("payee_name") & ""

                payee_address = nDS.Rows(0)("payee_address") & ""

                payee_address2 = nDS.Rows(0)("payee_address2") & ""

                payee_city = nDS.Rows(0)("payee_city") & ""

                payee_state = nDS.Rows(0)("payee_state") & ""

                payee_zip = nDS.Rows(0)("payee_zip") & ""

                check_memo = nDS.Rows(0)("check_memo") & ""

                contract_start = nDS.Rows(0)("contract_start") & ""

                contract_end = nDS.Rows(0)("contract_end") & ""

                ' Each money copy has its own Try, so a value that cannot become a Decimal sets
                ' that field to 0 instead of failing the whole load.
                Try
                    owner_reserve = IIf(IsDBNull(nDS.Rows(0)("owner_reserve")) = True, 0, nDS.Rows(0)("owner_reserve"))
                Catch ex As Exception
                    owner_reserve = 0
                End Try

                fiscal_year_begin = nDS.Rows(0)("fiscal_year_begin") & ""

                custom1 = nDS.Rows(0)("custom1") & ""

                custom2 = nDS.Rows(0)("custom2") & ""

                custom3 = nDS.Rows(0)("custom3") & ""

                custom4 = nDS.Rows(0)("custom4") & ""

                custom5 = nDS.Rows(0)("custom5") & ""

                custom6 = nDS.Rows(0)("custom6") & ""

                custom7 = nDS.Rows(0)("custom7") & ""

                custom8 = nDS.Rows(0)("custom8") & ""

                custom9 = nDS.Rows(0)("custom9") & ""

                custom10 = nDS.Rows(0)("custom10") & ""

                ' NULL becomes 0 and so False; any non-zero stored value converts to True.
                custom_bit = IIf(IsDBNull(nDS.Rows(0)("custom_bit")) = True, 0, nDS.Rows(0)("custom_bit"))

                custom_bit1 = IIf(IsDBNull(nDS.Rows(0)("custom_bit1")) = True, 0, nDS.Rows(0)("custom_bit1"))

                custom_bit2 = IIf(IsDBNull(nDS.Rows(0)("custom_bit2")) = True, 0, nDS.Rows(0)("custom_bit2"))

                custom_bit3 = IIf(IsDBNull(nDS.Rows(0)("custom_bit3")) = True, 0, nDS.Rows(0)("custom_bit3"))

                Try
                    custom_money = IIf(IsDBNull(nDS.Rows(0)("custom_money")) = True, 0, nDS.Rows(0)("custom_money"))
                Catch ex As Exception
                    custom_money = 0
                End Try

                Try
                    custom_money1 = IIf(IsDBNull(nDS.Rows(0)("custom_money1")) = True, 0, nDS.Rows(0)("custom_money1"))
                Catch ex As Exception
                    custom_money1 = 0
                End Try

                Try
                    custom_money2 = IIf(IsDBNull(nDS.Rows(0)("custom_money2")) = True, 0, nDS.Rows(0)("custom_money2"))
                Catch ex As Exception
                    custom_money2 = 0
                End Try

                Try
                    custom_money3 = IIf(IsDBNull(nDS.Rows(0)("custom_money3")) = True, 0, nDS.Rows(0)("custom_money3"))
                Catch ex As Exception
                    custom_money3 = 0
                End Try

                Try
                    custom_money4 = IIf(IsDBNull(nDS.Rows(0)("custom_money4")) = True, 0, nDS.Rows(0)("custom_money4"))
                Catch ex As Exception
                    custom_money4 = 0
                End Try

                custom_date = nDS.Rows(0)("custom_date") & ""

                custom_date1 = nDS.Rows(0)("custom_date1") & ""

                custom_date2 = nDS.Rows(0)("custom_date2") & ""

                custom_date3 = nDS.Rows(0)("custom_date3") & ""

                custom_date4 = nDS.Rows(0)("custom_date4") & ""

                custom_date5 = nDS.Rows(0)("custom_date5") & ""

                creationdate = nDS.Rows(0)("creationdate") & ""

                enteredby = nDS.Rows(0)("enteredby") & ""

                lastupdated = nDS.Rows(0)("lastupdated") & ""

                lastuser_id = nDS.Rows(0)("lastuser_id") & ""

                ' Reached only when the row was found and every field was copied.
                InDatabase = True

            End If

        Catch ex As Exception

            ' Any failure, including not finding the row, is rethrown with the method name and the
            ' original as InnerException.
            Throw New Exception("clsowner::GetRecord::Error occured." + ex.ToString, ex)

        Finally

            ' nDS stays Nothing if the query threw, so the check skips Dispose in that case.
            If nDS IsNot Nothing Then nDS.Dispose()

        End Try

    End Sub

	''' <summary>
	''' Returns the next ID built from co_id, the digits of site_id and a running number,
	''' upper-cased. It asks the server for the largest numeric suffix among rows with the same
	''' site_id and co_id. It only reads: nothing is inserted or reserved, so two callers can get
	''' the same ID.
	''' </summary>
	Public Function SetownerID(ByVal co_id As String, ByVal site_id As Long) As String

        Dim clsDL As classDataLib = New classDataLib(basLogic.ConnectionString)
        Dim nDS As DataTable

        Dim SQL As String

        Try

            ' The suffix is what is left of owner_id after dropping as many leading characters as
            ' co_id plus the digits of site_id. Example: co_id "AB", site_id 3, existing "AB37"
            ' gives 4 - 3 = 1, right 1 is "7", max 7 plus 1 is 8. With no matching rows MAX is
            ' NULL, ISNULL makes it 0, and the total is 1. A suffix that is not numeric makes the
            ' convert fail on the server.
            SQL = "SELECT ISNULL(max(convert(int,right(owner_id,(len(owner_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM owner WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            nDS = clsDL.GetDataTable(SQL)

            ' For the example this gives "AB" & "3" & "8" = "AB38"; the first ID for that pair is
            ' "AB31".
            SetownerID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(nDS.Rows(0)("Total") & ""))

        Catch ex As Exception

            ' Server errors, including a failed suffix conversion, come back wrapped with the
            ' original as InnerException.
            Throw New Exception("classowner::Setowner::Error occured." + ex.ToString, ex)

        Finally

            ' Disposes the table whether or not the query succeeded, when one was returned.
            If nDS IsNot Nothing Then nDS.Dispose()

        End Try

    End Function

End Class
