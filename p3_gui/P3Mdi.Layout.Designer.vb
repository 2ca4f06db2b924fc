Partial Public Class P3Mdi
    Inherits System.Windows.Forms.Form
#Region " Windows Form Designer generated code "

    'NOTE: The following procedure is required by the Windows Form Designer
    'It can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    <System.Diagnostics.DebuggerStepThrough()> Private Sub InitializeComponent()
        Me.components = New System.ComponentModel.Container
        Dim resources As System.Resources.ResourceManager = New System.Resources.ResourceManager(GetType(P3Mdi))
        Me.MainMenu1 = New C1.Win.C1Command.C1MainMenu
        Me.CommandHolder = New C1.Win.C1Command.C1CommandHolder
        Me.sub_MenuItem1 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuChangeSite = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuChangeSite = New C1.Win.C1Command.C1Command
        Me.mnuLogOff = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuLogOff = New C1.Win.C1Command.C1Command
        Me.MenuItem17 = New C1.Win.C1Command.C1CommandLink
        Me.mnuChangePWD = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuChangePWD = New C1.Win.C1Command.C1Command
        Me.MenuItem41 = New C1.Win.C1Command.C1CommandLink
        Me.mnuImportData = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuImportData = New C1.Win.C1Command.C1Command
        Me.MenuItem30 = New C1.Win.C1Command.C1CommandLink
        Me.mnuUpgrageUnits = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuUpgrageUnits = New C1.Win.C1Command.C1Command
        Me.MenuItem26 = New C1.Win.C1Command.C1CommandLink
        Me.mnuVPNBackup = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuVPNBackup = New C1.Win.C1Command.C1Command
        Me.mnuShoppingCart = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuShoppingCart = New C1.Win.C1Command.C1Command
        Me.MenuItem37 = New C1.Win.C1Command.C1CommandLink
        Me.mnuExit = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuExit = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem4 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuReminder = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuReminder = New C1.Win.C1Command.C1Command
        Me.mnuSearch = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuSearch = New C1.Win.C1Command.C1Command
        Me.MenuItem8 = New C1.Win.C1Command.C1CommandLink
        Me.mnuManProperties = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuManProperties = New C1.Win.C1Command.C1Command
        Me.mnuManTenants = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuManTenants = New C1.Win.C1Command.C1Command
        Me.mnuRR = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRR = New C1.Win.C1Command.C1Command
        Me.mnuWorkOrders = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuWorkOrders = New C1.Win.C1Command.C1Command
        Me.MenuItem7 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink1 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPostTrans = New C1.Win.C1Command.C1Command
        Me.mnuManageRentCharges = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuManageRentCharges = New C1.Win.C1Command.C1Command
        Me.mnuRecurChargManager = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRecurChargManager = New C1.Win.C1Command.C1Command
        Me.C1MailMerge = New C1.Win.C1Command.C1CommandLink
        Me.cmdMailMerge = New C1.Win.C1Command.C1Command
        Me.MenuItem19 = New C1.Win.C1Command.C1CommandLink
        Me.mnuLeaseWiz = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuLeaseWiz = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem45 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuPostTrans = New C1.Win.C1Command.C1CommandLink
        Me.mnuBankDeposits = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuBankDeposits = New C1.Win.C1Command.C1Command
        Me.MenuItem48 = New C1.Win.C1Command.C1CommandLink
        Me.mnuBankAccounts = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuBankAccounts = New C1.Win.C1Command.C1Command
        Me.mnuWriteChecks = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuWriteChecks = New C1.Win.C1Command.C1Command
        Me.mnuCheckRegister = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuCheckRegister = New C1.Win.C1Command.C1Command
        Me.mnuPrintChecks = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPrintChecks = New C1.Win.C1Command.C1Command
        Me.mnuBankReconcilliation = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuBankReconcilliation = New C1.Win.C1Command.C1Command
        Me.MenuItem47 = New C1.Win.C1Command.C1CommandLink
        Me.mnuEnterBills = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuEnterBills = New C1.Win.C1Command.C1Command
        Me.mnuPayBills = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPayBills = New C1.Win.C1Command.C1Command
        Me.MenuItem53 = New C1.Win.C1Command.C1CommandLink
        Me.mnuChartofAccount = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuChartofAccount = New C1.Win.C1Command.C1Command
        Me.mnuPostToGL = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPostToGL = New C1.Win.C1Command.C1Command
        Me.mnuGeneralLedger = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuGeneralLedger = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem28 = New C1.Win.C1Command.C1CommandMenu
        Me.sub_MenuItem2 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuProperties = New C1.Win.C1Command.C1CommandLink
        Me.mnuTenants = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem13 = New C1.Win.C1Command.C1CommandLink
        Me.mnuVendors = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuVendors = New C1.Win.C1Command.C1Command
        Me.MenuItem21 = New C1.Win.C1Command.C1CommandLink
        Me.mnuTransactionType = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTransactionType = New C1.Win.C1Command.C1Command
        Me.MenuItem29 = New C1.Win.C1Command.C1CommandLink
        Me.mnuSites = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuSites = New C1.Win.C1Command.C1Command
        Me.mnuSystemSettings = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuSystemSettings = New C1.Win.C1Command.C1Command
        Me.MenuItem3 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink3 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_SetupLetters = New C1.Win.C1Command.C1Command
        Me.mnUserLogins = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnUserLogins = New C1.Win.C1Command.C1Command
        Me.MenuItem23 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem27 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem27 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuPaymentType = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPaymentType = New C1.Win.C1Command.C1Command
        Me.mnuLeaseType = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuLeaseType = New C1.Win.C1Command.C1Command
        Me.MenuItem49 = New C1.Win.C1Command.C1CommandLink
        Me.mnuPManagers = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuPManagers = New C1.Win.C1Command.C1Command
        Me.mnuOwner = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuOwner = New C1.Win.C1Command.C1Command
        Me.mnuAmenities = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuAmenities = New C1.Win.C1Command.C1Command
        Me.mnuTenantTypes = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTenantTypes = New C1.Win.C1Command.C1Command
        Me.MenuItem51 = New C1.Win.C1Command.C1CommandLink
        Me.mnuParkingGarages = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuParkingGarages = New C1.Win.C1Command.C1Command
        Me.mnuTenantReferralType = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTenantReferralType = New C1.Win.C1Command.C1Command
        Me.MenuItem50 = New C1.Win.C1Command.C1CommandLink
        Me.mnuTechnicians = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTechnicians = New C1.Win.C1Command.C1Command
        Me.mnuAppliances = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuAppliances = New C1.Win.C1Command.C1Command
        Me.mnuApplianceTypes = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuApplianceTypes = New C1.Win.C1Command.C1Command
        Me.mnuApplianceBrand = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuApplianceBrand = New C1.Win.C1Command.C1Command
        Me.mnuTaskTypes = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTaskTypes = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem67 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTTenantStatements = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTenantStatements = New C1.Win.C1Command.C1Command
        Me.mnuRPTRReport = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRReport = New C1.Win.C1Command.C1Command
        Me.mnuRPTDelinqRR1022 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTDelinqRR1022 = New C1.Win.C1Command.C1Command
        Me.MenuItem70 = New C1.Win.C1Command.C1CommandLink
        Me.mnuRTenantList1069 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRTenantList1069 = New C1.Win.C1Command.C1Command
        Me.mnuRPTPropertyList1046 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPropertyList1046 = New C1.Win.C1Command.C1Command
        Me.MenuItem35 = New C1.Win.C1Command.C1CommandLink
        Me.mnuRPTLocations1064 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTLocations1064 = New C1.Win.C1Command.C1Command
        Me.mnuRPTUserLogins1081 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTUserLogins1081 = New C1.Win.C1Command.C1Command
        Me.MenuItem36 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem33 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem33 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTOccByTenant1070 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTOccByTenant1070 = New C1.Win.C1Command.C1Command
        Me.mnuRPTMoveinMoveout1034 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTMoveinMoveout1034 = New C1.Win.C1Command.C1Command
        Me.MenuItem31 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem31 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTTenantpetListing1067 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTenantpetListing1067 = New C1.Win.C1Command.C1Command
        Me.MenuItem11 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_MenuItem11 = New C1.Win.C1Command.C1Command
        Me.mnuRPTMonthlyRentByTenant1033 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTMonthlyRentByTenant1033 = New C1.Win.C1Command.C1Command
        Me.mnuRPTParkingAssignment1041 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTParkingAssignment1041 = New C1.Win.C1Command.C1Command
        Me.mnuRPTTenantBirthdays1068 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTenantBirthdays1068 = New C1.Win.C1Command.C1Command
        Me.MenuItem24 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem24 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuBalanceSheet = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuBalanceSheet = New C1.Win.C1Command.C1Command
        Me.mnuIncomeStatement = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuIncomeStatement = New C1.Win.C1Command.C1Command
        Me.mnuTrialBal = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuTrialBal = New C1.Win.C1Command.C1Command
        Me.mnuStmtOE = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuStmtOE = New C1.Win.C1Command.C1Command
        Me.mnuCashFlowStatement = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuCashFlowStatement = New C1.Win.C1Command.C1Command
        Me.MenuItem14 = New C1.Win.C1Command.C1CommandLink
        Me.mnuRPTTransactionListings1077 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTransactionListings1077 = New C1.Win.C1Command.C1Command
        Me.mnuRPTBankAccounts1014 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTBankAccounts1014 = New C1.Win.C1Command.C1Command
        Me.mnuRPTDepositTickets1023 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTDepositTickets1023 = New C1.Win.C1Command.C1Command
        Me.mnuRPTLineItems1031 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTLineItems1031 = New C1.Win.C1Command.C1Command
        Me.mnuRPTSecurityDeposits1063 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTSecurityDeposits1063 = New C1.Win.C1Command.C1Command
        Me.MenuItem18 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem18 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTPManagers1040 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPManagers1040 = New C1.Win.C1Command.C1Command
        Me.mnuRPTMonthlyRentByProperty1032 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTMonthlyRentByProperty1032 = New C1.Win.C1Command.C1Command
        Me.mnuRPTPropertyByowner1049 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPropertyByowner1049 = New C1.Win.C1Command.C1Command
        Me.mnuRPTPropertyAmenities1048 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPropertyAmenities1048 = New C1.Win.C1Command.C1Command
        Me.MenuItem16 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem15 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem15 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTWorkOrderByStatus1086 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTWorkOrderByStatus1086 = New C1.Win.C1Command.C1Command
        Me.mnuRPTWorkOrderByTenant1088 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTWorkOrderByTenant1088 = New C1.Win.C1Command.C1Command
        Me.mnuRPTWorkorderByProperty1085 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTWorkorderByProperty1085 = New C1.Win.C1Command.C1Command
        Me.mnuRPTWorkOrderByTechnician1087 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTWorkOrderByTechnician1087 = New C1.Win.C1Command.C1Command
        Me.mnuRPTWorkOrderByVendor1089 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTWorkOrderByVendor1089 = New C1.Win.C1Command.C1Command
        Me.MenuItem10 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem10 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTRecurringChargeByTenant1055 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRecurringChargeByTenant1055 = New C1.Win.C1Command.C1Command
        Me.mnuRPTRecurringChargeByProperty1054 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRecurringChargeByProperty1054 = New C1.Win.C1Command.C1Command
        Me.mnuRPTRecurringChargebyVendor1056 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRecurringChargebyVendor1056 = New C1.Win.C1Command.C1Command
        Me.mnuRPTRecurringChargebyOwner1053 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRecurringChargebyOwner1053 = New C1.Win.C1Command.C1Command
        Me.MenuItem20 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem20 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTBrands1015 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTBrands1015 = New C1.Win.C1Command.C1Command
        Me.mnuRPTAmenityList1003 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTAmenityList1003 = New C1.Win.C1Command.C1Command
        Me.mnuRPTApplianceList1005 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTApplianceList1005 = New C1.Win.C1Command.C1Command
        Me.mnuRPTTechnicianListing1066 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTechnicianListing1066 = New C1.Win.C1Command.C1Command
        Me.mnuRPTPropertyTypes1050 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPropertyTypes1050 = New C1.Win.C1Command.C1Command
        Me.mnuRPTOwnerListing1039 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTOwnerListing1039 = New C1.Win.C1Command.C1Command
        Me.mnuRPTVendorListing1083 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTVendorListing1083 = New C1.Win.C1Command.C1Command
        Me.mnuRPTReasonList1074 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTReasonList1074 = New C1.Win.C1Command.C1Command
        Me.mnuRPTUnitType1079 = New C1.Win.C1Command.C1CommandLink
        Me.mnuRPTChartOfAccounts1021 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTChartOfAccounts1021 = New C1.Win.C1Command.C1Command
        Me.mnuRPTTransTypeList1076 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTransTypeList1076 = New C1.Win.C1Command.C1Command
        Me.mnuRPTVendorType1084 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTVendorType1084 = New C1.Win.C1Command.C1Command
        Me.mnuRPTJobType1025 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTJobType1025 = New C1.Win.C1Command.C1Command
        Me.mnuRPTLeaseType1030 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTLeaseType1030 = New C1.Win.C1Command.C1Command
        Me.mnuRPTRererralType1057 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRererralType1057 = New C1.Win.C1Command.C1Command
        Me.mnuRPTRelationshipTypes1058 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTRelationshipTypes1058 = New C1.Win.C1Command.C1Command
        Me.MenuItem22 = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem22 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTNotesByTenant1037 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTNotesByTenant1037 = New C1.Win.C1Command.C1Command
        Me.mnuRPTNotesByProperty1036 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTNotesByProperty1036 = New C1.Win.C1Command.C1Command
        Me.mnuRPTNotesByowner1035 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTNotesByowner1035 = New C1.Win.C1Command.C1Command
        Me.mnuRPTNotesByVendor1038 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTNotesByVendor1038 = New C1.Win.C1Command.C1Command
        Me.MenuItem75 = New C1.Win.C1Command.C1CommandLink
        Me.mnuAuditTRail = New C1.Win.C1Command.C1CommandLink
        Me.sub_MenuItem9 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuRPTTenantAudit1009 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTenantAudit1009 = New C1.Win.C1Command.C1Command
        Me.mnuRPTPropertyAudit1007 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTPropertyAudit1007 = New C1.Win.C1Command.C1Command
        Me.mnuRPTTransactionAudit1010 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTTransactionAudit1010 = New C1.Win.C1Command.C1Command
        Me.mnuRPTUserLoginsAudit1006 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTUserLoginsAudit1006 = New C1.Win.C1Command.C1Command
        Me.mnuRPTReversalsAudit1008 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuRPTReversalsAudit1008 = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem6 = New C1.Win.C1Command.C1CommandMenu
        Me.mnuTile = New C1.Win.C1Command.C1CommandLink
        Me.cmnuTile = New C1.Win.C1Command.C1Command
        Me.mnuCascade = New C1.Win.C1Command.C1CommandLink
        Me.cmnuCascade = New C1.Win.C1Command.C1Command
        Me.MenuItem32 = New C1.Win.C1Command.C1CommandLink
        Me.mnuReloadExplorer = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuReloadExplorer = New C1.Win.C1Command.C1Command
        Me.sub_MenuItem5 = New C1.Win.C1Command.C1CommandMenu
        Me.MenuItem38 = New C1.Win.C1Command.C1CommandLink
        Me.cmdHelpMenu = New C1.Win.C1Command.C1Command
        Me.MenuItem40 = New C1.Win.C1Command.C1CommandLink
        Me.C1CommandLink2 = New C1.Win.C1Command.C1CommandLink
        Me.cmnuWelcomeScreen = New C1.Win.C1Command.C1Command
        Me.C1CommandLink4 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_CheckForUpdates = New C1.Win.C1Command.C1Command
        Me.mnuAboutProperty3 = New C1.Win.C1Command.C1CommandLink
        Me.cmd_mnuAboutProperty3 = New C1.Win.C1Command.C1Command
        Me.cmd_mnuProperties = New C1.Win.C1Command.C1Command
        Me.cmd_mnuTenants = New C1.Win.C1Command.C1Command
        Me.cmd_mnuRPTAmenityByproperty1004 = New C1.Win.C1Command.C1Command
        Me.cmd_mnuRPTBankDeposits1013 = New C1.Win.C1Command.C1Command
        Me.P3Image32x32 = New System.Windows.Forms.ImageList(Me.components)
        Me.MenuItem1 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem4 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem45 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem2 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem67 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem6 = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem5 = New C1.Win.C1Command.C1CommandLink
        Me.stbP3MDI = New System.Windows.Forms.StatusBar
        Me.pnlStatus = New System.Windows.Forms.StatusBarPanel
        Me.pnlSite = New System.Windows.Forms.StatusBarPanel
        Me.pnlUser = New System.Windows.Forms.StatusBarPanel
        Me.pnlDate = New System.Windows.Forms.StatusBarPanel
        Me.P3Image16x16 = New System.Windows.Forms.ImageList(Me.components)
        Me.mnuCReloadExplorer = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem34 = New C1.Win.C1Command.C1CommandLink
        Me.mnuCDetails = New C1.Win.C1Command.C1CommandLink
        Me.MenuItem43 = New C1.Win.C1Command.C1CommandLink
        Me.mnuOContextAddNew = New C1.Win.C1Command.C1CommandLink
        Me.tmrBackGroundTasks = New System.Windows.Forms.Timer(Me.components)
        Me.tlbrMain = New System.Windows.Forms.ToolBar
        Me.tlRentRoll = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton9 = New System.Windows.Forms.ToolBarButton
        Me.tlTenants = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton11 = New System.Windows.Forms.ToolBarButton
        Me.tlProperty = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton13 = New System.Windows.Forms.ToolBarButton
        Me.tlPost = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton8 = New System.Windows.Forms.ToolBarButton
        Me.tlCheckbook = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton15 = New System.Windows.Forms.ToolBarButton
        Me.tlSearch = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton17 = New System.Windows.Forms.ToolBarButton
        Me.tlWorkOrder = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton19 = New System.Windows.Forms.ToolBarButton
        Me.tlLeaseWiz = New System.Windows.Forms.ToolBarButton
        Me.ToolBarButton21 = New System.Windows.Forms.ToolBarButton
        Me.tlTodo = New System.Windows.Forms.ToolBarButton
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlStatus, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlUser, System.ComponentModel.ISupportInitialize).BeginInit()
        CType(Me.pnlDate, System.ComponentModel.ISupportInitialize).BeginInit()
        Me.SuspendLayout()
        '
        'MainMenu1
        '
        Me.MainMenu1.CommandHolder = Me.CommandHolder
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem1)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem4)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem45)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem2)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem67)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem6)
        Me.MainMenu1.CommandLinks.Add(Me.MenuItem5)
        Me.MainMenu1.Dock = System.Windows.Forms.DockStyle.Top
        Me.MainMenu1.Location = New System.Drawing.Point(0, 0)
        Me.MainMenu1.Name = "MainMenu1"
        Me.MainMenu1.Size = New System.Drawing.Size(1060, 21)
        Me.MainMenu1.Text = "MainMenu1"
        '
        'CommandHolder
        '
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem1)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem4)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem45)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem28)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem2)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem67)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem6)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem5)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuChangeSite)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuLogOff)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuChangePWD)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuImportData)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuUpgrageUnits)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuVPNBackup)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuShoppingCart)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuExit)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuProperties)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTenants)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuVendors)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTransactionType)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuSites)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuSystemSettings)
        Me.CommandHolder.Commands.Add(Me.cmd_mnUserLogins)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem27)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuAboutProperty3)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuOwner)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTaskTypes)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuAmenities)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPManagers)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuApplianceBrand)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTechnicians)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTenantTypes)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTenantReferralType)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuLeaseType)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPaymentType)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuChartofAccount)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuReminder)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuSearch)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuManProperties)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuManTenants)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRR)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuWorkOrders)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuManageRentCharges)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRecurChargManager)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuLeaseWiz)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuParkingGarages)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuAppliances)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuApplianceTypes)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTenantStatements)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRReport)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTDelinqRR1022)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRTenantList1069)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPropertyList1046)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTLocations1064)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTUserLogins1081)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem33)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem31)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem24)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem18)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem15)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem10)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem20)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem22)
        Me.CommandHolder.Commands.Add(Me.sub_MenuItem9)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPostTrans)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuReloadExplorer)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuBankAccounts)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTAmenityList1003)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTApplianceList1005)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTChartOfAccounts1021)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTransTypeList1076)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTJobType1025)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTReasonList1074)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTenantAudit1009)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPropertyAudit1007)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTransactionAudit1010)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTUserLoginsAudit1006)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTReversalsAudit1008)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTAmenityByproperty1004)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTLineItems1031)
        Me.CommandHolder.Commands.Add(Me.cmd_MenuItem11)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTBankAccounts1014)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTDepositTickets1023)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTBankDeposits1013)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTBrands1015)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTechnicianListing1066)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPropertyTypes1050)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTOwnerListing1039)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTVendorListing1083)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTVendorType1084)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTLeaseType1030)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRererralType1057)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRelationshipTypes1058)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTMonthlyRentByProperty1032)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTMonthlyRentByTenant1033)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTMoveinMoveout1034)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTParkingAssignment1041)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPManagers1040)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTNotesByTenant1037)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTNotesByProperty1036)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTNotesByowner1035)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTNotesByVendor1038)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRecurringChargeByTenant1055)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRecurringChargeByProperty1054)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRecurringChargebyVendor1056)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTRecurringChargebyOwner1053)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPropertyByowner1049)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTPropertyAmenities1048)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTSecurityDeposits1063)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTenantpetListing1067)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTransactionListings1077)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTOccByTenant1070)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTTenantBirthdays1068)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTWorkOrderByStatus1086)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTWorkOrderByTenant1088)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTWorkorderByProperty1085)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTWorkOrderByTechnician1087)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuRPTWorkOrderByVendor1089)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuBalanceSheet)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuIncomeStatement)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuTrialBal)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuStmtOE)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuCashFlowStatement)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuBankDeposits)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuGeneralLedger)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuWriteChecks)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuCheckRegister)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPrintChecks)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuBankReconcilliation)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuEnterBills)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPayBills)
        Me.CommandHolder.Commands.Add(Me.cmd_mnuPostToGL)
        Me.CommandHolder.Commands.Add(Me.cmdHelpMenu)
        Me.CommandHolder.Commands.Add(Me.cmnuCascade)
        Me.CommandHolder.Commands.Add(Me.cmnuTile)
        Me.CommandHolder.Commands.Add(Me.cmnuWelcomeScreen)
        Me.CommandHolder.Commands.Add(Me.cmd_SetupLetters)
        Me.CommandHolder.Commands.Add(Me.cmdMailMerge)
        Me.CommandHolder.Commands.Add(Me.cmd_CheckForUpdates)
        Me.CommandHolder.ImageList = Me.P3Image32x32
        Me.CommandHolder.Owner = Me
        '
        'sub_MenuItem1
        '
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuChangeSite)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuLogOff)
        Me.sub_MenuItem1.CommandLinks.Add(Me.MenuItem17)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuChangePWD)
        Me.sub_MenuItem1.CommandLinks.Add(Me.MenuItem41)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuImportData)
        Me.sub_MenuItem1.CommandLinks.Add(Me.MenuItem30)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuUpgrageUnits)
        Me.sub_MenuItem1.CommandLinks.Add(Me.MenuItem26)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuVPNBackup)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuShoppingCart)
        Me.sub_MenuItem1.CommandLinks.Add(Me.MenuItem37)
        Me.sub_MenuItem1.CommandLinks.Add(Me.mnuExit)
        Me.sub_MenuItem1.Name = "sub_MenuItem1"
        Me.sub_MenuItem1.Text = "&File"
        '
        'mnuChangeSite
        '
        Me.mnuChangeSite.Command = Me.cmd_mnuChangeSite
        '
        'cmd_mnuChangeSite
        '
        Me.cmd_mnuChangeSite.ImageIndex = 24
        Me.cmd_mnuChangeSite.Name = "cmd_mnuChangeSite"
        Me.cmd_mnuChangeSite.Shortcut = System.Windows.Forms.Shortcut.CtrlF4
        Me.cmd_mnuChangeSite.Text = "Manage Different Location"
        '
        'mnuLogOff
        '
        Me.mnuLogOff.Command = Me.cmd_mnuLogOff
        '
        'cmd_mnuLogOff
        '
        Me.cmd_mnuLogOff.Image = CType(resources.GetObject("cmd_mnuLogOff.Image"), System.Drawing.Image)
        Me.cmd_mnuLogOff.Name = "cmd_mnuLogOff"
        Me.cmd_mnuLogOff.Shortcut = System.Windows.Forms.Shortcut.CtrlF5
        Me.cmd_mnuLogOff.Text = "Logoff and Login as Different User"
        '
        'MenuItem17
        '
        Me.MenuItem17.Delimiter = True
        Me.MenuItem17.Text = "-"
        '
        'mnuChangePWD
        '
        Me.mnuChangePWD.Command = Me.cmd_mnuChangePWD
        '
        'cmd_mnuChangePWD
        '
        Me.cmd_mnuChangePWD.Name = "cmd_mnuChangePWD"
        Me.cmd_mnuChangePWD.Text = "Change Password"
        '
        'MenuItem41
        '
        Me.MenuItem41.Delimiter = True
        Me.MenuItem41.Text = "-"
        '
        'mnuImportData
        '
        Me.mnuImportData.Command = Me.cmd_mnuImportData
        '
        'cmd_mnuImportData
        '
        Me.cmd_mnuImportData.Image = CType(resources.GetObject("cmd_mnuImportData.Image"), System.Drawing.Image)
        Me.cmd_mnuImportData.Name = "cmd_mnuImportData"
        Me.cmd_mnuImportData.Text = "Import Data from Excel Template.."
        '
        'MenuItem30
        '
        Me.MenuItem30.Delimiter = True
        Me.MenuItem30.Text = "-"
        '
        'mnuUpgrageUnits
        '
        Me.mnuUpgrageUnits.Command = Me.cmd_mnuUpgrageUnits
        '
        'cmd_mnuUpgrageUnits
        '
        Me.cmd_mnuUpgrageUnits.ImageIndex = 16
        Me.cmd_mnuUpgrageUnits.Name = "cmd_mnuUpgrageUnits"
        Me.cmd_mnuUpgrageUnits.Text = "Upgrade Unit Capacity or Modules.."
        '
        'MenuItem26
        '
        Me.MenuItem26.Delimiter = True
        Me.MenuItem26.Text = "-"
        '
        'mnuVPNBackup
        '
        Me.mnuVPNBackup.Command = Me.cmd_mnuVPNBackup
        '
        'cmd_mnuVPNBackup
        '
        Me.cmd_mnuVPNBackup.ImageIndex = 19
        Me.cmd_mnuVPNBackup.Name = "cmd_mnuVPNBackup"
        Me.cmd_mnuVPNBackup.Text = "OffsiteGUARD  Backup Status..."
        '
        'mnuShoppingCart
        '
        Me.mnuShoppingCart.Command = Me.cmd_mnuShoppingCart
        '
        'cmd_mnuShoppingCart
        '
        Me.cmd_mnuShoppingCart.ImageIndex = 29
        Me.cmd_mnuShoppingCart.Name = "cmd_mnuShoppingCart"
        Me.cmd_mnuShoppingCart.Text = "Purchase Additional Services or Units.."
        '
        'MenuItem37
        '
        Me.MenuItem37.Delimiter = True
        Me.MenuItem37.Text = "-"
        '
        'mnuExit
        '
        Me.mnuExit.Command = Me.cmd_mnuExit
        '
        'cmd_mnuExit
        '
        Me.cmd_mnuExit.ImageIndex = 6
        Me.cmd_mnuExit.Name = "cmd_mnuExit"
        Me.cmd_mnuExit.Shortcut = System.Windows.Forms.Shortcut.CtrlW
        Me.cmd_mnuExit.Text = "E&xit"
        '
        'sub_MenuItem4
        '
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuReminder)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuSearch)
        Me.sub_MenuItem4.CommandLinks.Add(Me.MenuItem8)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuManProperties)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuManTenants)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuRR)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuWorkOrders)
        Me.sub_MenuItem4.CommandLinks.Add(Me.MenuItem7)
        Me.sub_MenuItem4.CommandLinks.Add(Me.C1CommandLink1)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuManageRentCharges)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuRecurChargManager)
        Me.sub_MenuItem4.CommandLinks.Add(Me.C1MailMerge)
        Me.sub_MenuItem4.CommandLinks.Add(Me.MenuItem19)
        Me.sub_MenuItem4.CommandLinks.Add(Me.mnuLeaseWiz)
        Me.sub_MenuItem4.Name = "sub_MenuItem4"
        Me.sub_MenuItem4.Text = "&Manage"
        '
        'mnuReminder
        '
        Me.mnuReminder.Command = Me.cmd_mnuReminder
        '
        'cmd_mnuReminder
        '
        Me.cmd_mnuReminder.ImageIndex = 1
        Me.cmd_mnuReminder.Name = "cmd_mnuReminder"
        Me.cmd_mnuReminder.Text = "Task Reminder"
        '
        'mnuSearch
        '
        Me.mnuSearch.Command = Me.cmd_mnuSearch
        '
        'cmd_mnuSearch
        '
        Me.cmd_mnuSearch.ImageIndex = 20
        Me.cmd_mnuSearch.Name = "cmd_mnuSearch"
        Me.cmd_mnuSearch.Shortcut = System.Windows.Forms.Shortcut.F2
        Me.cmd_mnuSearch.Text = "Search Records.."
        '
        'MenuItem8
        '
        Me.MenuItem8.Delimiter = True
        Me.MenuItem8.Text = "-"
        '
        'mnuManProperties
        '
        Me.mnuManProperties.Command = Me.cmd_mnuManProperties
        '
        'cmd_mnuManProperties
        '
        Me.cmd_mnuManProperties.ImageIndex = 16
        Me.cmd_mnuManProperties.Name = "cmd_mnuManProperties"
        Me.cmd_mnuManProperties.Shortcut = System.Windows.Forms.Shortcut.F3
        Me.cmd_mnuManProperties.Text = "Manage Properties"
        '
        'mnuManTenants
        '
        Me.mnuManTenants.Command = Me.cmd_mnuManTenants
        '
        'cmd_mnuManTenants
        '
        Me.cmd_mnuManTenants.ImageIndex = 14
        Me.cmd_mnuManTenants.Name = "cmd_mnuManTenants"
        Me.cmd_mnuManTenants.Shortcut = System.Windows.Forms.Shortcut.F4
        Me.cmd_mnuManTenants.Text = "Manage Tenants"
        '
        'mnuRR
        '
        Me.mnuRR.Command = Me.cmd_mnuRR
        '
        'cmd_mnuRR
        '
        Me.cmd_mnuRR.ImageIndex = 18
        Me.cmd_mnuRR.Name = "cmd_mnuRR"
        Me.cmd_mnuRR.Shortcut = System.Windows.Forms.Shortcut.F5
        Me.cmd_mnuRR.Text = "Manage Rent-roll"
        '
        'mnuWorkOrders
        '
        Me.mnuWorkOrders.Command = Me.cmd_mnuWorkOrders
        '
        'cmd_mnuWorkOrders
        '
        Me.cmd_mnuWorkOrders.ImageIndex = 25
        Me.cmd_mnuWorkOrders.Name = "cmd_mnuWorkOrders"
        Me.cmd_mnuWorkOrders.Text = "Work Orders"
        '
        'MenuItem7
        '
        Me.MenuItem7.Delimiter = True
        Me.MenuItem7.Text = "-"
        '
        'C1CommandLink1
        '
        Me.C1CommandLink1.Command = Me.cmd_mnuPostTrans
        '
        'cmd_mnuPostTrans
        '
        Me.cmd_mnuPostTrans.ImageIndex = 23
        Me.cmd_mnuPostTrans.Name = "cmd_mnuPostTrans"
        Me.cmd_mnuPostTrans.Shortcut = System.Windows.Forms.Shortcut.F6
        Me.cmd_mnuPostTrans.Text = "Post Tenant Transactions"
        '
        'mnuManageRentCharges
        '
        Me.mnuManageRentCharges.Command = Me.cmd_mnuManageRentCharges
        '
        'cmd_mnuManageRentCharges
        '
        Me.cmd_mnuManageRentCharges.ImageIndex = 11
        Me.cmd_mnuManageRentCharges.Name = "cmd_mnuManageRentCharges"
        Me.cmd_mnuManageRentCharges.Text = "Rent Billing Manager"
        '
        'mnuRecurChargManager
        '
        Me.mnuRecurChargManager.Command = Me.cmd_mnuRecurChargManager
        '
        'cmd_mnuRecurChargManager
        '
        Me.cmd_mnuRecurChargManager.Name = "cmd_mnuRecurChargManager"
        Me.cmd_mnuRecurChargManager.Text = "Manage Recurring Trans."
        '
        'C1MailMerge
        '
        Me.C1MailMerge.Command = Me.cmdMailMerge
        '
        'cmdMailMerge
        '
        Me.cmdMailMerge.Enabled = False
        Me.cmdMailMerge.ImageIndex = 10
        Me.cmdMailMerge.Name = "cmdMailMerge"
        Me.cmdMailMerge.Text = "Manage Correspondence"
        '
        'MenuItem19
        '
        Me.MenuItem19.Delimiter = True
        Me.MenuItem19.Text = "-"
        '
        'mnuLeaseWiz
        '
        Me.mnuLeaseWiz.Command = Me.cmd_mnuLeaseWiz
        '
        'cmd_mnuLeaseWiz
        '
        Me.cmd_mnuLeaseWiz.ImageIndex = 5
        Me.cmd_mnuLeaseWiz.Name = "cmd_mnuLeaseWiz"
        Me.cmd_mnuLeaseWiz.Shortcut = System.Windows.Forms.Shortcut.F7
        Me.cmd_mnuLeaseWiz.Text = "Create New Lease Wizard"
        '
        'sub_MenuItem45
        '
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuPostTrans)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuBankDeposits)
        Me.sub_MenuItem45.CommandLinks.Add(Me.MenuItem48)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuBankAccounts)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuWriteChecks)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuCheckRegister)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuPrintChecks)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuBankReconcilliation)
        Me.sub_MenuItem45.CommandLinks.Add(Me.MenuItem47)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuEnterBills)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuPayBills)
        Me.sub_MenuItem45.CommandLinks.Add(Me.MenuItem53)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuChartofAccount)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuPostToGL)
        Me.sub_MenuItem45.CommandLinks.Add(Me.mnuGeneralLedger)
        Me.sub_MenuItem45.Name = "sub_MenuItem45"
        Me.sub_MenuItem45.Text = "&Accounting"
        '
        'mnuPostTrans
        '
        Me.mnuPostTrans.Command = Me.cmd_mnuPostTrans
        '
        'mnuBankDeposits
        '
        Me.mnuBankDeposits.Command = Me.cmd_mnuBankDeposits
        '
        'cmd_mnuBankDeposits
        '
        Me.cmd_mnuBankDeposits.ImageIndex = 13
        Me.cmd_mnuBankDeposits.Name = "cmd_mnuBankDeposits"
        Me.cmd_mnuBankDeposits.Text = "Undeposited Tenant Payments"
        '
        'MenuItem48
        '
        Me.MenuItem48.Delimiter = True
        Me.MenuItem48.Text = "-"
        '
        'mnuBankAccounts
        '
        Me.mnuBankAccounts.Command = Me.cmd_mnuBankAccounts
        '
        'cmd_mnuBankAccounts
        '
        Me.cmd_mnuBankAccounts.Name = "cmd_mnuBankAccounts"
        Me.cmd_mnuBankAccounts.Text = "Bank Accounts"
        '
        'mnuWriteChecks
        '
        Me.mnuWriteChecks.Command = Me.cmd_mnuWriteChecks
        '
        'cmd_mnuWriteChecks
        '
        Me.cmd_mnuWriteChecks.ImageIndex = 2
        Me.cmd_mnuWriteChecks.Name = "cmd_mnuWriteChecks"
        Me.cmd_mnuWriteChecks.Shortcut = System.Windows.Forms.Shortcut.F8
        Me.cmd_mnuWriteChecks.Text = "Checkbook (Write Checks)"
        '
        'mnuCheckRegister
        '
        Me.mnuCheckRegister.Command = Me.cmd_mnuCheckRegister
        '
        'cmd_mnuCheckRegister
        '
        Me.cmd_mnuCheckRegister.Name = "cmd_mnuCheckRegister"
        Me.cmd_mnuCheckRegister.Shortcut = System.Windows.Forms.Shortcut.F9
        Me.cmd_mnuCheckRegister.Text = "Check Register"
        '
        'mnuPrintChecks
        '
        Me.mnuPrintChecks.Command = Me.cmd_mnuPrintChecks
        '
        'cmd_mnuPrintChecks
        '
        Me.cmd_mnuPrintChecks.ImageIndex = 15
        Me.cmd_mnuPrintChecks.Name = "cmd_mnuPrintChecks"
        Me.cmd_mnuPrintChecks.Shortcut = System.Windows.Forms.Shortcut.F10
        Me.cmd_mnuPrintChecks.Text = "Print Checks"
        '
        'mnuBankReconcilliation
        '
        Me.mnuBankReconcilliation.Command = Me.cmd_mnuBankReconcilliation
        '
        'cmd_mnuBankReconcilliation
        '
        Me.cmd_mnuBankReconcilliation.Name = "cmd_mnuBankReconcilliation"
        Me.cmd_mnuBankReconcilliation.Text = "Bank Reconciliation"
        '
        'MenuItem47
        '
        Me.MenuItem47.Delimiter = True
        Me.MenuItem47.Text = "-"
        '
        'mnuEnterBills
        '
        Me.mnuEnterBills.Command = Me.cmd_mnuEnterBills
        '
        'cmd_mnuEnterBills
        '
        Me.cmd_mnuEnterBills.ImageIndex = 18
        Me.cmd_mnuEnterBills.Name = "cmd_mnuEnterBills"
        Me.cmd_mnuEnterBills.Shortcut = System.Windows.Forms.Shortcut.F11
        Me.cmd_mnuEnterBills.Text = "Enter Bills"
        '
        'mnuPayBills
        '
        Me.mnuPayBills.Command = Me.cmd_mnuPayBills
        '
        'cmd_mnuPayBills
        '
        Me.cmd_mnuPayBills.Name = "cmd_mnuPayBills"
        Me.cmd_mnuPayBills.Shortcut = System.Windows.Forms.Shortcut.F12
        Me.cmd_mnuPayBills.Text = "Pay Bills"
        '
        'MenuItem53
        '
        Me.MenuItem53.Delimiter = True
        Me.MenuItem53.Text = "-"
        '
        'mnuChartofAccount
        '
        Me.mnuChartofAccount.Command = Me.cmd_mnuChartofAccount
        '
        'cmd_mnuChartofAccount
        '
        Me.cmd_mnuChartofAccount.ImageIndex = 11
        Me.cmd_mnuChartofAccount.Name = "cmd_mnuChartofAccount"
        Me.cmd_mnuChartofAccount.Text = "Chart of Accounts"
        '
        'mnuPostToGL
        '
        Me.mnuPostToGL.Command = Me.cmd_mnuPostToGL
        '
        'cmd_mnuPostToGL
        '
        Me.cmd_mnuPostToGL.ImageIndex = 5
        Me.cmd_mnuPostToGL.Name = "cmd_mnuPostToGL"
        Me.cmd_mnuPostToGL.Shortcut = System.Windows.Forms.Shortcut.CtrlF1
        Me.cmd_mnuPostToGL.Text = "Journal Entry"
        '
        'mnuGeneralLedger
        '
        Me.mnuGeneralLedger.Command = Me.cmd_mnuGeneralLedger
        '
        'cmd_mnuGeneralLedger
        '
        Me.cmd_mnuGeneralLedger.ImageIndex = 8
        Me.cmd_mnuGeneralLedger.Name = "cmd_mnuGeneralLedger"
        Me.cmd_mnuGeneralLedger.Text = "General Ledger Register"
        '
        'sub_MenuItem28
        '
        Me.sub_MenuItem28.Name = "sub_MenuItem28"
        Me.sub_MenuItem28.Text = "Smart&Process"
        '
        'sub_MenuItem2
        '
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuProperties)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuTenants)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem13)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuVendors)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem21)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuTransactionType)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem29)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuSites)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnuSystemSettings)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem3)
        Me.sub_MenuItem2.CommandLinks.Add(Me.C1CommandLink3)
        Me.sub_MenuItem2.CommandLinks.Add(Me.mnUserLogins)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem23)
        Me.sub_MenuItem2.CommandLinks.Add(Me.MenuItem27)
        Me.sub_MenuItem2.Name = "sub_MenuItem2"
        Me.sub_MenuItem2.Text = "&Setup"
        '
        'mnuProperties
        '
        Me.mnuProperties.Command = Me.cmd_mnuManProperties
        '
        'mnuTenants
        '
        Me.mnuTenants.Command = Me.cmd_mnuManTenants
        '
        'MenuItem13
        '
        Me.MenuItem13.Delimiter = True
        Me.MenuItem13.Text = "-"
        '
        'mnuVendors
        '
        Me.mnuVendors.Command = Me.cmd_mnuVendors
        '
        'cmd_mnuVendors
        '
        Me.cmd_mnuVendors.Name = "cmd_mnuVendors"
        Me.cmd_mnuVendors.Text = "Vendors"
        '
        'MenuItem21
        '
        Me.MenuItem21.Delimiter = True
        Me.MenuItem21.Text = "-"
        '
        'mnuTransactionType
        '
        Me.mnuTransactionType.Command = Me.cmd_mnuTransactionType
        '
        'cmd_mnuTransactionType
        '
        Me.cmd_mnuTransactionType.ImageIndex = 0
        Me.cmd_mnuTransactionType.Name = "cmd_mnuTransactionType"
        Me.cmd_mnuTransactionType.Text = "Tenant Transaction Types"
        '
        'MenuItem29
        '
        Me.MenuItem29.Delimiter = True
        Me.MenuItem29.Text = "-"
        '
        'mnuSites
        '
        Me.mnuSites.Command = Me.cmd_mnuSites
        '
        'cmd_mnuSites
        '
        Me.cmd_mnuSites.ImageIndex = 24
        Me.cmd_mnuSites.Name = "cmd_mnuSites"
        Me.cmd_mnuSites.Text = "Locations/Sites"
        '
        'mnuSystemSettings
        '
        Me.mnuSystemSettings.Command = Me.cmd_mnuSystemSettings
        '
        'cmd_mnuSystemSettings
        '
        Me.cmd_mnuSystemSettings.Name = "cmd_mnuSystemSettings"
        Me.cmd_mnuSystemSettings.Shortcut = System.Windows.Forms.Shortcut.CtrlF2
        Me.cmd_mnuSystemSettings.Text = "System Settings"
        '
        'MenuItem3
        '
        Me.MenuItem3.Delimiter = True
        Me.MenuItem3.Text = "-"
        '
        'C1CommandLink3
        '
        Me.C1CommandLink3.Command = Me.cmd_SetupLetters
        '
        'cmd_SetupLetters
        '
        Me.cmd_SetupLetters.Enabled = False
        Me.cmd_SetupLetters.ImageIndex = 5
        Me.cmd_SetupLetters.Name = "cmd_SetupLetters"
        Me.cmd_SetupLetters.Text = "Customize Form Letters"
        '
        'mnUserLogins
        '
        Me.mnUserLogins.Command = Me.cmd_mnUserLogins
        '
        'cmd_mnUserLogins
        '
        Me.cmd_mnUserLogins.ImageIndex = 22
        Me.cmd_mnUserLogins.Name = "cmd_mnUserLogins"
        Me.cmd_mnUserLogins.Shortcut = System.Windows.Forms.Shortcut.CtrlF3
        Me.cmd_mnUserLogins.Text = "User Logins"
        '
        'MenuItem23
        '
        Me.MenuItem23.Delimiter = True
        Me.MenuItem23.Text = "-"
        '
        'MenuItem27
        '
        Me.MenuItem27.Command = Me.sub_MenuItem27
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuPaymentType)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuLeaseType)
        Me.sub_MenuItem27.CommandLinks.Add(Me.MenuItem49)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuPManagers)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuOwner)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuAmenities)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuTenantTypes)
        Me.sub_MenuItem27.CommandLinks.Add(Me.MenuItem51)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuParkingGarages)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuTenantReferralType)
        Me.sub_MenuItem27.CommandLinks.Add(Me.MenuItem50)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuTechnicians)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuAppliances)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuApplianceTypes)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuApplianceBrand)
        Me.sub_MenuItem27.CommandLinks.Add(Me.mnuTaskTypes)
        Me.sub_MenuItem27.Name = "sub_MenuItem27"
        Me.sub_MenuItem27.Text = "Other Lists"
        '
        'mnuPaymentType
        '
        Me.mnuPaymentType.Command = Me.cmd_mnuPaymentType
        '
        'cmd_mnuPaymentType
        '
        Me.cmd_mnuPaymentType.Name = "cmd_mnuPaymentType"
        Me.cmd_mnuPaymentType.Text = "Payment Types"
        Me.cmd_mnuPaymentType.Visible = False
        '
        'mnuLeaseType
        '
        Me.mnuLeaseType.Command = Me.cmd_mnuLeaseType
        '
        'cmd_mnuLeaseType
        '
        Me.cmd_mnuLeaseType.Name = "cmd_mnuLeaseType"
        Me.cmd_mnuLeaseType.Text = "Lease Types"
        '
        'MenuItem49
        '
        Me.MenuItem49.Delimiter = True
        Me.MenuItem49.Text = "-"
        '
        'mnuPManagers
        '
        Me.mnuPManagers.Command = Me.cmd_mnuPManagers
        '
        'cmd_mnuPManagers
        '
        Me.cmd_mnuPManagers.ImageIndex = 22
        Me.cmd_mnuPManagers.Name = "cmd_mnuPManagers"
        Me.cmd_mnuPManagers.Text = "Property Managers"
        '
        'mnuOwner
        '
        Me.mnuOwner.Command = Me.cmd_mnuOwner
        '
        'cmd_mnuOwner
        '
        Me.cmd_mnuOwner.Name = "cmd_mnuOwner"
        Me.cmd_mnuOwner.Text = "Owners"
        Me.cmd_mnuOwner.Visible = False
        '
        'mnuAmenities
        '
        Me.mnuAmenities.Command = Me.cmd_mnuAmenities
        '
        'cmd_mnuAmenities
        '
        Me.cmd_mnuAmenities.ImageIndex = 5
        Me.cmd_mnuAmenities.Name = "cmd_mnuAmenities"
        Me.cmd_mnuAmenities.Text = "Amenities"
        '
        'mnuTenantTypes
        '
        Me.mnuTenantTypes.Command = Me.cmd_mnuTenantTypes
        '
        'cmd_mnuTenantTypes
        '
        Me.cmd_mnuTenantTypes.Name = "cmd_mnuTenantTypes"
        Me.cmd_mnuTenantTypes.Text = "Tenant Types"
        Me.cmd_mnuTenantTypes.Visible = False
        '
        'MenuItem51
        '
        Me.MenuItem51.Delimiter = True
        Me.MenuItem51.Text = "-"
        '
        'mnuParkingGarages
        '
        Me.mnuParkingGarages.Command = Me.cmd_mnuParkingGarages
        '
        'cmd_mnuParkingGarages
        '
        Me.cmd_mnuParkingGarages.Name = "cmd_mnuParkingGarages"
        Me.cmd_mnuParkingGarages.Text = "Parking Ports/Garages"
        '
        'mnuTenantReferralType
        '
        Me.mnuTenantReferralType.Command = Me.cmd_mnuTenantReferralType
        '
        'cmd_mnuTenantReferralType
        '
        Me.cmd_mnuTenantReferralType.Name = "cmd_mnuTenantReferralType"
        Me.cmd_mnuTenantReferralType.Text = "Tenant Referrals"
        '
        'MenuItem50
        '
        Me.MenuItem50.Delimiter = True
        Me.MenuItem50.Text = "-"
        '
        'mnuTechnicians
        '
        Me.mnuTechnicians.Command = Me.cmd_mnuTechnicians
        '
        'cmd_mnuTechnicians
        '
        Me.cmd_mnuTechnicians.ImageIndex = 25
        Me.cmd_mnuTechnicians.Name = "cmd_mnuTechnicians"
        Me.cmd_mnuTechnicians.Text = "Technicians"
        '
        'mnuAppliances
        '
        Me.mnuAppliances.Command = Me.cmd_mnuAppliances
        '
        'cmd_mnuAppliances
        '
        Me.cmd_mnuAppliances.Name = "cmd_mnuAppliances"
        Me.cmd_mnuAppliances.Text = "Appliances"
        '
        'mnuApplianceTypes
        '
        Me.mnuApplianceTypes.Command = Me.cmd_mnuApplianceTypes
        '
        'cmd_mnuApplianceTypes
        '
        Me.cmd_mnuApplianceTypes.Name = "cmd_mnuApplianceTypes"
        Me.cmd_mnuApplianceTypes.Text = "Appliance Types"
        '
        'mnuApplianceBrand
        '
        Me.mnuApplianceBrand.Command = Me.cmd_mnuApplianceBrand
        '
        'cmd_mnuApplianceBrand
        '
        Me.cmd_mnuApplianceBrand.Name = "cmd_mnuApplianceBrand"
        Me.cmd_mnuApplianceBrand.Text = "Appliance Brands"
        '
        'mnuTaskTypes
        '
        Me.mnuTaskTypes.Command = Me.cmd_mnuTaskTypes
        '
        'cmd_mnuTaskTypes
        '
        Me.cmd_mnuTaskTypes.Name = "cmd_mnuTaskTypes"
        Me.cmd_mnuTaskTypes.Text = "Job Types"
        '
        'sub_MenuItem67
        '
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTTenantStatements)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTRReport)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTDelinqRR1022)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem70)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRTenantList1069)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTPropertyList1046)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem35)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTLocations1064)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuRPTUserLogins1081)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem36)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem33)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem31)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem24)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem18)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem16)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem15)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem10)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem20)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem22)
        Me.sub_MenuItem67.CommandLinks.Add(Me.MenuItem75)
        Me.sub_MenuItem67.CommandLinks.Add(Me.mnuAuditTRail)
        Me.sub_MenuItem67.Name = "sub_MenuItem67"
        Me.sub_MenuItem67.Text = "Reports"
        '
        'mnuRPTTenantStatements
        '
        Me.mnuRPTTenantStatements.Command = Me.cmd_mnuRPTTenantStatements
        '
        'cmd_mnuRPTTenantStatements
        '
        Me.cmd_mnuRPTTenantStatements.ImageIndex = 18
        Me.cmd_mnuRPTTenantStatements.Name = "cmd_mnuRPTTenantStatements"
        Me.cmd_mnuRPTTenantStatements.Text = "Tenant Statements"
        '
        'mnuRPTRReport
        '
        Me.mnuRPTRReport.Command = Me.cmd_mnuRPTRReport
        '
        'cmd_mnuRPTRReport
        '
        Me.cmd_mnuRPTRReport.ImageIndex = 10
        Me.cmd_mnuRPTRReport.Name = "cmd_mnuRPTRReport"
        Me.cmd_mnuRPTRReport.Text = "Rent-roll Report"
        '
        'mnuRPTDelinqRR1022
        '
        Me.mnuRPTDelinqRR1022.Command = Me.cmd_mnuRPTDelinqRR1022
        '
        'cmd_mnuRPTDelinqRR1022
        '
        Me.cmd_mnuRPTDelinqRR1022.Name = "cmd_mnuRPTDelinqRR1022"
        Me.cmd_mnuRPTDelinqRR1022.Text = "Delinquent Rent-roll"
        '
        'MenuItem70
        '
        Me.MenuItem70.Delimiter = True
        Me.MenuItem70.Text = "-"
        '
        'mnuRTenantList1069
        '
        Me.mnuRTenantList1069.Command = Me.cmd_mnuRTenantList1069
        '
        'cmd_mnuRTenantList1069
        '
        Me.cmd_mnuRTenantList1069.ImageIndex = 14
        Me.cmd_mnuRTenantList1069.Name = "cmd_mnuRTenantList1069"
        Me.cmd_mnuRTenantList1069.Text = "Tenant Listing"
        '
        'mnuRPTPropertyList1046
        '
        Me.mnuRPTPropertyList1046.Command = Me.cmd_mnuRPTPropertyList1046
        '
        'cmd_mnuRPTPropertyList1046
        '
        Me.cmd_mnuRPTPropertyList1046.ImageIndex = 16
        Me.cmd_mnuRPTPropertyList1046.Name = "cmd_mnuRPTPropertyList1046"
        Me.cmd_mnuRPTPropertyList1046.Text = "Property Listing"
        '
        'MenuItem35
        '
        Me.MenuItem35.Delimiter = True
        Me.MenuItem35.Text = "-"
        '
        'mnuRPTLocations1064
        '
        Me.mnuRPTLocations1064.Command = Me.cmd_mnuRPTLocations1064
        '
        'cmd_mnuRPTLocations1064
        '
        Me.cmd_mnuRPTLocations1064.Name = "cmd_mnuRPTLocations1064"
        Me.cmd_mnuRPTLocations1064.Text = "Locations/Sites Listing"
        '
        'mnuRPTUserLogins1081
        '
        Me.mnuRPTUserLogins1081.Command = Me.cmd_mnuRPTUserLogins1081
        '
        'cmd_mnuRPTUserLogins1081
        '
        Me.cmd_mnuRPTUserLogins1081.ImageIndex = 22
        Me.cmd_mnuRPTUserLogins1081.Name = "cmd_mnuRPTUserLogins1081"
        Me.cmd_mnuRPTUserLogins1081.Text = "User Logins"
        '
        'MenuItem36
        '
        Me.MenuItem36.Delimiter = True
        Me.MenuItem36.Text = "-"
        '
        'MenuItem33
        '
        Me.MenuItem33.Command = Me.sub_MenuItem33
        Me.sub_MenuItem33.CommandLinks.Add(Me.mnuRPTOccByTenant1070)
        Me.sub_MenuItem33.CommandLinks.Add(Me.mnuRPTMoveinMoveout1034)
        Me.sub_MenuItem33.Name = "sub_MenuItem33"
        Me.sub_MenuItem33.Text = "Lease Related"
        '
        'mnuRPTOccByTenant1070
        '
        Me.mnuRPTOccByTenant1070.Command = Me.cmd_mnuRPTOccByTenant1070
        '
        'cmd_mnuRPTOccByTenant1070
        '
        Me.cmd_mnuRPTOccByTenant1070.Name = "cmd_mnuRPTOccByTenant1070"
        Me.cmd_mnuRPTOccByTenant1070.Text = "Occupants by Tenant Lease"
        '
        'mnuRPTMoveinMoveout1034
        '
        Me.mnuRPTMoveinMoveout1034.Command = Me.cmd_mnuRPTMoveinMoveout1034
        '
        'cmd_mnuRPTMoveinMoveout1034
        '
        Me.cmd_mnuRPTMoveinMoveout1034.Name = "cmd_mnuRPTMoveinMoveout1034"
        Me.cmd_mnuRPTMoveinMoveout1034.Text = "Move-in / Move-out Report"
        '
        'MenuItem31
        '
        Me.MenuItem31.Command = Me.sub_MenuItem31
        Me.sub_MenuItem31.CommandLinks.Add(Me.mnuRPTTenantpetListing1067)
        Me.sub_MenuItem31.CommandLinks.Add(Me.MenuItem11)
        Me.sub_MenuItem31.CommandLinks.Add(Me.mnuRPTMonthlyRentByTenant1033)
        Me.sub_MenuItem31.CommandLinks.Add(Me.mnuRPTParkingAssignment1041)
        Me.sub_MenuItem31.CommandLinks.Add(Me.mnuRPTTenantBirthdays1068)
        Me.sub_MenuItem31.Name = "sub_MenuItem31"
        Me.sub_MenuItem31.Text = "Tenant Related"
        '
        'mnuRPTTenantpetListing1067
        '
        Me.mnuRPTTenantpetListing1067.Command = Me.cmd_mnuRPTTenantpetListing1067
        '
        'cmd_mnuRPTTenantpetListing1067
        '
        Me.cmd_mnuRPTTenantpetListing1067.Name = "cmd_mnuRPTTenantpetListing1067"
        Me.cmd_mnuRPTTenantpetListing1067.Text = "Tenant Pet Listing"
        '
        'MenuItem11
        '
        Me.MenuItem11.Command = Me.cmd_MenuItem11
        '
        'cmd_MenuItem11
        '
        Me.cmd_MenuItem11.Name = "cmd_MenuItem11"
        Me.cmd_MenuItem11.Text = "Lease Expirations"
        '
        'mnuRPTMonthlyRentByTenant1033
        '
        Me.mnuRPTMonthlyRentByTenant1033.Command = Me.cmd_mnuRPTMonthlyRentByTenant1033
        '
        'cmd_mnuRPTMonthlyRentByTenant1033
        '
        Me.cmd_mnuRPTMonthlyRentByTenant1033.Name = "cmd_mnuRPTMonthlyRentByTenant1033"
        Me.cmd_mnuRPTMonthlyRentByTenant1033.Text = "Monthly Rent By Tenant"
        '
        'mnuRPTParkingAssignment1041
        '
        Me.mnuRPTParkingAssignment1041.Command = Me.cmd_mnuRPTParkingAssignment1041
        '
        'cmd_mnuRPTParkingAssignment1041
        '
        Me.cmd_mnuRPTParkingAssignment1041.Name = "cmd_mnuRPTParkingAssignment1041"
        Me.cmd_mnuRPTParkingAssignment1041.Text = "Parking Garage Assignment"
        '
        'mnuRPTTenantBirthdays1068
        '
        Me.mnuRPTTenantBirthdays1068.Command = Me.cmd_mnuRPTTenantBirthdays1068
        '
        'cmd_mnuRPTTenantBirthdays1068
        '
        Me.cmd_mnuRPTTenantBirthdays1068.Name = "cmd_mnuRPTTenantBirthdays1068"
        Me.cmd_mnuRPTTenantBirthdays1068.Text = "Tenant Birthdays"
        '
        'MenuItem24
        '
        Me.MenuItem24.Command = Me.sub_MenuItem24
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuBalanceSheet)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuIncomeStatement)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuTrialBal)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuStmtOE)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuCashFlowStatement)
        Me.sub_MenuItem24.CommandLinks.Add(Me.MenuItem14)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuRPTTransactionListings1077)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuRPTBankAccounts1014)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuRPTDepositTickets1023)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuRPTLineItems1031)
        Me.sub_MenuItem24.CommandLinks.Add(Me.mnuRPTSecurityDeposits1063)
        Me.sub_MenuItem24.Name = "sub_MenuItem24"
        Me.sub_MenuItem24.Text = "Financial Reports"
        '
        'mnuBalanceSheet
        '
        Me.mnuBalanceSheet.Command = Me.cmd_mnuBalanceSheet
        '
        'cmd_mnuBalanceSheet
        '
        Me.cmd_mnuBalanceSheet.ImageIndex = 11
        Me.cmd_mnuBalanceSheet.Name = "cmd_mnuBalanceSheet"
        Me.cmd_mnuBalanceSheet.Text = "Balance Sheet"
        '
        'mnuIncomeStatement
        '
        Me.mnuIncomeStatement.Command = Me.cmd_mnuIncomeStatement
        '
        'cmd_mnuIncomeStatement
        '
        Me.cmd_mnuIncomeStatement.ImageIndex = 13
        Me.cmd_mnuIncomeStatement.Name = "cmd_mnuIncomeStatement"
        Me.cmd_mnuIncomeStatement.Text = "Income Statement"
        '
        'mnuTrialBal
        '
        Me.mnuTrialBal.Command = Me.cmd_mnuTrialBal
        '
        'cmd_mnuTrialBal
        '
        Me.cmd_mnuTrialBal.ImageIndex = 5
        Me.cmd_mnuTrialBal.Name = "cmd_mnuTrialBal"
        Me.cmd_mnuTrialBal.Text = "Trial Balance"
        '
        'mnuStmtOE
        '
        Me.mnuStmtOE.Command = Me.cmd_mnuStmtOE
        '
        'cmd_mnuStmtOE
        '
        Me.cmd_mnuStmtOE.Name = "cmd_mnuStmtOE"
        Me.cmd_mnuStmtOE.Text = "Statement of Owners Equity"
        Me.cmd_mnuStmtOE.Visible = False
        '
        'mnuCashFlowStatement
        '
        Me.mnuCashFlowStatement.Command = Me.cmd_mnuCashFlowStatement
        '
        'cmd_mnuCashFlowStatement
        '
        Me.cmd_mnuCashFlowStatement.Name = "cmd_mnuCashFlowStatement"
        Me.cmd_mnuCashFlowStatement.Text = "Cashflow Statement"
        Me.cmd_mnuCashFlowStatement.Visible = False
        '
        'MenuItem14
        '
        Me.MenuItem14.Delimiter = True
        Me.MenuItem14.Text = "-"
        '
        'mnuRPTTransactionListings1077
        '
        Me.mnuRPTTransactionListings1077.Command = Me.cmd_mnuRPTTransactionListings1077
        '
        'cmd_mnuRPTTransactionListings1077
        '
        Me.cmd_mnuRPTTransactionListings1077.Name = "cmd_mnuRPTTransactionListings1077"
        Me.cmd_mnuRPTTransactionListings1077.Text = "Transaction Listings"
        '
        'mnuRPTBankAccounts1014
        '
        Me.mnuRPTBankAccounts1014.Command = Me.cmd_mnuRPTBankAccounts1014
        '
        'cmd_mnuRPTBankAccounts1014
        '
        Me.cmd_mnuRPTBankAccounts1014.Name = "cmd_mnuRPTBankAccounts1014"
        Me.cmd_mnuRPTBankAccounts1014.Text = "Bank Accounts"
        '
        'mnuRPTDepositTickets1023
        '
        Me.mnuRPTDepositTickets1023.Command = Me.cmd_mnuRPTDepositTickets1023
        '
        'cmd_mnuRPTDepositTickets1023
        '
        Me.cmd_mnuRPTDepositTickets1023.Name = "cmd_mnuRPTDepositTickets1023"
        Me.cmd_mnuRPTDepositTickets1023.Text = "Deposit Tickets"
        '
        'mnuRPTLineItems1031
        '
        Me.mnuRPTLineItems1031.Command = Me.cmd_mnuRPTLineItems1031
        '
        'cmd_mnuRPTLineItems1031
        '
        Me.cmd_mnuRPTLineItems1031.Name = "cmd_mnuRPTLineItems1031"
        Me.cmd_mnuRPTLineItems1031.Text = "Transaction Line-items"
        '
        'mnuRPTSecurityDeposits1063
        '
        Me.mnuRPTSecurityDeposits1063.Command = Me.cmd_mnuRPTSecurityDeposits1063
        '
        'cmd_mnuRPTSecurityDeposits1063
        '
        Me.cmd_mnuRPTSecurityDeposits1063.Name = "cmd_mnuRPTSecurityDeposits1063"
        Me.cmd_mnuRPTSecurityDeposits1063.Text = "Security Deposits"
        '
        'MenuItem18
        '
        Me.MenuItem18.Command = Me.sub_MenuItem18
        Me.sub_MenuItem18.CommandLinks.Add(Me.mnuRPTPManagers1040)
        Me.sub_MenuItem18.CommandLinks.Add(Me.mnuRPTMonthlyRentByProperty1032)
        Me.sub_MenuItem18.CommandLinks.Add(Me.mnuRPTPropertyByowner1049)
        Me.sub_MenuItem18.CommandLinks.Add(Me.mnuRPTPropertyAmenities1048)
        Me.sub_MenuItem18.Name = "sub_MenuItem18"
        Me.sub_MenuItem18.Text = "Property Reports"
        '
        'mnuRPTPManagers1040
        '
        Me.mnuRPTPManagers1040.Command = Me.cmd_mnuRPTPManagers1040
        '
        'cmd_mnuRPTPManagers1040
        '
        Me.cmd_mnuRPTPManagers1040.Name = "cmd_mnuRPTPManagers1040"
        Me.cmd_mnuRPTPManagers1040.Text = "Property Manager Listing"
        '
        'mnuRPTMonthlyRentByProperty1032
        '
        Me.mnuRPTMonthlyRentByProperty1032.Command = Me.cmd_mnuRPTMonthlyRentByProperty1032
        '
        'cmd_mnuRPTMonthlyRentByProperty1032
        '
        Me.cmd_mnuRPTMonthlyRentByProperty1032.Name = "cmd_mnuRPTMonthlyRentByProperty1032"
        Me.cmd_mnuRPTMonthlyRentByProperty1032.Text = "Monthly Rent by Property"
        '
        'mnuRPTPropertyByowner1049
        '
        Me.mnuRPTPropertyByowner1049.Command = Me.cmd_mnuRPTPropertyByowner1049
        '
        'cmd_mnuRPTPropertyByowner1049
        '
        Me.cmd_mnuRPTPropertyByowner1049.Enabled = False
        Me.cmd_mnuRPTPropertyByowner1049.Name = "cmd_mnuRPTPropertyByowner1049"
        Me.cmd_mnuRPTPropertyByowner1049.Text = "Property by Owner"
        '
        'mnuRPTPropertyAmenities1048
        '
        Me.mnuRPTPropertyAmenities1048.Command = Me.cmd_mnuRPTPropertyAmenities1048
        '
        'cmd_mnuRPTPropertyAmenities1048
        '
        Me.cmd_mnuRPTPropertyAmenities1048.Name = "cmd_mnuRPTPropertyAmenities1048"
        Me.cmd_mnuRPTPropertyAmenities1048.Text = "Property Amenities"
        '
        'MenuItem16
        '
        Me.MenuItem16.Delimiter = True
        Me.MenuItem16.Text = "-"
        '
        'MenuItem15
        '
        Me.MenuItem15.Command = Me.sub_MenuItem15
        Me.sub_MenuItem15.CommandLinks.Add(Me.mnuRPTWorkOrderByStatus1086)
        Me.sub_MenuItem15.CommandLinks.Add(Me.mnuRPTWorkOrderByTenant1088)
        Me.sub_MenuItem15.CommandLinks.Add(Me.mnuRPTWorkorderByProperty1085)
        Me.sub_MenuItem15.CommandLinks.Add(Me.mnuRPTWorkOrderByTechnician1087)
        Me.sub_MenuItem15.CommandLinks.Add(Me.mnuRPTWorkOrderByVendor1089)
        Me.sub_MenuItem15.Name = "sub_MenuItem15"
        Me.sub_MenuItem15.Text = "Work Orders"
        '
        'mnuRPTWorkOrderByStatus1086
        '
        Me.mnuRPTWorkOrderByStatus1086.Command = Me.cmd_mnuRPTWorkOrderByStatus1086
        '
        'cmd_mnuRPTWorkOrderByStatus1086
        '
        Me.cmd_mnuRPTWorkOrderByStatus1086.Name = "cmd_mnuRPTWorkOrderByStatus1086"
        Me.cmd_mnuRPTWorkOrderByStatus1086.Text = "Work Order by Status"
        '
        'mnuRPTWorkOrderByTenant1088
        '
        Me.mnuRPTWorkOrderByTenant1088.Command = Me.cmd_mnuRPTWorkOrderByTenant1088
        '
        'cmd_mnuRPTWorkOrderByTenant1088
        '
        Me.cmd_mnuRPTWorkOrderByTenant1088.Name = "cmd_mnuRPTWorkOrderByTenant1088"
        Me.cmd_mnuRPTWorkOrderByTenant1088.Text = "Work Order by Tenant"
        '
        'mnuRPTWorkorderByProperty1085
        '
        Me.mnuRPTWorkorderByProperty1085.Command = Me.cmd_mnuRPTWorkorderByProperty1085
        '
        'cmd_mnuRPTWorkorderByProperty1085
        '
        Me.cmd_mnuRPTWorkorderByProperty1085.Name = "cmd_mnuRPTWorkorderByProperty1085"
        Me.cmd_mnuRPTWorkorderByProperty1085.Text = "Work Order by Property"
        '
        'mnuRPTWorkOrderByTechnician1087
        '
        Me.mnuRPTWorkOrderByTechnician1087.Command = Me.cmd_mnuRPTWorkOrderByTechnician1087
        '
        'cmd_mnuRPTWorkOrderByTechnician1087
        '
        Me.cmd_mnuRPTWorkOrderByTechnician1087.Name = "cmd_mnuRPTWorkOrderByTechnician1087"
        Me.cmd_mnuRPTWorkOrderByTechnician1087.Text = "Work Order by Technician"
        '
        'mnuRPTWorkOrderByVendor1089
        '
        Me.mnuRPTWorkOrderByVendor1089.Command = Me.cmd_mnuRPTWorkOrderByVendor1089
        '
        'cmd_mnuRPTWorkOrderByVendor1089
        '
        Me.cmd_mnuRPTWorkOrderByVendor1089.Name = "cmd_mnuRPTWorkOrderByVendor1089"
        Me.cmd_mnuRPTWorkOrderByVendor1089.Text = "Work Order by Vendor"
        '
        'MenuItem10
        '
        Me.MenuItem10.Command = Me.sub_MenuItem10
        Me.sub_MenuItem10.CommandLinks.Add(Me.mnuRPTRecurringChargeByTenant1055)
        Me.sub_MenuItem10.CommandLinks.Add(Me.mnuRPTRecurringChargeByProperty1054)
        Me.sub_MenuItem10.CommandLinks.Add(Me.mnuRPTRecurringChargebyVendor1056)
        Me.sub_MenuItem10.CommandLinks.Add(Me.mnuRPTRecurringChargebyOwner1053)
        Me.sub_MenuItem10.Name = "sub_MenuItem10"
        Me.sub_MenuItem10.Text = "Recurring Charge Reports"
        '
        'mnuRPTRecurringChargeByTenant1055
        '
        Me.mnuRPTRecurringChargeByTenant1055.Command = Me.cmd_mnuRPTRecurringChargeByTenant1055
        '
        'cmd_mnuRPTRecurringChargeByTenant1055
        '
        Me.cmd_mnuRPTRecurringChargeByTenant1055.Name = "cmd_mnuRPTRecurringChargeByTenant1055"
        Me.cmd_mnuRPTRecurringChargeByTenant1055.Text = "Recurring Charge by Tenant"
        '
        'mnuRPTRecurringChargeByProperty1054
        '
        Me.mnuRPTRecurringChargeByProperty1054.Command = Me.cmd_mnuRPTRecurringChargeByProperty1054
        '
        'cmd_mnuRPTRecurringChargeByProperty1054
        '
        Me.cmd_mnuRPTRecurringChargeByProperty1054.Name = "cmd_mnuRPTRecurringChargeByProperty1054"
        Me.cmd_mnuRPTRecurringChargeByProperty1054.Text = "Recurring Charge by Property"
        '
        'mnuRPTRecurringChargebyVendor1056
        '
        Me.mnuRPTRecurringChargebyVendor1056.Command = Me.cmd_mnuRPTRecurringChargebyVendor1056
        '
        'cmd_mnuRPTRecurringChargebyVendor1056
        '
        Me.cmd_mnuRPTRecurringChargebyVendor1056.Enabled = False
        Me.cmd_mnuRPTRecurringChargebyVendor1056.Name = "cmd_mnuRPTRecurringChargebyVendor1056"
        Me.cmd_mnuRPTRecurringChargebyVendor1056.Text = "Recurring Charge by Vendor"
        '
        'mnuRPTRecurringChargebyOwner1053
        '
        Me.mnuRPTRecurringChargebyOwner1053.Command = Me.cmd_mnuRPTRecurringChargebyOwner1053
        '
        'cmd_mnuRPTRecurringChargebyOwner1053
        '
        Me.cmd_mnuRPTRecurringChargebyOwner1053.Enabled = False
        Me.cmd_mnuRPTRecurringChargebyOwner1053.Name = "cmd_mnuRPTRecurringChargebyOwner1053"
        Me.cmd_mnuRPTRecurringChargebyOwner1053.Text = "Recurring Charge by Owner"
        '
        'MenuItem20
        '
        Me.MenuItem20.Command = Me.sub_MenuItem20
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTBrands1015)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTAmenityList1003)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTApplianceList1005)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTTechnicianListing1066)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTPropertyTypes1050)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTOwnerListing1039)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTVendorListing1083)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTReasonList1074)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTUnitType1079)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTChartOfAccounts1021)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTTransTypeList1076)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTVendorType1084)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTJobType1025)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTLeaseType1030)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTRererralType1057)
        Me.sub_MenuItem20.CommandLinks.Add(Me.mnuRPTRelationshipTypes1058)
        Me.sub_MenuItem20.Name = "sub_MenuItem20"
        Me.sub_MenuItem20.Text = "Other Lists"
        '
        'mnuRPTBrands1015
        '
        Me.mnuRPTBrands1015.Command = Me.cmd_mnuRPTBrands1015
        '
        'cmd_mnuRPTBrands1015
        '
        Me.cmd_mnuRPTBrands1015.Name = "cmd_mnuRPTBrands1015"
        Me.cmd_mnuRPTBrands1015.Text = "Appliance Brands"
        '
        'mnuRPTAmenityList1003
        '
        Me.mnuRPTAmenityList1003.Command = Me.cmd_mnuRPTAmenityList1003
        '
        'cmd_mnuRPTAmenityList1003
        '
        Me.cmd_mnuRPTAmenityList1003.Name = "cmd_mnuRPTAmenityList1003"
        Me.cmd_mnuRPTAmenityList1003.Text = "Amenity Listing"
        '
        'mnuRPTApplianceList1005
        '
        Me.mnuRPTApplianceList1005.Command = Me.cmd_mnuRPTApplianceList1005
        '
        'cmd_mnuRPTApplianceList1005
        '
        Me.cmd_mnuRPTApplianceList1005.Name = "cmd_mnuRPTApplianceList1005"
        Me.cmd_mnuRPTApplianceList1005.Text = "Appliance Listing"
        '
        'mnuRPTTechnicianListing1066
        '
        Me.mnuRPTTechnicianListing1066.Command = Me.cmd_mnuRPTTechnicianListing1066
        '
        'cmd_mnuRPTTechnicianListing1066
        '
        Me.cmd_mnuRPTTechnicianListing1066.Name = "cmd_mnuRPTTechnicianListing1066"
        Me.cmd_mnuRPTTechnicianListing1066.Text = "Technician Listing"
        '
        'mnuRPTPropertyTypes1050
        '
        Me.mnuRPTPropertyTypes1050.Command = Me.cmd_mnuRPTPropertyTypes1050
        '
        'cmd_mnuRPTPropertyTypes1050
        '
        Me.cmd_mnuRPTPropertyTypes1050.Name = "cmd_mnuRPTPropertyTypes1050"
        Me.cmd_mnuRPTPropertyTypes1050.Text = "Property Types"
        '
        'mnuRPTOwnerListing1039
        '
        Me.mnuRPTOwnerListing1039.Command = Me.cmd_mnuRPTOwnerListing1039
        '
        'cmd_mnuRPTOwnerListing1039
        '
        Me.cmd_mnuRPTOwnerListing1039.Name = "cmd_mnuRPTOwnerListing1039"
        Me.cmd_mnuRPTOwnerListing1039.Text = "Owner Listing"
        Me.cmd_mnuRPTOwnerListing1039.Visible = False
        '
        'mnuRPTVendorListing1083
        '
        Me.mnuRPTVendorListing1083.Command = Me.cmd_mnuRPTVendorListing1083
        '
        'cmd_mnuRPTVendorListing1083
        '
        Me.cmd_mnuRPTVendorListing1083.Name = "cmd_mnuRPTVendorListing1083"
        Me.cmd_mnuRPTVendorListing1083.Text = "Vendor Listing"
        '
        'mnuRPTReasonList1074
        '
        Me.mnuRPTReasonList1074.Command = Me.cmd_mnuRPTReasonList1074
        '
        'cmd_mnuRPTReasonList1074
        '
        Me.cmd_mnuRPTReasonList1074.Name = "cmd_mnuRPTReasonList1074"
        Me.cmd_mnuRPTReasonList1074.Text = "Lease Termination Reason"
        '
        'mnuRPTUnitType1079
        '
        Me.mnuRPTUnitType1079.Text = "Unit Type Listings"
        '
        'mnuRPTChartOfAccounts1021
        '
        Me.mnuRPTChartOfAccounts1021.Command = Me.cmd_mnuRPTChartOfAccounts1021
        '
        'cmd_mnuRPTChartOfAccounts1021
        '
        Me.cmd_mnuRPTChartOfAccounts1021.Name = "cmd_mnuRPTChartOfAccounts1021"
        Me.cmd_mnuRPTChartOfAccounts1021.Text = "Chart of Accounts Listing"
        '
        'mnuRPTTransTypeList1076
        '
        Me.mnuRPTTransTypeList1076.Command = Me.cmd_mnuRPTTransTypeList1076
        '
        'cmd_mnuRPTTransTypeList1076
        '
        Me.cmd_mnuRPTTransTypeList1076.Name = "cmd_mnuRPTTransTypeList1076"
        Me.cmd_mnuRPTTransTypeList1076.Text = "Transaction Type Listing"
        '
        'mnuRPTVendorType1084
        '
        Me.mnuRPTVendorType1084.Command = Me.cmd_mnuRPTVendorType1084
        '
        'cmd_mnuRPTVendorType1084
        '
        Me.cmd_mnuRPTVendorType1084.Name = "cmd_mnuRPTVendorType1084"
        Me.cmd_mnuRPTVendorType1084.Text = "Vendor Type Listing"
        '
        'mnuRPTJobType1025
        '
        Me.mnuRPTJobType1025.Command = Me.cmd_mnuRPTJobType1025
        '
        'cmd_mnuRPTJobType1025
        '
        Me.cmd_mnuRPTJobType1025.Name = "cmd_mnuRPTJobType1025"
        Me.cmd_mnuRPTJobType1025.Text = "Job Type Listing"
        '
        'mnuRPTLeaseType1030
        '
        Me.mnuRPTLeaseType1030.Command = Me.cmd_mnuRPTLeaseType1030
        '
        'cmd_mnuRPTLeaseType1030
        '
        Me.cmd_mnuRPTLeaseType1030.Name = "cmd_mnuRPTLeaseType1030"
        Me.cmd_mnuRPTLeaseType1030.Text = "Lease Types"
        '
        'mnuRPTRererralType1057
        '
        Me.mnuRPTRererralType1057.Command = Me.cmd_mnuRPTRererralType1057
        '
        'cmd_mnuRPTRererralType1057
        '
        Me.cmd_mnuRPTRererralType1057.Name = "cmd_mnuRPTRererralType1057"
        Me.cmd_mnuRPTRererralType1057.Text = "Referral Type"
        '
        'mnuRPTRelationshipTypes1058
        '
        Me.mnuRPTRelationshipTypes1058.Command = Me.cmd_mnuRPTRelationshipTypes1058
        '
        'cmd_mnuRPTRelationshipTypes1058
        '
        Me.cmd_mnuRPTRelationshipTypes1058.Name = "cmd_mnuRPTRelationshipTypes1058"
        Me.cmd_mnuRPTRelationshipTypes1058.Text = "Relationship Types"
        '
        'MenuItem22
        '
        Me.MenuItem22.Command = Me.sub_MenuItem22
        Me.sub_MenuItem22.CommandLinks.Add(Me.mnuRPTNotesByTenant1037)
        Me.sub_MenuItem22.CommandLinks.Add(Me.mnuRPTNotesByProperty1036)
        Me.sub_MenuItem22.CommandLinks.Add(Me.mnuRPTNotesByowner1035)
        Me.sub_MenuItem22.CommandLinks.Add(Me.mnuRPTNotesByVendor1038)
        Me.sub_MenuItem22.Name = "sub_MenuItem22"
        Me.sub_MenuItem22.Text = "Note Reports"
        '
        'mnuRPTNotesByTenant1037
        '
        Me.mnuRPTNotesByTenant1037.Command = Me.cmd_mnuRPTNotesByTenant1037
        '
        'cmd_mnuRPTNotesByTenant1037
        '
        Me.cmd_mnuRPTNotesByTenant1037.Name = "cmd_mnuRPTNotesByTenant1037"
        Me.cmd_mnuRPTNotesByTenant1037.Text = "Notes by Tenant"
        '
        'mnuRPTNotesByProperty1036
        '
        Me.mnuRPTNotesByProperty1036.Command = Me.cmd_mnuRPTNotesByProperty1036
        '
        'cmd_mnuRPTNotesByProperty1036
        '
        Me.cmd_mnuRPTNotesByProperty1036.Name = "cmd_mnuRPTNotesByProperty1036"
        Me.cmd_mnuRPTNotesByProperty1036.Text = "Notes by Property"
        '
        'mnuRPTNotesByowner1035
        '
        Me.mnuRPTNotesByowner1035.Command = Me.cmd_mnuRPTNotesByowner1035
        '
        'cmd_mnuRPTNotesByowner1035
        '
        Me.cmd_mnuRPTNotesByowner1035.Enabled = False
        Me.cmd_mnuRPTNotesByowner1035.Name = "cmd_mnuRPTNotesByowner1035"
        Me.cmd_mnuRPTNotesByowner1035.Text = "Notes by Owner"
        '
        'mnuRPTNotesByVendor1038
        '
        Me.mnuRPTNotesByVendor1038.Command = Me.cmd_mnuRPTNotesByVendor1038
        '
        'cmd_mnuRPTNotesByVendor1038
        '
        Me.cmd_mnuRPTNotesByVendor1038.Name = "cmd_mnuRPTNotesByVendor1038"
        Me.cmd_mnuRPTNotesByVendor1038.Text = "Notes by Vendor"
        '
        'MenuItem75
        '
        Me.MenuItem75.Delimiter = True
        Me.MenuItem75.Text = "-"
        '
        'mnuAuditTRail
        '
        Me.mnuAuditTRail.Command = Me.sub_MenuItem9
        Me.sub_MenuItem9.CommandLinks.Add(Me.mnuRPTTenantAudit1009)
        Me.sub_MenuItem9.CommandLinks.Add(Me.mnuRPTPropertyAudit1007)
        Me.sub_MenuItem9.CommandLinks.Add(Me.mnuRPTTransactionAudit1010)
        Me.sub_MenuItem9.CommandLinks.Add(Me.mnuRPTUserLoginsAudit1006)
        Me.sub_MenuItem9.CommandLinks.Add(Me.mnuRPTReversalsAudit1008)
        Me.sub_MenuItem9.Name = "sub_MenuItem9"
        Me.sub_MenuItem9.Text = "Audit Trail Reports"
        '
        'mnuRPTTenantAudit1009
        '
        Me.mnuRPTTenantAudit1009.Command = Me.cmd_mnuRPTTenantAudit1009
        '
        'cmd_mnuRPTTenantAudit1009
        '
        Me.cmd_mnuRPTTenantAudit1009.Name = "cmd_mnuRPTTenantAudit1009"
        Me.cmd_mnuRPTTenantAudit1009.Text = "Tenant Audit Trail"
        '
        'mnuRPTPropertyAudit1007
        '
        Me.mnuRPTPropertyAudit1007.Command = Me.cmd_mnuRPTPropertyAudit1007
        '
        'cmd_mnuRPTPropertyAudit1007
        '
        Me.cmd_mnuRPTPropertyAudit1007.Name = "cmd_mnuRPTPropertyAudit1007"
        Me.cmd_mnuRPTPropertyAudit1007.Text = "Property Audit Trail"
        '
        'mnuRPTTransactionAudit1010
        '
        Me.mnuRPTTransactionAudit1010.Command = Me.cmd_mnuRPTTransactionAudit1010
        '
        'cmd_mnuRPTTransactionAudit1010
        '
        Me.cmd_mnuRPTTransactionAudit1010.Name = "cmd_mnuRPTTransactionAudit1010"
        Me.cmd_mnuRPTTransactionAudit1010.Text = "Transaction Audit Trail"
        '
        'mnuRPTUserLoginsAudit1006
        '
        Me.mnuRPTUserLoginsAudit1006.Command = Me.cmd_mnuRPTUserLoginsAudit1006
        '
        'cmd_mnuRPTUserLoginsAudit1006
        '
        Me.cmd_mnuRPTUserLoginsAudit1006.Name = "cmd_mnuRPTUserLoginsAudit1006"
        Me.cmd_mnuRPTUserLoginsAudit1006.Text = "User Logins Audit Trail"
        '
        'mnuRPTReversalsAudit1008
        '
        Me.mnuRPTReversalsAudit1008.Command = Me.cmd_mnuRPTReversalsAudit1008
        '
        'cmd_mnuRPTReversalsAudit1008
        '
        Me.cmd_mnuRPTReversalsAudit1008.Name = "cmd_mnuRPTReversalsAudit1008"
        Me.cmd_mnuRPTReversalsAudit1008.Text = "Reversals Audit Trail"
        '
        'sub_MenuItem6
        '
        Me.sub_MenuItem6.CommandLinks.Add(Me.mnuTile)
        Me.sub_MenuItem6.CommandLinks.Add(Me.mnuCascade)
        Me.sub_MenuItem6.CommandLinks.Add(Me.MenuItem32)
        Me.sub_MenuItem6.CommandLinks.Add(Me.mnuReloadExplorer)
        Me.sub_MenuItem6.Name = "sub_MenuItem6"
        Me.sub_MenuItem6.Text = "Window"
        '
        'mnuTile
        '
        Me.mnuTile.Command = Me.cmnuTile
        Me.mnuTile.Text = "Tile"
        '
        'cmnuTile
        '
        Me.cmnuTile.Name = "cmnuTile"
        Me.cmnuTile.Text = "Tile"
        '
        'mnuCascade
        '
        Me.mnuCascade.Command = Me.cmnuCascade
        Me.mnuCascade.Text = "Cascade"
        '
        'cmnuCascade
        '
        Me.cmnuCascade.Name = "cmnuCascade"
        Me.cmnuCascade.Text = "Cascade"
        '
        'MenuItem32
        '
        Me.MenuItem32.Delimiter = True
        Me.MenuItem32.Text = "-"
        '
        'mnuReloadExplorer
        '
        Me.mnuReloadExplorer.Command = Me.cmd_mnuReloadExplorer
        '
        'cmd_mnuReloadExplorer
        '
        Me.cmd_mnuReloadExplorer.ImageIndex = 17
        Me.cmd_mnuReloadExplorer.Name = "cmd_mnuReloadExplorer"
        Me.cmd_mnuReloadExplorer.Text = "Reload P3 Explorer"
        '
        'sub_MenuItem5
        '
        Me.sub_MenuItem5.CommandLinks.Add(Me.MenuItem38)
        Me.sub_MenuItem5.CommandLinks.Add(Me.MenuItem40)
        Me.sub_MenuItem5.CommandLinks.Add(Me.C1CommandLink2)
        Me.sub_MenuItem5.CommandLinks.Add(Me.C1CommandLink4)
        Me.sub_MenuItem5.CommandLinks.Add(Me.mnuAboutProperty3)
        Me.sub_MenuItem5.Name = "sub_MenuItem5"
        Me.sub_MenuItem5.Text = "&Help"
        '
        'MenuItem38
        '
        Me.MenuItem38.Command = Me.cmdHelpMenu
        Me.MenuItem38.Text = "Contents and Index"
        '
        'cmdHelpMenu
        '
        Me.cmdHelpMenu.ImageIndex = 9
        Me.cmdHelpMenu.Name = "cmdHelpMenu"
        Me.cmdHelpMenu.Shortcut = System.Windows.Forms.Shortcut.F1
        Me.cmdHelpMenu.Text = "Contents and Index"
        '
        'MenuItem40
        '
        Me.MenuItem40.Delimiter = True
        Me.MenuItem40.Text = "-"
        '
        'C1CommandLink2
        '
        Me.C1CommandLink2.Command = Me.cmnuWelcomeScreen
        '
        'cmnuWelcomeScreen
        '
        Me.cmnuWelcomeScreen.Name = "cmnuWelcomeScreen"
        Me.cmnuWelcomeScreen.Text = "Show Welcome Screen"
        '
        'C1CommandLink4
        '
        Me.C1CommandLink4.Command = Me.cmd_CheckForUpdates
        '
        'cmd_CheckForUpdates
        '
        Me.cmd_CheckForUpdates.Name = "cmd_CheckForUpdates"
        Me.cmd_CheckForUpdates.Text = "Check for Updates"
        '
        'mnuAboutProperty3
        '
        Me.mnuAboutProperty3.Command = Me.cmd_mnuAboutProperty3
        '
        'cmd_mnuAboutProperty3
        '
        Me.cmd_mnuAboutProperty3.ImageIndex = 4
        Me.cmd_mnuAboutProperty3.Name = "cmd_mnuAboutProperty3"
        Me.cmd_mnuAboutProperty3.Text = "About Property3"
        '
        'cmd_mnuProperties
        '
        Me.cmd_mnuProperties.ImageIndex = 16
        Me.cmd_mnuProperties.Name = "cmd_mnuProperties"
        Me.cmd_mnuProperties.Text = "Properties"
        '
        'cmd_mnuTenants
        '
        Me.cmd_mnuTenants.ImageIndex = 14
        Me.cmd_mnuTenants.Name = "cmd_mnuTenants"
        Me.cmd_mnuTenants.Text = "Tenants"
        '
        'cmd_mnuRPTAmenityByproperty1004
        '
        Me.cmd_mnuRPTAmenityByproperty1004.Name = "cmd_mnuRPTAmenityByproperty1004"
        Me.cmd_mnuRPTAmenityByproperty1004.Text = "Amenity Listing by Property"
        '
        'cmd_mnuRPTBankDeposits1013
        '
        Me.cmd_mnuRPTBankDeposits1013.Name = "cmd_mnuRPTBankDeposits1013"
        Me.cmd_mnuRPTBankDeposits1013.Text = "Bank Deposits"
        '
        'P3Image32x32
        '
        Me.P3Image32x32.ImageSize = New System.Drawing.Size(32, 32)
        Me.P3Image32x32.ImageStream = CType(resources.GetObject("P3Image32x32.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.P3Image32x32.TransparentColor = System.Drawing.Color.Transparent
        '
        'MenuItem1
        '
        Me.MenuItem1.Command = Me.sub_MenuItem1
        '
        'MenuItem4
        '
        Me.MenuItem4.Command = Me.sub_MenuItem4
        '
        'MenuItem45
        '
        Me.MenuItem45.Command = Me.sub_MenuItem45
        '
        'MenuItem2
        '
        Me.MenuItem2.Command = Me.sub_MenuItem2
        '
        'MenuItem67
        '
        Me.MenuItem67.Command = Me.sub_MenuItem67
        '
        'MenuItem6
        '
        Me.MenuItem6.Command = Me.sub_MenuItem6
        '
        'MenuItem5
        '
        Me.MenuItem5.Command = Me.sub_MenuItem5
        '
        'stbP3MDI
        '
        Me.stbP3MDI.Location = New System.Drawing.Point(0, 671)
        Me.stbP3MDI.Name = "stbP3MDI"
        Me.stbP3MDI.Panels.AddRange(New System.Windows.Forms.StatusBarPanel() {Me.pnlStatus, Me.pnlSite, Me.pnlUser, Me.pnlDate})
        Me.stbP3MDI.ShowPanels = True
        Me.stbP3MDI.Size = New System.Drawing.Size(1060, 22)
        Me.stbP3MDI.TabIndex = 2
        Me.stbP3MDI.Text = "Property 3 Application"
        '
        'pnlStatus
        '
        Me.pnlStatus.Text = "Welcome to Property3 Management Software"
        Me.pnlStatus.Width = 550
        '
        'pnlSite
        '
        Me.pnlSite.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.pnlSite.ToolTipText = "The site or location  being managed currently."
        Me.pnlSite.Width = 200
        '
        'pnlUser
        '
        Me.pnlUser.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.pnlUser.ToolTipText = "The user currently logged-in."
        '
        'pnlDate
        '
        Me.pnlDate.Alignment = System.Windows.Forms.HorizontalAlignment.Center
        Me.pnlDate.ToolTipText = "Today's date."
        '
        'P3Image16x16
        '
        Me.P3Image16x16.ImageSize = New System.Drawing.Size(16, 16)
        Me.P3Image16x16.ImageStream = CType(resources.GetObject("P3Image16x16.ImageStream"), System.Windows.Forms.ImageListStreamer)
        Me.P3Image16x16.TransparentColor = System.Drawing.Color.Transparent
        '
        'mnuCReloadExplorer
        '
        Me.mnuCReloadExplorer.Text = "Reload P3 Explorer"
        '
        'MenuItem34
        '
        Me.MenuItem34.Delimiter = True
        Me.MenuItem34.Text = "-"
        '
        'mnuCDetails
        '
        Me.mnuCDetails.Text = "Details"
        '
        'MenuItem43
        '
        Me.MenuItem43.Delimiter = True
        Me.MenuItem43.Text = "-"
        '
        'mnuOContextAddNew
        '
        Me.mnuOContextAddNew.Text = "Add New"
        '
        'tmrBackGroundTasks
        '
        Me.tmrBackGroundTasks.Interval = 20000
        '
        'tlbrMain
        '
        Me.tlbrMain.Appearance = System.Windows.Forms.ToolBarAppearance.Flat
        Me.tlbrMain.Buttons.AddRange(New System.Windows.Forms.ToolBarButton() {Me.tlRentRoll, Me.ToolBarButton9, Me.tlTenants, Me.ToolBarButton11, Me.tlProperty, Me.ToolBarButton13, Me.tlPost, Me.ToolBarButton8, Me.tlCheckbook, Me.ToolBarButton15, Me.tlSearch, Me.ToolBarButton17, Me.tlWorkOrder, Me.ToolBarButton19, Me.tlLeaseWiz, Me.ToolBarButton21, Me.tlTodo})
        Me.tlbrMain.ButtonSize = New System.Drawing.Size(90, 60)
        Me.tlbrMain.DropDownArrows = True
        Me.tlbrMain.ImageList = Me.P3Image32x32
        Me.tlbrMain.Location = New System.Drawing.Point(0, 21)
        Me.tlbrMain.Name = "tlbrMain"
        Me.tlbrMain.ShowToolTips = True
        Me.tlbrMain.Size = New System.Drawing.Size(1060, 66)
        Me.tlbrMain.TabIndex = 7
        '
        'tlRentRoll
        '
        Me.tlRentRoll.ImageIndex = 18
        Me.tlRentRoll.Tag = "rentroll"
        Me.tlRentRoll.Text = "Rent-roll"
        '
        'ToolBarButton9
        '
        Me.ToolBarButton9.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlTenants
        '
        Me.tlTenants.ImageIndex = 14
        Me.tlTenants.Tag = "tenant"
        Me.tlTenants.Text = "Tenants"
        '
        'ToolBarButton11
        '
        Me.ToolBarButton11.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlProperty
        '
        Me.tlProperty.ImageIndex = 16
        Me.tlProperty.Tag = "property"
        Me.tlProperty.Text = "Properties"
        '
        'ToolBarButton13
        '
        Me.ToolBarButton13.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlPost
        '
        Me.tlPost.ImageIndex = 13
        Me.tlPost.Tag = "post"
        Me.tlPost.Text = "Post Trans"
        '
        'ToolBarButton8
        '
        Me.ToolBarButton8.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlCheckbook
        '
        Me.tlCheckbook.ImageIndex = 2
        Me.tlCheckbook.Tag = "checkbook"
        Me.tlCheckbook.Text = "Banking"
        '
        'ToolBarButton15
        '
        Me.ToolBarButton15.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlSearch
        '
        Me.tlSearch.ImageIndex = 20
        Me.tlSearch.Tag = "search"
        Me.tlSearch.Text = "Search"
        '
        'ToolBarButton17
        '
        Me.ToolBarButton17.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlWorkOrder
        '
        Me.tlWorkOrder.ImageIndex = 25
        Me.tlWorkOrder.Tag = "workorder"
        Me.tlWorkOrder.Text = "Work Orders"
        '
        'ToolBarButton19
        '
        Me.ToolBarButton19.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlLeaseWiz
        '
        Me.tlLeaseWiz.ImageIndex = 21
        Me.tlLeaseWiz.Tag = "lease"
        Me.tlLeaseWiz.Text = "Lease Wizard"
        '
        'ToolBarButton21
        '
        Me.ToolBarButton21.Style = System.Windows.Forms.ToolBarButtonStyle.Separator
        '
        'tlTodo
        '
        Me.tlTodo.ImageIndex = 1
        Me.tlTodo.Tag = "todo"
        Me.tlTodo.Text = "To Do"
        '
        'P3Mdi
        '
        Me.AutoScaleBaseSize = New System.Drawing.Size(6, 14)
        Me.ClientSize = New System.Drawing.Size(1060, 693)
        Me.Controls.Add(Me.tlbrMain)
        Me.Controls.Add(Me.stbP3MDI)
        Me.Controls.Add(Me.MainMenu1)
        Me.Font = New System.Drawing.Font("Verdana", 8.25!, System.Drawing.FontStyle.Regular, System.Drawing.GraphicsUnit.Point, CType(0, Byte))
        Me.Icon = CType(resources.GetObject("$this.Icon"), System.Drawing.Icon)
        Me.IsMdiContainer = True
        Me.Name = "P3Mdi"
        Me.Text = "Property3 Management Software"
        Me.WindowState = System.Windows.Forms.FormWindowState.Maximized
        CType(Me.CommandHolder, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlStatus, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlSite, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlUser, System.ComponentModel.ISupportInitialize).EndInit()
        CType(Me.pnlDate, System.ComponentModel.ISupportInitialize).EndInit()
        Me.ResumeLayout(False)

    End Sub

#End Region

End Class
