Option Strict Off
Option Explicit On
Imports P3DataLib
''' <summary>
''' Holds one row of the property table in private fields behind public properties, and moves it to
''' and from the database as SQL text run through classDataLib. GetRecord fills the fields and
''' snapshot_time. InsertRecord and UpdateRecord write the fields and then refresh snapshot_time.
''' UpdateRecord uses snapshot_time to refuse a save when the row's lastupdated is later. Every
''' method needs a non-zero site_id and a non-empty co_id argument.
''' </summary>
Public Class clsproperty
	'------------------------------------------------------------------------
	' Provides access to the property table in PSS.
	'
	' Based on standard XXX Table Access Class Template v2.1
	' Language/Schema: MS-SQL w/CDI
	'------------------------------------------------------------------------
	
	'Declare local variables to hold property values.
	'It is good practice to prefix names with m_
	Private m_property_id As String = ""
	''' <summary>
	''' Filled by GetRecord from the row. InsertRecord, UpdateRecord and DeleteRecord take co_id and
	''' site_id as arguments and use those, not m_co_id and m_site_id, to build their SQL.
	''' </summary>
	Private m_co_id As String = ""
	Private m_site_id As Long = 0
	Private m_property_code As String = ""
	Private m_unit_code As String = ""
	Private m_property_type_id As String = ""
	''' <summary>
	''' Long and Decimal fields start at 0 and are written as bare numbers. A value that was never
	''' set is therefore stored as 0, not NULL.
	''' </summary>
	Private m_property_type_code As Long = 0
	Private m_unit_type_id As String = ""
	Private m_p_manager_id As String = ""
	Private m_owner_id As String = ""
	Private m_account_code As Long = 0
	Private m_address As String = ""
	Private m_city As String = ""
	Private m_state As String = ""
	Private m_zip As String = ""
	Private m_bedrooms As Decimal = 0
	Private m_bathrooms As Decimal = 0
	Private m_square_footage As Decimal = 0
	''' <summary>
	''' Dates are kept as text. FixDate writes an empty value as SQL NULL and anything else as a
	''' quoted literal, which the server has to convert to its column type.
	''' </summary>
	Private m_fiscal_year_start As String = ""
	Private m_year_built As Long = 0
	Private m_grace_days As Long = 0
	Private m_late_fee_basis As Long = 0
	Private m_late_fee As Decimal = 0
	Private m_daily_late_fee As Decimal = 0
	Private m_deposit_amount As Decimal = 0
	Private m_rent As Decimal = 0
	Private m_color_id As String = ""
	Private m_property_status_id As String = ""
	Private m_property_status_code As Long = 0
	Private m_image_count As Long = 0
	Private m_photo1 As String = ""
	Private m_photo2 As String = ""
	Private m_photo3 As String = ""
	Private m_photo4 As String = ""
	Private m_notes As String = ""
	Private m_marketing_desc As String = ""
	Private m_field1 As String = ""
	Private m_field2 As String = ""
	Private m_field3 As String = ""
	Private m_field4 As String = ""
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
	''' The four bit fields are written as -1 for True and 0 for False. GetRecord reads a NULL
	''' column back as False.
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
	''' <summary>
	''' The six custom_date fields follow the same text-and-FixDate rule as m_fiscal_year_start.
	''' </summary>
	Private m_custom_date As String = ""
	Private m_custom_date1 As String = ""
	Private m_custom_date2 As String = ""
	Private m_custom_date3 As String = ""
	Private m_custom_date4 As String = ""
	Private m_custom_date5 As String = ""
	''' <summary>
	''' Loaded by GetRecord only. InsertRecord writes GETDATE() for creationdate and lastupdated,
	''' and UpdateRecord writes GETDATE() for lastupdated, so values put in these fields are never
	''' sent to the table.
	''' </summary>
	Private m_creationdate As String = ""
	''' <summary>
	''' InsertRecord overwrites this with its user_id argument directly, so enteredby_Changed is not
	''' raised. UpdateRecord writes back whatever this field holds at the time, cut to 15
	''' characters.
	''' </summary>
	Private m_enteredby As String = ""
	Private m_lastupdated As String = ""
	''' <summary>
	''' Loaded only. Both save methods write their user_id argument into the lastuser_id column
	''' instead.
	''' </summary>
	Private m_lastuser_id As String = ""
	
	''' <summary>
	''' Set True after a successful GetRecord, InsertRecord or UpdateRecord. Nothing in this class
	''' reads it.
	''' </summary>
	Public InDatabase As Boolean = False
	''' <summary>
	''' Server time as text, taken by the last GetRecord, InsertRecord or UpdateRecord on this
	''' instance. UpdateRecord compares the row's lastupdated against it, so it needs one of those
	''' calls to have run first; until then it is Nothing.
	''' </summary>
	Private snapshot_time As String
	
	
	'Declare Event for when property value changes
	'Raised when only a single property has changed used for validation
	Public Event property_type_code_Changed As System.EventHandler
	''' <summary>
	''' Each property setter raises its matching event on every assignment, even when the value is
	''' unchanged. GetRecord's load sets every property, so all of these fire once per load.
	''' </summary>
	Public Event property_id_Changed As System.EventHandler
	Public Event custom_date_Changed As System.EventHandler
	Public Event custom_money4_Changed As System.EventHandler
	Public Event custom_money3_Changed As System.EventHandler
	Public Event custom_money2_Changed As System.EventHandler
	Public Event custom_money1_Changed As System.EventHandler
	Public Event custom_money_Changed As System.EventHandler
	Public Event custom_bit3_Changed As System.EventHandler
	Public Event custom_bit2_Changed As System.EventHandler
	Public Event custom_bit1_Changed As System.EventHandler
	Public Event creationdate_Changed As System.EventHandler
	Public Event custom_bit_Changed As System.EventHandler
	Public Event enteredby_Changed As System.EventHandler
	Public Event custom10_Changed As System.EventHandler
	Public Event custom9_Changed As System.EventHandler
	Public Event custom8_Changed As System.EventHandler
	Public Event custom7_Changed As System.EventHandler
	Public Event zip_Changed As System.EventHandler
	Public Event custom6_Changed As System.EventHandler
	Public Event property_type_id_Changed As System.EventHandler
	Public Event state_Changed As System.EventHandler
	Public Event unit_type_id_Changed As System.EventHandler
	Public Event bedrooms_Changed As System.EventHandler
	Public Event custom5_Changed As System.EventHandler
	Public Event site_id_Changed As System.EventHandler
	Public Event bathrooms_Changed As System.EventHandler
	Public Event city_Changed As System.EventHandler
	Public Event square_footage_Changed As System.EventHandler
	Public Event fiscal_year_start_Changed As System.EventHandler
	Public Event year_built_Changed As System.EventHandler
	Public Event custom4_Changed As System.EventHandler
	Public Event grace_days_Changed As System.EventHandler
	Public Event late_fee_basis_Changed As System.EventHandler
	Public Event address_Changed As System.EventHandler
	Public Event late_fee_Changed As System.EventHandler
	Public Event daily_late_fee_Changed As System.EventHandler
	Public Event custom3_Changed As System.EventHandler
	Public Event deposit_amount_Changed As System.EventHandler
	Public Event property_status_id_Changed As System.EventHandler
	Public Event custom2_Changed As System.EventHandler
	Public Event property_status_code_Changed As System.EventHandler
	Public Event image_count_Changed As System.EventHandler
	Public Event custom_date5_Changed As System.EventHandler
	Public Event photo1_Changed As System.EventHandler
	Public Event photo2_Changed As System.EventHandler
	Public Event custom1_Changed As System.EventHandler
	Public Event photo3_Changed As System.EventHandler
	Public Event photo4_Changed As System.EventHandler
	Public Event marketing_desc_Changed As System.EventHandler
	Public Event custom_date4_Changed As System.EventHandler
	Public Event field1_Changed As System.EventHandler
	Public Event custom_date3_Changed As System.EventHandler
	Public Event field2_Changed As System.EventHandler
	Public Event owner_id_Changed As System.EventHandler
	Public Event custom_date2_Changed As System.EventHandler
	Public Event field3_Changed As System.EventHandler
	Public Event field4_Changed As System.EventHandler
	Public Event custom_date1_Changed As System.EventHandler
	Public Event rent_Changed As System.EventHandler
	Public Event unit_code_Changed As System.EventHandler
	Public Event property_code_Changed As System.EventHandler
	Public Event lastuser_id_Changed As System.EventHandler
	Public Event lastupdated_Changed As System.EventHandler
	Public Event notes_Changed As System.EventHandler
	Public Event co_id_Changed As System.EventHandler
	
	Public Event p_manager_id_Changed As System.EventHandler
	Public Event account_code_Changed As System.EventHandler
	Public Event color_id_Changed As System.EventHandler
	
	''' <summary>
	''' Key for GetRecord, UpdateRecord and DeleteRecord, which all match on it together with their
	''' co_id and site_id arguments. It must therefore be set before GetRecord is called.
	''' InsertRecord fills it only when it is empty.
	''' </summary>
	Public Property property_id() As String
		Get
			property_id = m_property_id
		End Get
		Set(ByVal Value As String)
			m_property_id = Value
			RaiseEvent property_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' GetRecord fills this from the row, but the other methods match and write using their co_id
	''' parameter, which hides this property inside them.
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
	''' Same as co_id. The loaded value is informational, and the save, load and delete methods use
	''' their own site_id argument.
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
	
	
	''' <summary>
	''' Saved trimmed and cut to 15 characters, the same limit used for the other id and code
	''' strings below.
	''' </summary>
	Public Property property_code() As String
		Get
			property_code = m_property_code
		End Get
		Set(ByVal Value As String)
			m_property_code = Value
			RaiseEvent property_code_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property unit_code() As String
		Get
			unit_code = m_unit_code
		End Get
		Set(ByVal Value As String)
			m_unit_code = Value
			RaiseEvent unit_code_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property property_type_id() As String
		Get
			property_type_id = m_property_type_id
		End Get
		Set(ByVal Value As String)
			m_property_type_id = Value
			RaiseEvent property_type_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' GetRecord maps NULL to 0. Unlike the Decimal fields there is no Try around it, so a value
	''' that cannot convert to Long ends the load with an exception.
	''' </summary>
	Public Property property_type_code() As Long
		Get
			property_type_code = m_property_type_code
		End Get
		Set(ByVal Value As Long)
			m_property_type_code = Value
			RaiseEvent property_type_code_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property unit_type_id() As String
		Get
			unit_type_id = m_unit_type_id
		End Get
		Set(ByVal Value As String)
			m_unit_type_id = Value
			RaiseEvent unit_type_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property p_manager_id() As String
		Get
			p_manager_id = m_p_manager_id
		End Get
		Set(ByVal Value As String)
			m_p_manager_id = Value
			RaiseEvent p_manager_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property owner_id() As String
		Get
			owner_id = m_owner_id
		End Get
		Set(ByVal Value As String)
			m_owner_id = Value
			RaiseEvent owner_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Written as a bare number and, like property_type_code, read with NULL mapped to 0.
	''' </summary>
	Public Property account_code() As Long
		Get
			account_code = m_account_code
		End Get
		Set(ByVal Value As Long)
			m_account_code = Value
			RaiseEvent account_code_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved trimmed and cut to 35 characters.
	''' </summary>
	Public Property address() As String
		Get
			address = m_address
		End Get
		Set(ByVal Value As String)
			m_address = Value
			RaiseEvent address_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved trimmed and cut to 30 characters.
	''' </summary>
	Public Property city() As String
		Get
			city = m_city
		End Get
		Set(ByVal Value As String)
			m_city = Value
			RaiseEvent city_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved cut to 2 characters, so a value such as "Texas" is stored as "Te".
	''' </summary>
	Public Property state() As String
		Get
			state = m_state
		End Get
		Set(ByVal Value As String)
			m_state = Value
			RaiseEvent state_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved trimmed and cut to 11 characters.
	''' </summary>
	Public Property zip() As String
		Get
			zip = m_zip
		End Get
		Set(ByVal Value As String)
			m_zip = Value
			RaiseEvent zip_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Written with the invariant culture, so 2.5 is sent as 2.5 even where the current culture
	''' would print 2,5, which would split into two values in the SQL list. GetRecord falls back to
	''' 0 if reading fails.
	''' </summary>
	Public Property bedrooms() As Decimal
		Get
			bedrooms = m_bedrooms
		End Get
		Set(ByVal Value As Decimal)
			m_bedrooms = Value
			RaiseEvent bedrooms_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property bathrooms() As Decimal
		Get
			bathrooms = m_bathrooms
		End Get
		Set(ByVal Value As Decimal)
			m_bathrooms = Value
			RaiseEvent bathrooms_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property square_footage() As Decimal
		Get
			square_footage = m_square_footage
		End Get
		Set(ByVal Value As Decimal)
			m_square_footage = Value
			RaiseEvent square_footage_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Text holding a date. Empty becomes NULL on save, and GetRecord reloads the column in the
	''' current culture's date format.
	''' </summary>
	Public Property fiscal_year_start() As String
		Get
			fiscal_year_start = m_fiscal_year_start
		End Get
		Set(ByVal Value As String)
			m_fiscal_year_start = Value
			RaiseEvent fiscal_year_start_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Long read with NULL mapped to 0 and no conversion guard, like the other Long fields.
	''' </summary>
	Public Property year_built() As Long
		Get
			year_built = m_year_built
		End Get
		Set(ByVal Value As Long)
			m_year_built = Value
			RaiseEvent year_built_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property grace_days() As Long
		Get
			grace_days = m_grace_days
		End Get
		Set(ByVal Value As Long)
			m_grace_days = Value
			RaiseEvent grace_days_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Stored and reloaded as a plain number. This class applies no meaning or range to it.
	''' </summary>
	Public Property late_fee_basis() As Long
		Get
			late_fee_basis = m_late_fee_basis
		End Get
		Set(ByVal Value As Long)
			m_late_fee_basis = Value
			RaiseEvent late_fee_basis_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Decimal written with the invariant culture. GetRecord sets 0 if the column is NULL or
	''' reading it throws.
	''' </summary>
	Public Property late_fee() As Decimal
		Get
			late_fee = m_late_fee
		End Get
		Set(ByVal Value As Decimal)
			m_late_fee = Value
			RaiseEvent late_fee_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property daily_late_fee() As Decimal
		Get
			daily_late_fee = m_daily_late_fee
		End Get
		Set(ByVal Value As Decimal)
			m_daily_late_fee = Value
			RaiseEvent daily_late_fee_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property deposit_amount() As Decimal
		Get
			deposit_amount = m_deposit_amount
		End Get
		Set(ByVal Value As Decimal)
			m_deposit_amount = Value
			RaiseEvent deposit_amount_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property rent() As Decimal
		Get
			rent = m_rent
		End Get
		Set(ByVal Value As Decimal)
			m_rent = Value
			RaiseEvent rent_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property color_id() As String
		Get
			color_id = m_color_id
		End Get
		Set(ByVal Value As String)
			m_color_id = Value
			RaiseEvent color_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property property_status_id() As String
		Get
			property_status_id = m_property_status_id
		End Get
		Set(ByVal Value As String)
			m_property_status_id = Value
			RaiseEvent property_status_id_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property property_status_code() As Long
		Get
			property_status_code = m_property_status_code
		End Get
		Set(ByVal Value As Long)
			m_property_status_code = Value
			RaiseEvent property_status_code_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Stored as given. Nothing here links it to how many of photo1 to photo4 are filled.
	''' </summary>
	Public Property image_count() As Long
		Get
			image_count = m_image_count
		End Get
		Set(ByVal Value As Long)
			m_image_count = Value
			RaiseEvent image_count_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Each of the four photo fields is saved trimmed and cut to 200 characters.
	''' </summary>
	Public Property photo1() As String
		Get
			photo1 = m_photo1
		End Get
		Set(ByVal Value As String)
			m_photo1 = Value
			RaiseEvent photo1_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property photo2() As String
		Get
			photo2 = m_photo2
		End Get
		Set(ByVal Value As String)
			m_photo2 = Value
			RaiseEvent photo2_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property photo3() As String
		Get
			photo3 = m_photo3
		End Get
		Set(ByVal Value As String)
			m_photo3 = Value
			RaiseEvent photo3_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	Public Property photo4() As String
		Get
			photo4 = m_photo4
		End Get
		Set(ByVal Value As String)
			m_photo4 = Value
			RaiseEvent photo4_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved with an Integer.MaxValue limit, which cuts nothing but still trims spaces from both
	''' ends and doubles quotes.
	''' </summary>
	Public Property notes() As String
		Get
			notes = m_notes
		End Get
		Set(ByVal Value As String)
			m_notes = Value
			RaiseEvent notes_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Same handling as notes: trimmed, quotes doubled, no length cut.
	''' </summary>
	Public Property marketing_desc() As String
		Get
			marketing_desc = m_marketing_desc
		End Get
		Set(ByVal Value As String)
			m_marketing_desc = Value
			RaiseEvent marketing_desc_Changed(Me, New System.EventArgs())
		End Set
	End Property
	
	
	''' <summary>
	''' Saved cut to 100 characters. field2 to field4 are cut to 50.
	''' </summary>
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
	
	
	''' <summary>
	''' custom1 to custom10 are each saved trimmed and cut to 50 characters.
	''' </summary>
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
	''' Saved as -1 or 0 by the If blocks in InsertRecord and UpdateRecord, which read this property
	''' rather than the field.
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
	
	
	''' <summary>
	''' Each custom_money value is written with the invariant culture and reloaded with a 0 fallback
	''' on NULL or error.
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
	
	
	''' <summary>
	''' Text date like fiscal_year_start. An empty string saves as NULL.
	''' </summary>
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
	''' Filled by GetRecord only. The table's creationdate is set by GETDATE() in InsertRecord and
	''' left alone by UpdateRecord.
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
	''' InsertRecord sets the field behind this property to its user_id. UpdateRecord saves the
	''' current value back.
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
	''' Loaded for display. The concurrency check in UpdateRecord reads the column fresh from the
	''' database rather than using this value.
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
	''' Loaded only. Both save methods write their user_id argument to this column.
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
	
	'********************************************************************************
	'*  Description:   Strips funny things out of string fields destined for SQL
	'*
	'*
	'*  Parameters:
	'*        ByVal strIn As String: input string
	'*        ByVal iLen As Integer: maximum length (0 or less for no limit)
	'*
	'*  Returns:       String - cleaned up string
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        'Cut the text to iLen characters when a length is given
        If iLen > 0 Then
            ' Trims, cuts to iLen, doubles each single quote, then trims again. For example, "
            ' O'Neil  " with iLen 15 becomes O''Neil. The cut happens before doubling, so a quote
            ' pair is never split, and the result can be longer than iLen. Five quotes with iLen 5
            ' give ten characters, which the SQL parser reads back as five.
            FixSQL = Trim(Replace(Left(Trim(strIn), iLen), "'", "''", 1, -1))
        Else
            ' With iLen 0 or less, as FixDate's -1, nothing is cut. The Replace start of 1 and
            ' count of -1 keep the whole string and double every quote.
            FixSQL = Trim(Replace(strIn, "'", "''", 1, -1))
        End If
    End Function
	'********************************************************************************
	'*  Description:   Ensures leading and trailing quotes on string variables
	'*
	'*
	'*  Parameters:
	'*        ByVal strIn As String: input string variable
	'*        ByVal iLen As Integer: maximum length
	'*
	'*  Returns:       quote delimited string, or NULL for an empty value
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Only the exact empty string maps to NULL. A string of spaces is not empty, so it trims
        ' to '' and is sent as an empty literal.
        If strIn = "" Then
            ' Returned without quotes so the column receives SQL NULL rather than the text NULL.
            FixDate = "NULL"
        Else
            ' Non-empty values are quoted here. Callers must not add their own quotes around the
            ' result.
            FixDate = "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function
	
	'********************************************************************************
	'*  Description:   Inserts the new property into the table.
	'*
	'*
	'*  Parameters:
	'*        ByVal co_id As String:
	'*        ByVal site_id As Long:
	'*        ByVal user_id As String:
	'*
	'********************************************************************************
	Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		'Declare local variables
		Dim _Data As classDataLib
		' The statement is built as plain text with every value inlined, so each string value
		' passes through FixSQL or FixDate first.
		Dim strSQL As String                 'sql statement for inserting the record
		
		
		' Each method makes its own data object from the module-level connection string. Nothing
		' is held between calls.
		_Data = New classDataLib(basLogic.ConnectionString)  'instantiate data access object
		
		' The key check is inside the Try, so its exception is also caught and rewrapped by the
		' Catch at the end.
		Try
			
			'Test for key value.
			If (site_id = 0) Or (Len(co_id) < 1) Then
				' The inner exception passed with these messages is a blank new Exception, so the
				' message text is the only detail.
				Dim ex As New Exception
				Throw New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			End If
			
			' Only an empty property_id triggers generation. A caller-supplied id is kept and
			' inserted as is.
			If Len(Me.property_id) < 1 Then
				Dim objIDGen As New clsP3IDGen
				' Set through the property, so property_id_Changed fires with the generated value
				' before any SQL runs.
				Me.property_id = objIDGen.SetEntityID(co_id, site_id, "property", "property_id")
				
			End If
			
			'Assign user as entered by
			Me.m_enteredby = user_id
			
			
			
			' INSERT with a SELECT of literals and no FROM inserts exactly one row. The 69 names
			' here must stay in the same order as the 69 values that follow, so a new column needs
			' an entry at the same position in both lists.
			strSQL = "    INSERT INTO property ("
			
			
			strSQL = strSQL & "property_id,"
			strSQL = strSQL & "co_id,"
			strSQL = strSQL & "site_id,"
			strSQL = strSQL & "property_code,"
			strSQL = strSQL & "unit_code,"
			strSQL = strSQL & "property_type_id,"
			strSQL = strSQL & "property_type_code,"
			strSQL = strSQL & "unit_type_id,"
			strSQL = strSQL & "p_manager_id,"
			strSQL = strSQL & "owner_id,"
			strSQL = strSQL & "account_code,"
			strSQL = strSQL & "address,"
			strSQL = strSQL & "city,"
			strSQL = strSQL & "state,"
			strSQL = strSQL & "zip,"
			strSQL = strSQL & "bedrooms,"
			strSQL = strSQL & "bathrooms,"
			strSQL = strSQL & "square_footage,"
			strSQL = strSQL & "fiscal_year_start,"
			strSQL = strSQL & "year_built,"
			strSQL = strSQL & "grace_days,"
			strSQL = strSQL & "late_fee_basis,"
			strSQL = strSQL & "late_fee,"
			strSQL = strSQL & "daily_late_fee,"
			strSQL = strSQL & "deposit_amount,"
			strSQL = strSQL & "rent,"
			strSQL = strSQL & "color_id,"
			strSQL = strSQL & "property_status_id,"
			strSQL = strSQL & "property_status_code,"
			strSQL = strSQL & "image_count,"
			strSQL = strSQL & "photo1,"
			strSQL = strSQL & "photo2,"
			strSQL = strSQL & "photo3,"
			strSQL = strSQL & "photo4,"
			strSQL = strSQL & "notes,"
			strSQL = strSQL & "marketing_desc,"
			strSQL = strSQL & "field1,"
			strSQL = strSQL & "field2,"
			strSQL = strSQL & "field3,"
			strSQL = strSQL & "field4,"
			strSQL = strSQL & "custom1,"
			strSQL = strSQL & "custom2,"
			strSQL = strSQL & "custom3,"
			strSQL = strSQL & "custom4,"
			strSQL = strSQL & "custom5,"
			strSQL = strSQL & "custom6,"
			strSQL = strSQL & "custom7,"
			strSQL = strSQL & "custom8,"
			strSQL = strSQL & "custom9,"
			strSQL = strSQL & "custom10,"
			strSQL = strSQL & "custom_bit,"
			strSQL = strSQL & "custom_bit1,"
			strSQL = strSQL & "custom_bit2,"
			strSQL = strSQL & "custom_bit3,"
			strSQL = strSQL & "custom_money,"
			strSQL = strSQL & "custom_money1,"
			strSQL = strSQL & "custom_money2,"
			strSQL = strSQL & "custom_money3,"
			strSQL = strSQL & "custom_money4,"
			strSQL = strSQL & "custom_date,"
			strSQL = strSQL & "custom_date1,"
			strSQL = strSQL & "custom_date2,"
			strSQL = strSQL & "custom_date3,"
			strSQL = strSQL & "custom_date4,"
			strSQL = strSQL & "custom_date5,"
			strSQL = strSQL & "creationdate,"
			strSQL = strSQL & "enteredby,"
			strSQL = strSQL & "lastupdated,"
			strSQL = strSQL & "lastuser_id) "
			' Values start here, in column-list order.
			strSQL = strSQL & " SELECT "
            strSQL = strSQL & "'" & FixSQL(m_property_id, 15) & "',"
            ' Uses the co_id argument cut to 4 characters, not the co_id property.
            strSQL = strSQL & "'" & FixSQL(co_id, 4) & "',"
            ' The site_id argument is inlined as a number. The key check above has already ruled
            ' out 0.
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL & "'" & FixSQL(m_property_code, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_unit_code, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_property_type_id, 15) & "',"
            strSQL = strSQL & "" & m_property_type_code & ","
            strSQL = strSQL & "'" & FixSQL(m_unit_type_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_p_manager_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_owner_id, 15) & "',"
            strSQL = strSQL & "" & m_account_code & ","
            strSQL = strSQL & "'" & FixSQL(m_address, 35) & "',"
            strSQL = strSQL & "'" & FixSQL(m_city, 30) & "',"
            strSQL = strSQL & "'" & FixSQL(m_state, 2) & "',"
            strSQL = strSQL & "'" & FixSQL(m_zip, 11) & "',"
            ' Invariant culture keeps the decimal point a period. For example, 1.5 bedrooms goes
            ' out as 1.5, never as 1,5, which would shift every later value by one column.
            strSQL = strSQL & "" & m_bedrooms.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_bathrooms.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_square_footage.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' The -1 length tells FixSQL not to cut the date text.
            strSQL = strSQL & FixDate(m_fiscal_year_start, -1) & ","
            strSQL = strSQL & "" & m_year_built & ","
            strSQL = strSQL & "" & m_grace_days & ","
            strSQL = strSQL & "" & m_late_fee_basis & ","
            strSQL = strSQL & "" & m_late_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_daily_late_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_deposit_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "'" & FixSQL(m_color_id, 15) & "',"
            strSQL = strSQL & "'" & FixSQL(m_property_status_id, 15) & "',"
            strSQL = strSQL & "" & m_property_status_code & ","
            strSQL = strSQL & "" & m_image_count & ","
            strSQL = strSQL & "'" & FixSQL(m_photo1, 200) & "',"
            strSQL = strSQL & "'" & FixSQL(m_photo2, 200) & "',"
            strSQL = strSQL & "'" & FixSQL(m_photo3, 200) & "',"
            strSQL = strSQL & "'" & FixSQL(m_photo4, 200) & "',"
            ' Integer.MaxValue makes Left return the whole string, so only trimming and quote
            ' doubling apply.
            strSQL = strSQL & "'" & FixSQL(m_notes, Integer.MaxValue) & "',"
            strSQL = strSQL & "'" & FixSQL(m_marketing_desc, Integer.MaxValue) & "',"
            strSQL = strSQL & "'" & FixSQL(m_field1, 100) & "',"
            strSQL = strSQL & "'" & FixSQL(m_field2, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_field3, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_field4, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom1, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom2, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom3, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom4, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom5, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom6, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom7, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom8, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom9, 50) & "',"
            strSQL = strSQL & "'" & FixSQL(m_custom10, 50) & "',"
            ' Each bit adds -1 or 0 followed by a comma. These four If blocks fill the custom_bit
            ' to custom_bit3 positions in order.
            If custom_bit Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If
            If custom_bit1 Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If
            If custom_bit2 Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If
            If custom_bit3 Then
                strSQL = strSQL & CStr(-1) & ","
            Else
                strSQL = strSQL & CStr(0) & ","
            End If
            ' The custom_money fields are formatted the same way as the other Decimals.
            strSQL = strSQL & "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            ' An empty custom date becomes NULL. Any other text is sent quoted for the server to
            ' convert.
            strSQL = strSQL & FixDate(m_custom_date, -1) & ","
            strSQL = strSQL & FixDate(m_custom_date1, -1) & ","
            strSQL = strSQL & FixDate(m_custom_date2, -1) & ","
            strSQL = strSQL & FixDate(m_custom_date3, -1) & ","
            strSQL = strSQL & FixDate(m_custom_date4, -1) & ","
            strSQL = strSQL & FixDate(m_custom_date5, -1) & ","
            ' creationdate is taken from the server clock. m_creationdate is ignored.
            strSQL = strSQL & "GETDATE(),"
            ' m_enteredby was set to user_id above, so this is the same value as lastuser_id.
            strSQL = strSQL & "'" & FixSQL(m_enteredby, 15) & "',"
            ' lastupdated also starts at the server time of the insert.
            strSQL = strSQL & "GETDATE(),"
            ' The last value has no trailing comma, which closes the SELECT list.
            strSQL = strSQL & "'" & FixSQL(user_id, 15) & "'"
			
			
			
			
			' If the insert fails, for example on a duplicate key, the exception goes to the
			' Catch, and snapshot_time and InDatabase are left as they were.
			_Data.ExecuteSQL(strSQL)
			' Read after the insert, so it is at or after the row's lastupdated, and a following
			' UpdateRecord on this instance passes its check. The server value is converted to
			' text with & "".
			Me.snapshot_time = _Data.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
			' Set only once the insert and the time read have both succeeded.
			Me.InDatabase = True
		Catch ex As Exception
			
			' Rewraps every failure, including the key check. The message carries the full text of
			' the original exception, which is also kept as InnerException.
			Throw New Exception("classproperty::InsertRecord::Error occured." & ex.ToString, ex)
			
			
		End Try
		
	End Sub
	
	''' <summary>
	''' Saves the fields over the existing row matched by property_id and the co_id and site_id
	''' arguments. It first reads the row's lastupdated and refuses to save if that time is later
	''' than snapshot_time. It then rewrites every column except co_id, site_id and creationdate,
	''' and takes a new snapshot_time.
	''' </summary>
	Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		'Declare local variables
		Dim _Data As classDataLib
		' Holds the pre-check result. It is cleared before the UPDATE is built.
		Dim dt As DataTable
		Dim strSQL As String                 'sql statement for updating the record
		
		
		'Instantiate data access object
		_Data = New classDataLib(basLogic.ConnectionString)
		
		' As in InsertRecord, all failures including the key check are caught and rewrapped below.
		Try
			
			'Test for key value.
			If (site_id = 0) Or (Len(co_id) < 1) Then
				Dim ex As New Exception
				Throw New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			Else
				
				'note: use raw table values for next two lines
				strSQL = "SELECT lastupdated, lastuser_id FROM property "
				' The key is quote-doubled only, not trimmed or cut, so it must match the stored
				' property_id exactly.
				strSQL = strSQL & " WHERE property_id = '" & Replace(Me.property_id, "'", "''") & "'"
				strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
				strSQL = strSQL & " AND site_id = " & site_id & " "
				
				
				
				' Reads the live row's lastupdated and lastuser_id before writing, so the
				' comparison uses the current database state.
				dt = _Data.GetDataTable(strSQL)
				' A missing row stops the save, so the UPDATE below never runs against a row that
				' is not there.
				If dt.Rows.Count < 1 Then 'record not found in database
					Dim ex As New Exception
					Throw New Exception("Update_Record: Record not found in database! ", ex)
				Else
					'record found in database
					If Len(dt.Rows(0).Item("lastupdated") & "") > 1 Then
						' Throws when the row was saved after this instance's snapshot. For
						' example, a load at 10:00:05 followed by another user's save at 10:02:00
						' compares as greater than 0 and blocks the save. A save by this instance
						' at 10:00:05 with its snapshot read just after compares as 0 or less and
						' passes. Both sides go through text, so fractional seconds are lost and
						' the comparison works at whole seconds.
						If Date.Compare(CDate(dt.Rows(0).Item("lastupdated") & ""), CDate(snapshot_time)) > 0 Then
							Dim ex As New Exception
							' Names the user stored in lastuser_id, so the caller can report who
							' made the newer change.
							Throw New Exception("Update_Record: This record has been changed by [" & dt.Rows(0).Item("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
						End If
					End If
				End If
				
				' The pre-check table is not needed after this point.
				dt = Nothing
				
				' co_id, site_id and creationdate are not in the SET list, so an update never
				' moves a row to another company or site and never changes its creation time.
				strSQL = "UPDATE property SET "
				' Writes property_id back to the value the WHERE clause matches, trimmed and cut
				' to 15 characters.
				strSQL = strSQL & "property_id = '" & FixSQL(m_property_id, 15) & "',"
				strSQL = strSQL & "property_code = '" & FixSQL(m_property_code, 15) & "',"
				strSQL = strSQL & "unit_code = '" & FixSQL(m_unit_code, 15) & "',"
				strSQL = strSQL & "property_type_id = '" & FixSQL(m_property_type_id, 15) & "',"
				strSQL = strSQL & "property_type_code = " & m_property_type_code & "  ,"
				strSQL = strSQL & "unit_type_id = '" & FixSQL(m_unit_type_id, 15) & "',"
				strSQL = strSQL & "p_manager_id = '" & FixSQL(m_p_manager_id, 15) & "',"
				strSQL = strSQL & "owner_id = '" & FixSQL(m_owner_id, 15) & "',"
				strSQL = strSQL & "account_code = " & m_account_code & "  ,"
				strSQL = strSQL & "address = '" & FixSQL(m_address, 35) & "',"
				strSQL = strSQL & "city = '" & FixSQL(m_city, 30) & "',"
				strSQL = strSQL & "state = '" & FixSQL(m_state, 2) & "',"
				strSQL = strSQL & "zip = '" & FixSQL(m_zip, 11) & "',"
				strSQL = strSQL & "bedrooms = " & m_bedrooms.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "bathrooms = " & m_bathrooms.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "square_footage = " & m_square_footage.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "fiscal_year_start = " & FixDate(m_fiscal_year_start, -1) & ","
				strSQL = strSQL & "year_built = " & m_year_built & "  ,"
				strSQL = strSQL & "grace_days = " & m_grace_days & "  ,"
				strSQL = strSQL & "late_fee_basis = " & m_late_fee_basis & "  ,"
				strSQL = strSQL & "late_fee = " & m_late_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "daily_late_fee = " & m_daily_late_fee.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "deposit_amount = " & m_deposit_amount.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "rent = " & m_rent.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
				strSQL = strSQL & "color_id = '" & FixSQL(m_color_id, 15) & "',"
				strSQL = strSQL & "property_status_id = '" & FixSQL(m_property_status_id, 15) & "',"
				strSQL = strSQL & "property_status_code = " & m_property_status_code & "  ,"
				strSQL = strSQL & "image_count = " & m_image_count & "  ,"
				strSQL = strSQL & "photo1 = '" & FixSQL(m_photo1, 200) & "',"
				strSQL = strSQL & "photo2 = '" & FixSQL(m_photo2, 200) & "',"
				strSQL = strSQL & "photo3 = '" & FixSQL(m_photo3, 200) & "',"
				strSQL = strSQL & "photo4 = '" & FixSQL(m_photo4, 200) & "',"
				strSQL = strSQL & "notes = '" & FixSQL(m_notes, Integer.MaxValue) & "',"
				strSQL = strSQL & "marketing_desc = '" & FixSQL(m_marketing_desc, Integer.MaxValue) & "',"
				strSQL = strSQL & "field1 = '" & FixSQL(m_field1, 100) & "',"
				strSQL = strSQL & "field2 = '" & FixSQL(m_field2, 50) & "',"
				strSQL = strSQL & "field3 = '" & FixSQL(m_field3, 50) & "',"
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
				' Same -1/0 bit encoding as InsertRecord, written out as name = value pairs.
				If custom_bit Then
					strSQL = strSQL & "custom_bit = -1  ,"
				Else
					strSQL = strSQL & "custom_bit = 0   ,"
				End If
				If custom_bit1 Then
					strSQL = strSQL & "custom_bit1 = -1  ,"
				Else
					strSQL = strSQL & "custom_bit1 = 0   ,"
				End If
				If custom_bit2 Then
					strSQL = strSQL & "custom_bit2 = -1  ,"
				Else
					strSQL = strSQL & "custom_bit2 = 0   ,"
				End If
				If custom_bit3 Then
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
				' Writes the loaded enteredby back, keeping the original creator unless the
				' property was changed.
				strSQL = strSQL & "enteredby = '" & FixSQL(m_enteredby, 15) & "',"
				' Sets lastupdated to the server time of this save. The next UpdateRecord's check
				' compares against this.
				strSQL = strSQL & "lastupdated = GETDATE(),"
				strSQL = strSQL & "lastuser_id = '" & FixSQL(user_id, 15) & "'"
				' The same three-part key as the pre-check, so the row checked is the row updated.
				strSQL = strSQL & " WHERE property_id = '" & Replace(Me.property_id, "'", "''") & "'"
				strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
				strSQL = strSQL & " AND site_id = " & site_id & " "
				
				
				' Runs the single UPDATE. snapshot_time and InDatabase change only if it returns
				' without error.
				_Data.ExecuteSQL(strSQL)
				' Taken after the UPDATE, so it is at or after the lastupdated just written, and a
				' later save from this instance is not mistaken for another user's change.
				Me.snapshot_time = _Data.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0).Item("snapshot_time") & ""
				Me.InDatabase = True
			End If
		Catch ex As Exception
			
			' Rewraps every failure, including the concurrency refusal, so callers see that text
			' inside the longer message.
			Throw New Exception("classproperty::UpdateRecord::Error occured." & ex.ToString, ex)
			
			
		Finally
			'Set object to nothing
			_Data = Nothing
			
		End Try
		
	End Sub
	
	
	'********************************************************************************
	'*  Description:   Deletes the property from the table.
	'*
	'*
	'*  Parameters:
	'*        ByVal co_id As String:
	'*        ByVal site_id As Long:
	'*        ByVal user_id As String:
	'********************************************************************************
	Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		'Declare local variables
		Dim _Data As classDataLib
		' Deletes by m_property_id plus the co_id and site_id arguments. The user_id argument is
		' not used in the statement.
		Dim strSQL As String         'sql statement for deleting record.
		
		
		'Instantiate _Data
		_Data = New classDataLib(basLogic.ConnectionString)
		
		' The key check is caught and rewrapped like the other failures here.
		Try
			
			'Test for key value.
			If (site_id = 0) Or (Len(co_id) < 1) Then
				Dim ex As New Exception
				Throw New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
			Else
				'Set sql statement
				strSQL = "DELETE FROM  property"
				' Uses the field directly. The key is quote-doubled but not trimmed or cut.
				strSQL = strSQL & " WHERE property_id = '" & Replace(m_property_id, "'", "''") & "'"
				strSQL = strSQL & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
				strSQL = strSQL & " AND site_id = " & site_id & " "
				
				
				' No lastupdated check is done before deleting, unlike UpdateRecord.
				_Data.ExecuteSQL(strSQL)
			End If
		Catch ex As Exception
			Throw New Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
			
		Finally
			'Set object to nothing
			_Data = Nothing
		End Try
		
	End Sub
	
	
	'********************************************************************************
	'*  Description:   Retrieves the property from the table.
	'*
	'*
	'*
	'********************************************************************************
	Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
		
		'Declare local variables
		Dim _Data As classDataLib
		' Built from property_id and the arguments. It is included in the not-found message.
		Dim strSql As String                 'sql statement for getting the record from the table
		' Starts as Nothing so the Finally block can tell whether a table was returned before
		' disposing it.
		Dim dtRecord As DataTable = Nothing
		
		
		' A fresh data object per call, from the shared connection string.
		_Data = New classDataLib(basLogic.ConnectionString)  'instantiate data access object
		
		' Every failure below, including a single bad column conversion outside the Decimal
		' guards, ends in the Catch and leaves the fields part-filled.
		Try
			
			'Test for key value.
			If (site_id = 0) Or (Len(co_id) < 1) Then
				Dim ex As New Exception
				Throw New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
			End If
			
			
			' property_id must already be set on this instance. GETDATE() comes back in the same
			' row as the data, so snapshot_time is the server time at the moment of the read, not
			' a later one.
			strSql = "SELECT *,GETDATE() AS snapshot_time FROM property WHERE property_id = '" & Replace(property_id, "'", "''") & "'"
			strSql = strSql & " AND co_id = '" & Replace(co_id, "'", "''") & "' "
			strSql = strSql & " AND site_id = " & site_id & " "
			' At most one row is expected. Only Rows(0) is read, so a duplicate match would load
			' just the first row returned.
			dtRecord = _Data.GetDataTable(strSql)
			
			'Initialize the object's property variables with the returned values.
			If dtRecord.Rows.Count < 1 Then
				' A missing row throws, and the message includes the SQL text for tracing.
				Dim ex As New Exception
				Throw New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSql, ex)
			Else
				'record was found.
				Me.snapshot_time = dtRecord.Rows(0).Item("snapshot_time") & ""
				' Each assignment goes through the property setter, so every _Changed event fires
				' during the load. String columns use & "" to turn NULL into "".
				Me.property_id = dtRecord.Rows(0).Item("property_id") & ""
				Me.co_id = dtRecord.Rows(0).Item("co_id") & ""
				' IIf always evaluates both branches. That is harmless here because Item only
				' returns DBNull. With Option Strict Off the Object result converts to Long on
				' assignment.
				Me.site_id = IIf(IsDBNull(dtRecord.Rows(0).Item("site_id")), 0, dtRecord.Rows(0).Item("site_id"))
				Me.property_code = dtRecord.Rows(0).Item("property_code") & ""
				Me.unit_code = dtRecord.Rows(0).Item("unit_code") & ""
				Me.property_type_id = dtRecord.Rows(0).Item("property_type_id") & ""
				Me.property_type_code = IIf(IsDBNull(dtRecord.Rows(0).Item("property_type_code")), 0, dtRecord.Rows(0).Item("property_type_code"))
				Me.unit_type_id = dtRecord.Rows(0).Item("unit_type_id") & ""
				Me.p_manager_id = dtRecord.Rows(0).Item("p_manager_id") & ""
				Me.owner_id = dtRecord.Rows(0).Item("owner_id") & ""
				Me.account_code = IIf(IsDBNull(dtRecord.Rows(0).Item("account_code")), 0, dtRecord.Rows(0).Item("account_code"))
				Me.address = dtRecord.Rows(0).Item("address") & ""
				Me.city = dtRecord.Rows(0).Item("city") & ""
				Me.state = dtRecord.Rows(0).Item("state") & ""
				Me.zip = dtRecord.Rows(0).Item("zip") & ""
				' Each Decimal read has its own Try, so a NULL or unconvertible value sets that
				' one field to 0 and the load continues.
				Try
					Me.bedrooms = IIf(IsDBNull(dtRecord.Rows(0).Item("bedrooms")), 0, dtRecord.Rows(0).Item("bedrooms"))
				Catch ex As Exception
					Me.bedrooms = 0
				End Try
				
				Try
					Me.bathrooms = IIf(IsDBNull(dtRecord.Rows(0).Item("bathrooms")), 0, dtRecord.Rows(0).Item("bathrooms"))
				Catch ex As Exception
					Me.bathrooms = 0
				End Try
				
				Try
					Me.square_footage = IIf(IsDBNull(dtRecord.Rows(0).Item("square_footage")), 0, dtRecord.Rows(0).Item("square_footage"))
				Catch ex As Exception
					Me.square_footage = 0
				End Try
				
				' A date column read with & "" becomes text in the current culture's format, and
				' that text is what UpdateRecord later sends back quoted.
				Me.fiscal_year_start = dtRecord.Rows(0).Item("fiscal_year_start") & ""
				Me.year_built = IIf(IsDBNull(dtRecord.Rows(0).Item("year_built")), 0, dtRecord.Rows(0).Item("year_built"))
				Me.grace_days = IIf(IsDBNull(dtRecord.Rows(0).Item("grace_days")), 0, dtRecord.Rows(0).Item("grace_days"))
				Me.late_fee_basis = IIf(IsDBNull(dtRecord.Rows(0).Item("late_fee_basis")), 0, dtRecord.Rows(0).Item("late_fee_basis"))
				
				Try
					Me.late_fee = IIf(IsDBNull(dtRecord.Rows(0).Item("late_fee")), 0, dtRecord.Rows(0).Item("late_fee"))
				Catch ex As Exception
					Me.late_fee = 0
				End Try
				
				Try
					Me.daily_late_fee = IIf(IsDBNull(dtRecord.Rows(0).Item("daily_late_fee")), 0, dtRecord.Rows(0).Item("daily_late_fee"))
				Catch ex As Exception
					Me.daily_late_fee = 0
				End Try
				
				Try
					Me.deposit_amount = IIf(IsDBNull(dtRecord.Rows(0).Item("deposit_amount")), 0, dtRecord.Rows(0).Item("deposit_amount"))
				Catch ex As Exception
					Me.deposit_amount = 0
				End Try
				
				Try
					Me.rent = IIf(IsDBNull(dtRecord.Rows(0).Item("rent")), 0, dtRecord.Rows(0).Item("rent"))
				Catch ex As Exception
					Me.rent = 0
				End Try
				
				Me.color_id = dtRecord.Rows(0).Item("color_id") & ""
				Me.property_status_id = dtRecord.Rows(0).Item("property_status_id") & ""
				Me.property_status_code = IIf(IsDBNull(dtRecord.Rows(0).Item("property_status_code")), 0, dtRecord.Rows(0).Item("property_status_code"))
				Me.image_count = IIf(IsDBNull(dtRecord.Rows(0).Item("image_count")), 0, dtRecord.Rows(0).Item("image_count"))
                Me.photo1 = dtRecord.Rows(0).Item("photo1") & ""
                Me.photo2 = dtRecord.Rows(0).Item("photo2") & ""
                Me.photo3 = dtRecord.Rows(0).Item("photo3") & ""
                Me.photo4 = dtRecord.Rows(0).Item("photo4") & ""
				Me.notes = dtRecord.Rows(0).Item("notes") & ""
				Me.marketing_desc = dtRecord.Rows(0).Item("marketing_desc") & ""
				Me.field1 = dtRecord.Rows(0).Item("field1") & ""
				Me.field2 = dtRecord.Rows(0).Item("field2") & ""
				Me.field3 = dtRecord.Rows(0).Item("field3") & ""
				Me.field4 = dtRecord.Rows(0).Item("field4") & ""
				Me.custom1 = dtRecord.Rows(0).Item("custom1") & ""
				Me.custom2 = dtRecord.Rows(0).Item("custom2") & ""
				Me.custom3 = dtRecord.Rows(0).Item("custom3") & ""
				Me.custom4 = dtRecord.Rows(0).Item("custom4") & ""
				Me.custom5 = dtRecord.Rows(0).Item("custom5") & ""
				Me.custom6 = dtRecord.Rows(0).Item("custom6") & ""
				Me.custom7 = dtRecord.Rows(0).Item("custom7") & ""
				Me.custom8 = dtRecord.Rows(0).Item("custom8") & ""
				Me.custom9 = dtRecord.Rows(0).Item("custom9") & ""
				Me.custom10 = dtRecord.Rows(0).Item("custom10") & ""
				' A NULL bit maps to 0, which converts to False. A stored bit converts to True or
				' False.
				Me.custom_bit = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_bit")), 0, dtRecord.Rows(0).Item("custom_bit"))
				Me.custom_bit1 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_bit1")), 0, dtRecord.Rows(0).Item("custom_bit1"))
				Me.custom_bit2 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_bit2")), 0, dtRecord.Rows(0).Item("custom_bit2"))
				Me.custom_bit3 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_bit3")), 0, dtRecord.Rows(0).Item("custom_bit3"))
				
				Try
					Me.custom_money = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_money")), 0, dtRecord.Rows(0).Item("custom_money"))
				Catch ex As Exception
					Me.custom_money = 0
				End Try
				
				Try
					Me.custom_money1 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_money1")), 0, dtRecord.Rows(0).Item("custom_money1"))
				Catch ex As Exception
					Me.custom_money1 = 0
				End Try
				
				Try
					Me.custom_money2 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_money2")), 0, dtRecord.Rows(0).Item("custom_money2"))
				Catch ex As Exception
					Me.custom_money2 = 0
				End Try
				
				Try
					Me.custom_money3 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_money3")), 0, dtRecord.Rows(0).Item("custom_money3"))
				Catch ex As Exception
					Me.custom_money3 = 0
				End Try
				
				Try
					Me.custom_money4 = IIf(IsDBNull(dtRecord.Rows(0).Item("custom_money4")), 0, dtRecord.Rows(0).Item("custom_money4"))
				Catch ex As Exception
					Me.custom_money4 = 0
				End Try
				
				' The custom dates are loaded as culture-formatted text, or "" for NULL, which
				' FixDate turns back into NULL on save.
				Me.custom_date = dtRecord.Rows(0).Item("custom_date") & ""
				Me.custom_date1 = dtRecord.Rows(0).Item("custom_date1") & ""
				Me.custom_date2 = dtRecord.Rows(0).Item("custom_date2") & ""
				Me.custom_date3 = dtRecord.Rows(0).Item("custom_date3") & ""
				Me.custom_date4 = dtRecord.Rows(0).Item("custom_date4") & ""
				Me.custom_date5 = dtRecord.Rows(0).Item("custom_date5") & ""
				' creationdate and lastupdated are loaded as text for display. UpdateRecord does
				' not use these fields for its concurrency check.
				Me.creationdate = dtRecord.Rows(0).Item("creationdate") & ""
				Me.enteredby = dtRecord.Rows(0).Item("enteredby") & ""
				Me.lastupdated = dtRecord.Rows(0).Item("lastupdated") & ""
				Me.lastuser_id = dtRecord.Rows(0).Item("lastuser_id") & ""
				' Set only after every column has loaded without an unguarded error.
				Me.InDatabase = True
				
			End If
			
			
		Catch ex As Exception
			
			' The message prefix names this method and includes the original exception text.
			Throw New Exception("clsproperty::GetRecord::Error occured." & ex.ToString, ex)
			
			
		Finally
			'Release the table
			If Not dtRecord Is Nothing Then dtRecord.Dispose()
			
		End Try
		
	End Sub
	
	'********************************************************************************
	'*  Description:   Generates a new ID for a property
	'*
	'*
	'*  Parameters:  co_id and site_id used to set the prefix values
	'*
	'*  Returns:     new property_id
	'*
	'********************************************************************************
	Public Function SetpropertyID(ByVal co_id As String, ByVal site_id As Long) As String
		
		'Declare local variables
		Dim _Data As classDataLib
		' The SQL that computes the next numeric suffix for a company and site.
		Dim strSql As String
		' Starts as Nothing so the Finally block only disposes a table that was returned.
		Dim dtTotal As DataTable = Nothing
		
		' Its own data object. This function does not depend on the instance's fields.
		_Data = New classDataLib(basLogic.ConnectionString)  'instantiate data access object
		
		Try
			
			' Strips each id's prefix, whose length is len(co_id) plus the digits of site_id,
			' takes the highest numeric suffix and adds 1. ISNULL makes the first id's suffix 1.
			' For example, with co_id AB, site_id 3 and ids AB31 and AB312, the suffixes are 1 and
			' 12, so Total is 13. Any suffix that is not numeric makes the convert fail, and the
			' call throws.
			strSql = "SELECT ISNULL(max(convert(int,right(property_id,(len(property_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total " & "FROM property " & "WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
			
			' One aggregate row always comes back, even when no property exists for the site.
			dtTotal = _Data.GetDataTable(strSql)
			
			' Concatenates the trimmed co_id, the site_id as text and Total, then upper-cases the
			' result. For example, ab, 3 and 13 give AB313.
			SetpropertyID = UCase(Trim(co_id) & Trim(site_id) & Trim(dtTotal.Rows(0).Item("Total") & ""))
			
		Catch ex As Exception
			
			' Failures, including a non-numeric suffix in the conversion, come back wrapped with
			' the original text.
			Throw New Exception("classproperty::Setproperty::Error occured." & ex.ToString, ex)
			
		Finally
			'Release the table
			If Not dtTotal Is Nothing Then dtTotal.Dispose()
			
		End Try
		
	End Function
End Class
