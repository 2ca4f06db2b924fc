Imports P3DataLib
''' <summary>
''' Holds one row of the trans table in memory. Each property keeps its value in a private field,
''' and its setter raises a matching Changed event on every assignment, even when the new value
''' equals the old one. GetRecord fills the properties from the database. InsertRecord and
''' UpdateRecord build literal SQL text from the private fields. DeleteRecord removes the row. Every
''' database method locates the row by trans_id plus the co_id and site_id passed in as parameters.
''' </summary>
Public Class clstrans
    ''' <summary>
    ''' Part of the row key together with co_id and site_id. When it is still empty, InsertRecord
    ''' generates a value. GetRecord needs it set beforehand, because the WHERE clause reads it.
    ''' </summary>
    Private m_trans_id As String = ""
    ''' <summary>
    ''' Handlers run synchronously inside the setter. A slow or throwing handler therefore slows or
    ''' aborts whatever assigned the property, including GetRecord while it loads a row.
    ''' </summary>
    Public Event trans_id_Changed As EventHandler
    Property trans_id() As String
        Get
            Return m_trans_id
        End Get
        Set(ByVal Value As String)
            m_trans_id = Value
            ' The event fires unconditionally. Loading a row with GetRecord raises
            ' trans_id_Changed, and likewise every other Changed event, once per field, even if
            ' the object already held the same values.
            RaiseEvent trans_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' GetRecord fills this from the row. InsertRecord, UpdateRecord and DeleteRecord take co_id as
    ''' a parameter instead, so this property never decides which row is written or removed.
    ''' </summary>
    Private m_co_id As String = ""
    Public Event co_id_Changed As EventHandler
    Property co_id() As String
        Get
            Return m_co_id
        End Get
        Set(ByVal Value As String)
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Filled by GetRecord, where a NULL column becomes 0. The save and delete methods use their
    ''' own site_id parameter, not this field, to pick the row.
    ''' </summary>
    Private m_site_id As Long = 0
    Public Event site_id_Changed As EventHandler
    Property site_id() As Long
        Get
            Return m_site_id
        End Get
        Set(ByVal Value As Long)
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_tenant_id As String = ""
    Public Event tenant_id_Changed As EventHandler
    Property tenant_id() As String
        Get
            Return m_tenant_id
        End Get
        Set(ByVal Value As String)
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_property_id As String = ""
    Public Event property_id_Changed As EventHandler
    Property property_id() As String
        Get
            Return m_property_id
        End Get
        Set(ByVal Value As String)
            m_property_id = Value
            RaiseEvent property_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_lease_id As String = ""
    Public Event lease_id_Changed As EventHandler
    Property lease_id() As String
        Get
            Return m_lease_id
        End Get
        Set(ByVal Value As String)
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_vendor_id As String = ""
    Public Event vendor_id_Changed As EventHandler
    Property vendor_id() As String
        Get
            Return m_vendor_id
        End Get
        Set(ByVal Value As String)
            m_vendor_id = Value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_trans_status_id As String = ""
    Public Event trans_status_id_Changed As EventHandler
    Property trans_status_id() As String
        Get
            Return m_trans_status_id
        End Get
        Set(ByVal Value As String)
            m_trans_status_id = Value
            RaiseEvent trans_status_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_owner_id As String = ""
    Public Event owner_id_Changed As EventHandler
    Property owner_id() As String
        Get
            Return m_owner_id
        End Get
        Set(ByVal Value As String)
            m_owner_id = Value
            RaiseEvent owner_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_journal_id As String = ""
    Public Event journal_id_Changed As EventHandler
    Property journal_id() As String
        Get
            Return m_journal_id
        End Get
        Set(ByVal Value As String)
            m_journal_id = Value
            RaiseEvent journal_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_bank_account_id As String = ""
    Public Event bank_account_id_Changed As EventHandler
    Property bank_account_id() As String
        Get
            Return m_bank_account_id
        End Get
        Set(ByVal Value As String)
            m_bank_account_id = Value
            RaiseEvent bank_account_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Dates are held as text. On save, an empty string becomes SQL NULL through FixDate. Any other
    ''' text is sent quoted for the server to parse. GetRecord fills this by converting the column's
    ''' value to text in the current culture.
    ''' </summary>
    Private m_trans_date As String = ""
    Public Event trans_date_Changed As EventHandler
    Property trans_date() As String
        Get
            Return m_trans_date
        End Get
        Set(ByVal Value As String)
            m_trans_date = Value
            RaiseEvent trans_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_due_date As String = ""
    Public Event due_date_Changed As EventHandler
    Property due_date() As String
        Get
            Return m_due_date
        End Get
        Set(ByVal Value As String)
            m_due_date = Value
            RaiseEvent due_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_trans_type_id As String = ""
    Public Event trans_type_id_Changed As EventHandler
    Property trans_type_id() As String
        Get
            Return m_trans_type_id
        End Get
        Set(ByVal Value As String)
            m_trans_type_id = Value
            RaiseEvent trans_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved unquoted as a plain integer literal. A Long has no decimal separator, so the current
    ''' culture does not change its text.
    ''' </summary>
    Private m_trans_code As Long = 0
    Public Event trans_code_Changed As EventHandler
    Property trans_code() As Long
        Get
            Return m_trans_code
        End Get
        Set(ByVal Value As Long)
            m_trans_code = Value
            RaiseEvent trans_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved as at most one character after trimming. For example, "Debit" is stored as "D".
    ''' </summary>
    Private m_effect As String = ""
    Public Event effect_Changed As EventHandler
    Property effect() As String
        Get
            Return m_effect
        End Get
        Set(ByVal Value As String)
            m_effect = Value
            RaiseEvent effect_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved with invariant-culture formatting, so 1234.5 is always written as 1234.5 and never as
    ''' 1234,5. A comma would otherwise break the value list.
    ''' </summary>
    Private m_debit As Decimal = 0
    Public Event debit_Changed As EventHandler
    Property debit() As Decimal
        Get
            Return m_debit
        End Get
        Set(ByVal Value As Decimal)
            m_debit = Value
            RaiseEvent debit_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_credit As Decimal = 0
    Public Event credit_Changed As EventHandler
    Property credit() As Decimal
        Get
            Return m_credit
        End Get
        Set(ByVal Value As Decimal)
            m_credit = Value
            RaiseEvent credit_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_balance As Decimal = 0
    Public Event balance_Changed As EventHandler
    Property balance() As Decimal
        Get
            Return m_balance
        End Get
        Set(ByVal Value As Decimal)
            m_balance = Value
            RaiseEvent balance_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved trimmed and cut to 15 characters, like the other _id text fields.
    ''' </summary>
    Private m_payment_type_id As String = ""
    Public Event payment_type_id_Changed As EventHandler
    Property payment_type_id() As String
        Get
            Return m_payment_type_id
        End Get
        Set(ByVal Value As String)
            m_payment_type_id = Value
            RaiseEvent payment_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved trimmed and cut to 2 characters. For example, "CHK" becomes "CH".
    ''' </summary>
    Private m_payment_code As String = ""
    Public Event payment_code_Changed As EventHandler
    Property payment_code() As String
        Get
            Return m_payment_code
        End Get
        Set(ByVal Value As String)
            m_payment_code = Value
            RaiseEvent payment_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_status_id As String = ""
    Public Event status_id_Changed As EventHandler
    Property status_id() As String
        Get
            Return m_status_id
        End Get
        Set(ByVal Value As String)
            m_status_id = Value
            RaiseEvent status_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved unquoted like trans_code. GetRecord turns a NULL column into 0.
    ''' </summary>
    Private m_status_code As Long = 0
    Public Event status_code_Changed As EventHandler
    Property status_code() As Long
        Get
            Return m_status_code
        End Get
        Set(ByVal Value As Long)
            m_status_code = Value
            RaiseEvent status_code_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved trimmed and cut to 75 characters. Text beyond that is dropped silently.
    ''' </summary>
    Private m_description As String = ""
    Public Event description_Changed As EventHandler
    Property description() As String
        Get
            Return m_description
        End Get
        Set(ByVal Value As String)
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_reference As String = ""
    Public Event reference_Changed As EventHandler
    Property reference() As String
        Get
            Return m_reference
        End Get
        Set(ByVal Value As String)
            m_reference = Value
            RaiseEvent reference_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved trimmed and cut to 200 characters.
    ''' </summary>
    Private m_notes As String = ""
    Public Event notes_Changed As EventHandler
    Property notes() As String
        Get
            Return m_notes
        End Get
        Set(ByVal Value As String)
            m_notes = Value
            RaiseEvent notes_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_ref_month As String = ""
    Public Event ref_month_Changed As EventHandler
    Property ref_month() As String
        Get
            Return m_ref_month
        End Get
        Set(ByVal Value As String)
            m_ref_month = Value
            RaiseEvent ref_month_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved as -1 for True and 0 for False, the same as every Boolean field of this class.
    ''' GetRecord maps NULL to False.
    ''' </summary>
    Private m_deposited As Boolean = False
    Public Event deposited_Changed As EventHandler
    Property deposited() As Boolean
        Get
            Return m_deposited
        End Get
        Set(ByVal Value As Boolean)
            m_deposited = Value
            RaiseEvent deposited_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_deposit_date As String = ""
    Public Event deposit_date_Changed As EventHandler
    Property deposit_date() As String
        Get
            Return m_deposit_date
        End Get
        Set(ByVal Value As String)
            m_deposit_date = Value
            RaiseEvent deposit_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_deposit_batch_id As String = ""
    Public Event deposit_batch_id_Changed As EventHandler
    Property deposit_batch_id() As String
        Get
            Return m_deposit_batch_id
        End Get
        Set(ByVal Value As String)
            m_deposit_batch_id = Value
            RaiseEvent deposit_batch_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_last_late_fee_date As String = ""
    Public Event last_late_fee_date_Changed As EventHandler
    Property last_late_fee_date() As String
        Get
            Return m_last_late_fee_date
        End Get
        Set(ByVal Value As String)
            m_last_late_fee_date = Value
            RaiseEvent last_late_fee_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Declared as text, although the name suggests a count. It is saved quoted and trimmed, with
    ''' no length cut (FixSQL gets -1).
    ''' </summary>
    Private m_late_fee_count As String = ""
    Public Event late_fee_count_Changed As EventHandler
    Property late_fee_count() As String
        Get
            Return m_late_fee_count
        End Get
        Set(ByVal Value As String)
            m_late_fee_count = Value
            RaiseEvent late_fee_count_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved with invariant formatting. GetRecord sets it to 0 when the column is NULL or cannot be
    ''' converted.
    ''' </summary>
    Private m_total_late_fees As Decimal = 0
    Public Event total_late_fees_Changed As EventHandler
    Property total_late_fees() As Decimal
        Get
            Return m_total_late_fees
        End Get
        Set(ByVal Value As Decimal)
            m_total_late_fees = Value
            RaiseEvent total_late_fees_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_running_balance As Decimal = 0
    Public Event running_balance_Changed As EventHandler
    Property running_balance() As Decimal
        Get
            Return m_running_balance
        End Get
        Set(ByVal Value As Decimal)
            m_running_balance = Value
            RaiseEvent running_balance_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Saved trimmed and cut to 25 characters.
    ''' </summary>
    Private m_terms As String = ""
    Public Event terms_Changed As EventHandler
    Property terms() As String
        Get
            Return m_terms
        End Get
        Set(ByVal Value As String)
            m_terms = Value
            RaiseEvent terms_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_paid As Boolean = False
    Public Event paid_Changed As EventHandler
    Property paid() As Boolean
        Get
            Return m_paid
        End Get
        Set(ByVal Value As Boolean)
            m_paid = Value
            RaiseEvent paid_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Each of custom1 to custom10 is saved trimmed and cut to 50 characters.
    ''' </summary>
    Private m_custom1 As String = ""
    Public Event custom1_Changed As EventHandler
    Property custom1() As String
        Get
            Return m_custom1
        End Get
        Set(ByVal Value As String)
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom2 As String = ""
    Public Event custom2_Changed As EventHandler
    Property custom2() As String
        Get
            Return m_custom2
        End Get
        Set(ByVal Value As String)
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom3 As String = ""
    Public Event custom3_Changed As EventHandler
    Property custom3() As String
        Get
            Return m_custom3
        End Get
        Set(ByVal Value As String)
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom4 As String = ""
    Public Event custom4_Changed As EventHandler
    Property custom4() As String
        Get
            Return m_custom4
        End Get
        Set(ByVal Value As String)
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom5 As String = ""
    Public Event custom5_Changed As EventHandler
    Property custom5() As String
        Get
            Return m_custom5
        End Get
        Set(ByVal Value As String)
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom6 As String = ""
    Public Event custom6_Changed As EventHandler
    Property custom6() As String
        Get
            Return m_custom6
        End Get
        Set(ByVal Value As String)
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom7 As String = ""
    Public Event custom7_Changed As EventHandler
    Property custom7() As String
        Get
            Return m_custom7
        End Get
        Set(ByVal Value As String)
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom8 As String = ""
    Public Event custom8_Changed As EventHandler
    Property custom8() As String
        Get
            Return m_custom8
        End Get
        Set(ByVal Value As String)
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom9 As String = ""
    Public Event custom9_Changed As EventHandler
    Property custom9() As String
        Get
            Return m_custom9
        End Get
        Set(ByVal Value As String)
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom10 As String = ""
    Public Event custom10_Changed As EventHandler
    Property custom10() As String
        Get
            Return m_custom10
        End Get
        Set(ByVal Value As String)
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Each custom_bit field is written as -1 or 0, and read back with NULL mapped to False.
    ''' </summary>
    Private m_custom_bit As Boolean = False
    Public Event custom_bit_Changed As EventHandler
    Property custom_bit() As Boolean
        Get
            Return m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_bit1 As Boolean = False
    Public Event custom_bit1_Changed As EventHandler
    Property custom_bit1() As Boolean
        Get
            Return m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_bit2 As Boolean = False
    Public Event custom_bit2_Changed As EventHandler
    Property custom_bit2() As Boolean
        Get
            Return m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_bit3 As Boolean = False
    Public Event custom_bit3_Changed As EventHandler
    Property custom_bit3() As Boolean
        Get
            Return m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Each custom_money field follows the debit rules: invariant formatting on save, and 0 on NULL
    ''' or a failed conversion on load.
    ''' </summary>
    Private m_custom_money As Decimal = 0
    Public Event custom_money_Changed As EventHandler
    Property custom_money() As Decimal
        Get
            Return m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_money1 As Decimal = 0
    Public Event custom_money1_Changed As EventHandler
    Property custom_money1() As Decimal
        Get
            Return m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_money2 As Decimal = 0
    Public Event custom_money2_Changed As EventHandler
    Property custom_money2() As Decimal
        Get
            Return m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_money3 As Decimal = 0
    Public Event custom_money3_Changed As EventHandler
    Property custom_money3() As Decimal
        Get
            Return m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_money4 As Decimal = 0
    Public Event custom_money4_Changed As EventHandler
    Property custom_money4() As Decimal
        Get
            Return m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Each custom_date field follows the trans_date rules: an empty string is saved as NULL.
    ''' </summary>
    Private m_custom_date As String = ""
    Public Event custom_date_Changed As EventHandler
    Property custom_date() As String
        Get
            Return m_custom_date
        End Get
        Set(ByVal Value As String)
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_date1 As String = ""
    Public Event custom_date1_Changed As EventHandler
    Property custom_date1() As String
        Get
            Return m_custom_date1
        End Get
        Set(ByVal Value As String)
            m_custom_date1 = Value
            RaiseEvent custom_date1_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_date2 As String = ""
    Public Event custom_date2_Changed As EventHandler
    Property custom_date2() As String
        Get
            Return m_custom_date2
        End Get
        Set(ByVal Value As String)
            m_custom_date2 = Value
            RaiseEvent custom_date2_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_date3 As String = ""
    Public Event custom_date3_Changed As EventHandler
    Property custom_date3() As String
        Get
            Return m_custom_date3
        End Get
        Set(ByVal Value As String)
            m_custom_date3 = Value
            RaiseEvent custom_date3_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_date4 As String = ""
    Public Event custom_date4_Changed As EventHandler
    Property custom_date4() As String
        Get
            Return m_custom_date4
        End Get
        Set(ByVal Value As String)
            m_custom_date4 = Value
            RaiseEvent custom_date4_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Private m_custom_date5 As String = ""
    Public Event custom_date5_Changed As EventHandler
    Property custom_date5() As String
        Get
            Return m_custom_date5
        End Get
        Set(ByVal Value As String)
            m_custom_date5 = Value
            RaiseEvent custom_date5_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Only GetRecord fills this. InsertRecord writes GETDATE() instead, and UpdateRecord does not
    ''' touch the column, so changes to this property are never saved.
    ''' </summary>
    Private m_creationdate As String = ""
    Public Event creationdate_Changed As EventHandler
    Property creationdate() As String
        Get
            Return m_creationdate
        End Get
        Set(ByVal Value As String)
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' InsertRecord overwrites this with the user_id it receives. UpdateRecord writes back whatever
    ''' this field holds, so a value loaded by GetRecord is preserved.
    ''' </summary>
    Private m_enteredby As String = ""
    Public Event enteredby_Changed As EventHandler
    Property enteredby() As String
        Get
            Return m_enteredby
        End Get
        Set(ByVal Value As String)
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Mirrors the column as text after GetRecord. Both save methods write GETDATE() instead. The
    ''' concurrency check in UpdateRecord reads the column directly, not this property.
    ''' </summary>
    Private m_lastupdated As String = ""
    Public Event lastupdated_Changed As EventHandler
    Property lastupdated() As String
        Get
            Return m_lastupdated
        End Get
        Set(ByVal Value As String)
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' The save methods store their user_id parameter in this column, not this property. The
    ''' property therefore changes only when GetRecord reloads the row.
    ''' </summary>
    Private m_lastuser_id As String = ""
    Public Event lastuser_id_Changed As EventHandler
    Property lastuser_id() As String
        Get
            Return m_lastuser_id
        End Get
        Set(ByVal Value As String)
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    ''' <summary>
    ''' Set to True by GetRecord and by a successful UpdateRecord. InsertRecord and DeleteRecord
    ''' leave it as it was.
    ''' </summary>
    Public InDatabase As Boolean = False

    ''' <summary>
    ''' Server time captured when the row was last read or saved, held as text. UpdateRecord
    ''' compares the row's lastupdated against it to detect edits made by others since then.
    ''' </summary>
    Private snapshot_time As String
  
    ''' <summary>
    ''' Makes a value ready to sit between single quotes in SQL text. It trims the value, optionally
    ''' cuts it to iLen characters, and doubles each quote.
    ''' </summary>
    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If iLen > 0 Then
            ' Trim and cut happen before the quotes are doubled. For example, "  ab'cd  " with
            ' iLen 3 trims to "ab'cd", cuts to "ab'", and returns "ab''". The returned text can
            ' therefore be longer than iLen.
            Return Replace(Left(Trim(strIn), iLen), "'", "''")
        Else
            ' Zero or a negative iLen means no length limit, only quote doubling and trimming.
            Return Trim(Replace(strIn, "'", "''"))
        End If

    End Function
    ''' <summary>
    ''' Produces either the bare keyword NULL or a quoted literal, so callers must not add their own
    ''' quotes around the result.
    ''' </summary>
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String
        ' Only the exact empty string maps to NULL. A string of spaces goes through FixSQL, is
        ' trimmed to nothing, and is returned as ''.
        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" + FixSQL(strIn, iLen) + "'"
        End If

    End Function

    ''' <summary>
    ''' Writes the object as a new row. The co_id, site_id and user_id arguments override the
    ''' object's own co_id, site_id, enteredby and lastuser_id. InDatabase and snapshot_time are not
    ''' changed. Because the row gets lastupdated = GETDATE(), a later UpdateRecord on this object
    ''' compares against whatever snapshot_time held before.
    ''' </summary>
    Public Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cDataLib As New classDataLib(P3Logic.basLogic.ConnectionString)
        '
        Try
            '
            If site_id = 0 Or Len(co_id) < 1 Then
                ' The inner exception carries no information. Only the outer message explains the
                ' failure.
                Dim ex As New System.Exception()
                Throw New System.Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If
            '
            If Len(trans_id) < 1 Then
                ' Goes through the trans_id property, so trans_id_Changed fires. A trans_id
                ' already set by the caller is kept and inserted as is.
                Dim id As New clsP3IDGen
                trans_id = id.SetEntityID(co_id, site_id, "trans", "trans_id")
            End If
            ' Assigned to the field directly, so enteredby_Changed is not raised here.
            m_enteredby = user_id

            Dim strSQL As String
            ' The column names listed here must stay in exactly the same order as the values
            ' appended after SELECT. Adding or moving a column requires the same change in both
            ' lists.
            strSQL = "    INSERT INTO trans ("
            strSQL = strSQL + "trans_id,"
            strSQL = strSQL + "co_id,"
            strSQL = strSQL + "site_id,"
            strSQL = strSQL + "tenant_id,"
            strSQL = strSQL + "property_id,"
            strSQL = strSQL + "lease_id,"
            strSQL = strSQL + "vendor_id,"
            strSQL = strSQL + "trans_status_id,"
            strSQL = strSQL + "owner_id,"
            strSQL = strSQL + "journal_id,"
            strSQL = strSQL + "bank_account_id,"
            strSQL = strSQL + "trans_date,"
            strSQL = strSQL + "due_date,"
            strSQL = strSQL + "trans_type_id,"
            strSQL = strSQL + "trans_code,"
            strSQL = strSQL + "effect,"
            strSQL = strSQL + "debit,"
            strSQL = strSQL + "credit,"
            strSQL = strSQL + "balance,"
            strSQL = strSQL + "payment_type_id,"
            strSQL = strSQL + "payment_code,"
            strSQL = strSQL + "status_id,"
            strSQL = strSQL + "status_code,"
            strSQL = strSQL + "description,"
            strSQL = strSQL + "reference,"
            strSQL = strSQL + "notes,"
            strSQL = strSQL + "ref_month,"
            strSQL = strSQL + "deposited,"
            strSQL = strSQL + "deposit_date,"
            strSQL = strSQL + "deposit_batch_id,"
            strSQL = strSQL + "last_late_fee_date,"
            strSQL = strSQL + "late_fee_count,"
            strSQL = strSQL + "total_late_fees,"
            strSQL = strSQL + "running_balance,"
            strSQL = strSQL + "terms,"
            strSQL = strSQL + "paid,"
            strSQL = strSQL + "custom1,"
            strSQL = strSQL + "custom2,"
            strSQL = strSQL + "custom3,"
            strSQL = strSQL + "custom4,"
            strSQL = strSQL + "custom5,"
            strSQL = strSQL + "custom6,"
            strSQL = strSQL + "custom7,"
            strSQL = strSQL + "custom8,"
            strSQL = strSQL + "custom9,"
            strSQL = strSQL + "custom10,"
            strSQL = strSQL + "custom_bit,"
            strSQL = strSQL + "custom_bit1,"
            strSQL = strSQL + "custom_bit2,"
            strSQL = strSQL + "custom_bit3,"
            strSQL = strSQL + "custom_money,"
            strSQL = strSQL + "custom_money1,"
            strSQL = strSQL + "custom_money2,"
            strSQL = strSQL + "custom_money3,"
            strSQL = strSQL + "custom_money4,"
            strSQL = strSQL + "custom_date,"
            strSQL = strSQL + "custom_date1,"
            strSQL = strSQL + "custom_date2,"
            strSQL = strSQL + "custom_date3,"
            strSQL = strSQL + "custom_date4,"
            strSQL = strSQL + "custom_date5,"
            strSQL = strSQL + "creationdate,"
            strSQL = strSQL + "enteredby,"
            strSQL = strSQL + "lastupdated,"
            strSQL = strSQL + "lastuser_id) "
            ' INSERT ... SELECT with only literals and no FROM clause inserts exactly one row
            ' built from the values that follow.
            strSQL = strSQL + " SELECT "
            ' The key is trimmed and cut to 15 characters. A longer generated or supplied id is
            ' stored shortened.
            strSQL = strSQL + "'" + FixSQL(m_trans_id, 15) + "',"
            ' Uses the parameter, cut to 4 characters, not the co_id property.
            strSQL = strSQL + "'" + FixSQL(co_id, 4) + "',"
            ' Long values are appended unquoted. A site_id of 0 never reaches this point because
            ' of the check above.
            strSQL = strSQL & "" & site_id & ","
            strSQL = strSQL + "'" + FixSQL(m_tenant_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_property_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_lease_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_vendor_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_trans_status_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_owner_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_journal_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_bank_account_id, 15) + "',"
            ' A length of -1 means no truncation, so the full date text goes to the server for
            ' parsing.
            strSQL = strSQL + FixDate(m_trans_date, -1) + ","
            strSQL = strSQL + FixDate(m_due_date, -1) + ","
            strSQL = strSQL + "'" + FixSQL(m_trans_type_id, 15) + "',"
            strSQL = strSQL & "" & m_trans_code & ","
            strSQL = strSQL + "'" + FixSQL(m_effect, 1) + "',"
            ' Invariant culture keeps the decimal point as '.', whatever the machine's regional
            ' settings.
            strSQL = strSQL & "" & m_debit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_credit.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL + "'" + FixSQL(m_payment_type_id, 15) + "',"
            strSQL = strSQL + "'" + FixSQL(m_payment_code, 2) + "',"
            strSQL = strSQL + "'" + FixSQL(m_status_id, 15) + "',"
            strSQL = strSQL & "" & m_status_code & ","
            strSQL = strSQL + "'" + FixSQL(m_description, 75) + "',"
            strSQL = strSQL + "'" + FixSQL(m_reference, 20) + "',"
            strSQL = strSQL + "'" + FixSQL(m_notes, 200) + "',"
            strSQL = strSQL + "'" + FixSQL(m_ref_month, 15) + "',"
            ' True is written as -1 and False as 0. The same pattern repeats for every Boolean
            ' column below.
            If deposited Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            strSQL = strSQL + FixDate(m_deposit_date, -1) + ","
            strSQL = strSQL + "'" + FixSQL(m_deposit_batch_id, 15) + "',"
            strSQL = strSQL + FixDate(m_last_late_fee_date, -1) + ","
            ' Quoted even though the name suggests a number. No length limit applies.
            strSQL = strSQL + "'" + FixSQL(m_late_fee_count, -1) + "',"
            strSQL = strSQL & "" & m_total_late_fees.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_running_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL + "'" + FixSQL(m_terms, 25) + "',"
            If paid Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            strSQL = strSQL + "'" + FixSQL(m_custom1, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom2, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom3, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom4, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom5, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom6, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom7, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom8, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom9, 50) + "',"
            strSQL = strSQL + "'" + FixSQL(m_custom10, 50) + "',"
            If custom_bit Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            If custom_bit1 Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            If custom_bit2 Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            If custom_bit3 Then
                strSQL = strSQL & CStr(CInt(-1)) & ","
            Else
                strSQL = strSQL & CStr(CInt(0)) & ","
            End If
            strSQL = strSQL & "" & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL & "" & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            strSQL = strSQL + FixDate(m_custom_date, -1) + ","
            strSQL = strSQL + FixDate(m_custom_date1, -1) + ","
            strSQL = strSQL + FixDate(m_custom_date2, -1) + ","
            strSQL = strSQL + FixDate(m_custom_date3, -1) + ","
            strSQL = strSQL + FixDate(m_custom_date4, -1) + ","
            strSQL = strSQL + FixDate(m_custom_date5, -1) + ","
            ' creationdate comes from the server clock, not from the creationdate property.
            strSQL = strSQL + "GETDATE(),"
            ' Holds the user_id argument, because m_enteredby was set from it above.
            strSQL = strSQL + "'" + FixSQL(m_enteredby, 15) + "',"
            ' lastupdated is also taken from the server clock. UpdateRecord later compares against
            ' this column.
            strSQL = strSQL + "GETDATE(),"
            ' lastuser_id comes from the argument, cut to 15 characters.
            strSQL = strSQL + "'" + FixSQL(user_id, 15) + "'"
            ' Sent as one statement. A duplicate key or a bad date string fails here and is caught
            ' below.
            cDataLib.ExecuteSQL(strSQL)
        Catch ex As Exception
            ' Every failure, including the validation exception above, is rethrown wrapped. The
            ' original exception text is repeated in the message and kept as the inner exception.
            Throw New System.Exception("classtrans::InsertRecord::Error occured." & ex.ToString, ex)
        End Try

    End Sub
    ''' <summary>
    ''' Saves changed values with an optimistic concurrency check. It first compares the row's
    ''' lastupdated with snapshot_time, then overwrites every column except co_id, site_id and
    ''' creationdate. snapshot_time must come from an earlier GetRecord or UpdateRecord on this
    ''' object whenever the row has a lastupdated value.
    ''' </summary>
    Public Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim rs As DataTable
        Dim strSQL As String
        Dim cDataLib As New classDataLib(P3Logic.basLogic.ConnectionString)
        '

        Try

            ' Rejects a zero site_id or an empty co_id before any database access.
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception()
                Throw New System.Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            ' Reads only the two columns the concurrency check needs, for the same key that the
            ' UPDATE below uses.
            strSQL = "SELECT lastupdated, lastuser_id FROM trans "
            strSQL = strSQL + " WHERE trans_id = '" & Replace(trans_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            ' This read and the UPDATE below are separate statements. A change committed between
            ' them is not detected by this check.
            rs = cDataLib.GetDataTable(strSQL)
            '
            If rs.Rows.Count < 1 Then
                Dim ex As New System.Exception()
                ' A missing row is reported here instead of letting the UPDATE silently match
                ' nothing.
                Throw New System.Exception("Update_Record: Record not found in database! ", ex)
            End If
            '
            If Len(rs.Rows(0)("lastupdated") & "") > 1 Then
                ' Both sides are date text parsed with the current culture, which keeps whole
                ' seconds only. For example, with a snapshot of 10:00:00 and lastupdated 10:05:00,
                ' the row is newer and the save is refused. A change in the same second as the
                ' snapshot compares equal and passes.
                If CDate(rs.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Dim ex As New System.Exception()
                    ' The message names the user stored in lastuser_id, so the caller can show who
                    ' changed the row.
                    Throw New System.Exception("Update_Record: This record has been changed by [" & rs.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", ex)
                End If
            End If
            rs = Nothing
            '
            strSQL = "UPDATE trans SET "
            ' The SET clause writes the trimmed form of trans_id, cut to 15 characters. For an id
            ' that is already trimmed and at most 15 characters long, this equals the key used in
            ' the WHERE clause, so the key is unchanged.
            strSQL = strSQL + "trans_id = '" + FixSQL(m_trans_id, 15) & "',"
            strSQL = strSQL + "tenant_id = '" + FixSQL(m_tenant_id, 15) & "',"
            strSQL = strSQL + "property_id = '" + FixSQL(m_property_id, 15) & "',"
            strSQL = strSQL + "lease_id = '" + FixSQL(m_lease_id, 15) & "',"
            strSQL = strSQL + "vendor_id = '" + FixSQL(m_vendor_id, 15) & "',"
            strSQL = strSQL + "trans_status_id = '" + FixSQL(m_trans_status_id, 15) & "',"
            strSQL = strSQL + "owner_id = '" + FixSQL(m_owner_id, 15) & "',"
            strSQL = strSQL + "journal_id = '" + FixSQL(m_journal_id, 15) & "',"
            strSQL = strSQL + "bank_account_id = '" + FixSQL(m_bank_account_id, 15) & "',"
            strSQL = strSQL + "trans_date = " + FixDate(m_trans_date, -1) & ","
            strSQL = strSQL + "due_date = " + FixDate(m_due_date, -1) & ","
            strSQL = strSQL + "trans_type_id = '" + FixSQL(m_trans_type_id, 15) & "',"
            strSQL = strSQL + "trans_code = " & m_trans_code & "  ,"
            strSQL = strSQL + "effect = '" + FixSQL(m_effect, 1) & "',"
            strSQL = strSQL + "debit = " & m_debit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "credit = " & m_credit.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "balance = " & m_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "payment_type_id = '" + FixSQL(m_payment_type_id, 15) & "',"
            strSQL = strSQL + "payment_code = '" + FixSQL(m_payment_code, 2) & "',"
            strSQL = strSQL + "status_id = '" + FixSQL(m_status_id, 15) & "',"
            strSQL = strSQL + "status_code = " & m_status_code & "  ,"
            strSQL = strSQL + "description = '" + FixSQL(m_description, 75) & "',"
            strSQL = strSQL + "reference = '" + FixSQL(m_reference, 20) & "',"
            strSQL = strSQL + "notes = '" + FixSQL(m_notes, 200) & "',"
            strSQL = strSQL + "ref_month = '" + FixSQL(m_ref_month, 15) & "',"
            ' Boolean columns are written as -1 or 0, the same as in InsertRecord.
            If deposited Then
                strSQL = strSQL + "deposited = -1  ,"
            Else
                strSQL = strSQL + "deposited = 0   ,"
            End If
            strSQL = strSQL + "deposit_date = " + FixDate(m_deposit_date, -1) & ","
            strSQL = strSQL + "deposit_batch_id = '" + FixSQL(m_deposit_batch_id, 15) & "',"
            strSQL = strSQL + "last_late_fee_date = " + FixDate(m_last_late_fee_date, -1) & ","
            ' Quoted without a length limit, matching InsertRecord.
            strSQL = strSQL + "late_fee_count = '" + FixSQL(m_late_fee_count, -1) & "',"
            strSQL = strSQL + "total_late_fees = " & m_total_late_fees.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "running_balance = " & m_running_balance.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "terms = '" + FixSQL(m_terms, 25) & "',"
            If paid Then
                strSQL = strSQL + "paid = -1  ,"
            Else
                strSQL = strSQL + "paid = 0   ,"
            End If
            strSQL = strSQL + "custom1 = '" + FixSQL(m_custom1, 50) & "',"
            strSQL = strSQL + "custom2 = '" + FixSQL(m_custom2, 50) & "',"
            strSQL = strSQL + "custom3 = '" + FixSQL(m_custom3, 50) & "',"
            strSQL = strSQL + "custom4 = '" + FixSQL(m_custom4, 50) & "',"
            strSQL = strSQL + "custom5 = '" + FixSQL(m_custom5, 50) & "',"
            strSQL = strSQL + "custom6 = '" + FixSQL(m_custom6, 50) & "',"
            strSQL = strSQL + "custom7 = '" + FixSQL(m_custom7, 50) & "',"
            strSQL = strSQL + "custom8 = '" + FixSQL(m_custom8, 50) & "',"
            strSQL = strSQL + "custom9 = '" + FixSQL(m_custom9, 50) & "',"
            strSQL = strSQL + "custom10 = '" + FixSQL(m_custom10, 50) & "',"
            If custom_bit Then
                strSQL = strSQL + "custom_bit = -1  ,"
            Else
                strSQL = strSQL + "custom_bit = 0   ,"
            End If
            If custom_bit1 Then
                strSQL = strSQL + "custom_bit1 = -1  ,"
            Else
                strSQL = strSQL + "custom_bit1 = 0   ,"
            End If
            If custom_bit2 Then
                strSQL = strSQL + "custom_bit2 = -1  ,"
            Else
                strSQL = strSQL + "custom_bit2 = 0   ,"
            End If
            If custom_bit3 Then
                strSQL = strSQL + "custom_bit3 = -1  ,"
            Else
                strSQL = strSQL + "custom_bit3 = 0   ,"
            End If
            strSQL = strSQL + "custom_money = " & m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "custom_money1 = " & m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "custom_money2 = " & m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "custom_money3 = " & m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "custom_money4 = " & m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            strSQL = strSQL + "custom_date = " + FixDate(m_custom_date, -1) & ","
            strSQL = strSQL + "custom_date1 = " + FixDate(m_custom_date1, -1) & ","
            strSQL = strSQL + "custom_date2 = " + FixDate(m_custom_date2, -1) & ","
            strSQL = strSQL + "custom_date3 = " + FixDate(m_custom_date3, -1) & ","
            strSQL = strSQL + "custom_date4 = " + FixDate(m_custom_date4, -1) & ","
            strSQL = strSQL + "custom_date5 = " + FixDate(m_custom_date5, -1) & ","
            ' Writes back whatever enteredby currently holds. If it was never loaded or set, the
            ' column becomes empty text.
            strSQL = strSQL + "enteredby = '" + FixSQL(m_enteredby, 15) & "',"
            ' The server clock stamps the change. The next concurrency check on any copy of this
            ' row compares against this value.
            strSQL = strSQL + "lastupdated = GETDATE(),"
            strSQL = strSQL + "lastuser_id = '" + FixSQL(user_id, 15) & "'"
            ' The row is located by the exact, untrimmed text of trans_id, with only quote
            ' doubling applied.
            strSQL = strSQL + " WHERE trans_id = '" & Replace(trans_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            ' The UPDATE runs without checking how many rows it changed. The earlier SELECT
            ' already confirmed that the row exists.
            cDataLib.ExecuteSQL(strSQL)
            '
            InDatabase = True
            ' Takes a fresh server timestamp after the write. Without it, a second UpdateRecord on
            ' the same object would see its own lastupdated as newer than the old snapshot and
            ' refuse to save.
            snapshot_time = cDataLib.GetDataTable("SELECT GETDATE() AS snapshot_time").Rows(0)("snapshot_time") & ""
            Exit Sub

        Catch ex As Exception
            Throw New System.Exception("classtrans::UpdateRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub

    ''' <summary>
    ''' Deletes the row matching this object's trans_id and the given co_id and site_id. The
    ''' object's fields, InDatabase and snapshot_time are left as they were.
    ''' </summary>
    Public Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cDataLib As New classDataLib(P3Logic.basLogic.ConnectionString)
        '
        Try
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception()
                Throw New System.Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", ex)
            End If

            Dim strSQL As String

            strSQL = "DELETE FROM  trans"
            ' Reads the field directly. The other methods use the trans_id property, which returns
            ' the same value.
            strSQL = strSQL + " WHERE trans_id = '" & Replace(m_trans_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            ' No row count is checked here, and no concurrency test is made against snapshot_time.
            cDataLib.ExecuteSQL(strSQL)
            Exit Sub

        Catch ex As Exception
            Throw New System.Exception("classm_company::DeleteRecord::Error occured." & ex.ToString, ex)
        Finally

        End Try
    End Sub
    ''' <summary>
    ''' Loads the row whose key is the current trans_id plus the given co_id and site_id. Every
    ''' property is assigned through its setter, so each Changed event fires once. The snapshot time
    ''' is recorded for UpdateRecord.
    ''' </summary>
    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim cDataLib As New classDataLib(P3Logic.basLogic.ConnectionString)
        Dim rs As DataTable
        
        Try
            '
            Dim strSQL As String
            '
            If site_id = 0 Or Len(co_id) < 1 Then
                Dim ex As New System.Exception()
                Throw New System.Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", ex)
            End If

            ' GETDATE() is read in the same query as the row, so the snapshot reflects the server
            ' clock at the moment of reading, not the client's clock.
            strSQL = "SELECT *,GETDATE() AS snapshot_time FROM trans WHERE trans_id = '" & Replace(trans_id, "'", "''") & "'"
            strSQL = strSQL + " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            strSQL = strSQL + " AND site_id = " & site_id & " "
            rs = cDataLib.GetDataTable(strSQL)
            '
            If rs.Rows.Count < 1 Then
                Dim ex As New System.Exception()
                ' The failing SQL text is appended to the message to show which key was searched.
                Throw New System.Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & strSQL, ex)
            End If
            '
            snapshot_time = rs.Rows(0)("snapshot_time") & ""

            ' Reassigning trans_id from the row raises trans_id_Changed even though the value was
            ' used as the key.
            trans_id = rs.Rows(0)("trans_id") & ""
            ' Me. is needed because the parameter co_id hides the property of the same name inside
            ' this method.
            Me.co_id = rs.Rows(0)("co_id") & ""
            ' IIf supplies 0 for a NULL column. Any other value is converted implicitly to Long,
            ' and a conversion failure aborts the whole load through the outer Catch.
            Me.site_id = IIf(IsDBNull(rs.Rows(0)("site_id")), 0, rs.Rows(0)("site_id"))
            tenant_id = rs.Rows(0)("tenant_id") & ""
            property_id = rs.Rows(0)("property_id") & ""
            lease_id = rs.Rows(0)("lease_id") & ""
            vendor_id = rs.Rows(0)("vendor_id") & ""
            trans_status_id = rs.Rows(0)("trans_status_id") & ""
            owner_id = rs.Rows(0)("owner_id") & ""
            journal_id = rs.Rows(0)("journal_id") & ""
            bank_account_id = rs.Rows(0)("bank_account_id") & ""
            ' A date column becomes its culture-formatted text, or an empty string when NULL. The
            ' save methods send this text back as a quoted literal.
            trans_date = rs.Rows(0)("trans_date") & ""
            due_date = rs.Rows(0)("due_date") & ""
            trans_type_id = rs.Rows(0)("trans_type_id") & ""
            trans_code = IIf(IsDBNull(rs.Rows(0)("trans_code")), 0, rs.Rows(0)("trans_code"))
            effect = rs.Rows(0)("effect") & ""
            ' Money columns are wrapped individually. A value that cannot be converted becomes 0,
            ' and loading continues instead of failing.
            Try
                debit = IIf(IsDBNull(rs.Rows(0)("debit")), 0, rs.Rows(0)("debit"))
            Catch ex As Exception
                debit = 0
            End Try
            Try
                credit = IIf(IsDBNull(rs.Rows(0)("credit")), 0, rs.Rows(0)("credit"))
            Catch ex As Exception
                credit = 0
            End Try
            Try
                balance = IIf(IsDBNull(rs.Rows(0)("balance")), 0, rs.Rows(0)("balance"))
            Catch ex As Exception
                balance = 0
            End Try
            payment_type_id = rs.Rows(0)("payment_type_id") & ""
            payment_code = rs.Rows(0)("payment_code") & ""
            status_id = rs.Rows(0)("status_id") & ""
            status_code = IIf(IsDBNull(rs.Rows(0)("status_code")), 0, rs.Rows(0)("status_code"))
            description = rs.Rows(0)("description") & ""
            reference = rs.Rows(0)("reference") & ""
            notes = rs.Rows(0)("notes") & ""
            ref_month = rs.Rows(0)("ref_month") & ""
            ' A NULL bit becomes False through the 0 branch. Unlike the money fields, a conversion
            ' error here is not caught locally.
            deposited = IIf(IsDBNull(rs.Rows(0)("deposited")), 0, rs.Rows(0)("deposited"))
            deposit_date = rs.Rows(0)("deposit_date") & ""
            deposit_batch_id = rs.Rows(0)("deposit_batch_id") & ""
            last_late_fee_date = rs.Rows(0)("last_late_fee_date") & ""
            ' Kept as text, so any stored value, including NULL as an empty string, loads without
            ' conversion.
            late_fee_count = rs.Rows(0)("late_fee_count") & ""
            Try
                total_late_fees = IIf(IsDBNull(rs.Rows(0)("total_late_fees")), 0, rs.Rows(0)("total_late_fees"))
            Catch ex As Exception
                total_late_fees = 0
            End Try
            Try
                running_balance = IIf(IsDBNull(rs.Rows(0)("running_balance")), 0, rs.Rows(0)("running_balance"))
            Catch ex As Exception
                running_balance = 0
            End Try
            terms = rs.Rows(0)("terms") & ""
            paid = IIf(IsDBNull(rs.Rows(0)("paid")), 0, rs.Rows(0)("paid"))
            custom1 = rs.Rows(0)("custom1") & ""
            custom2 = rs.Rows(0)("custom2") & ""
            custom3 = rs.Rows(0)("custom3") & ""
            custom4 = rs.Rows(0)("custom4") & ""
            custom5 = rs.Rows(0)("custom5") & ""
            custom6 = rs.Rows(0)("custom6") & ""
            custom7 = rs.Rows(0)("custom7") & ""
            custom8 = rs.Rows(0)("custom8") & ""
            custom9 = rs.Rows(0)("custom9") & ""
            custom10 = rs.Rows(0)("custom10") & ""
            custom_bit = IIf(IsDBNull(rs.Rows(0)("custom_bit")), 0, rs.Rows(0)("custom_bit"))
            custom_bit1 = IIf(IsDBNull(rs.Rows(0)("custom_bit1")), 0, rs.Rows(0)("custom_bit1"))
            custom_bit2 = IIf(IsDBNull(rs.Rows(0)("custom_bit2")), 0, rs.Rows(0)("custom_bit2"))
            custom_bit3 = IIf(IsDBNull(rs.Rows(0)("custom_bit3")), 0, rs.Rows(0)("custom_bit3"))
            Try
                custom_money = IIf(IsDBNull(rs.Rows(0)("custom_money")), 0, rs.Rows(0)("custom_money"))
            Catch ex As Exception
                custom_money = 0
            End Try
            Try
                custom_money1 = IIf(IsDBNull(rs.Rows(0)("custom_money1")), 0, rs.Rows(0)("custom_money1"))
            Catch ex As Exception
                custom_money1 = 0
            End Try
            Try
                custom_money2 = IIf(IsDBNull(rs.Rows(0)("custom_money2")), 0, rs.Rows(0)("custom_money2"))
            Catch ex As Exception
                custom_money2 = 0
            End Try
            Try
                custom_money3 = IIf(IsDBNull(rs.Rows(0)("custom_money3")), 0, rs.Rows(0)("custom_money3"))
            Catch ex As Exception
                custom_money3 = 0
            End Try
            Try
                custom_money4 = IIf(IsDBNull(rs.Rows(0)("custom_money4")), 0, rs.Rows(0)("custom_money4"))
            Catch ex As Exception
                custom_money4 = 0
            End Try
            custom_date = rs.Rows(0)("custom_date") & ""
            custom_date1 = rs.Rows(0)("custom_date1") & ""
            custom_date2 = rs.Rows(0)("custom_date2") & ""
            custom_date3 = rs.Rows(0)("custom_date3") & ""
            custom_date4 = rs.Rows(0)("custom_date4") & ""
            custom_date5 = rs.Rows(0)("custom_date5") & ""
            creationdate = rs.Rows(0)("creationdate") & ""
            enteredby = rs.Rows(0)("enteredby") & ""
            ' Only mirrors the column. The concurrency check relies on snapshot_time, not on this
            ' property.
            lastupdated = rs.Rows(0)("lastupdated") & ""
            lastuser_id = rs.Rows(0)("lastuser_id") & ""

            ' Set only after every field loaded. Any exception above leaves InDatabase unchanged
            ' and the object partly overwritten.
            InDatabase = True

        Catch ex As Exception
            Throw New System.Exception("clstrans::GetRecord::Error occured." & ex.ToString, ex)
        Finally
            ' The table is disposed on both success and failure. The check guards the case where
            ' the query itself threw before rs was assigned.
            If rs IsNot Nothing Then rs.Dispose()
        End Try

    End Sub
    ''' <summary>
    ''' Computes the next sequential trans_id for a company and site by asking the database for the
    ''' highest numeric suffix in use. It does not save anything, and InsertRecord does not call it.
    ''' </summary>
    Public Function SettransID(ByVal co_id As String, ByVal site_id As Long) As String
        Dim strSQL As String
        Dim rs As DataTable


        Dim cDataLib As New classDataLib(P3Logic.basLogic.ConnectionString)
        Try
            ' Each row's own co_id and site_id text form a prefix. The characters after that
            ' prefix are converted to int, and the result is max plus 1, or 1 when no rows exist.
            ' For example, with co_id "AB", site_id 7 and ids "AB71" and "AB712", the prefix
            ' length is 3, the suffixes are 1 and 12, and Total is 13. Every existing id for the
            ' pair must end in digits, or the conversion fails.
            strSQL = "SELECT ISNULL(max(convert(int,right(trans_id,(len(trans_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM trans WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"
            rs = cDataLib.GetDataTable(strSQL)
            ' Rebuilds the id as trimmed co_id, then site_id, then Total, in upper case. The
            ' example gives "AB713".
            SettransID = UCase(Trim(co_id) & Trim(CStr(site_id)) & Trim(rs.Rows(0)("Total") & ""))
        Catch ex As Exception
            ' Database and conversion errors are rethrown wrapped, with the original exception
            ' kept as the inner exception.
            Throw New System.Exception("classtrans::Settrans::Error occured." & ex.ToString, ex)
        Finally
            If rs IsNot Nothing Then rs.Dispose()
        End Try
    End Function

End Class
