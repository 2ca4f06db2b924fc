Partial Class P3Mdi
    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "
    Friend WithEvents cmd_mnuRPTSecurityDeposits1063 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTechnicianListing1066 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTechnicianListing1066 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTLocations1064 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTLocations1064 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTenantpetListing1067 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTenantpetListing1067 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTransactionListings1077 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTransactionListings1077 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTOccByTenant1070 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTOccByTenant1070 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTenantBirthdays1068 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTenantBirthdays1068 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTUnitType1079 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents mnuRPTUserLogins1081 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTUserLogins1081 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTVendorListing1083 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTVendorListing1083 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTVendorType1084 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTVendorType1084 As C1.Win.C1Command.C1Command
    Friend WithEvents MenuItem15 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents sub_MenuItem15 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents mnuRPTWorkOrderByStatus1086 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTWorkOrderByStatus1086 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTWorkOrderByTenant1088 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTWorkOrderByTenant1088 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTWorkorderByProperty1085 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTWorkorderByProperty1085 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTWorkOrderByTechnician1087 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTWorkOrderByTechnician1087 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTWorkOrderByVendor1089 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTWorkOrderByVendor1089 As C1.Win.C1Command.C1Command
    Friend WithEvents MenuItem16 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem18 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents sub_MenuItem18 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents MenuItem24 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents sub_MenuItem24 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents MenuItem31 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents sub_MenuItem31 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents MenuItem33 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents sub_MenuItem33 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents mnuUpgrageUnits As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuUpgrageUnits As C1.Win.C1Command.C1Command
    Friend WithEvents mnuAboutProperty3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuAboutProperty3 As C1.Win.C1Command.C1Command
    Friend WithEvents MenuItem35 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem36 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem3 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem30 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem32 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents mnuReloadExplorer As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuReloadExplorer As C1.Win.C1Command.C1Command
#End Region

End Class
