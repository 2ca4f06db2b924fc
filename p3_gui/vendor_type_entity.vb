' Declares the shared numeric codes used across the UI (report identifiers, positions of
' serial-record and tenant-import fields, tenant statuses and types, transaction types, user
' types, service return codes, combo blank-entry options and record modes), and the list window
' for vendor types. The window loads its rows on Load, filtered to the current site and company,
' after making sure the company id has been fetched. Delete, New, Detail and double-click pass the
' selected row's key column and the entity name to shared helpers. The list is reloaded after a
' successful delete, on Refresh, and each time the window is activated. The blnDeleting flag links
' delete and activation so that closing the confirmation prompt does not start a reload while the
' delete is under way.
Partial Module P3_UI_Module
    ''' <summary>
    ''' Every member has an explicit value, so the numbers are not consecutive: 1051, 1079, 1080,
    ''' the range 1093 to 1103 and 1108 are unassigned. Reordering members leaves each name's value
    ''' unchanged.
    ''' </summary>
    Public Enum P3Reports
        Accrual_Balance_Sheet = 1001
        Aged_Receivables = 1002
        Amenity_Listing = 1003
        Amenity_Listing_By_Property = 1004
        appliance = 1005
        Audit_Users = 1006
        Audit_Property = 1007
        Audit_Reversal = 1008
        Audit_Tenants = 1009
        Audit_Transaction_Entry = 1010
        Audit_Sytems_Trail = 1011
        Balance_Due = 1012
        Bank_Deposit = 1013
        bank_account = 1014
        Brand = 1015
        Cash_Balance_Sheet = 1016
        Cash_Flow_Statement = 1017
        Cash_Summary = 1018
        Charges_Breakdown = 1019
        Charges_Paid = 1020
        Chart_of_Accounts = 1021
        Delinquencies = 1022
        Deposit_Tickets = 1023
        Individual_Unit_Profit_Loss = 1024
        job_type = 1025
        Journal_Listings = 1026
        Lease_Expiration = 1027
        Lease_Termination_Reasons = 1028
        lease_status = 1029
        lease_type = 1030
        line_item = 1031
        Monthly_rent_By_Property = 1032
        Monthly_rent_by_tenant = 1033
        Move_In_Move_Out = 1034
        notes_by_owner = 1035
        notes_by_property = 1036
        notes_by_tenant = 1037
        notes_by_vendor = 1038
        owner = 1039
        p_manager = 1040
        parking_garage_by_assignment = 1041
        payment_type = 1042
        priority_type = 1043
        Profit_and_Loss_Accrual = 1044
        Property_by_Lease = 1045
        Property_Listing = 1046
        Property_Status = 1047
        property_amenity = 1048
        property_owner = 1049
        property_type = 1050
        Receivables_Summary = 1052
        recurring_charge_by_owner = 1053
        recurring_charge_by_property = 1054
        recurring_charge_by_tenant = 1055
        recurring_charge_by_vendor = 1056
        referral_type = 1057
        relationship_type = 1058
        Rent_By_Property = 1059
        Rent_Due_by_Lease = 1060
        Rent_Roll = 1061
        Rental_Unit_Profit_Loss = 1062
        Security_Deposits = 1063
        Site = 1064
        tenant_statement = 1065
        technician = 1066
        Tenant_Pet_Listing = 1067
        Tenant_Birhtdays = 1068
        Tenant_Listing = 1069
        tenant_occupant_by_tenant = 1070
        Tenant_Receipt = 1071
        tenant_status = 1072
        tenant_type = 1073
        termination_type = 1074
        trans_status = 1075
        trans_type = 1076
        transaction_listings = 1077
        Transaction_Summary = 1078
        Users = 1081
        Vacancy_Report = 1082
        Vendor_Listing = 1083
        vendor_type = 1084
        Work_order_by_property = 1085
        Work_Order_by_Status = 1086
        Work_order_by_technician = 1087
        Work_Order_By_Tenant = 1088
        Work_order_by_vendor = 1089
        Work_Order_History = 1090
        Work_Order_Ticket = 1091
        single_tenant_statement = 1092
        Balance_Sheet = 1104
        Income_Statement = 1105
        Owner_Equity_Statement = 1106
        Trial_Balance = 1107
        Voucher_Check = 1109
        Standard_Check = 1110
        Other_Check = 1111
        Voucher_Check_MICR = 1112
        Standard_Check_MICR = 1113
        Other_Check_MICR = 1114
    End Enum
    ''' <summary>
    ''' Values run from 0 to 17 with no gaps, so each name maps to a fixed zero-based position.
    ''' </summary>
    Public Enum P3SerialFields
        co_id = 0
        order_number = 1
        address = 2
        max_units = 3
        machine_name = 4
        city = 5
        state = 6
        zip = 7
        phone = 8
        datestamp = 9
        company = 10
        expiration_date = 11
        email = 12
        MinGLUnits = 13
        GLModuleOn = 14
        TSOn = 15
        BackupOn = 16
        Branding_Title = 17
    End Enum
    ''' <summary>
    ''' Numbered 0 to 11 with no gaps in declaration order, so each name maps to a zero-based field
    ''' position; for example, SocialSecurity is 4 and SecurityDepositPaid is 11.
    ''' </summary>
    Public Enum P3TenantImport
        FirstName = 0
        MI = 1
        LastName = 2
        DateOfBirth = 3
        SocialSecurity = 4
        Phone = 5
        UnitCode = 6
        Move_in = 7
        Move_out = 8
        Rent = 9
        BalanceForward = 10
        SecurityDepositPaid = 11
    End Enum
    ''' <summary>
    ''' Status codes run 100 to 109, well apart from the 100 and 200 used by P3TenantType.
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
    Public Enum P3TenantType
        Residential = 100
        Commercial = 200
    End Enum
    ''' <summary>
    ''' Members are declared out of numeric order: tranBankBatchDeposit (9148) comes first, and
    ''' tranRent_Charge (9001) follows tranMisc_Charge (9002). Only the explicit numbers matter when
    ''' converting to and from these values.
    ''' </summary>
    Public Enum P3TransType
        tranBankBatchDeposit = 9148
        tranTenant_Payment = 9000
        tranMisc_Charge = 9002
        tranRent_Charge = 9001
        tranParking_Charge = 9003
        tranCleaning_Charge = 9004
        tranLaundry_Charge = 9005
        tranVending_Commission = 9006
        tranLate_Payment_Charge = 9007
        tranNSF_Fee_Charge = 9008
        tranRepair_Charge = 9009
        tranApplication_Fee = 9010
        tranPro_rated_Rent_Charge = 9011
        tranSecurity_Deposit = 9012
        tranPet_Deposit = 9013
        tranKey_Deposit = 9014
        tranMisc_Credit = 9015
        tranSubsidized_Rent_Charge = 9016
        tranSubsidized_Payment = 9017
        tranInterest_Charge = 9018
        tranElectricity_Charge = 9019
        tranWater_Charge = 9020
        tranGas_Charge = 9021
        tranNSF_Reversal_Charge = 9023
        Security_Deposit_Refund = 9022
        Tenant_Refund_Check = 9023
    End Enum
    Public Enum P3UserType
        Admin = 1000
        Technician = 1001
        StandardUser = 1002
        LimitedUser = 1003
        NoAccess = 1004
    End Enum
    Public Enum TSReturnCodes
        SUCCESS = 1000
        UNKNOWN_COMMAND = 1001
        REQUIRED_PARAMS_MISSING = 1002
        INVALID_LOGIN = 1003
        INVALID_CREDIT_CARD_NUMBER = 1004
        INVALID_CREDIT_CARD_CODE = 1005
        INSUFFICIENT_FUNDS = 1006
    End Enum
    Public Enum comboBlankEntries
        sNoBlankLine = 0
        sNoneString = 1
        sAddNewString = 2
        sAddNewAndNoneStrings = 3
        sManuallySetMoveout = 4
    End Enum
    Public Enum p3RecordMode
        modeNew = 1
        modeExisting = 2
    End Enum
End Module


#Region "vendor_type Stuff"
Partial Public Class vendor_typeList

    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()

        'Add any initialization after the InitializeComponent() call

    End Sub

    ''' <summary>
    ''' Key column name, passed to the list loader and to the delete and detail helpers to identify
    ''' the selected rows; it can be changed through KeyName.
    ''' </summary>
    Public strKeyName As String = "vendor_type_id"
    Public strKeyName2 As String = ""
    ''' <summary>
    ''' Entity name passed to the delete, new-entry and detail helpers; the queries in
    ''' LoadMainListView name the vendor_type table directly rather than reading this field.
    ''' </summary>
    Public strEntity As String = "vendor_type"
    ''' <summary>
    ''' True from just before the delete prompt appears until the delete finishes, so Form_Activated
    ''' skips its reload when focus returns from the message box.
    ''' </summary>
    Private blnDeleting As Boolean = False
    ''' <summary>
    ''' The setter keeps the old value when given an empty string or Nothing, because Len returns 0
    ''' for both, so the key name cannot become empty through this property.
    ''' </summary>
    Public Property KeyName() As String
        Get
            KeyName = strKeyName
        End Get
        Set(ByVal Value As String)
            'ensure that the value set is not less than 1 characters
            If Len(Value) > 0 Then strKeyName = Value
        End Set
    End Property
    Private Sub vendor_typeList_Load(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles MyBase.Load
        ' Fetches the company id first when it is empty, because both queries in LoadMainListView
        ' filter on it.
        If Len(CoID) < 1 Then Load_Co_ID()
        LoadMainListView()
    End Sub
    Private Sub cmdClose_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdClose.Click
        Me.Close()
    End Sub
    Private Sub cmdDelete_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDelete.Click
        Try
            ' Set before MsgBox, because closing the prompt reactivates the form and would
            ' otherwise trigger a refresh in the middle of the delete.
            blnDeleting = True
            If MsgBox("Delete selected record (s) are you sure?", MsgBoxStyle.YesNo) = MsgBoxResult.Yes Then
                ' The list is reloaded only when the helper returns True; if the answer is No or
                ' the helper returns False, the rows are left as they are.
                If ListView_DeleteEntity(lvwvendor_type, Me, strKeyName, strEntity) Then LoadMainListView()
            End If
        Catch excpt As Exception
            UIErrorMessage(Me, excpt, "vendor_typeList_Load", "")
        Finally
            ' Cleared in Finally so that an exception or a No answer cannot leave activation
            ' reloads switched off.
            blnDeleting = False
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub cmdNew_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdNew.Click
        Try
            NewEntityScreen(Me, strEntity, False)
        Catch excpt As Exception
            UIErrorMessage(Me, excpt, "vendor_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Public Sub LoadMainListView()
        Try
            Dim l_dt As DataTable
            Dim strsql As String
            Dim p3dData As New P3DataLib.classDataLib(ConnectionString)
            Cursor.Current = Cursors.WaitCursor
            ' Selects the key column first, followed by every column of the table, limited to the
            ' current site and company. Single quotes in CoID are doubled so they stay inside the
            ' string literal.
            strsql = "select vendor_type_id,vendor_type.* from vendor_type" & " where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            LoadListView(lvwvendor_type, strsql, ImageList1, 0, 0, True, strKeyName, "", "", False)
            ' A second query with the same filter counts the rows for the total label, separately
            ' from the list load.
            strsql = "select count(*) as total from vendor_type" & " where site_id ='" & SiteID & "' and co_id ='" & Replace(CoID, "'", "''") & "'"
            l_dt = p3dData.GetDataTable(strsql)
            ' The column is aliased total but read as Total, which works because DataTable column
            ' lookup ignores case when only one column matches. A count always returns one row, so
            ' Rows(0) exists, and a count of 7 shows as "7 record(s)".
            lblTotal.Text = l_dt.Rows(0).Item("Total") & " record(s)"
            l_dt = Nothing
        Catch excpt As Exception
            UIErrorMessage(Me, excpt, "vendor_typeList_Load", "")
        Finally
            ' Restored in Finally so the wait cursor set above does not remain after a failed
            ' query.
            Cursor.Current = Cursors.Default
        End Try
    End Sub

    Private Sub cmdDetail_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdDetail.Click
        Try
            ' Works from the list's current selection and the key column name, the same pair the
            ' delete helper receives.
            View_Entity_Details(lvwvendor_type, Me, strKeyName, strEntity, MdiParent, "")
        Catch excpt As Exception
            UIErrorMessage(Me, excpt, "vendor_typeList_cmdNew_Click", "")
        Finally
            Cursor.Current = Cursors.Default
        End Try
    End Sub
    Private Sub lvwvendor_type_SelectedIndexChanged(ByVal sender As System.Object, ByVal e As System.EventArgs)
    End Sub
    Private Sub TabPage1_PropertyChanged(ByVal page As Crownwood.Magic.Controls.TabPage, ByVal prop As Crownwood.Magic.Controls.TabPage.Property, ByVal oldValue As Object) Handles TabPage1.PropertyChanged
    End Sub
    Private Sub lvwvendor_type_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwvendor_type.Click
    End Sub
    Private Sub lvwvendor_type_DoubleClick(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles lvwvendor_type.DoubleClick
        ' Passing Nothing for the event arguments has no effect, because cmdDetail_Click does not
        ' read them.
        cmdDetail_Click(Me, Nothing)
    End Sub
    Private Sub cmdRefresh_Click(ByVal sender As System.Object, ByVal e As System.EventArgs) Handles cmdRefresh.Click
        LoadMainListView()
    End Sub
    Private Sub vendor_typeList_KeyPress(ByVal sender As Object, ByVal e As System.Windows.Forms.KeyPressEventArgs) Handles MyBase.KeyPress
        Form_KeyPress_Handler(Me, sender, e)
    End Sub
    ''' <summary>
    ''' Each time this window becomes active, except while a delete is in progress, it reloads the list, so vendor types added, edited
    ''' or deleted in another window show here when focus returns. Errors are reported rather
    ''' than raised from the event.
    ''' </summary>
    Private Sub Form_Activated(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Activated
        Try
            ' PerformClick goes through cmdRefresh_Click, so activation and the Refresh button
            ' reload the list by the same path.
            If Not blnDeleting Then cmdRefresh.PerformClick()
        Catch excpt As Exception
            UIErrorMessage(Me, excpt, "Form_Activated", "")
        End Try
    End Sub
End Class
#End Region
