' Holds the lease, tenant-ledger and lookup rules, each scoped by a company id and usually a site
' id. Lookups build a SQL string, run it through classDataLib and return the first row's value.
' When no row matches, some of them throw and others return an empty value. Workflows load record
' objects with GetRecord, change fields, turn enum codes into per-site ids, and save with
' UpdateRecord or InsertRecord. ProcessTrans posts ledger rows and their journals through GLLogic,
' P3LineItem_Post matches credits to open debits as line items, and TransReversalCredit reads
' those line items to undo a match.
Imports P3DataLib
Imports GLLogic
Imports P3Logic.clsBusinessLogic

Public Class clsBusinessLogic

    ''' <summary>
    ''' Compared with trans_type.effect in ProcessTrans and TransReversalCredit to pick the sign of
    ''' credit, debit and balance and which journal is written. "C" also selects open credits in
    ''' ApplyTenantCreditByLineItem, while P3LineItem_Post writes "D" literally in its query for
    ''' open debits.
    ''' </summary>
    Public Const tranCredit As String = "C"
    Public Const tranDebit As String = "D"
    Public Const tranDeposit As String = "N"

    ''' <summary>
    ''' Compared with the company's ar_method in P3LineItem_Post. Balance Forward applies a credit
    ''' to debits in creationdate order. Any other value, Rent First included, applies it in
    ''' trans_code order.
    ''' </summary>
    Public Const ArBalanceForward As String = "Balance Forward"
    Public Const ArRentFirst As String = "Rent First"

    ''' <summary>
    ''' Passed as enteredby when FixTenantStatusAccordingly saves a tenant, so automatic status
    ''' changes are recorded under this name rather than a user's.
    ''' </summary>
    Const SYSTEM_ID As String = "SYSTEM"


    ''' <summary>
    ''' The numbers are tenant_status_code values; GetTenantStatusIDByCode turns one into the site's
    ''' row id before it is stored. CreateLease moves a tenant to statusOnLease and a cosigner to
    ''' statusCosigner, and Terminate_Lease moves both to statusMoved_Out.
    ''' FixTenantStatusAccordingly switches between statusProspect and statusOnLease.
    ''' </summary>
    Public Enum P3TenantStatus
        statusNew = 100
        statusScreening = 101
        statusProspect = 102
        statusTenant = 103
        statusMoved_Out = 104
        statusOnLease = 105
        statusInactive = 106
        statusOccupant = 107
        statusWaiting = 108
        statusCosigner = 109
    End Enum

    ''' <summary>
    ''' Owner type codes; this class does not read them, and looks owner types up by id through
    ''' GetOwnerTypeCodeByID and GetOwnerTypeNameByID instead.
    ''' </summary>
    Public Enum P3OwnerType
        Partnership = 100
        Corporation = 101
        Individual = 102
        Government = 103
    End Enum

    ''' <summary>
    ''' The codes are not in declaration order: SingleRental is 100 and Commercial 102.
    ''' AddUnitToProperty stores Unit as property_type_code and, through GetPropertyTypeIDByCode, as
    ''' property_type_id.
    ''' </summary>
    Public Enum P3PropertyType
        Commercial = 102
        SingleRental = 100
        Building = 101
        Unit = 103
    End Enum

    ''' <summary>
    ''' leaseActive (100) is also written literally as "lease_status_code = 100" in several queries,
    ''' so changing it here would not change those. Transfer_Lease marks the old lease
    ''' leaseTransfered and Terminate_Lease marks its lease leaseInactive; no query in this class
    ''' treats either as active.
    ''' </summary>
    Public Enum P3LeaseStatus
        leaseActive = 100
        leaseInactive = 900
        leaseTransfered = 300
    End Enum

    ''' <summary>
    ''' CreateLease, Transfer_Lease and Extend_Lease set statusOnLease. AddUnitToProperty sets
    ''' statusVacant on new units, and SetPropertyToAvailableIfNoOtherLease sets it once no active
    ''' lease remains.
    ''' </summary>
    Public Enum P3PropertyStatus
        statusVacant = 100
        statusOnLease = 101
        statusInactive = 102
        Building = 103
    End Enum

    ''' <summary>
    ''' Codes are stored in trans.trans_code and matched against trans_type.trans_code to find the
    ''' type's effect and account. Rent_Charge (9001) and Pro_rated_Rent_Charge (9011) are the two
    ''' codes written literally in RentAlreadyPostedforTenantInMonth. Under any AR method other than
    ''' Balance Forward, P3LineItem_Post orders open debits by trans_code, so 9001 rent is cleared
    ''' before 9002 misc, which comes before 9003 parking.
    ''' </summary>
    Public Enum P3TransType
        Tenant_Payment = 9000
        Misc_Charge = 9002
        Rent_Charge = 9001
        Parking_Charge = 9003
        Cleaning_Charge = 9004
        Laundry_Charge = 9005
        Late_Payment_Charge = 9007
        NSF_Fee_Charge = 9008
        Repair_Maint_Charge = 9009
        Application_Fee_Charge = 9010
        Pro_rated_Rent_Charge = 9011
        Security_Deposit_Liability = 9012
        Pet_Deposit_Liability = 9013
        Key_Deposit_Liability = 9014
        Misc_Credit = 9015
        Electricity_Utility_Charge = 9019
        Water_Utility_Charge = 9020
        Gas_Utility_Charge = 9021
        Security_Deposit_Refund = 9022
        Tenant_Refund_Check = 9023
    End Enum

    ''' <summary>
    ''' tranNormal (100) is the only status that the open-balance and duplicate-rent queries accept.
    ''' TransReversalCredit sets tranReversed. A security deposit refund sets the original deposit
    ''' to tranRefunded, and reversing that refund can set it back to tranNormal.
    ''' </summary>
    Public Enum P3TransStatus
        tranNormal = 100
        tranReversed = 900
        tranRefunded = 700
    End Enum

    ''' <summary>
    ''' GetJobStatusIDByCode takes one of these numbers and returns the site's job_status row id.
    ''' </summary>
    Public Enum P3JobStatus
        jobNew = 100
        jobComplete = 200
        jobIn_progess = 300
        jobCancelled = 400
        jobParts_Ordered = 500
    End Enum

    ''' <summary>
    ''' Doubles each single quote so the value can sit inside a '...' SQL literal: O'Neil becomes
    ''' O''Neil. Nothing becomes an empty string. Numeric parts of the queries do not pass through
    ''' here; they are built from their Long or Integer values.
    ''' </summary>
    Private Function SqlText(ByVal value As String) As String
        If value Is Nothing Then Return ""
        Return Replace(value, "'", "''")
    End Function

    ''' <summary>
    ''' Creates an active lease and its bookkeeping in this order: lease insert, tenant note,
    ''' optional pro-rated rent, deposit and opening-balance postings, property on lease, old tenant
    ''' address archived, then cosigner and tenant moved to the property address. Returns True, or
    ''' throws with the cause as the inner exception. A throw after the insert leaves the lease row
    ''' in place. cosigner_id must be a string, empty when there is none, because its Length is read
    ''' directly.
    ''' </summary>
    Public Function CreateLease(ByVal co_id As String, ByVal site_id As Long, ByVal tenant_id As String, ByVal property_id As String, ByVal lease_type_id As String, ByVal rent As Decimal, ByVal subsidy As Decimal, ByVal deposit As Decimal, ByVal balance_forward As Decimal, ByVal move_in As Date, ByVal move_out As Date, ByVal enteredby As String, ByVal dProRate As Decimal, ByVal cosigner_id As String) As Boolean
        Try
            Dim myLease As New clslease
            Dim myP3 As New clsBusinessLogic
            ' If any of the three ids is empty, the call stops before anything is written, and the
            ' outer Catch wraps this exception again under the CreateLease name.
            If tenant_id = "" Or co_id = "" Or property_id = "" Then
                Dim myEx As New Exception
                Throw New Exception("Invalid parameters for create lease command!", myEx)
            End If

            myLease.balance_forward = balance_forward
            myLease.co_id = co_id
            myLease.site_id = site_id
            myLease.deposit = deposit
            myLease.enteredby = enteredby
            If cosigner_id.Length > 0 Then
                myLease.cosigner_id = cosigner_id
            End If
            myLease.lease_type_id = lease_type_id
            myLease.move_in = move_in
            myLease.move_out = move_out
            myLease.property_id = property_id
            myLease.property_code = GetPropertyCodeByID(property_id, site_id, co_id)
            myLease.unit_code = GetUnitCodeByID(property_id, site_id, co_id)
            ' The lease keeps the tenant's share and the subsidy apart: rent 1200 with subsidy 300
            ' stores rent 900 and subsized_rent 300.
            myLease.rent = rent - subsidy
            myLease.lease_status_code = P3LeaseStatus.leaseActive
            ' The lease holds both the numeric status code and the site's status row id. A missing
            ' lease_status row throws here, before the insert.
            myLease.lease_status_id = GetLeaseStatusIDByCode(myLease.lease_status_code, site_id, co_id)
            myLease.tenant_id = tenant_id
            myLease.subsized_rent = subsidy

            ' Inserted before the note and the postings below because each of them carries
            ' myLease.lease_id.
            myLease.InsertRecord(co_id, site_id, enteredby)

            Add_Tenant_Note(tenant_id, "Created new lease -> Lease ID: " & myLease.lease_id & " on " & Now() & vbCrLf & myLease.ToString, co_id, site_id, enteredby)

            ' Each posting has its own Try with an empty Catch, so a failed posting is dropped and
            ' lease creation carries on. ProcessTrans can also return Nothing after showing a
            ' message, and these calls ignore that.
            Try
                If dProRate > 0 Then
                    ' The ref month is built as month/1/year, so a move-in in month 3 of year Y
                    ' gives "3/1/Y". RentAlreadyPostedforTenantInMonth compares ref_month as
                    ' trimmed text, so a later rent run for that month sees this charge only if it
                    ' spells the month the same way. The enum argument reaches ProcessTrans as the
                    ' string "9011".
                    ProcessTrans(co_id, site_id, tenant_id, P3TransType.Pro_rated_Rent_Charge, "", dProRate, Now.ToShortDateString, "", "ProRated Rent for " & move_in.Month, property_id, myLease.lease_id, enteredby, "", "", move_in.Month & "/1/" & move_in.Year)
                End If
            Catch ex As Exception
            End Try

            Try
                If deposit > 0 Then
                    ' The description looks up the tenant's name with GetTenantNameByID, which
                    ' throws when the tenant row is missing. That failure is swallowed together
                    ' with the posting.
                    ProcessTrans(co_id, site_id, tenant_id, P3TransType.Security_Deposit_Liability, "", deposit, Now.ToShortDateString, "", "Security Deposit for " & Me.GetTenantNameByID(tenant_id, site_id, co_id), property_id, myLease.lease_id, enteredby, "", "", "")
                End If
            Catch ex As Exception
                ''watch for eror here should be allowed
            End Try

            Try
                ' The sign of balance_forward picks the type: -250 posts a Misc_Credit, 250 a
                ' Misc_Charge and 0 posts nothing. The amount keeps its sign. ProcessTrans takes
                ' the absolute value for credit-effect types and rejects negatives only for
                ' debit-effect types.
                If Not balance_forward = 0 Then
                    If balance_forward < 0 Then
                        ProcessTrans(co_id, site_id, tenant_id, P3TransType.Misc_Credit, "", balance_forward, Now.ToShortDateString, "", "Beginning Balance for " & Me.GetTenantNameByID(tenant_id, site_id, co_id), property_id, myLease.lease_id, enteredby, "", "", "")
                    Else
                        ProcessTrans(co_id, site_id, tenant_id, P3TransType.Misc_Charge, "", balance_forward, Now.ToShortDateString, "", "Beginning Balance for " & Me.GetTenantNameByID(tenant_id, site_id, co_id), property_id, myLease.lease_id, enteredby, "", "", "")
                    End If
                End If
            Catch ex As Exception
                ''watch for eror here should be allowed
            End Try

            '''update property status
            Dim myProperty As New clsproperty
            ' The property stays loaded until the end because its address is copied to the
            ' cosigner and the tenant below.
            myProperty.property_id = property_id
            myProperty.GetRecord(co_id, site_id, enteredby)
            myProperty.property_status_code = P3PropertyStatus.statusOnLease
            myProperty.property_status_id = GetPropertyStatusIDByCode(myProperty.property_status_code, site_id, co_id)
            myProperty.UpdateRecord(co_id, site_id, enteredby)

            '''Update Tenant from address
            '''Update tenant to on lease
            Dim address_history As New clsaddress_history
            ' The tenant's new status is set only in memory here. It is saved together with the
            ' new address by the UpdateRecord further down.
            Dim tenant As New clstenant
            tenant.tenant_id = tenant_id
            tenant.GetRecord(co_id, site_id, enteredby)
            tenant.tenant_status_code = P3TenantStatus.statusOnLease
            tenant.tenant_status_id = GetTenantStatusIDByCode(tenant.tenant_status_code, site_id, co_id)
            Try
                ' Copies the tenant's current address into address history before the property
                ' address replaces it. A failure here is ignored and the address change still
                ' happens.
                address_history.tenant_id = tenant.tenant_id
                address_history.address1 = tenant.address
                address_history.city = tenant.city
                address_history.state = tenant.state
                address_history.zip = tenant.zip
                address_history.InsertRecord(co_id, site_id, enteredby)
            Catch ex As Exception
            End Try

            ' The cosigner gets the property address and statusCosigner. Any failure loading or
            ' saving the cosigner is swallowed, and the lease stands without it.
            If cosigner_id.Length > 0 Then
                Try
                    Dim tenantCO As New clstenant
                    tenantCO.tenant_id = cosigner_id
                    tenantCO.GetRecord(co_id, site_id, enteredby)
                    tenantCO.address = myProperty.address
                    tenantCO.city = myProperty.city
                    tenantCO.state = myProperty.state
                    tenantCO.zip = myProperty.zip
                    tenantCO.tenant_status_code = P3TenantStatus.statusCosigner
                    tenantCO.tenant_status_id = GetTenantStatusIDByCode(tenantCO.tenant_status_code, site_id, co_id)
                    tenantCO.UpdateRecord(co_id, site_id, enteredby)
                    tenantCO = Nothing
                Catch ex As Exception
                End Try
            End If

            ' This one save carries both the statusOnLease change and the new address. If it
            ' throws, both are lost silently while the lease, postings and property status remain.
            Try
                tenant.address = myProperty.address
                tenant.city = myProperty.city
                tenant.state = myProperty.state
                tenant.zip = myProperty.zip
                tenant.UpdateRecord(co_id, site_id, enteredby)
            Catch ex As Exception
            End Try
            tenant = Nothing

            myProperty = Nothing
            CreateLease = True
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::CreateLease::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Accounts are looked up by company only, with no site filter. A missing code throws instead
    ''' of returning an empty value; if several rows match, the first one returned wins.
    ''' </summary>
    Public Function GetAccountIDByCode(ByVal account_code As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select account_id from account where co_id ='" & SqlText(co_id) & "' and account_code = " & account_code
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetAccountIDByCode:: Account record not found for code " & CStr(account_code), myEx)
            End If
            GetAccountIDByCode = dTable.Rows(0).Item("account_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetAccountIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Compares trans_code as an unquoted number. ProcessTrans uses this lookup and lets its
    ''' not-found exception abort the posting.
    ''' </summary>
    Public Function GetTranTypeIDByCode(ByVal tran_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select trans_type_id from trans_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_code = " & tran_code

            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByCode:: Account record not found for code " & CStr(tran_code), myEx)
            End If
            GetTranTypeIDByCode = dTable.Rows(0).Item("trans_type_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' The name is built in SQL as first_name, a space and last_name. A missing tenant throws here,
    ''' while GetTenantNameByTenantID runs the same query and returns an empty string.
    ''' </summary>
    Public Function GetTenantNameByID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select (first_name + ' ' + last_name) as t_name from tenant where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "'"

            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetTenantNameByID:: Tenant record not found for ID " & tenant_id, myEx)
            End If
            GetTenantNameByID = dTable.Rows(0).Item("t_name")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' The query filters by company and property only; site_id is accepted but not used.
    ''' </summary>
    Public Function GetOwnerIDByPropertyID(ByVal property_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select owner_id from property where co_id ='" & SqlText(co_id) & "' and property_id = '" & SqlText(property_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetOwnerIDByPropertyID:: Property record not found for ID " & property_id, myEx)
            End If
            GetOwnerIDByPropertyID = dTable.Rows(0).Item("owner_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetOwnerIDByPropertyID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Same lookup as GetTranTypeIDByCode, but the code is quoted and escaped as text.
    ''' GetSpecificDueDate calls this form. Throws when no type matches.
    ''' </summary>
    Public Function GetTranTypeIDByTranCode(ByVal tran_code As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select trans_type_id from trans_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_code = '" & SqlText(tran_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByTranCode:: Transaction Type record not found for ID " & tran_code, myEx)
            End If
            GetTranTypeIDByTranCode = dTable.Rows(0).Item("trans_type_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByTranCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the transaction type's account_code column as text and throws when no type matches.
    ''' </summary>
    Public Function GetTranAccountCodeByTranCode(ByVal tran_code As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select account_code from trans_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_code = '" & SqlText(tran_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByTranCode:: Transaction Type record not found for ID " & tran_code, myEx)
            End If
            GetTranAccountCodeByTranCode = dTable.Rows(0).Item("account_code")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTranTypeIDByTranCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Picks a due date by type. Rent and pro-rated rent use the property's grace_days when a
    ''' property_id is given and grace_days is positive, otherwise the company grace_period; either
    ''' is added to GetNextBillingDay. Other types use trans_type.due_days when positive, else the
    ''' company grace_period. Example: with billing cycle 30, property grace 5 and a past date, the
    ''' due date is today's date plus 35 days.
    ''' </summary>
    Public Function GetSpecificDueDate(ByVal co_id As String, ByVal site_id As Long, ByVal tran_code As Short, ByVal property_id As String, ByVal sTransDate As Date) As Date
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myTransType As New clstrans_type
            Dim myProperty As clsproperty

            ' tran_code is a Short, so the string codes ProcessTrans passes are converted before
            ' this comparison with the enum values.
            If tran_code = P3TransType.Rent_Charge Or tran_code = P3TransType.Pro_rated_Rent_Charge Then
                If Len(property_id) > 0 Then
                    myProperty = New clsproperty
                    myProperty.property_id = property_id
                    myProperty.GetRecord(co_id, site_id, "")
                    If myProperty.grace_days > 0 Then
                        ' Property grace days win over the company setting only when positive; a
                        ' value of 0 falls through to the company value.
                        Return Me.GetNextBillingDay(co_id, site_id, sTransDate).AddDays(myProperty.grace_days)
                    End If
                End If
                '''default to co setting
                Dim myCo As New clsm_company
                myCo.co_id = co_id
                myCo.GetRecord(co_id, "")
                Return Me.GetNextBillingDay(co_id, site_id, sTransDate).AddDays(myCo.grace_period)
            End If

            ' Converts the Short code back to text for the quoted lookup. A missing type throws
            ' and is wrapped under this method's name.
            myTransType.trans_type_id = GetTranTypeIDByTranCode(tran_code, site_id, co_id)
            myTransType.GetRecord(co_id, site_id, "")
            If myTransType.due_days > 0 Then
                ' Unlike GetNextBillingDay, this branch keeps the time of day from Now. With
                ' due_days 10, a past date gives ten days from this moment, and a date five days
                ' ahead gives that date plus ten.
                If sTransDate <= Now() Then
                    Return Now.AddDays(myTransType.due_days)
                Else
                    Return sTransDate.AddDays(myTransType.due_days)
                End If
            End If
            '''default to co setting
            Dim myCo2 As New clsm_company
            myCo2.co_id = co_id
            myCo2.GetRecord(co_id, "")
            Return Me.GetNextBillingDay(co_id, site_id, sTransDate).AddDays(myCo2.grace_period)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetSpecificDueDate::", ex)
        End Try

    End Function

    ''' <summary>
    ''' Looks up the trans_status row id for a numeric code such as 100 or 900. It throws when the
    ''' site has no such row, which aborts ProcessTrans and TransReversalCredit.
    ''' </summary>
    Public Function GetStatusIDByTranCode(ByVal status_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select trans_status_id from trans_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_status_code = " & status_code
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetStatusIDByTranCode:: Transaction Type record not found for ID " & status_code, myEx)
            End If
            GetStatusIDByTranCode = dTable.Rows(0).Item("trans_status_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetStatusIDByTranCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds the company billing cycle to the later of now and sTransDate, then drops the time by
    ''' formatting to a short date and parsing it back. With a 30-day cycle, a past date gives
    ''' today's date plus 30, and a date ten days ahead gives that date plus 30.
    ''' </summary>
    Public Function GetNextBillingDay(ByVal co_id As String, ByVal site_id As Long, ByVal sTransDate As Date) As Date
        Try
            If sTransDate <= Now() Then
                Return CDate(Now.AddDays(GetBillingCycle(co_id, site_id)).ToShortDateString)
            Else
                Return CDate(sTransDate.AddDays(GetBillingCycle(co_id, site_id)).ToShortDateString)
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetNextBillingDay::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when a live (status 100) rent or pro-rated rent row with the same ref_month
    ''' text exists for the tenant. With an active lease, only rows on that lease count; otherwise
    ''' any of the tenant's rows do. Reversed rows have another status, so reversing a rent charge
    ''' lets that month be posted again.
    ''' </summary>
    Public Function RentAlreadyPostedforTenantInMonth(ByVal tenant_id As String, ByVal sRentMonth As String, ByVal co_id As String, ByVal site_id As Long) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            Dim myP3 As New clsBusinessLogic
            Dim myLease As New clslease

            myLease.lease_id = GetTenantLeaseIDByTenantID(tenant_id, site_id, co_id)
            ' GetTenantLeaseIDByTenantID returns an empty id when there is no active lease, and
            ' then GetRecord is skipped. InDatabase decides which of the two queries below runs.
            If myLease.lease_id <> "" Then myLease.GetRecord(co_id, site_id, "")

            If myLease.InDatabase Then
                ' ref_month matches only as exact text after trimming, so "3/1/Y" and "03/01/Y"
                ' count as different months.
                strSQL = "select * from trans where lease_id = '" & SqlText(myLease.lease_id) & "' and site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "' and trans_code in (9001,9011) and status_code = 100 and ref_month = '" & SqlText(sRentMonth.Trim) & "'"
                dTable = myData.GetDataTable(strSQL)
            Else
                strSQL = "select * from trans where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "' and trans_code in (9001,9011) and status_code = 100 and ref_month = '" & SqlText(sRentMonth.Trim) & "'"
                dTable = myData.GetDataTable(strSQL)
            End If

            If dTable.Rows.Count < 1 Then
                RentAlreadyPostedforTenantInMonth = False
                Exit Function
            End If
            RentAlreadyPostedforTenantInMonth = True
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::RentAlreadyPostedforTenantInMonth::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when sRentMonth falls before move_in or after move_out of the tenant's active
    ''' lease; a date equal to either boundary counts as inside. If loading the lease throws, the
    ''' month is reported as inside the window.
    ''' </summary>
    Public Function LeaseMonthOutOfLeaseWindows(ByVal tenant_id As String, ByVal sRentMonth As Date, ByVal co_id As String, ByVal site_id As Long) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim myLease As New clslease

            myLease.lease_id = GetTenantLeaseIDByTenantID(tenant_id, site_id, co_id)
            Try
                myLease.GetRecord(co_id, site_id, "")
            Catch ex As Exception
                Return False
            End Try
            If sRentMonth < myLease.move_in Then Return True
            If sRentMonth > myLease.move_out Then Return True
            Return False
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::LeaseMonthOutOfLeaseWindows::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Posts one tenant ledger transaction and returns the saved clstrans. On a validation failure
    ''' it shows a message box and returns Nothing instead of throwing, so callers must check the
    ''' result. After the type-specific checks, the type's effect sets the sign of credit, debit and
    ''' balance, and the row is filled in. Depending on effect and code, a GL journal or check is
    ''' then written around the insert. Database and lookup failures are rethrown wrapped.
    ''' </summary>
    Public Function ProcessTrans(ByVal co_id As String, ByVal site_id As Long, ByVal tenant_id As String, ByVal tran_code As String, ByVal payment_type As String, ByVal amount As Decimal, ByVal t_date As Date, ByVal reference As String, ByVal notes As String, ByVal property_id As String, ByVal lease_id As String, ByVal enteredby As String, ByVal bank_account_id As String, ByVal sNSF_ID As String, ByVal sRentMonth As String, Optional ByVal iDeposited As Boolean = False, Optional ByVal dDepositDate As String = Nothing, Optional ByVal original_dep_trans_id As String = "") As clstrans
        Try

            ' tran_code is text compared with a number, so it must hold a numeric code. "0" or an
            ' empty co_id shows a message and returns Nothing.
            If tran_code = 0 Or co_id = "" Then
                Dim myEx As New Exception
                MsgBox("Invalid parameters for process transaction command!", MsgBoxStyle.Exclamation, "Property3 Software")
                Exit Function
            End If
            Dim strMemo As String
            strMemo = ""
            Dim myOriginalTran As New clstrans
            ' For a deposit refund, the amount argument is replaced by the debit of the original
            ' deposit named by original_dep_trans_id, so the refund matches what was charged.
            If tran_code = P3TransType.Security_Deposit_Refund Then
                myOriginalTran.trans_id = original_dep_trans_id
                myOriginalTran.GetRecord(co_id, site_id, enteredby)
                amount = myOriginalTran.debit
            End If


            ' An NSF fee needs the id of the bounced payment: it must be non-blank and exist. That
            ' payment is then reversed and its details are added to the fee's notes. A missing id
            ' or payment shows a message and returns Nothing before anything is written.
            If tran_code = P3TransType.NSF_Fee_Charge Then
                'need to verify that the nsf trans id exists.
                If sNSF_ID.Trim.Length < 1 Then
                    Dim myEx As New Exception
                    MsgBox("Invalid NSF Transaction!", MsgBoxStyle.Exclamation, "Property3 Software")
                    Exit Function
                End If
                Dim myOrigTran As New clstrans
                myOrigTran.trans_id = sNSF_ID
                myOrigTran.GetRecord(co_id, site_id, enteredby)
                If Not myOrigTran.InDatabase Then
                    Dim myEx As New Exception
                    MsgBox("The originating NSF transaction was not found in the database!", MsgBoxStyle.Exclamation, "Property3 Software")
                    Exit Function
                End If

                '''We need to Reverse the NSF Payment in Credit
                Me.TransReversalCredit(myOrigTran.trans_id, site_id, co_id, enteredby)

                ' The memo starts with the NSF Info banner line. It then lists the NSF id, the
                ' payment's credit as a positive currency amount, the check number taken from
                ' reference, the entry time and who entered it, each on its own line.
                strMemo = " ------------  NSF Info: ------------ " & vbCrLf
                strMemo += " NSF ID: " & myOrigTran.trans_id & vbCrLf
                strMemo += " Amt: " & Format(Math.Abs(myOrigTran.credit), "currency") & vbCrLf
                strMemo += " Check Number: " & myOrigTran.reference & vbCrLf
                strMemo += " Entered: " & myOrigTran.creationdate & vbCrLf
                strMemo += " Entered By: " & myOrigTran.enteredby & vbCrLf
                myOrigTran = Nothing
                ''moved bank account validation to front end

            ElseIf tran_code = P3TransType.Pro_rated_Rent_Charge Or tran_code = P3TransType.Rent_Charge Then
                ' Both rent codes share this check: a pro-rated charge blocks a full rent for the
                ' same ref_month, and the other way round. A duplicate shows a message and returns
                ' Nothing.
                If RentAlreadyPostedforTenantInMonth(tenant_id, sRentMonth, co_id, site_id) Then
                    Dim myEx As New Exception
                    MsgBox("The rent has already been posted for this Tenant for the specified month!", MsgBoxStyle.Exclamation, "Property3 Software")
                    Exit Function
                End If
            End If

            ' The type record supplies the effect here and the account_code for the journal below.
            ' A missing type throws from GetTranTypeIDByCode.
            Dim myType As New clstrans_type
            myType.trans_type_id = GetTranTypeIDByCode(tran_code, site_id, co_id)
            myType.GetRecord(co_id, site_id, enteredby)

            Dim myTrans As New clstrans
            myTrans.trans_code = tran_code
            myTrans.effect = myType.effect
            ' For the credit effect, 500 or -500 both store credit -500, debit 0 and balance -500.
            ' Open credits therefore carry negative balances, which P3LineItem_Post walks up
            ' toward 0.
            If myTrans.effect = P3Logic.clsBusinessLogic.tranCredit Then
                myTrans.credit = 0 - Math.Abs(amount)
                myTrans.debit = 0
                myTrans.balance = 0 - Math.Abs(myTrans.credit)
            ElseIf myTrans.effect = P3Logic.clsBusinessLogic.tranDebit Then
                ' For the debit effect, a negative amount is refused with a message. An amount of
                ' 500 stores debit 500 and balance 500, which is what P3LineItem_Post looks for as
                ' an open debit.
                If amount < 0 Then
                    Dim myEx As New Exception
                    MsgBox("Amount cannot be less than zero for a Debit transaction!", MsgBoxStyle.Exclamation, "Property3 Software")
                    Exit Function
                End If
                myTrans.credit = 0
                myTrans.debit = amount
                myTrans.balance = myTrans.debit
            Else
                '''normal service transaction ex payments
                myTrans.credit = 0 - Math.Abs(amount)
                ' Any other effect, deposit "N" included, records both sides with balance 0: 500
                ' gives credit -500 and debit 500. With a zero balance the row is not picked by
                ' ApplyTenantCreditByLineItem or P3LineItem_Post, which need a nonzero balance.
                myTrans.debit = amount
                myTrans.balance = 0
            End If
            myTrans.trans_type_id = GetTranTypeIDByCode(myTrans.trans_code, site_id, co_id)
            myTrans.status_code = P3TransStatus.tranNormal
            myTrans.payment_code = payment_type
            myTrans.status_id = GetStatusIDByTranCode(myTrans.status_code, site_id, co_id)
            myTrans.co_id = co_id
            myTrans.site_id = site_id
            myTrans.ref_month = sRentMonth
            ' The due date comes from the type and t_date through GetSpecificDueDate. A missing
            ' type or company row throws here.
            myTrans.due_date = GetSpecificDueDate(myTrans.co_id, myTrans.site_id, myTrans.trans_code, myTrans.property_id, t_date)
            myTrans.enteredby = enteredby
            ' The NSF memo, which is empty for other types, follows the caller's notes after a
            ' line break, so the notes end with a line break even without a memo.
            myTrans.notes = notes & vbCrLf & strMemo
            myTrans.trans_date = t_date.ToShortDateString
            myTrans.lease_id = lease_id
            myTrans.owner_id = property_id
            myTrans.property_id = property_id
            myTrans.tenant_id = tenant_id
            myTrans.reference = reference
            ' bank_account_id is set only when given; otherwise the field keeps its initial value
            ' in clstrans.
            If Len(bank_account_id) > 0 Then
                myTrans.bank_account_id = bank_account_id
            End If
            '''call insert function
            Dim lineItems As Object
            lineItems = New Collection
            Dim myGLLogic As New GLLogic.GLLogic
            Dim glCheck As GLLogic.clsCheckItems
            If myTrans.effect = P3Logic.clsBusinessLogic.tranDebit Then
                ' A tenant refund check writes one check line on the misc expense account for the
                ' absolute amount. It is drawn on the chosen bank account and paid to the tenant's
                ' name and address. When a journal comes back, its id is set on the row before the
                ' insert; otherwise the row is inserted without one.
                If myTrans.trans_code = P3TransType.Tenant_Refund_Check Then
                    glCheck = New GLLogic.clsCheckItems
                    glCheck.account_code = GLLogic.GLLogic.Misc_Expense_Account
                    glCheck.amount = Math.Abs(amount)
                    glCheck.description = "Check"
                    lineItems.Add(glCheck)
                    Dim myDepMethod As New GLLogic.clsbank_account
                    myDepMethod.bank_account_id = bank_account_id
                    myDepMethod.GetRecord(co_id, enteredby)
                    Dim myTenant As New clstenant
                    myTenant.tenant_id = tenant_id
                    myTenant.GetRecord(co_id, site_id, enteredby)
                    Dim myJrn As GLLogic.clsjournal
                    ' The bank account record loaded above supplies its id and account_code. The
                    ' amount in words and the payee block are built from the tenant record.
                    myJrn = myGLLogic.SubmitCheck(co_id, myDepMethod.bank_account_id, myDepMethod.account_code, 0, t_date.ToShortDateString, Math.Abs(amount), myGLLogic.CheckAmountToWords(Math.Abs(amount)), myTenant.first_name & " " & myTenant.last_name, myTenant.address & vbCrLf & myTenant.city & vbCrLf & myTenant.state & " " & myTenant.zip, myTenant.tenant_id, myTenant.site_id, "Tenant", "Tenant Check", enteredby, True, False, lineItems, "P3")
                    If Not myJrn Is Nothing Then
                        myTrans.journal_id = myJrn.journal_id
                        myTrans.InsertRecord(co_id, site_id, enteredby)
                    Else
                        myTrans.InsertRecord(co_id, site_id, enteredby)
                    End If
                Else
                    '''normal debit must be billed to tenant at later date
                    Dim myGL As New GLLogic.clsgl_trx
                    myGL.account_code = myType.account_code
                    myGL.debit = 0
                    myGL.credit = Math.Abs(amount)
                    myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                    lineItems.Add(myGL)
                    myGL = New GLLogic.clsgl_trx
                    myGL.account_code = GLLogic.GLLogic.Accounts_Receivable_Asset_Account
                    myGL.debit = Math.Abs(amount)
                    myGL.credit = 0
                    myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                    lineItems.Add(myGL)
                    Dim myJrn As GLLogic.clsjournal
                    ' The journal is created first so its id can go on the transaction at insert.
                    ' AddJournalReference runs last because it needs myTrans.trans_id after the
                    ' insert.
                    myJrn = myGLLogic.AddJournalEntry(co_id, "P3Transaction: Auto Journal ", t_date, enteredby, lineItems, "P3", "")
                    myTrans.journal_id = myJrn.journal_id
                    myTrans.InsertRecord(co_id, site_id, enteredby)
                    myGLLogic.AddJournalReference(co_id, myJrn.journal_id, myTrans.trans_id, enteredby)
                End If
            ElseIf myTrans.effect = P3Logic.clsBusinessLogic.tranDeposit Then
                ' A security deposit refund pays back the original deposit's debit. It writes a
                ' check line on the security deposit liability account, drawn on the bank account
                ' saved on the original deposit, with the tenant as payee.
                If myTrans.trans_code = P3TransType.Security_Deposit_Refund Then
                    glCheck = New GLLogic.clsCheckItems
                    glCheck.account_code = GLLogic.GLLogic.Security_Deposit_Liability_Account
                    glCheck.amount = Math.Abs(myOriginalTran.debit)
                    glCheck.description = "Security Deposit Refund"
                    lineItems.Add(glCheck)
                    Dim myDepMethod As New GLLogic.clsbank_account
                    myDepMethod.bank_account_id = myOriginalTran.bank_account_id
                    myDepMethod.GetRecord(co_id, enteredby)
                    Dim myTenant As New clstenant
                    myTenant.tenant_id = tenant_id
                    myTenant.GetRecord(co_id, site_id, enteredby)
                    Dim myJrn As GLLogic.clsjournal
                    ' The check amount and its words both come from the original deposit, since
                    ' amount was replaced by that debit at the top.
                    myJrn = myGLLogic.SubmitCheck(co_id, myDepMethod.bank_account_id, myDepMethod.account_code, 0, t_date.ToShortDateString, Math.Abs(myOriginalTran.debit), myGLLogic.CheckAmountToWords(Math.Abs(amount)), myTenant.first_name & " " & myTenant.last_name, myTenant.address & vbCrLf & myTenant.city & vbCrLf & myTenant.state & " " & myTenant.zip, myTenant.tenant_id, myTenant.site_id, "Tenant", "Security Deposit Refund", enteredby, True, False, lineItems, "P3")

                    ' The original deposit is marked refunded before the refund row is inserted,
                    ' and both of its status fields get the same looked-up id.
                    myOriginalTran.status_code = P3TransStatus.tranRefunded
                    myOriginalTran.trans_status_id = GetStatusIDByTranCode(myOriginalTran.status_code, site_id, co_id)
                    myOriginalTran.status_id = GetStatusIDByTranCode(myOriginalTran.status_code, site_id, co_id)
                    myOriginalTran.UpdateRecord(co_id, site_id, enteredby)

                    If Not myJrn Is Nothing Then
                        myTrans.journal_id = myJrn.journal_id
                        ' When a journal comes back, the refund keeps the original deposit's id in
                        ' reference. TransReversalCredit reads that reference to put the original
                        ' back to normal when the refund is reversed.
                        myTrans.reference = original_dep_trans_id
                        myTrans.InsertRecord(co_id, site_id, enteredby)
                    Else
                        myTrans.InsertRecord(co_id, site_id, enteredby)
                    End If
                Else
                    ' Other deposit-effect types are inserted without any journal.
                    myTrans.InsertRecord(co_id, site_id, enteredby)
                End If
            ElseIf myTrans.trans_code = P3TransType.Misc_Credit Then
                Dim myGL As New GLLogic.clsgl_trx
                myGL.account_code = GLLogic.GLLogic.Accounts_Receivable_Asset_Account
                myGL.debit = 0
                myGL.credit = Math.Abs(amount)
                myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                lineItems.Add(myGL)
                myGL = New GLLogic.clsgl_trx
                myGL.account_code = GLLogic.GLLogic.Misc_Expense_Account
                myGL.debit = Math.Abs(amount)
                myGL.credit = 0
                myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                lineItems.Add(myGL)
                Dim myJrn As GLLogic.clsjournal
                myJrn = myGLLogic.AddJournalEntry(co_id, "P3Transaction: Auto Journal ", t_date, enteredby, lineItems, "P3", "")
                myTrans.journal_id = myJrn.journal_id
                myTrans.InsertRecord(co_id, site_id, enteredby)
                myGLLogic.AddJournalReference(co_id, myJrn.journal_id, myTrans.trans_id, enteredby)
            Else
                ' All remaining types are inserted with no journal here.
                myTrans.InsertRecord(co_id, site_id, enteredby)
            End If

            ProcessTrans = myTrans
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::ProcessTrans::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Runs P3LineItem_Post once for each of the tenant's credit transactions that still has a
    ''' nonzero balance, applying open credits to open debits. The status filter uses
    ''' P3LeaseStatus.leaseActive, whose value 100 equals P3TransStatus.tranNormal. If there are no
    ''' open credits, the call ends quietly.
    ''' </summary>
    Public Sub ApplyTenantCreditByLineItem(ByVal sTenantID As String, ByVal site_id As Long, ByVal co_id As String, ByVal enteredby As String)
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic

            ''''OK first close all aged credits to 0 ---> yes line item object is used.

            Dim SQL As String
            Dim RS As DataTable
            SQL = "select trans_id from trans where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(sTenantID) & "' and balance <> 0 and effect = '" & tranCredit & "' " & " and status_code = " & CStr(P3LeaseStatus.leaseActive)
            RS = myData.GetDataTable(SQL)
            If RS.Rows.Count < 1 Then Exit Sub


            ' Each call re-reads the tenant's open debits, so a later credit only sees what
            ' earlier credits left. Credits are taken in whatever order the unsorted query returns
            ' them.
            For Each row As DataRow In RS.Rows
                Call P3LineItem_Post(CStr(row.Item("trans_id")), site_id, co_id, enteredby)
            Next

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::ApplyTenantCreditByLineItem::", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Returns the type's description and throws when the code is unknown.
    ''' </summary>
    Public Function GetTranDescByTranCode(ByVal tran_code As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from trans_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_code = '" & SqlText(tran_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetTranDescByTranCode:: Transaction Type record not found for ID " & tran_code, myEx)
            End If
            GetTranDescByTranCode = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTranDescByTranCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the property of the tenant's active lease, or an empty string when there is none.
    ''' With several active leases, the first row returned wins.
    ''' </summary>
    Public Function GetTenantPropertyIDByTenantID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "' and lease_status_code  = 100"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantPropertyIDByTenantID = dTable.Rows(0).Item("property_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantPropertyIDByTenantID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' An empty string means no active lease; RentAlreadyPostedforTenantInMonth and
    ''' LeaseMonthOutOfLeaseWindows rely on that.
    ''' </summary>
    Public Function GetTenantLeaseIDByTenantID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select lease_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "' and lease_status_code  = " & P3LeaseStatus.leaseActive
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantLeaseIDByTenantID = dTable.Rows(0).Item("lease_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantLeaseIDByTenantID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetTenantLeaseIDByTenantID, but matched on the lease's cosigner_id column.
    ''' </summary>
    Public Function GetCosignerLeaseIDByCosignerID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select lease_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and cosigner_id = '" & SqlText(tenant_id) & "' and lease_status_code  = " & P3LeaseStatus.leaseActive
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetCosignerLeaseIDByCosignerID = dTable.Rows(0).Item("lease_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetCosignerLeaseIDByCosignerID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns a tenant only for an active lease. An inactive, transferred or unknown lease gives
    ''' an empty string.
    ''' </summary>
    Public Function GetTenantIDByLeaseID(ByVal lease_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select tenant_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and lease_id = '" & SqlText(lease_id) & "' and lease_status_code  = " & P3LeaseStatus.leaseActive
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantIDByLeaseID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantLeaseIDByTenantID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Non-throwing twin of GetTenantNameByID: a missing tenant gives an empty string.
    ''' </summary>
    Public Function GetTenantNameByTenantID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select (first_name + ' ' + last_name) as t_name from tenant where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantNameByTenantID = dTable.Rows(0).Item("t_name")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantNameByTenantID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Ends a lease. It marks the lease inactive with the termination reason and notes it on the
    ''' tenant. It moves tenant and cosigner to statusMoved_Out and sets the property vacant if no
    ''' other active lease uses it. The tenant_id argument, not the lease's own tenant, is the one
    ''' noted and updated. No return type is declared and no value is returned.
    ''' </summary>
    Public Function Terminate_Lease(ByVal lease_id As String, ByVal tenant_id As String, ByVal reason_id As String, ByVal reason_code As Integer, ByVal co_id As String, ByVal site_id As Long, ByVal enteredby As String, ByVal boolProcessDeposit As Boolean)
        Try
            Dim myLease As New clslease
            myLease.lease_id = lease_id
            myLease.GetRecord(co_id, site_id, enteredby)
            myLease.lease_status_code = P3LeaseStatus.leaseInactive
            myLease.lease_status_id = GetLeaseStatusIDByCode(myLease.lease_status_code, site_id, co_id)
            myLease.termination_id = reason_id
            myLease.termination_code = reason_code
            ' Saved before the property check below, so SetPropertyToAvailableIfNoOtherLease no
            ' longer counts this lease as active.
            myLease.UpdateRecord(co_id, site_id, enteredby)
            Add_Tenant_Note(tenant_id, "Terminated Lease ID: " & lease_id & " for reason: " & GetReasonDescByID(reason_id, site_id, co_id) & vbCrLf & myLease.ToString, co_id, site_id, enteredby)

            If boolProcessDeposit Then
            End If

            Dim myTenant As New clstenant
            myTenant.tenant_id = tenant_id
            myTenant.GetRecord(co_id, site_id, enteredby)
            myTenant.tenant_status_code = P3TenantStatus.statusMoved_Out
            myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
            myTenant.UpdateRecord(co_id, site_id, enteredby)
            myTenant = Nothing

            ' A failure updating the cosigner is swallowed, and the lease stays terminated.
            If myLease.cosigner_id.Length > 0 Then
                Try
                    Dim myCosigner As New clstenant
                    myCosigner.tenant_id = myLease.cosigner_id
                    myCosigner.GetRecord(co_id, site_id, enteredby)
                    myCosigner.tenant_status_code = P3TenantStatus.statusMoved_Out
                    myCosigner.tenant_status_id = GetTenantStatusIDByCode(myCosigner.tenant_status_code, site_id, co_id)
                    myCosigner.UpdateRecord(co_id, site_id, enteredby)
                    myCosigner = Nothing
                Catch ex As Exception
                End Try
            End If

            ' The property is loaded fresh and handed to SetPropertyToAvailableIfNoOtherLease,
            ' which changes and saves it only when its active lease count is 0.
            Dim myProperty As New clsproperty
            myProperty.property_id = myLease.property_id
            myProperty.GetRecord(co_id, site_id, enteredby)
            SetPropertyToAvailableIfNoOtherLease(myProperty, co_id, site_id)
            myProperty = Nothing


        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::Terminate_Lease::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Inserts one clsnotes row for the tenant. A failure is rethrown, so in the lease workflows it
    ''' aborts every step after the note while keeping the lease changes already saved.
    ''' </summary>
    Public Function Add_Tenant_Note(ByVal tenant_id As String, ByVal description As String, ByVal co_id As String, ByVal site_id As Long, ByVal enteredby As String)
        Try
            Dim theNote As New clsnotes
            theNote.tenant_id = tenant_id
            theNote.site_id = site_id
            theNote.co_id = co_id
            theNote.tenant_id = tenant_id

            theNote.notes = description

            theNote.InsertRecord(co_id, site_id, enteredby)

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::Add_Tenant_Note::", ex)
        End Try
    End Function

    Public Function GetReasonDescByID(ByVal reason_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try


        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetReasonDescByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Moves a tenant's lease to another property and returns the new lease id. The old lease is
    ''' marked transferred, and a copy becomes the new active lease on the new property with the
    ''' given move-out date. The old property turns vacant if nothing else leases it, and the new
    ''' one goes on lease. Tenant and cosigner take the new address.
    ''' </summary>
    Public Function Transfer_Lease(ByVal lease_id As String, ByVal tenant_id As String, ByVal property_id As String, ByVal co_id As String, ByVal site_id As Long, ByVal enteredby As String, ByVal sMoveout As Date) As String
        Try

            Dim myNewLease As New clslease
            Dim myOldLease As New clslease
            myOldLease.lease_id = lease_id
            myOldLease.GetRecord(co_id, site_id, enteredby)
            myOldLease.lease_status_code = P3LeaseStatus.leaseTransfered
            myOldLease.lease_status_id = GetLeaseStatusIDByCode(myOldLease.lease_status_code, site_id, co_id)
            ' Saved first so the vacancy check on the old property no longer counts this lease;
            ' leaseTransfered (300) is not the active code.
            myOldLease.UpdateRecord(co_id, site_id, enteredby)
            ' The old record is loaded again into a second object. The copy keeps the tenant,
            ' rent, deposit, cosigner and move_in. Its lease_id is blanked, and property, codes,
            ' status and move_out are replaced before the insert.
            myNewLease.lease_id = lease_id
            myNewLease.GetRecord(co_id, site_id, enteredby)
            myNewLease.lease_id = ""
            myNewLease.property_id = property_id
            myNewLease.property_code = GetPropertyCodeByID(property_id, site_id, co_id)
            myNewLease.unit_code = GetUnitCodeByID(property_id, site_id, co_id)
            myNewLease.lease_status_code = P3LeaseStatus.leaseActive
            myNewLease.lease_status_id = GetLeaseStatusIDByCode(myNewLease.lease_status_code, site_id, co_id)
            myNewLease.move_out = sMoveout
            myNewLease.InsertRecord(co_id, site_id, enteredby)

            ' The note goes under the tenant_id argument and shows the new lease id.
            Add_Tenant_Note(tenant_id, "Transfered Lease to property_id: " & property_id & vbCrLf & " New Lease ID : " & myNewLease.lease_id & vbCrLf & myNewLease.ToString, co_id, site_id, enteredby)

            Dim myProperty As New clsproperty
            myProperty.property_id = myOldLease.property_id
            myProperty.GetRecord(co_id, site_id, enteredby)
            SetPropertyToAvailableIfNoOtherLease(myProperty, co_id, site_id)
            myProperty = Nothing


            Dim myNewProp As New clsproperty
            myNewProp.property_id = myNewLease.property_id
            myNewProp.GetRecord(co_id, site_id, enteredby)
            myNewProp.property_status_code = P3PropertyStatus.statusOnLease
            myNewProp.property_status_id = GetPropertyStatusIDByCode(myNewProp.property_status_code, site_id, co_id)
            myNewProp.UpdateRecord(co_id, site_id, enteredby)

            Dim myTenant As New clstenant
            myTenant.tenant_id = tenant_id
            myTenant.GetRecord(co_id, site_id, enteredby)
            myTenant.address = myNewProp.address
            myTenant.city = myNewProp.city
            myTenant.state = myNewProp.state
            myTenant.zip = myNewProp.zip
            myTenant.UpdateRecord(co_id, site_id, enteredby)

            ' The cosigner comes from the old lease, and a failure updating it is swallowed.
            If myOldLease.cosigner_id.Length > 0 Then
                Try
                    Dim myCosigner As New clstenant
                    myCosigner.tenant_id = myOldLease.cosigner_id
                    myCosigner.GetRecord(co_id, site_id, enteredby)
                    myCosigner.address = myNewProp.address
                    myCosigner.city = myNewProp.city
                    myCosigner.state = myNewProp.state
                    myCosigner.zip = myNewProp.zip
                    myCosigner.UpdateRecord(co_id, site_id, enteredby)
                    myCosigner = Nothing
                Catch ex As Exception
                End Try
            End If
            myNewProp = Nothing
            Transfer_Lease = myNewLease.lease_id

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::Transfer_Lease::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Counts active leases on the property. With none, it sets the passed object to statusVacant,
    ''' saves it with an empty enteredby and returns True. Otherwise it returns False and leaves the
    ''' object unchanged. The caller's object is changed in place.
    ''' </summary>
    Public Function SetPropertyToAvailableIfNoOtherLease(ByVal myProp As clsproperty, ByVal co_id As String, ByVal site_id As Long) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select Count(*) from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and property_id = '" & SqlText(myProp.property_id) & "' and lease_status_code = 100 "
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows(0).Item(0) < 1 Then
                dTable = Nothing
                myProp.property_status_code = P3PropertyStatus.statusVacant
                myProp.property_status_id = GetPropertyStatusIDByCode(myProp.property_status_code, site_id, co_id)
                myProp.UpdateRecord(co_id, site_id, "")
                Return True
            End If
            dTable = Nothing
            Return False

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::SetPropertyToAvailableIfNoOtherLease::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Sets a new move_out and rent on the lease, adds a tenant note and marks the lease's tenant
    ''' and property as on lease. The lease status is left as loaded, and no value is returned.
    ''' </summary>
    Public Function Extend_Lease(ByVal lease_id As String, ByVal co_id As String, ByVal site_id As Long, ByVal enteredby As String, ByVal sMoveout As Date, ByVal NewRent As Decimal)
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myLease As New clslease
            myLease.lease_id = lease_id
            myLease.GetRecord(co_id, site_id, enteredby)
            myLease.move_out = CStr(sMoveout)
            myLease.rent = NewRent
            myLease.UpdateRecord(co_id, site_id, enteredby)
            Add_Tenant_Note(myLease.tenant_id, "Extended Lease term to " & CStr(sMoveout) & " on property_id: " & myLease.property_id, co_id, site_id, enteredby)
            Dim myTenant As New clstenant
            myTenant.tenant_id = myLease.tenant_id
            myTenant.GetRecord(co_id, site_id, enteredby)
            myTenant.tenant_status_code = P3TenantStatus.statusOnLease
            myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
            myTenant.UpdateRecord(co_id, site_id, enteredby)
            myTenant = Nothing

            Dim myProperty As New clsproperty
            myProperty.property_id = myLease.property_id
            myProperty.GetRecord(co_id, site_id, enteredby)
            myProperty.property_status_code = P3PropertyStatus.statusOnLease
            myProperty.property_status_id = GetPropertyStatusIDByCode(myProperty.property_status_code, site_id, co_id)
            myProperty.UpdateRecord(co_id, site_id, enteredby)
            myProperty = Nothing
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::Transfer_Lease::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the unit's rent. If that rent is below 1 and the unit's property_code differs from
    ''' its unit_code, it returns the parent's rent instead. The parent is the property whose
    ''' unit_code equals this property_code: a unit with property_code B and rent 0 returns the rent
    ''' of the row whose unit_code is B. site_id arrives as text and is converted with CLng.
    ''' </summary>
    Public Function GetPropertyMonthlyRent(ByVal property_id As String, ByVal co_id As String, ByVal site_id As String) As Decimal
        Try
            Dim myNewProp As New clsproperty
            If property_id.Length < 1 Then
                Return 0
            End If
            myNewProp.property_id = property_id
            myNewProp.GetRecord(co_id, CLng(site_id), "")
            If myNewProp.rent < 1 Then
                If myNewProp.property_code <> myNewProp.unit_code Then
                    myNewProp.property_id = GetPropertyIDByPropertyCode(myNewProp.property_code, CLng(site_id), co_id)
                    myNewProp.GetRecord(co_id, CLng(site_id), "")
                    Return myNewProp.rent
                Else
                    Return myNewProp.rent
                End If
            Else
                Return myNewProp.rent
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyMonthlyRent::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Uses the same parent fallback as GetPropertyMonthlyRent, decided by rent rather than
    ''' deposit: a unit with its own rent returns its own deposit_amount, even when that is 0.
    ''' </summary>
    Public Function GetPropertyDepositAmt(ByVal property_id As String, ByVal co_id As String, ByVal site_id As String) As Decimal
        Try
            Dim myNewProp As New clsproperty
            Dim dDep As Decimal = 0

            If property_id.Length < 1 Then
                Return 0
            End If
            myNewProp.property_id = property_id
            myNewProp.GetRecord(co_id, CLng(site_id), "")
            If myNewProp.rent < 1 Then
                If myNewProp.property_code <> myNewProp.unit_code Then
                    myNewProp.property_id = GetPropertyIDByPropertyCode(myNewProp.property_code, CLng(site_id), co_id)
                    myNewProp.GetRecord(co_id, CLng(site_id), "")
                    Return myNewProp.deposit_amount
                Else
                    Return myNewProp.deposit_amount
                End If
            Else
                Return myNewProp.deposit_amount
            End If

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyDepositAmt::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Sums monthly_cost over the property's amenities, joining amenity and property_amenity with
    ''' both tables limited to the site and company. With no amenities the SUM is NULL, and 0 is
    ''' returned.
    ''' </summary>
    Public Function GetPropertyAmenityCharges(ByVal property_id As String, ByVal co_id As String, ByVal site_id As String) As Decimal
        Try
            Dim myNewProp As New clsproperty
            If property_id.Length < 1 Then
                Return 0
            End If

            Dim strSQL As Object
            Dim myData As P3DataLib.classDataLib
            Dim dtableLocal As DataTable

            strSQL = "select sum(monthly_cost) from amenity, property_amenity where property_amenity.amenity_id = amenity.amenity_id and property_id = '" & SqlText(property_id) & "'"
            strSQL += " and amenity.site_id = " & CLng(site_id)
            strSQL += " and property_amenity.site_id = " & CLng(site_id)
            strSQL += " and amenity.co_id = '" & SqlText(co_id) & "'"
            strSQL += " and property_amenity.co_id = '" & SqlText(co_id) & "'"
            myData = New P3DataLib.classDataLib(ConnectionString)
            dtableLocal = myData.GetDataTable(strSQL)
            If dtableLocal.Rows.Count < 1 Then
                GetPropertyAmenityCharges = 0
                Exit Function
            End If
            If IsDBNull(dtableLocal.Rows(0).Item(0)) Then
                GetPropertyAmenityCharges = 0
                Exit Function
            End If
            GetPropertyAmenityCharges = dtableLocal.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyAmenityCharges::", ex)
        End Try
    End Function


    ''' <summary>
    ''' Matches the code against the unit_code column. This is how the rent and deposit lookups find
    ''' a parent whose unit_code equals a unit's property_code. Returns an empty string when none
    ''' matches.
    ''' </summary>
    Public Function GetPropertyIDByPropertyCode(ByVal property_code As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_id from property where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and unit_code = '" & SqlText(property_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyIDByPropertyCode = dTable.Rows(0).Item("property_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyIDByPropertyCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the lease type's rent_surcharge when the record is found, and 0 for an empty id or a
    ''' missing type.
    ''' </summary>
    Public Function GetPropertyTypeIncentive(ByVal lease_type_id As String, ByVal co_id As String, ByVal site_id As String) As Decimal
        Try
            Dim myNewProp As New clslease_type
            If lease_type_id.Length < 1 Then
                Return 0
            End If
            myNewProp.lease_type_id = lease_type_id
            myNewProp.GetRecord(co_id, CLng(site_id), "")
            If myNewProp.InDatabase Then
                Return myNewProp.rent_surcharge
            End If
            Return 0
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyTypeIncentive::", ex)
        End Try
    End Function

    ''' <summary>
    ''' CreateLease and Transfer_Lease use this to copy the property's code onto the lease. An
    ''' unknown property gives an empty string instead of an error.
    ''' </summary>
    Public Function GetPropertyCodeByID(ByVal property_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_code from property where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and property_id = '" & SqlText(property_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyCodeByID = dTable.Rows(0).Item("property_code")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Same as GetPropertyCodeByID, for the unit_code column.
    ''' </summary>
    Public Function GetUnitCodeByID(ByVal property_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select unit_code from property where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and property_id = '" & SqlText(property_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetUnitCodeByID = dTable.Rows(0).Item("unit_code")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetUnitCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Compares the code as quoted text, unlike the other status lookups. A missing status row
    ''' throws, which stops CreateLease, Terminate_Lease and Transfer_Lease.
    ''' </summary>
    Public Function GetLeaseStatusIDByCode(ByVal lease_status_code As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select lease_status_id from lease_status where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and lease_status_code = '" & SqlText(lease_status_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetLeaseStatusIDByCode:: record not found for ID " & lease_status_code, myEx)
            End If
            GetLeaseStatusIDByCode = dTable.Rows(0).Item("lease_status_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetLeaseStatusIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the tenant type's description, or an empty string when the id is unknown.
    ''' </summary>
    Public Function GetTenantTypeNameByID(ByVal tenant_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from tenant_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_type_id = '" & SqlText(tenant_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantTypeNameByID = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantTypeNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Owner types are kept per company; site_id is not part of the query.
    ''' </summary>
    Public Function GetOwnerTypeNameByID(ByVal Owner_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from Owner_type where co_id ='" & SqlText(co_id) & "' and Owner_type_id = '" & SqlText(Owner_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetOwnerTypeNameByID = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetOwnerTypeNameByID::", ex)
        End Try
    End Function

    Public Function GetTenantStatusNameByID(ByVal tenant_status_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from tenant_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_status_id = '" & SqlText(tenant_status_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantStatusNameByID = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantStatusNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Unlike GetLeaseStatusIDByCode, this returns an empty string when the site lacks the status.
    ''' Callers then store an empty tenant_status_id without noticing.
    ''' </summary>
    Public Function GetTenantStatusIDByCode(ByVal tenant_status_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select tenant_status_id from tenant_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_status_code = " & CStr(tenant_status_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantStatusIDByCode = dTable.Rows(0).Item("tenant_status_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantStatusIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the job type's description, or an empty string when the code is unknown.
    ''' </summary>
    Public Function GetJobTypeDescByCode(ByVal Job_type_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from Job_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Job_type_code = " & CStr(Job_type_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetJobTypeDescByCode = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetJobTypeDescByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the site has no job status with that code.
    ''' </summary>
    Public Function GetJobStatusIDByCode(ByVal Job_status_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select Job_status_id from Job_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Job_status_code = " & CStr(Job_status_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetJobStatusIDByCode = dTable.Rows(0).Item("Job_status_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetJobStatusIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the job type's row id for a numeric code, or an empty string.
    ''' </summary>
    Public Function GetJobTypeIDByCode(ByVal Job_type_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select Job_type_id from Job_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Job_type_code = " & CStr(Job_type_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetJobTypeIDByCode = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetJobTypeIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Reverse of GetJobTypeIDByCode: returns the numeric code as text, or an empty string when the
    ''' id is unknown.
    ''' </summary>
    Public Function GetJobTypeCodeByID(ByVal job_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select Job_type_code from Job_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and job_type_id = '" & SqlText(job_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetJobTypeCodeByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetJobTypeCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the reason_type row id for a numeric reason code, or an empty string when none
    ''' matches.
    ''' </summary>
    Public Function GetReasonIDByCode(ByVal reason_type_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select reason_type_id from reason_type where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and reason_type_code = " & CStr(reason_type_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetReasonIDByCode = dTable.Rows(0).Item("reason_type_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetReasonIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns an empty string when the site has no such property status. The lease workflows then
    ''' save an empty property_status_id next to the code.
    ''' </summary>
    Public Function GetPropertyStatusIDByCode(ByVal property_status_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_status_id from property_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and property_status_code = " & CStr(property_status_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyStatusIDByCode = dTable.Rows(0).Item("property_status_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyStatusIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the lease type's number of months, or 0 when the type is unknown.
    ''' </summary>
    Public Function GetLeaseTypeDurationByID(ByVal lease_type_id As String, ByVal site_id As Long, ByVal co_id As String) As Long
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select number_of_months from lease_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and lease_type_id = '" & SqlText(lease_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return 0
            End If
            GetLeaseTypeDurationByID = dTable.Rows(0).Item("number_of_months")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetLeaseTypeDurationByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the first lease type with that many months, or the text "0" when none has it.
    ''' Callers must treat "0", not an empty string, as not found.
    ''' </summary>
    Public Function GetLeaseTypeIDByDuration(ByVal number_of_months As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select lease_type_id from lease_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and number_of_months = " & CStr(number_of_months)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return CStr(0)
            End If
            GetLeaseTypeIDByDuration = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetLeaseTypeIDByDuration::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Same query as GetTenantPropertyIDByTenantID, with the active code taken from the enum.
    ''' </summary>
    Public Function GetPropertyIDByTenantID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_id = '" & SqlText(tenant_id) & "' and lease_status_code = " & CStr(P3LeaseStatus.leaseActive)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyIDByTenantID = dTable.Rows(0).Item("property_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyIDByTenantID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the property of the active lease on which this person is cosigner, or an empty
    ''' string.
    ''' </summary>
    Public Function GetPropertyIDByCosignerID(ByVal tenant_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myP3 As New clsBusinessLogic
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_id from lease where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and cosigner_id = '" & SqlText(tenant_id) & "' and lease_status_code = " & CStr(P3LeaseStatus.leaseActive)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyIDByCosignerID = dTable.Rows(0).Item("property_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyIDByCosignerID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the property type's description, or an empty string when the id is unknown.
    ''' </summary>
    Public Function GetPropertyTypeNameByID(ByVal Property_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from Property_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Property_type_id = '" & SqlText(Property_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyTypeNameByID = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyTypeNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the property status's description, or an empty string when the id is unknown.
    ''' </summary>
    Public Function GetPropertyStatusNameByID(ByVal Property_status_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from Property_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Property_status_id = '" & SqlText(Property_status_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyStatusNameByID = dTable.Rows(0).Item("description")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyStatusNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Adds a vacant unit under a parent property and returns True, or False when a row with the
    ''' same property_code and unit_code exists. Bedroom and bathroom counts arrive as text and go
    ''' through CDec, so a non-numeric value throws. City, state, zip, notes, year built, late fee,
    ''' fiscal year start and grace days come from the parent. Address, size, rent and deposit come
    ''' from the arguments.
    ''' </summary>
    Public Function AddUnitToProperty(ByVal myParent As clsproperty, ByVal sProperty_code As String, ByVal sUnitCode As String, ByVal sAddress As String, ByVal sBD As String, ByVal sBA As String, ByVal sSF As Decimal, ByVal dRent As Decimal, ByVal dDeposit As Decimal, ByVal co_id As String, ByVal site_id As Long, ByVal enteredby As String) As Boolean
        Try

            Dim myChild As clsproperty
            Dim sSQL As String
            Dim myTable As DataTable
            Dim myData As P3DataLib.classDataLib
            Try
                ' The duplicate check is not limited to a site or company, so the pair must be
                ' unique across the whole table.
                sSQL = "select count(*) as total from property where property_code = '" & SqlText(sProperty_code) & "' and unit_code = '" & SqlText(sUnitCode) & "'"
                myData = New P3DataLib.classDataLib(ConnectionString)
                myTable = myData.GetDataTable(sSQL)

                If myTable.Rows(0).Item("total") > 0 Then
                    Return False
                End If
                myChild = New clsproperty
                myChild.property_code = sProperty_code
                myChild.unit_code = sUnitCode
                myChild.bathrooms = CDec(sBA)
                myChild.bedrooms = CDec(sBD)
                myChild.address = sAddress
                myChild.square_footage = sSF
                myChild.property_status_code = P3PropertyStatus.statusVacant
                myChild.property_status_id = GetPropertyStatusIDByCode(myChild.property_status_code, site_id, co_id)
                myChild.property_type_code = P3PropertyType.Unit
                myChild.property_type_id = GetPropertyTypeIDByCode(P3PropertyType.Unit, site_id, co_id)
                myChild.rent = dRent
                myChild.deposit_amount = dDeposit

                myChild.city = myParent.city
                myChild.state = myParent.state
                myChild.notes = myParent.notes
                myChild.year_built = myParent.year_built
                myChild.daily_late_fee = myParent.daily_late_fee
                myChild.fiscal_year_start = myParent.fiscal_year_start
                myChild.grace_days = myParent.grace_days
                myChild.zip = myParent.zip

                myChild.InsertRecord(co_id, site_id, enteredby)

                Return True
            Catch ex As Exception
                Throw New Exception("clsBusinessLogicLogic::AddUnitToProperty::", ex)
            End Try
        Finally

        End Try

    End Function


    ''' <summary>
    ''' Returns the property type's code as text, or an empty string when the id is unknown.
    ''' </summary>
    Public Function GetPropertyTypeCodeByID(ByVal Property_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_type_code from property_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Property_type_id = '" & SqlText(Property_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyTypeCodeByID = dTable.Rows(0).Item("property_type_code")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyTypeCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' AddUnitToProperty uses this to find the site's id for P3PropertyType.Unit. Returns an empty
    ''' string when the site lacks that type.
    ''' </summary>
    Public Function GetPropertyTypeIDByCode(ByVal Property_type_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select property_type_id from property_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and Property_type_code = " & CStr(Property_type_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetPropertyTypeIDByCode = dTable.Rows(0).Item("property_type_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetPropertyTypeIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the tenant type's row id for a numeric code, or an empty string.
    ''' </summary>
    Public Function GetTenantTypeIDByCode(ByVal tenant_type_code As Long, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select tenant_type_id from tenant_type where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and tenant_type_code = " & CStr(tenant_type_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTenantTypeIDByCode = dTable.Rows(0).Item("tenant_type_id")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTenantTypeIDByCode::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletes this property's link to the owner and returns whatever ExecuteSQL reports.
    ''' </summary>
    Public Function RemovePropertyOwner(ByVal property_id As String, ByVal owner_id As String, ByVal site_id As Long, ByVal co_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            strSQL = "delete from property_owner where property_id ='" & SqlText(property_id) & "' and owner_id ='" & SqlText(owner_id) & "' and site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
            If myData.ExecuteSQL(strSQL) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::RemovePropertyOwner::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Deletes this property's link to the amenity and returns whatever ExecuteSQL reports.
    ''' </summary>
    Public Function RemovePropertyAmenity(ByVal property_id As String, ByVal amenity_id As String, ByVal site_id As Long, ByVal co_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            strSQL = "delete from property_amenity where property_id ='" & SqlText(property_id) & "' and amenity_id ='" & SqlText(amenity_id) & "' and site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
            If myData.ExecuteSQL(strSQL) Then
                Return True
            End If
            Return False
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::RemovePropertyAmenity::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the ownership percentage still free on the property. Owners at 60 and 25 leave 15,
    ''' no owners leave 100, and a total of 100 or more leaves 0.
    ''' </summary>
    Public Function GetMaximumOwnerPercByPropertyID(ByVal property_id As String, ByVal site_id As Long, ByVal co_id As String) As Decimal
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select sum(ownership_perc) as total from property_owner where property_id ='" & SqlText(property_id) & "' and site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return 100
            End If
            If IsDBNull(dTable.Rows(0).Item(0)) Then
                Return 100
            End If

            If dTable.Rows(0).Item(0) < 100 Then
                Return 100 - dTable.Rows(0).Item(0)
            Else
                Return 0
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetMaximumOwnerPercByPropertyID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns False when any checked table still references the key. For entity "site", the key is
    ''' compared with site_id in property, tenant, trans and lease. For any other entity, the column
    ''' named by strKeyName is checked in trans and lease within the site and company. Each query
    ''' has its own Try with an empty Catch, so a failing query, such as one naming a column the
    ''' table lacks, counts as no reference.
    ''' </summary>
    Public Function ReferentialIntegrityOkayForDelete(ByVal strKeyName As String, ByVal strEntity As String, ByVal strKeyValue As String, ByVal site_id As Long, ByVal co_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable

            If strEntity = "site" Then
                Try
                    ' The site key is compared as a quoted string here, while the other branch
                    ' puts site_id in unquoted.
                    strSQL = "select count(*) as total from property where site_id = '" & SqlText(strKeyValue) & "' and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try

                Try
                    strSQL = "select count(*) as total from tenant where site_id = '" & SqlText(strKeyValue) & "' and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try

                Try
                    If strEntity = "account" Then
                        Dim myAccountType As New clsaccount
                        myAccountType.account_id = strKeyValue
                        myAccountType.GetRecord(co_id, "")
                        strSQL = "select count(*) as total from gl_trx where co_id = '" & SqlText(co_id) & "' and account_code = " & CStr(myAccountType.account_type_code)
                        dTable = myData.GetDataTable(strSQL)
                        If dTable.Rows.Count > 0 Then
                            If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                                If dTable.Rows(0).Item(0) > 0 Then
                                    ReferentialIntegrityOkayForDelete = False
                                    Exit Function
                                End If
                            End If
                        End If

                    End If
                Catch ex As Exception

                End Try

                Try
                    strSQL = "select count(*) as total from trans where site_id = '" & SqlText(strKeyValue) & "' and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    strSQL = "select count(*) as total from lease where site_id = '" & SqlText(strKeyValue) & "' and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            Else
                Try

                    ' For a company user, the column checked in trans and lease is enteredby,
                    ' whatever strKeyName was passed.
                    If strEntity = "co_user" Then
                        strKeyName = "enteredby"
                    End If
                    ' The column name is bracket-quoted with any ] doubled, so a name a]b becomes
                    ' [a]]b].
                    strSQL = "select count(*) as total from trans where [" & Replace(strKeyName, "]", "]]") & "] = '" & SqlText(strKeyValue) & "' and site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
                Try
                    strSQL = "select count(*) as total from lease where [" & Replace(strKeyName, "]", "]]") & "] = '" & SqlText(strKeyValue) & "' and site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
                    dTable = myData.GetDataTable(strSQL)
                    If dTable.Rows.Count > 0 Then
                        If Not IsDBNull(dTable.Rows(0).Item(0)) Then
                            If dTable.Rows(0).Item(0) > 0 Then
                                ReferentialIntegrityOkayForDelete = False
                                Exit Function
                            End If
                        End If
                    End If
                Catch ex As Exception
                End Try
            End If
            '''OKay clear to delete
            dTable = Nothing
            myData = Nothing
            Return True
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::ReferentialIntegrityOkayForDelete::", ex)
        End Try

    End Function

    ''' <summary>
    ''' Returns the owner type's code by id within the company, or an empty string.
    ''' </summary>
    Public Function GetOwnerTypeCodeByID(ByVal Owner_type_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select owner_type_code from owner_type where co_id ='" & SqlText(co_id) & "' and Owner_type_id = '" & SqlText(Owner_type_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetOwnerTypeCodeByID = dTable.Rows(0).Item("Owner_type_code")
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetOwnerTypeCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Throws when the site row is missing, instead of returning an empty name.
    ''' </summary>
    Public Function GetSiteNameByID(ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from site where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetSiteNameByID:: Site record not found for ID " & CStr(site_id), myEx)
            End If
            GetSiteNameByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetSiteNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Throws when the company row is missing.
    ''' </summary>
    Public Function GetCoNameByID(ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from m_company where co_id ='" & SqlText(co_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetCoNameByID:: Company record not found for ID " & co_id, myEx)
            End If
            GetCoNameByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetCoNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' The billing cycle is kept per company; site_id appears only in the error text. The value is
    ''' a count of days, which GetNextBillingDay adds to a date.
    ''' </summary>
    Public Function GetBillingCycle(ByVal co_id As String, ByVal site_id As Long) As Integer
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select billing_cycle from m_company where co_id ='" & SqlText(co_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Dim myEx As New Exception
                Throw New Exception("clsBusinessLogicLogic::GetBillingCycle:: Co record not found for ID " & CStr(site_id), myEx)
            End If
            GetBillingCycle = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetBillingCycle::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Prorates a month's rent from the lease start through month end, counting the start day. In a
    ''' 30-day month starting on the 16th, days = 30 − 15 = 15, and rent 900 gives 900/30×15 = 450.
    ''' A start on the 1st gives the full rent. The result is not rounded: 1000 over a 31-day month
    ''' from the 17th gives about 483.87 with many more decimals.
    ''' </summary>
    Public Function GetProrateAmountToEOM(ByVal sLeaseStart As Date, ByVal dMonthlyRent As Decimal) As Decimal
        Try
            Dim sDays As Integer = 0
            If sLeaseStart.Day = 1 Then
                sDays = Date.DaysInMonth(sLeaseStart.Year, sLeaseStart.Month)
            Else
                sDays = Date.DaysInMonth(sLeaseStart.Year, sLeaseStart.Month) - (sLeaseStart.Day - 1)
            End If
            If sDays < 1 Then
                Return 0
            End If
            Return ((dMonthlyRent / Date.DaysInMonth(sLeaseStart.Year, sLeaseStart.Month)) * CDec(sDays))
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetProrateAmountToEOM::", ex)
        End Try
    End Function

    Public Function GetNumOfDaysInMonth()
        Try
        Catch ex As Exception
        End Try
    End Function

    ''' <summary>
    ''' Applies one credit transaction to the tenant's open debits. If the credit balance is
    ''' nonzero, it reads the tenant's live debits with a positive balance, in the company's
    ''' ar_method order. Each debit gets the smaller of its balance and what is left of the credit,
    ''' and one line item is written per application. Example: credit -500 against debits 300 and
    ''' 400, taken in that order, clears the first, leaves 200 on the second and stops, writing
    ''' items of 300 and 200.
    ''' </summary>
    Public Function P3LineItem_Post(ByVal credit_trans_id As String, ByVal site_id As Long, ByVal co_id As String, ByVal enteredby As String)
        Try
            Dim myCreditTrans As New clstrans
            myCreditTrans.trans_id = credit_trans_id
            myCreditTrans.GetRecord(co_id, site_id, enteredby)

            If Math.Abs(myCreditTrans.balance) > 0 Then
                Dim strSQL As String
                strSQL = "select trans_id,balance, trans_code from trans where tenant_id = '" & SqlText(myCreditTrans.tenant_id) & "' and co_id = '" & SqlText(co_id) & "' and site_id = " & CStr(site_id) & " and balance > 0 and effect = 'D' and status_code = " & P3TransStatus.tranNormal

                ''THE MOST OLD AGED AMOUNT FIRST, so control will be seq date, then process seq date trans in transtype seq code.

                Dim myCompany As New clsm_company
                myCompany.co_id = co_id
                myCompany.GetRecord(co_id, enteredby)
                ' Balance Forward clears the oldest debits first by creationdate. Any other method
                ' clears them by trans_code, so rent charges (9001) go before misc (9002), parking
                ' (9003) and later codes.
                If myCompany.ar_method = ArBalanceForward Then
                    strSQL += " order by creationdate"
                Else
                    strSQL += " order by trans_code"
                End If


                Dim myData As New P3DataLib.classDataLib(ConnectionString)
                Dim myTable As DataTable
                myTable = myData.GetDataTable(strSQL)

                If myTable.Rows.Count < 1 Then
                    myCreditTrans = Nothing
                    myTable = Nothing
                    Return False
                End If

                For Each row As DataRow In myTable.Rows
                    Dim myDebitTrans As clstrans
                    myDebitTrans = New clstrans
                    myDebitTrans.trans_id = CStr(row.Item("trans_id"))
                    myDebitTrans.GetRecord(co_id, site_id, enteredby)
                    ' A used-up credit ends the loop before anything is applied to this debit.
                    If myCreditTrans.balance = 0 Then Exit For
                    Dim Applied As Decimal
                    Applied = 0

                    ' The credit balance is negative. A smaller debit is cleared and its balance
                    ' added to the credit (-500 + 300 = -200). An equal debit zeroes both. A
                    ' larger debit keeps the difference (400 − 200 = 200) and the credit goes to
                    ' 0.
                    If myDebitTrans.balance < Math.Abs(myCreditTrans.balance) Then
                        Applied = myDebitTrans.balance
                        myCreditTrans.balance += myDebitTrans.balance
                        myDebitTrans.balance = 0
                    ElseIf myDebitTrans.balance = Math.Abs(myCreditTrans.balance) Then
                        Applied = myDebitTrans.balance
                        myDebitTrans.balance = 0
                        myCreditTrans.balance = 0
                    Else
                        myDebitTrans.balance = myDebitTrans.balance - Math.Abs(myCreditTrans.balance)
                        Applied = Math.Abs(myCreditTrans.balance)
                        myCreditTrans.balance = 0
                    End If

                    ' Debit, line item and credit are saved after each application, so every
                    ' application up to the last completed one is stored.
                    myDebitTrans.UpdateRecord(co_id, site_id, enteredby)
                    '''insert line item
                    Dim myLineItem As New clsline_item
                    ' The amount is written with invariant culture, so 300.5 is stored as "300.5"
                    ' whatever the machine's decimal separator. TransReversalCredit adds the
                    ' stored amount back when it undoes the match.
                    myLineItem.amount = Applied.ToString(System.Globalization.CultureInfo.InvariantCulture)
                    myLineItem.beneficiary_trans_id = CStr(row.Item("trans_id"))
                    myLineItem.enteredby = enteredby
                    myLineItem.trans_id = myCreditTrans.trans_id
                    myLineItem.InsertRecord(co_id, site_id, enteredby)
                    myCreditTrans.UpdateRecord(co_id, site_id, enteredby)

                    If myCreditTrans.balance = 0 Then Exit For
                Next
            Else
                Return False
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::P3LineItem_Post::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Reverses one transaction. It undoes the transaction's credit matches through Line_Item and
    ''' sets it to tranReversed. It then undoes the GL side by voiding a check or journal, or by
    ''' posting a mirror journal. A transaction marked deposited, unless it is an NSF fee, is
    ''' refused with a message box and nothing changes.
    ''' </summary>
    Public Function TransReversalCredit(ByVal trans_id As String, ByVal site_id As Long, ByVal co_id As String, ByVal enteredby As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim myTrans As New clstrans
            myTrans.trans_id = trans_id
            myTrans.GetRecord(co_id, site_id, enteredby)

            If myTrans.deposited = True And Not myTrans.trans_code = P3TransType.NSF_Fee_Charge Then
                MsgBox("This transaction cannot be reversed at this time. If this is a payment, it might have already been deposited.", MsgBoxStyle.Critical, "Property3 Message")
                Exit Function
            End If

            ' For a credit, each line item it wrote is undone, newest first. The amount goes back
            ' onto the paid debit, and the credit's own balance moves back down: -200 after paying
            ' 300 returns to -500.
            If myTrans.effect = tranCredit Then
                Dim strSQL As String
                Dim dTable As DataTable
                strSQL = "SELECT amount ,beneficiary_trans_id FROM Line_Item WHERE  site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and trans_id = '" & SqlText(trans_id) & "' Order by  creationdate desc"
                dTable = myData.GetDataTable(strSQL)
                If dTable.Rows.Count > 0 Then
                    For Each row As DataRow In dTable.Rows
                        Dim myDebitTrans As New clstrans
                        myDebitTrans.trans_id = CStr(row.Item("beneficiary_trans_id"))
                        myDebitTrans.GetRecord(co_id, site_id, enteredby)
                        myDebitTrans.balance = myDebitTrans.balance + row.Item("amount")
                        myDebitTrans.UpdateRecord(co_id, site_id, enteredby)
                        myTrans.balance = myTrans.balance - row.Item("amount")
                        myTrans.UpdateRecord(co_id, site_id, enteredby)
                    Next
                End If
            ElseIf myTrans.effect = tranDebit Then
                Dim strSQL As String
                Dim dTable As DataTable
                ' For a debit, the line items that paid it are found by beneficiary_trans_id. Each
                ' paying credit has the amount subtracted, which reopens that much of the credit.
                strSQL = "SELECT amount,trans_id FROM Line_Item WHERE  site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and beneficiary_trans_id = '" & SqlText(trans_id) & "' Order By creationdate desc"
                dTable = myData.GetDataTable(strSQL)
                If dTable.Rows.Count > 0 Then
                    For Each row As DataRow In dTable.Rows
                        Dim myCreditTrans As New clstrans
                        myCreditTrans.trans_id = CStr(row.Item("trans_id"))

                        myCreditTrans.GetRecord(co_id, site_id, enteredby)
                        myCreditTrans.balance = myCreditTrans.balance - row.Item("amount")
                        myCreditTrans.UpdateRecord(co_id, site_id, enteredby)
                        myTrans.balance = myTrans.balance - row.Item("amount")
                        myTrans.UpdateRecord(co_id, site_id, enteredby)
                    Next
                End If
            End If

            ' Both status fields get the same id; the balance stays as adjusted above.
            myTrans.status_code = P3TransStatus.tranReversed
            myTrans.trans_status_id = GetStatusIDByTranCode(myTrans.status_code, site_id, co_id)
            myTrans.status_id = GetStatusIDByTranCode(myTrans.status_code, site_id, co_id)
            myTrans.UpdateRecord(co_id, site_id, enteredby)

            If myTrans.effect = P3Logic.clsBusinessLogic.tranDebit Then
                ' A tenant refund check is undone by voiding the register item whose voucher
                ' number equals the journal id. The call ends there, skipping the journal void
                ' below.
                If myTrans.trans_code = P3TransType.Tenant_Refund_Check Then

                    '''-----------need to reverse cash payments----------------------------------------
                    If myTrans.journal_id.Trim.Length > 0 Then
                        Dim myGLM As New GLLogic.GLLogic
                        Dim myReg As New GLLogic.clsregister
                        myReg.register_id = myGLM.GetRegisterIDByVoucherNumber(co_id, myTrans.journal_id)
                        myReg.GetRecord(co_id, enteredby)
                        myGLM.VoidRegisterItem(co_id, myReg.register_id, enteredby)
                        Exit Function
                    End If
                    '''-------------------------------------------------------------
                End If

                ' Any other debit with a journal has that journal voided.
                If myTrans.journal_id.Trim.Length > 0 Then
                    Dim myGL As New GLLogic.GLLogic
                    myGL.VoidJournalEntry(co_id, myTrans.journal_id, enteredby)
                End If


            ElseIf myTrans.trans_code = P3TransType.Misc_Credit Then
                ' A misc credit is undone by a new journal dated today that debits accounts
                ' receivable and credits misc expense, the mirror of the one ProcessTrans wrote.
                Dim lineItems
                lineItems = New Collection
                Dim myGLLogic As New GLLogic.GLLogic

                Dim myGL As New GLLogic.clsgl_trx
                myGL.account_code = GLLogic.GLLogic.Accounts_Receivable_Asset_Account
                myGL.debit = Math.Abs(myTrans.credit)
                myGL.credit = 0
                myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                lineItems.Add(myGL)
                myGL = New GLLogic.clsgl_trx
                myGL.account_code = GLLogic.GLLogic.Misc_Expense_Account
                myGL.debit = 0
                myGL.credit = Math.Abs(myTrans.credit)
                myGL.note = myGLLogic.GLAccountDescription(co_id, myGL.account_code)
                lineItems.Add(myGL)
                Dim myJrn As GLLogic.clsjournal
                myJrn = myGLLogic.AddJournalEntry(co_id, "P3 Auto Journal: Misc Tenant Credit Reversal: " & myTrans.trans_id, Now.ToShortDateString, enteredby, lineItems, myTrans.trans_id, "")


            ElseIf myTrans.effect = P3Logic.clsBusinessLogic.tranDeposit Then
                ' A deposit refund puts the original deposit, found through the id kept in
                ' reference, back to normal status and voids the register item for its check.
                ' Without a reference, nothing further happens.
                If myTrans.trans_code = P3TransType.Security_Deposit_Refund Then

                    If myTrans.reference.Trim.Length > 0 Then
                        Dim myOriginalTrans As New clstrans
                        myOriginalTrans.trans_id = myTrans.reference
                        myOriginalTrans.GetRecord(co_id, site_id, enteredby)
                        myOriginalTrans.status_code = P3TransStatus.tranNormal
                        myOriginalTrans.trans_status_id = GetStatusIDByTranCode(myOriginalTrans.status_code, site_id, co_id)
                        myOriginalTrans.status_id = GetStatusIDByTranCode(myOriginalTrans.status_code, site_id, co_id)
                        myOriginalTrans.UpdateRecord(co_id, site_id, enteredby)

                        If myTrans.journal_id.Trim.Length > 0 Then
                            Dim myGLM As New GLLogic.GLLogic
                            Dim myReg As New GLLogic.clsregister
                            myReg.register_id = myGLM.GetRegisterIDByVoucherNumber(co_id, myTrans.journal_id)
                            myReg.GetRecord(co_id, enteredby)
                            myGLM.VoidRegisterItem(co_id, myReg.register_id, enteredby)
                        End If

                    End If
                End If
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::TransReversalCredit::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns the status's description, or an empty string when the id is unknown.
    ''' </summary>
    Public Function GetTranStatusDescByID(ByVal trans_status_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select description from trans_status where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and trans_status_id = '" & SqlText(trans_status_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetTranStatusDescByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetOwnerTypeCodeByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Vendors are matched by company only; returns an empty string when none matches.
    ''' </summary>
    Public Function GetVendorNameByID(ByVal vendor_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select company_name from vendor where co_id ='" & SqlText(co_id) & "' and vendor_id = '" & SqlText(vendor_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetVendorNameByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTranStatusDescByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' The owner's name is joined in SQL as first name, a space and last name, and matched by
    ''' company only.
    ''' </summary>
    Public Function GetOwnerNameByID(ByVal owner_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select first_name + ' ' + last_name from owner where co_id ='" & SqlText(co_id) & "' and owner_id = '" & SqlText(owner_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetOwnerNameByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetOwnerNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Bank accounts are matched by company; site_id is not used in the query.
    ''' </summary>
    Public Function GetBankAccountNameByID(ByVal bank_account_id As String, ByVal site_id As Long, ByVal co_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select account_name from bank_account where co_id ='" & SqlText(co_id) & "' and bank_account_id = '" & SqlText(bank_account_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetBankAccountNameByID = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetBankAccountNameByID::", ex)
        End Try
    End Function

    ''' <summary>
    ''' report_id is converted with CLng, so non-numeric text throws. The report table is not
    ''' filtered by company or site.
    ''' </summary>
    Public Function GetReportFilename(ByVal report_id As String) As String
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select filename from p3_report where report_id = " & CLng(report_id)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return ""
            End If
            GetReportFilename = dTable.Rows(0).Item(0)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetReportFilename::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True only when no_site_id holds a true value; a missing report, NULL or false gives
    ''' False.
    ''' </summary>
    Public Function GetReportSiteIndicator(ByVal report_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select no_site_id from p3_report where report_id = " & CLng(report_id)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return False
            End If
            If IsDBNull(dTable.Rows(0).Item(0)) Then
                Return False
            End If

            If dTable.Rows(0).Item(0) Then
                Return True
            End If

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetReportSiteIndicator::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Sums cost over the work order's activity rows. With no activities the SUM is NULL, and 0 is
    ''' returned.
    ''' </summary>
    Public Function GetTotalWorkOrderCost(ByVal job_id As String, ByVal site_id As Long, ByVal co_id As String) As Decimal
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select sum(cost) as total from job_activity where site_id = " & CStr(site_id) & " and co_id ='" & SqlText(co_id) & "' and job_id = '" & SqlText(job_id) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return CDec("")
            End If
            If IsDBNull(dTable.Rows(0).Item(0)) Then
                Return 0
            Else
                Return dTable.Rows(0).Item(0)
            End If

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::GetTotalWorkOrderCost::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Returns True when no property in the site and company uses this unit_code.
    ''' </summary>
    Public Function UnitCodeDoesNotExist(ByVal unit_code As String, ByVal site_id As Long, ByVal co_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select count(*) as Total from property where site_id = " & site_id & " and co_id ='" & SqlText(co_id) & "' and unit_code = '" & SqlText(unit_code) & "'"
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return True
            Else
                If dTable.Rows(0).Item(0) > 0 Then
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::UnitCodeDoesNotExist::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Clears the target site's cloned lists with RemoveClonedSiteData, then runs a stored
    ''' procedure that copies the lists from one site to the other. An exception from either step is
    ''' swallowed, so callers get no sign of failure.
    ''' </summary>
    Public Sub CloneSiteSettings(ByVal CopyFromSiteID As Integer, ByVal CopyToSiteID As Integer, ByVal co_id As String)
        Try
            RemoveClonedSiteData(CopyToSiteID, co_id)
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            strSQL = "exec p3_ui_clone_site_lists " & CopyFromSiteID & "," & CopyToSiteID & ",'" & SqlText(co_id) & "'"
            myData.ExecuteSQL(strSQL)
        Catch ex As Exception
        End Try

    End Sub

    ''' <summary>
    ''' Runs the delete procedure for the site's cloned lists. Unlike CloneSiteSettings, this method
    ''' rethrows failures.
    ''' </summary>
    Public Sub RemoveClonedSiteData(ByVal SiteID As Integer, ByVal co_id As String)
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            strSQL = "exec p3_ui_delete_cloned_site_lists " & SiteID & ",'" & SqlText(co_id) & "'"
            myData.ExecuteSQL(strSQL)
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::RemoveClonedSiteData::", ex)
        End Try
    End Sub

    ''' <summary>
    ''' Re-derives a tenant's status from the lease table. Only tenants in statusOnLease,
    ''' statusProspect, statusNew or statusCosigner are examined, and others are left alone. Changes
    ''' are saved with SYSTEM_ID as the editor, and a Nothing tenant returns at once.
    ''' </summary>
    Public Function FixTenantStatusAccordingly(ByVal myTenant As clstenant, ByVal site_id As Long, ByVal co_id As String) As String
        Try

            Dim myData As New P3DataLib.classDataLib(ConnectionString)

            If myTenant Is Nothing Then Exit Function

            If myTenant.tenant_status_code = P3TenantStatus.statusOnLease Or myTenant.tenant_status_code = P3TenantStatus.statusProspect Or myTenant.tenant_status_code = P3TenantStatus.statusNew Then
                ' Counts active leases by tenant_id only, across all sites and companies; a
                ' positive count sets statusOnLease.
                Dim strSQL As String = "select count(*) as total from lease where lease_status_code  = 100 AND tenant_id = '" & SqlText(myTenant.tenant_id) & "'"
                Dim dTable As DataTable
                dTable = myData.GetDataTable(strSQL)
                If dTable.Rows.Count < 1 Then
                    myTenant.tenant_status_code = P3TenantStatus.statusProspect
                    myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
                    myTenant.UpdateRecord(co_id, site_id, SYSTEM_ID)
                    Exit Function
                End If
                If IsDBNull(dTable.Rows(0).Item(0)) Then
                    myTenant.tenant_status_code = P3TenantStatus.statusProspect
                    myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
                    myTenant.UpdateRecord(co_id, site_id, SYSTEM_ID)
                    Exit Function
                End If
                If dTable.Rows(0).Item(0) > 0 Then
                    myTenant.tenant_status_code = P3TenantStatus.statusOnLease
                    myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
                    myTenant.UpdateRecord(co_id, site_id, SYSTEM_ID)
                    Exit Function
                End If

            ElseIf myTenant.tenant_status_code = P3TenantStatus.statusCosigner Then
                ' For a cosigner, the count is on the lease's cosigner_id column, and a positive
                ' count leaves the status as it is.
                Dim strSQL As String = "select count(*) as total from lease where lease_status_code  = 100 AND cosigner_id = '" & SqlText(myTenant.tenant_id) & "'"
                Dim dTable As DataTable
                dTable = myData.GetDataTable(strSQL)
                If dTable.Rows.Count < 1 Then
                    myTenant.tenant_status_code = P3TenantStatus.statusProspect
                    myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
                    myTenant.UpdateRecord(co_id, site_id, SYSTEM_ID)
                    Exit Function
                End If
                If IsDBNull(dTable.Rows(0).Item(0)) Then
                    myTenant.tenant_status_code = P3TenantStatus.statusProspect
                    myTenant.tenant_status_id = GetTenantStatusIDByCode(myTenant.tenant_status_code, site_id, co_id)
                    myTenant.UpdateRecord(co_id, site_id, SYSTEM_ID)
                    Exit Function

                ElseIf dTable.Rows(0).Item(0) > 0 Then
                    Exit Function
                End If
            End If

        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::FixTenantStatusAccordingly::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Posts every missed period of each recurring charge still before its expiration, up to but
    ''' not including today, writing each posted date back as last_trans_date. Any exception ends the
    ''' whole run silently. A charge ProcessTrans rejects by message just posts nothing for that
    ''' period.
    ''' </summary>
    Public Function RunAllRecurringItems(ByVal co_id As String, ByVal site_id As Integer)
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            ' Selects the company and site's charges whose next due date, last_trans_date plus
            ' billing_frequency days, is still before expiration_date.
            strSQL = "select * from recurring_charge where dateadd(day,billing_frequency,last_trans_date) < expiration_date and co_id ='" & SqlText(co_id) & "' and site_id =" & site_id
            Dim dTable As DataTable
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then Exit Function

            For Each row As DataRow In dTable.Rows
                Dim sProrate As Decimal
                Dim dPostDate As Date
                '''need to account for first posting condition here
                dPostDate = DateAdd(DateInterval.Day, CDbl(row.Item("billing_frequency")), CDate(row.Item("last_trans_date")))
                ' A computed date in year 1900 is treated as the first posting, which starts from
                ' the charge's creationdate instead.
                If dPostDate.Year = "1900" Then
                    dPostDate = CDate(row.Item("creationdate"))
                End If

                Dim I As Integer = 0
                ' Catches up on missed periods in one run: with frequency 30 and a last posting 90
                ' days ago, it posts for 60 and for 30 days ago.
                Do While dPostDate < row.Item("expiration_date") And dPostDate < Now.ToShortDateString
                    ' The charge's id goes in as the reference. Enteredby, bank account, NSF id
                    ' and rent month are passed empty.
                    ProcessTrans(co_id, site_id, row.Item("tenant_id").ToString, row.Item("trans_code").ToString, "", CDec(row.Item("amount")), dPostDate, row.Item("recurring_charge_id"), "recurring transaction ID ref: " & row.Item("recurring_charge_id"), row.Item("property_id").ToString, row.Item("lease_id").ToString, "", "", "", "")
                    ' last_trans_date is saved after each period, so a failure midway does not
                    ' post the completed periods again on the next run.
                    strSQL = "update recurring_charge set last_trans_date = '" & CStr(dPostDate) & "' where recurring_charge_id ='" & SqlText(row.Item("recurring_charge_id") & "") & "'"
                    myData.ExecuteSQL(strSQL)
                    dPostDate = DateAdd(DateInterval.Day, CDbl(row.Item("billing_frequency")), dPostDate)
                    I = I + 1
                Loop

            Next
            Exit Function
        Catch ex As Exception
        End Try

    End Function

    ''' <summary>
    ''' Copies the property's address and grace_days to the tenant of each lease the stored
    ''' procedure returns for the property; cosigners are not updated here. A failure is rethrown
    ''' wrapped.
    ''' </summary>
    Public Sub ReplicatePropertyAddressToLeaseHolders(ByVal co_id As String, ByVal site_id As Integer, ByVal myProperty As clsproperty, ByVal enteredby As String)
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim str As String = "exec p3_ui_get_property_leases '" & SqlText(co_id) & "'," & site_id & ",'" & SqlText(myProperty.property_id) & "'"
            Dim rs As DataTable
            rs = myData.GetDataTable(str)
            If rs.Rows.Count < 1 Then Exit Sub
            For Each row As DataRow In rs.Rows
                Dim myLease As New clslease
                Dim myTenant As New clstenant
                myLease.lease_id = row.Item("lease_id")
                myLease.GetRecord(co_id, site_id, enteredby)
                myTenant.tenant_id = myLease.tenant_id
                myTenant.GetRecord(co_id, site_id, enteredby)
                myTenant.address = myProperty.address
                myTenant.city = myProperty.city
                myTenant.grace_period = myProperty.grace_days
                myTenant.state = myProperty.state
                myTenant.zip = myProperty.zip
                myTenant.UpdateRecord(co_id, site_id, enteredby)
            Next
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::ReplicatePropertyAddressToLeaseHolders::", ex)
        End Try
    End Sub

    ''' <summary>
    ''' account_code is converted with CLng, so non-numeric text throws. Codes are matched per
    ''' company.
    ''' </summary>
    Public Function AccountCodeDoesNotExist(ByVal account_code As String, ByVal site_id As Long, ByVal co_id As String) As Boolean
        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            strSQL = "select count(*) as Total from account where co_id ='" & SqlText(co_id) & "' and account_code = " & CLng(account_code)
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return True
            Else
                If dTable.Rows(0).Item(0) > 0 Then
                    Return False
                Else
                    Return True
                End If
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::AccountCodeDoesNotExist::", ex)
        End Try
    End Function

    ''' <summary>
    ''' Suggests the next free account code for a type. The search starts above the x300 point of
    ''' the type's range, and the result is one past the highest code found there. Expense codes
    ''' 6301 and 6305 give 6306, and none above 6300 gives 6301. A type not in the list leaves
    ''' strStart at 0.
    ''' </summary>
    Public Function NextUserAccountCodeByType(ByVal AccountType As String, ByVal site_id As Long, ByVal co_id As String) As Long

        'ASSET: 1000 - 1999
        'EQUITY: 3000 - 3999
        'LIABILITY: 2000 - 2999
        'EXPENSE: 6000 - 6999
        'INCOME: 4000 - 4999

        Try
            Dim myData As New P3DataLib.classDataLib(ConnectionString)
            Dim strSQL As String
            Dim dTable As DataTable
            Dim strStart As Long
            Select Case AccountType
                Case "Asset"
                    strStart = 1300
                Case "Equity"
                    strStart = 3300
                Case "Expense"
                    strStart = 6300
                Case "Income"
                    strStart = 4300
                Case "Liability"
                    strStart = 2300
            End Select
            strSQL = "select max(account_code) from account where account_type = '" & SqlText(AccountType) & "' and co_id ='" & SqlText(co_id) & "' and account_code > " & strStart
            dTable = myData.GetDataTable(strSQL)
            If dTable.Rows.Count < 1 Then
                Return strStart + 1
            Else
                ' A NULL maximum, meaning no codes above the start, becomes an empty string when
                ' joined with "", which is how that case is detected.
                If Len(dTable.Rows(0).Item(0) & "") < 1 Then
                    Return strStart + 1
                Else
                    Return dTable.Rows(0).Item(0) + 1
                End If
            End If
        Catch ex As Exception
            Throw New Exception("clsBusinessLogicLogic::NextUserAccountCodeByType::", ex)
        End Try
    End Function

End Class
