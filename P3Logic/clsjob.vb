Option Strict Off
Option Explicit On
Public Class clsjob

    'local variable(s) to hold property value(s)
    Private m_job_id As String = "" 'local copy
    Private m_co_id As String = "" 'local copy
    Private m_site_id As Long = 0 'local copy
    Private m_job_type_code As Long = 0 'local copy
    Private m_job_type_id As String = "" 'local copy
    Private m_appliance_id As String = "" 'local copy
    Private m_job_status_id As String = "" 'local copy
    Private m_job_status_code As Long = 0 'local copy
    Private m_priority_id As String = "" 'local copy
    Private m_technician_id As String = "" 'local copy
    Private m_tenant_id As String = "" 'local copy
    Private m_vendor_id As String = "" 'local copy
    Private m_property_id As String = "" 'local copy
    Private m_lease_id As String = "" 'local copy
    Private m_description As String = "" 'local copy
    Private m_target_date As String = "" 'local copy
    Private m_date_resolved As String = "" 'local copy
    Private m_reference As String = "" 'local copy
    Private m_cost As Decimal = 0 'local copy
    Private m_custom1 As String = "" 'local copy
    Private m_custom2 As String = "" 'local copy
    Private m_custom3 As String = "" 'local copy
    Private m_custom4 As String = "" 'local copy
    Private m_custom5 As String = "" 'local copy
    Private m_custom6 As String = "" 'local copy
    Private m_custom7 As String = "" 'local copy
    Private m_custom8 As String = "" 'local copy
    Private m_custom9 As String = "" 'local copy
    Private m_custom10 As String = "" 'local copy
    Private m_custom_bit As Boolean = False 'local copy
    Private m_custom_bit1 As Boolean = False 'local copy
    Private m_custom_bit2 As Boolean = False 'local copy
    Private m_custom_bit3 As Boolean = False 'local copy
    Private m_custom_money As Decimal = 0 'local copy
    Private m_custom_money1 As Decimal = 0 'local copy
    Private m_custom_money2 As Decimal = 0 'local copy
    Private m_custom_money3 As Decimal = 0 'local copy
    Private m_custom_money4 As Decimal = 0 'local copy
    Private m_custom_date As String = "" 'local copy
    Private m_creationdate As String = "" 'local copy
    Private m_enteredby As String = "" 'local copy
    Private m_lastupdated As String = "" 'local copy
    Private m_lastuser_id As String = "" 'local copy

    Public InDatabase As Boolean = False

    Private snapshot_time As String

    Private Function FixSQL(ByVal strIn As String, ByVal iLen As Integer) As String
        If (iLen > 0) Then
            Return Replace(Left$(Trim$(strIn), iLen), "'", "''")
        Else
            Return Replace(Trim$(strIn), "'", "''")
        End If

    End Function
    Private Function FixDate(ByVal strIn As String, ByVal iLen As Integer) As String

        If strIn = "" Then
            Return "NULL"
        Else
            Return "'" & FixSQL(strIn, iLen) & "'"
        End If
    End Function

    Public Event job_id_Changed As System.EventHandler
    Public Event co_id_Changed As System.EventHandler
    Public Event site_id_Changed As System.EventHandler
    Public Event job_type_code_Changed As System.EventHandler
    Public Event job_type_id_Changed As System.EventHandler
    Public Event appliance_id_Changed As System.EventHandler
    Public Event job_status_id_Changed As System.EventHandler
    Public Event job_status_code_Changed As System.EventHandler
    Public Event priority_id_Changed As System.EventHandler
    Public Event technician_id_Changed As System.EventHandler
    Public Event tenant_id_Changed As System.EventHandler
    Public Event vendor_id_Changed As System.EventHandler
    Public Event property_id_Changed As System.EventHandler
    Public Event lease_id_Changed As System.EventHandler
    Public Event description_Changed As System.EventHandler
    Public Event target_date_Changed As System.EventHandler
    Public Event date_resolved_Changed As System.EventHandler
    Public Event reference_Changed As System.EventHandler
    Public Event cost_Changed As System.EventHandler
    Public Event custom1_Changed As System.EventHandler
    Public Event custom2_Changed As System.EventHandler
    Public Event custom3_Changed As System.EventHandler
    Public Event custom4_Changed As System.EventHandler
    Public Event custom5_Changed As System.EventHandler
    Public Event custom6_Changed As System.EventHandler
    Public Event custom7_Changed As System.EventHandler
    Public Event custom8_Changed As System.EventHandler
    Public Event custom9_Changed As System.EventHandler
    Public Event custom10_Changed As System.EventHandler
    Public Event custom_bit_Changed As System.EventHandler
    Public Event custom_bit1_Changed As System.EventHandler
    Public Event custom_bit2_Changed As System.EventHandler
    Public Event custom_bit3_Changed As System.EventHandler
    Public Event custom_money_Changed As System.EventHandler
    Public Event custom_money1_Changed As System.EventHandler
    Public Event custom_money2_Changed As System.EventHandler
    Public Event custom_money3_Changed As System.EventHandler
    Public Event custom_money4_Changed As System.EventHandler
    Public Event custom_date_Changed As System.EventHandler
    Public Event creationdate_Changed As System.EventHandler
    Public Event enteredby_Changed As System.EventHandler
    Public Event lastupdated_Changed As System.EventHandler
    Public Event lastuser_id_Changed As System.EventHandler


    Public Property job_id() As String
        Get
            'used when reading a property value
            job_id = m_job_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_job_id = Value
            RaiseEvent job_id_Changed(Me, New System.EventArgs())
        End Set
    End Property
    Public Property co_id() As String
        Get
            'used when reading a property value
            co_id = m_co_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_co_id = Value
            RaiseEvent co_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property site_id() As Long
        Get
            'used when reading a property value
            site_id = m_site_id
        End Get
        Set(ByVal Value As Long)
            'used when assigning a value to the property
            m_site_id = Value
            RaiseEvent site_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property job_type_code() As Long
        Get
            'used when reading a property value
            job_type_code = m_job_type_code
        End Get
        Set(ByVal Value As Long)
            'used when assigning a value to the property
            m_job_type_code = Value
            RaiseEvent job_type_code_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property job_type_id() As String
        Get
            'used when reading a property value
            job_type_id = m_job_type_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_job_type_id = Value
            RaiseEvent job_type_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property appliance_id() As String
        Get
            'used when reading a property value
            appliance_id = m_appliance_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_appliance_id = Value
            RaiseEvent appliance_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property job_status_id() As String
        Get
            'used when reading a property value
            job_status_id = m_job_status_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_job_status_id = Value
            RaiseEvent job_status_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property job_status_code() As Long
        Get
            'used when reading a property value
            job_status_code = m_job_status_code
        End Get
        Set(ByVal Value As Long)
            'used when assigning a value to the property
            m_job_status_code = Value
            RaiseEvent job_status_code_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property priority_id() As String
        Get
            'used when reading a property value
            priority_id = m_priority_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_priority_id = Value
            RaiseEvent priority_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property technician_id() As String
        Get
            'used when reading a property value
            technician_id = m_technician_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_technician_id = Value
            RaiseEvent technician_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property tenant_id() As String
        Get
            'used when reading a property value
            tenant_id = m_tenant_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_tenant_id = Value
            RaiseEvent tenant_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property vendor_id() As String
        Get
            'used when reading a property value
            vendor_id = m_vendor_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_vendor_id = Value
            RaiseEvent vendor_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property property_id() As String
        Get
            'used when reading a property value
            property_id = m_property_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_property_id = Value
            RaiseEvent property_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lease_id() As String
        Get
            'used when reading a property value
            lease_id = m_lease_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_lease_id = Value
            RaiseEvent lease_id_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property description() As String
        Get
            'used when reading a property value
            description = m_description
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_description = Value
            RaiseEvent description_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property target_date() As String
        Get
            'used when reading a property value
            target_date = m_target_date
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_target_date = Value
            RaiseEvent target_date_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property date_resolved() As String
        Get
            'used when reading a property value
            date_resolved = m_date_resolved
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_date_resolved = Value
            RaiseEvent date_resolved_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property reference() As String
        Get
            'used when reading a property value
            reference = m_reference
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_reference = Value
            RaiseEvent reference_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property cost() As Decimal
        Get
            'used when reading a property value
            cost = m_cost
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_cost = Value
            RaiseEvent cost_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom1() As String
        Get
            'used when reading a property value
            custom1 = m_custom1
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom1 = Value
            RaiseEvent custom1_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom2() As String
        Get
            'used when reading a property value
            custom2 = m_custom2
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom2 = Value
            RaiseEvent custom2_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom3() As String
        Get
            'used when reading a property value
            custom3 = m_custom3
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom3 = Value
            RaiseEvent custom3_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom4() As String
        Get
            'used when reading a property value
            custom4 = m_custom4
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom4 = Value
            RaiseEvent custom4_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom5() As String
        Get
            'used when reading a property value
            custom5 = m_custom5
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom5 = Value
            RaiseEvent custom5_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom6() As String
        Get
            'used when reading a property value
            custom6 = m_custom6
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom6 = Value
            RaiseEvent custom6_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom7() As String
        Get
            'used when reading a property value
            custom7 = m_custom7
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom7 = Value
            RaiseEvent custom7_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom8() As String
        Get
            'used when reading a property value
            custom8 = m_custom8
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom8 = Value
            RaiseEvent custom8_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom9() As String
        Get
            'used when reading a property value
            custom9 = m_custom9
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom9 = Value
            RaiseEvent custom9_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom10() As String
        Get
            'used when reading a property value
            custom10 = m_custom10
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom10 = Value
            RaiseEvent custom10_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_bit() As Boolean
        Get
            'used when reading a property value
            custom_bit = m_custom_bit
        End Get
        Set(ByVal Value As Boolean)
            'used when assigning a value to the property
            m_custom_bit = Value
            RaiseEvent custom_bit_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_bit1() As Boolean
        Get
            'used when reading a property value
            custom_bit1 = m_custom_bit1
        End Get
        Set(ByVal Value As Boolean)
            'used when assigning a value to the property
            m_custom_bit1 = Value
            RaiseEvent custom_bit1_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_bit2() As Boolean
        Get
            'used when reading a property value
            custom_bit2 = m_custom_bit2
        End Get
        Set(ByVal Value As Boolean)
            'used when assigning a value to the property
            m_custom_bit2 = Value
            RaiseEvent custom_bit2_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_bit3() As Boolean
        Get
            'used when reading a property value
            custom_bit3 = m_custom_bit3
        End Get
        Set(ByVal Value As Boolean)
            'used when assigning a value to the property
            m_custom_bit3 = Value
            RaiseEvent custom_bit3_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_money() As Decimal
        Get
            'used when reading a property value
            custom_money = m_custom_money
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_custom_money = Value
            RaiseEvent custom_money_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_money1() As Decimal
        Get
            'used when reading a property value
            custom_money1 = m_custom_money1
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_custom_money1 = Value
            RaiseEvent custom_money1_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_money2() As Decimal
        Get
            'used when reading a property value
            custom_money2 = m_custom_money2
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_custom_money2 = Value
            RaiseEvent custom_money2_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_money3() As Decimal
        Get
            'used when reading a property value
            custom_money3 = m_custom_money3
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_custom_money3 = Value
            RaiseEvent custom_money3_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_money4() As Decimal
        Get
            'used when reading a property value
            custom_money4 = m_custom_money4
        End Get
        Set(ByVal Value As Decimal)
            'used when assigning a value to the property
            m_custom_money4 = Value
            RaiseEvent custom_money4_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property custom_date() As String
        Get
            'used when reading a property value
            custom_date = m_custom_date
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_custom_date = Value
            RaiseEvent custom_date_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property creationdate() As String
        Get
            'used when reading a property value
            creationdate = m_creationdate
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_creationdate = Value
            RaiseEvent creationdate_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property enteredby() As String
        Get
            'used when reading a property value
            enteredby = m_enteredby
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_enteredby = Value
            RaiseEvent enteredby_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastupdated() As String
        Get
            'used when reading a property value
            lastupdated = m_lastupdated
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_lastupdated = Value
            RaiseEvent lastupdated_Changed(Me, New System.EventArgs())
        End Set
    End Property

    Public Property lastuser_id() As String
        Get
            'used when reading a property value
            lastuser_id = m_lastuser_id
        End Get
        Set(ByVal Value As String)
            'used when assigning a value to the property
            m_lastuser_id = Value
            RaiseEvent lastuser_id_Changed(Me, New System.EventArgs())
        End Set
    End Property


    Sub InsertRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)

        Dim SQL As String
        Dim cDB As New P3DataLib.classDataLib(ConnectionString)

        Try


            If site_id < 1 Or Len(co_id) < 1 Then
                Throw (New Exception("Insert_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If

            If (Len(Me.job_id)) < 1 Then
                Dim clsP3IDGen As New clsP3IDGen()
                Me.job_id = clsP3IDGen.SetEntityID(co_id, site_id, "job", "job_id")
            End If

            'force system setting of user
            m_enteredby = user_id

            SQL = "    INSERT INTO job ("
            SQL += "job_id,"
            SQL += "co_id,"
            SQL += "site_id,"
            SQL += "job_type_code,"
            SQL += "job_type_id,"
            SQL += "appliance_id,"
            SQL += "job_status_id,"
            SQL += "job_status_code,"
            SQL += "priority_id,"
            SQL += "technician_id,"
            SQL += "tenant_id,"
            SQL += "vendor_id,"
            SQL += "property_id,"
            SQL += "lease_id,"
            SQL += "description,"
            SQL += "target_date,"
            SQL += "date_resolved,"
            SQL += "reference,"
            SQL += "cost,"
            SQL += "custom1,"
            SQL += "custom2,"
            SQL += "custom3,"
            SQL += "custom4,"
            SQL += "custom5,"
            SQL += "custom6,"
            SQL += "custom7,"
            SQL += "custom8,"
            SQL += "custom9,"
            SQL += "custom10,"
            SQL += "custom_bit,"
            SQL += "custom_bit1,"
            SQL += "custom_bit2,"
            SQL += "custom_bit3,"
            SQL += "custom_money,"
            SQL += "custom_money1,"
            SQL += "custom_money2,"
            SQL += "custom_money3,"
            SQL += "custom_money4,"
            SQL += "custom_date,"
            SQL += "creationdate,"
            SQL += "enteredby,"
            SQL += "lastupdated,"
            SQL += "lastuser_id) "

            SQL += " SELECT "
            SQL += "'" & FixSQL(Me.m_job_id, 15) & "',"
            SQL += "'" & FixSQL(co_id, 4) & "',"
            SQL += "" & site_id & ","
            SQL += "" & Me.m_job_type_code & ","
            SQL += "'" & FixSQL(Me.m_job_type_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_appliance_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_job_status_id, 15) & "',"
            SQL += "" & Me.m_job_status_code & ","
            SQL += "'" & FixSQL(Me.m_priority_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_technician_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_tenant_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_vendor_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_property_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_lease_id, 15) & "',"
            SQL += "'" & FixSQL(Me.m_description, 255) & "',"
            SQL += FixDate(Me.m_target_date, -1) & ","
            SQL += FixDate(Me.m_date_resolved, -1) & ","
            SQL += "'" & FixSQL(Me.m_reference, 50) & "',"
            SQL += "" & Me.m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += "'" & FixSQL(Me.m_custom1, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom2, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom3, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom4, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom5, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom6, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom7, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom8, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom9, 50) & "',"
            SQL += "'" & FixSQL(Me.m_custom10, 50) & "',"

            If custom_bit Then
                SQL += CInt(-1) & ","
            Else
                SQL += CInt(0) & ","
            End If
            If custom_bit1 Then
                SQL += CInt(-1) & ","
            Else
                SQL += CInt(0) & ","
            End If
            If custom_bit2 Then
                SQL += CInt(-1) & ","
            Else
                SQL += CInt(0) & ","
            End If
            If custom_bit3 Then
                SQL += CInt(-1) & ","
            Else
                SQL += CInt(0) & ","
            End If
            SQL += "" & Me.m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += "" & Me.m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += "" & Me.m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += "" & Me.m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += "" & Me.m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & ","
            SQL += FixDate(Me.m_custom_date, -1) & ","
            SQL += "GETDATE(),"
            SQL += "'" & FixSQL(Me.m_enteredby, 15) & "',"
            SQL += "GETDATE(),"
            SQL += "'" & FixSQL(user_id, 15) & "'"
            cDB.ExecuteSQL(SQL)

        Catch Ex As Exception
            Throw New Exception("classjob::InsertRecord::Error occured." & Ex.ToString, Ex)
        Finally

        End Try


    End Sub

    Sub UpdateRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim SQL As String
        Dim cDB As New P3DataLib.classDataLib(ConnectionString)
        Dim tData As DataTable

        Try
            'don't allow table to be written to without a site/co

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw (New Exception("Update_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If



            SQL = "SELECT lastupdated, lastuser_id FROM job "
            SQL += " WHERE job_id = '" & Replace(Me.job_id, "'", "''") & "'"
            SQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL += " AND site_id = " & site_id & " "

            tData = cDB.GetDataTable(SQL)

            If tData.Rows.Count < 1 Then
                'This is bad.. someone has likely deleted this record!
                Throw (New Exception("Update_Record: Record not found in database! ", New Exception))
            Else
                If (Len(tData.Rows(0)("lastupdated") & "") > 1) AndAlso CDate(tData.Rows(0)("lastupdated") & "") > CDate(snapshot_time) Then
                    Throw (New Exception("Update_Record: This record has been changed by [" & tData.Rows(0)("lastuser_id") & "] since it was read! Changes cannot be saved.", New Exception))
                End If
            End If

            'we can do the update from here
            tData = Nothing


            SQL = "UPDATE job SET "
            SQL += "job_id = '" & FixSQL(Me.m_job_id, 15) & "',"
            SQL += "job_type_code = " & Me.m_job_type_code & "  ,"
            SQL += "job_type_id = '" & FixSQL(Me.m_job_type_id, 15) & "',"
            SQL += "appliance_id = '" & FixSQL(Me.m_appliance_id, 15) & "',"
            SQL += "job_status_id = '" & FixSQL(Me.m_job_status_id, 15) & "',"
            SQL += "job_status_code = " & Me.m_job_status_code & "  ,"
            SQL += "priority_id = '" & FixSQL(Me.m_priority_id, 15) & "',"
            SQL += "technician_id = '" & FixSQL(Me.m_technician_id, 15) & "',"
            SQL += "tenant_id = '" & FixSQL(Me.m_tenant_id, 15) & "',"
            SQL += "vendor_id = '" & FixSQL(Me.m_vendor_id, 15) & "',"
            SQL += "property_id = '" & FixSQL(Me.m_property_id, 15) & "',"
            SQL += "lease_id = '" & FixSQL(Me.m_lease_id, 15) & "',"
            SQL += "description = '" & FixSQL(Me.m_description, 255) & "',"
            SQL += "target_date = " & FixDate(Me.m_target_date, -1) & ","
            SQL += "date_resolved = " & FixDate(Me.m_date_resolved, -1) & ","
            SQL += "reference = '" & FixSQL(Me.m_reference, 50) & "',"
            SQL += "cost = " & Me.m_cost.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom1 = '" & FixSQL(Me.m_custom1, 50) & "',"
            SQL += "custom2 = '" & FixSQL(Me.m_custom2, 50) & "',"
            SQL += "custom3 = '" & FixSQL(Me.m_custom3, 50) & "',"
            SQL += "custom4 = '" & FixSQL(Me.m_custom4, 50) & "',"
            SQL += "custom5 = '" & FixSQL(Me.m_custom5, 50) & "',"
            SQL += "custom6 = '" & FixSQL(Me.m_custom6, 50) & "',"
            SQL += "custom7 = '" & FixSQL(Me.m_custom7, 50) & "',"
            SQL += "custom8 = '" & FixSQL(Me.m_custom8, 50) & "',"
            SQL += "custom9 = '" & FixSQL(Me.m_custom9, 50) & "',"
            SQL += "custom10 = '" & FixSQL(Me.m_custom10, 50) & "',"

            If custom_bit Then
                SQL += "custom_bit = -1  ,"
            Else
                SQL += "custom_bit = 0   ,"
            End If
            If custom_bit1 Then
                SQL += "custom_bit1 = -1  ,"
            Else
                SQL += "custom_bit1 = 0   ,"
            End If
            If custom_bit2 Then
                SQL += "custom_bit2 = -1  ,"
            Else
                SQL += "custom_bit2 = 0   ,"
            End If
            If custom_bit3 Then
                SQL += "custom_bit3 = -1  ,"
            Else
                SQL += "custom_bit3 = 0   ,"
            End If
            SQL += "custom_money = " & Me.m_custom_money.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom_money1 = " & Me.m_custom_money1.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom_money2 = " & Me.m_custom_money2.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom_money3 = " & Me.m_custom_money3.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom_money4 = " & Me.m_custom_money4.ToString(System.Globalization.CultureInfo.InvariantCulture) & "  ,"
            SQL += "custom_date = " & FixDate(Me.m_custom_date, -1) & ","
            SQL += "enteredby = '" & FixSQL(Me.m_enteredby, 15) & "',"
            SQL += "lastupdated = GETDATE(),"
            SQL += "lastuser_id = '" & FixSQL(user_id, 15) & "'"
            SQL += " WHERE job_id = '" & Replace(Me.job_id, "'", "''") & "'"
            SQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL += " AND site_id = " & site_id & " "

            cDB.ExecuteSQL(SQL)
            Me.InDatabase = True
        Catch Ex As Exception
            Throw New Exception("classjob::UpdateRecord::Error occured." & Ex.ToString, Ex)
        Finally

        End Try

    End Sub

    Sub DeleteRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)
        Dim SQL As String
        Dim cDB As New P3DataLib.classDataLib(ConnectionString)

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw (New Exception("Delete_Record: Domain restrictions missing (site_id and or co_id)! ", New Exception))
            End If
            SQL = "DELETE FROM  job"

            SQL += " WHERE job_id = '" & Replace(Me.m_job_id, "'", "''") & "'"
            SQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL += " AND site_id = " & site_id & " "
            cDB.ExecuteSQL(SQL)
        Catch Ex As Exception
            Throw New Exception("classm_company::DeleteRecord::Error occured." & Ex.ToString, Ex)
        Finally

        End Try

    End Sub


    Public Sub GetRecord(ByVal co_id As String, ByVal site_id As Long, ByVal user_id As String)


        Dim SQL As String
        Dim cDB As New P3DataLib.classDataLib(ConnectionString)
        Dim tData As DataTable

        Try

            If site_id < 1 Or Len(co_id) < 1 Then
                Throw (New Exception("Get_Record: Domain restrictions missing (site id  or company id)! ", New Exception))
            End If

            SQL = "SELECT *,GETDATE() AS snapshot_time FROM job WHERE job_id = '" & Replace(Me.job_id, "'", "''") & "'"
            SQL += " AND co_id = '" & Replace(co_id, "'", "''") & "' "
            SQL += " AND site_id = " & site_id & " "

            tData = cDB.GetDataTable(SQL)

            If tData.Rows.Count < 1 Then
                'This is bad.. someone has likely deleted this record!
                Throw (New Exception("Record not found in database! " & vbCrLf & vbCrLf & "SQL -> " & SQL, New Exception))
            Else
                snapshot_time = tData.Rows(0)("snapshot_time") & ""
            End If

            job_id = tData.Rows(0)("job_id") & ""
            Me.co_id = tData.Rows(0)("co_id") & ""
            Me.site_id = IIf(IsDBNull(tData.Rows(0)("site_id")), 0, tData.Rows(0)("site_id"))
            job_type_code = IIf(IsDBNull(tData.Rows(0)("job_type_code")), 0, tData.Rows(0)("job_type_code"))
            job_type_id = tData.Rows(0)("job_type_id") & ""
            appliance_id = tData.Rows(0)("appliance_id") & ""
            job_status_id = tData.Rows(0)("job_status_id") & ""
            job_status_code = IIf(IsDBNull(tData.Rows(0)("job_status_code")), 0, tData.Rows(0)("job_status_code"))
            priority_id = tData.Rows(0)("priority_id") & ""
            technician_id = tData.Rows(0)("technician_id") & ""
            tenant_id = tData.Rows(0)("tenant_id") & ""
            vendor_id = tData.Rows(0)("vendor_id") & ""
            property_id = tData.Rows(0)("property_id") & ""
            lease_id = tData.Rows(0)("lease_id") & ""
            description = tData.Rows(0)("description") & ""
            target_date = tData.Rows(0)("target_date") & ""
            date_resolved = tData.Rows(0)("date_resolved") & ""
            reference = tData.Rows(0)("reference") & ""
            Try
                cost = IIf(IsDBNull(tData.Rows(0)("cost")), 0, tData.Rows(0)("cost"))
            Catch ex As Exception
                cost = 0
            End Try
            custom1 = tData.Rows(0)("custom1") & ""
            custom2 = tData.Rows(0)("custom2") & ""
            custom3 = tData.Rows(0)("custom3") & ""
            custom4 = tData.Rows(0)("custom4") & ""
            custom5 = tData.Rows(0)("custom5") & ""
            custom6 = tData.Rows(0)("custom6") & ""
            custom7 = tData.Rows(0)("custom7") & ""
            custom8 = tData.Rows(0)("custom8") & ""
            custom9 = tData.Rows(0)("custom9") & ""
            custom10 = tData.Rows(0)("custom10") & ""
            custom_bit = IIf(IsDBNull(tData.Rows(0)("custom_bit")), 0, tData.Rows(0)("custom_bit"))
            custom_bit1 = IIf(IsDBNull(tData.Rows(0)("custom_bit1")), 0, tData.Rows(0)("custom_bit1"))
            custom_bit2 = IIf(IsDBNull(tData.Rows(0)("custom_bit2")), 0, tData.Rows(0)("custom_bit2"))
            custom_bit3 = IIf(IsDBNull(tData.Rows(0)("custom_bit3")), 0, tData.Rows(0)("custom_bit3"))
            Try
                custom_money = IIf(IsDBNull(tData.Rows(0)("custom_money")), 0, tData.Rows(0)("custom_money"))
            Catch ex As Exception
                custom_money = 0
            End Try
            Try
                custom_money1 = IIf(IsDBNull(tData.Rows(0)("custom_money1")), 0, tData.Rows(0)("custom_money1"))
            Catch ex As Exception
                custom_money1 = 0
            End Try
            Try
                custom_money2 = IIf(IsDBNull(tData.Rows(0)("custom_money2")), 0, tData.Rows(0)("custom_money2"))
            Catch ex As Exception
                custom_money2 = 0
            End Try
            Try
                custom_money3 = IIf(IsDBNull(tData.Rows(0)("custom_money3")), 0, tData.Rows(0)("custom_money3"))
            Catch ex As Exception
                custom_money3 = 0
            End Try
            Try
                custom_money4 = IIf(IsDBNull(tData.Rows(0)("custom_money4")), 0, tData.Rows(0)("custom_money4"))
            Catch ex As Exception
                custom_money4 = 0
            End Try
            custom_date = tData.Rows(0)("custom_date") & ""
            creationdate = tData.Rows(0)("creationdate") & ""
            enteredby = tData.Rows(0)("enteredby") & ""
            lastupdated = tData.Rows(0)("lastupdated") & ""
            lastuser_id = tData.Rows(0)("lastuser_id") & ""
            InDatabase = True
        Catch Ex As Exception
            Throw New Exception("clsjob::GetRecord::Error occured." & Ex.ToString, Ex)
        Finally
            If Not tData Is Nothing Then tData.Dispose()
        End Try

    End Sub

    Public Function SetjobID(ByVal co_id As String, ByVal site_id As Long) As String


        Dim SQL As String
        Dim cDB As New P3DataLib.classDataLib(ConnectionString)
        Dim tData As DataTable

        Try

            SQL = "SELECT ISNULL(max(convert(int,right(job_id,(len(job_id) - len(co_id + convert(varchar(15),site_id)))))), 0) + 1 AS Total FROM job WHERE site_id = " & site_id & " AND co_id = '" & Replace(co_id, "'", "''") & "'"

            tData = cDB.GetDataTable(SQL)

            SetjobID = UCase(Trim$(co_id) & Trim(site_id) & Trim((tData.Rows(0)("Total") & "")))
        Catch Ex As Exception
            Throw New Exception("classjob::Setjob::Error occured." & Ex.ToString, Ex)
        Finally
            If Not tData Is Nothing Then tData.Dispose()
        End Try


    End Function

    End Class
