Option Strict Off
Option Explicit On 
Imports P3Logic
Imports C1.Win.C1Command
Imports C1.Win.C1Command.C1Command

Partial Public Class P3Mdi
    Inherits System.Windows.Forms.Form

	''' <summary>
	''' Each WithEvents field is wrapped in a property. Assigning a new object moves any
	''' Handles-clause handlers from the old instance to the new one. Assigning Nothing detaches
	''' them. Replace a control by assigning this field, not a local copy, or its handlers stay on
	''' the old object.
	''' </summary>
	Friend WithEvents C1CommandLink4 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents C1CommandLink2 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink1 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents C1CommandLink3 As C1.Win.C1Command.C1CommandLink
#Region "Windows Form Designer generated code "
	''' <summary>
	''' Handlers below such as P3Mdi_Load read pnlSite, pnlUser, pnlDate and tmrBackGroundTasks
	''' without a Nothing check, so those control fields must already be assigned by the time the
	''' form's Load event fires.
	''' </summary>
	Public Sub New()
		MyBase.New()

		'This call is required by the Windows Form Designer.
		InitializeComponent()

	End Sub

	'Required by the Windows Form Designer
	Private components As System.ComponentModel.IContainer
#End Region
    ''' <summary>
    ''' Handlers bound to this field through Handles clauses may run on a thread other than the one
    ''' that created the form. Any control access from such a handler has to go through Invoke or
    ''' BeginInvoke.
    ''' </summary>
    Friend WithEvents _updater As Microsoft.ApplicationBlocks.ApplicationUpdater.ApplicationUpdateManager
    ''' <summary>
    ''' Load creates and docks this panel, so it is Nothing before Load runs. The welcome-screen
    ''' command calls Show on this same instance rather than making a new one, so whatever state the
    ''' panel holds is kept while it is hidden.
    ''' </summary>
    Friend WithEvents myDesktop As p3_gui.ctlP3Desktop
    ''' <summary>
    ''' Load points this field at myDesktop.lvwTree. Because the field is WithEvents, that
    ''' assignment is what attaches ManagementTree_DoubleClick to the desktop's tree. Assigning
    ''' another tree moves the handler to it, and both RefreshExplorerNode and ReloadWholeTree work
    ''' on whichever tree the field holds at the time.
    ''' </summary>
    Friend WithEvents ManagementTree As System.Windows.Forms.TreeView
	Friend WithEvents MainMenu1 As C1.Win.C1Command.C1MainMenu
	''' <summary>
	''' Every C1Command must be registered with a C1CommandHolder before a menu link can show it.
	''' Commands added outside the holder do not appear in any menu.
	''' </summary>
	Friend WithEvents CommandHolder As C1.Win.C1Command.C1CommandHolder
	''' <summary>
	''' The cmd_ fields are C1Command objects that hold the text, image and Click event. The
	''' matching mnu and MenuItem fields are C1CommandLink objects that only place a command in a
	''' menu. Two links to one command run the same handler. Renaming or deleting a command breaks
	''' every link that points at it.
	''' </summary>
	Friend WithEvents cmd_CheckForUpdates As C1.Win.C1Command.C1Command
	Friend WithEvents C1MailMerge As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_SetupLetters As C1.Win.C1Command.C1Command
	''' <summary>
	''' cmnuWelcomeScreen brings back the desktop panel that Load created. It does not open a new
	''' window.
	''' </summary>
	Friend WithEvents cmnuWelcomeScreen As C1.Win.C1Command.C1Command
	''' <summary>
	''' cmnuTile and cmnuCascade only arrange MDI child windows through LayoutMdi. The docked
	''' desktop panel is a plain control, not an MDI child, so it keeps its place.
	''' </summary>
	Friend WithEvents cmnuTile As C1.Win.C1Command.C1Command
	Friend WithEvents cmdMailMerge As C1.Win.C1Command.C1Command
	Friend WithEvents cmnuCascade As C1.Win.C1Command.C1Command
	Friend WithEvents mnuAuditTRail As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmdHelpMenu passes a web address to Help.ShowHelp, which opens that address rather than a
	''' compiled help file.
	''' </summary>
	Friend WithEvents cmdHelpMenu As C1.Win.C1Command.C1Command
	''' <summary>
	''' ToolBarButton has no Click event of its own. The ToolBar's ButtonClick event carries the
	''' pressed button in its event arguments, so the tl buttons are told apart by reference in that
	''' one handler.
	''' </summary>
	Friend WithEvents tlbrMain As System.Windows.Forms.ToolBar
	Friend WithEvents tlTodo As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton21 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlLeaseWiz As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton19 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlWorkOrder As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton17 As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton15 As System.Windows.Forms.ToolBarButton
	''' <summary>
	''' The toolbar's "checkbook" case runs cmd_mnuWriteChecks_Click, which goes through
	''' ShowGLWindow. That button therefore opens nothing when GLModuleEnabled refuses the window.
	''' </summary>
	Friend WithEvents tlCheckbook As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton8 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlPost As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton13 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlProperty As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton11 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlTenants As System.Windows.Forms.ToolBarButton
	Friend WithEvents ToolBarButton9 As System.Windows.Forms.ToolBarButton
	Friend WithEvents tlRentRoll As System.Windows.Forms.ToolBarButton
	''' <summary>
	''' This command and the others in the Accounting region build their window and hand it to
	''' ShowGLWindow. Each one opens only when the GL module check allows it.
	''' </summary>
	Friend WithEvents cmd_mnuBankReconcilliation As C1.Win.C1Command.C1Command
	Friend WithEvents mnuBankReconcilliation As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem53 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuEnterBills As C1.Win.C1Command.C1Command
	Friend WithEvents mnuEnterBills As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuPayBills As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPayBills As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' The five financial statements, this one included, print straight through PrintReport with
	''' the entity key "account". They do not pass through ShowGLWindow, unlike the accounting
	''' windows.
	''' </summary>
	Friend WithEvents cmd_mnuCashFlowStatement As C1.Win.C1Command.C1Command
	Friend WithEvents mnuCashFlowStatement As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuIncomeStatement As C1.Win.C1Command.C1Command
	Friend WithEvents mnuIncomeStatement As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTrialBal As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTrialBal As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuStmtOE As C1.Win.C1Command.C1Command
	Friend WithEvents mnuStmtOE As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem14 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuBalanceSheet As C1.Win.C1Command.C1Command
	Friend WithEvents mnuBalanceSheet As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuWriteChecks As C1.Win.C1Command.C1Command
	Friend WithEvents mnuWriteChecks As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuCheckRegister As C1.Win.C1Command.C1Command
	Friend WithEvents mnuCheckRegister As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuPrintChecks As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPrintChecks As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuPostToGL As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPostToGL As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem47 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem48 As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' The sub_ fields are C1CommandMenu objects. Each is a command that owns a list of links and
	''' opens as a submenu wherever a C1CommandLink points at it. Moving a report between submenus
	''' means moving its link, not its command.
	''' </summary>
	Friend WithEvents sub_MenuItem45 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem45 As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' This is a Windows Forms timer, so its Tick event runs on the UI thread. Long work in Tick
	''' freezes the window; hand that work to a separate thread instead. The timer fires only while
	''' Enabled is True.
	''' </summary>
	Friend WithEvents tmrBackGroundTasks As System.Windows.Forms.Timer
	Friend WithEvents cmd_mnuGeneralLedger As C1.Win.C1Command.C1Command
	Friend WithEvents mnuGeneralLedger As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuShoppingCart As C1.Win.C1Command.C1Command
	Friend WithEvents mnuShoppingCart As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' Log-off, change-site and exit all end in Me.Close(). Only the flag set first tells them
	''' apart afterwards: bLogOff, bChangeSiteMode, or neither.
	''' </summary>
	Friend WithEvents cmd_mnuLogOff As C1.Win.C1Command.C1Command
	Friend WithEvents mnuLogOff As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem26 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem41 As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuChangePWD shows frmChangePassword modally with ShowDialog. It blocks the main window
	''' until closed and is not opened through ViewEntityListManager like the list windows.
	''' </summary>
	Friend WithEvents cmd_mnuChangePWD As C1.Win.C1Command.C1Command
	Friend WithEvents mnuChangePWD As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuReminder As C1.Win.C1Command.C1Command
	Friend WithEvents mnuReminder As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuBankDeposits As C1.Win.C1Command.C1Command
	Friend WithEvents mnuBankDeposits As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuRecurChargManager opens frmRecurManager under the entity key "recurring_charge".
	''' </summary>
	Friend WithEvents cmd_mnuRecurChargManager As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRecurChargManager As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem43 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem42 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuCRefreshNode As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem34 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuOContextAddNew As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuCReloadExplorer As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' C1ContextMenu is a C1CommandMenu shown on right-click. Its items are C1CommandLinks, added
	''' in the same way as main-menu links.
	''' </summary>
	Friend WithEvents ContextMenu1 As C1.Win.C1Command.C1ContextMenu
	Friend WithEvents MenuItem1 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem1 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents mnuRPTSecurityDeposits1063 As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' Report commands whose names end in four digits are bound to cmd_mnuRPT_Click. That handler
	''' reads the command's Name at run time and uses its last four characters as the P3Reports
	''' value. Here "cmd_mnuRPTRelationshipTypes1058" gives "1058", so report 1058 prints. A new
	''' report command needs that suffix and must also be added to the Handles list.
	''' </summary>
	Friend WithEvents cmd_mnuRPTRelationshipTypes1058 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRelationshipTypes1058 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTRererralType1057 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRererralType1057 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTRecurringChargebyOwner1053 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRecurringChargebyOwner1053 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTRecurringChargebyVendor1056 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRecurringChargebyVendor1056 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTRecurringChargeByProperty1054 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRecurringChargeByProperty1054 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTRecurringChargeByTenant1055 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTRecurringChargeByTenant1055 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTPropertyAmenities1048 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTPropertyAmenities1048 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTPropertyTypes1050 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTPropertyTypes1050 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTPropertyByowner1049 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTPropertyByowner1049 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem10 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem10 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTNotesByVendor1038 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTNotesByVendor1038 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTNotesByowner1035 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTNotesByowner1035 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTNotesByProperty1036 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTNotesByProperty1036 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTNotesByTenant1037 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTNotesByTenant1037 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem22 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem22 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTPManagers1040 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTPManagers1040 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTOwnerListing1039 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTOwnerListing1039 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTParkingAssignment1041 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTParkingAssignment1041 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTMoveinMoveout1034 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTMoveinMoveout1034 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTMonthlyRentByTenant1033 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTMonthlyRentByTenant1033 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem2 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem2 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents cmd_mnuRPTMonthlyRentByProperty1032 As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem5 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem5 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents mnuExit As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuRPTMonthlyRentByProperty1032 As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuExit closes the form without setting bLogOff or bChangeSiteMode, so both stay False.
	''' </summary>
	Friend WithEvents cmd_mnuExit As C1.Win.C1Command.C1Command
	Friend WithEvents mnuVendors As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuVendors As C1.Win.C1Command.C1Command
	Friend WithEvents mnuOwner As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuOwner As C1.Win.C1Command.C1Command
	Friend WithEvents cmd_mnuRPTLeaseType1030 As C1.Win.C1Command.C1Command
	Friend WithEvents mnUserLogins As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnUserLogins As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem13 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem21 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem23 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem29 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuTenants As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTenants As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTaskTypes As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuRPTLeaseType1030 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTaskTypes As C1.Win.C1Command.C1Command
	''' <summary>
	''' Only the command's suffix is read when printing. The matching link, such as
	''' mnuRPTBrands1015, just places the command in a submenu, and its own name plays no part.
	''' </summary>
	Friend WithEvents cmd_mnuRPTBrands1015 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuAmenities As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuAmenities As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTBrands1015 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuProperties As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem20 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem20 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuRPTBankDeposits1013 As C1.Win.C1Command.C1Command
	Friend WithEvents cmd_mnuProperties As C1.Win.C1Command.C1Command
	Friend WithEvents cmd_mnuRPTDepositTickets1023 As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPropertyTypes As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuPropertyTypes As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPManagers As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuPManagers opens p_managerList under the key "p_manager". The report command
	''' cmd_mnuRPTPManagers1040 prints report 1040 through the shared handler instead.
	''' </summary>
	Friend WithEvents cmd_mnuPManagers As C1.Win.C1Command.C1Command
	Friend WithEvents mnuApplianceBrand As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuApplianceBrand As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTechnicians As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTechnicians As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTenantTypes As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTenantTypes As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTenantReferralType As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuTenantReferralType As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRPTDepositTickets1023 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuLeaseType As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuLeaseType As C1.Win.C1Command.C1Command
	Friend WithEvents mnuTransactionType As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuTransactionType opens its list under "trans_type", a different key from the "trans"
	''' used by the posting window.
	''' </summary>
	Friend WithEvents cmd_mnuTransactionType As C1.Win.C1Command.C1Command
	Friend WithEvents mnuPaymentType As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuPaymentType As C1.Win.C1Command.C1Command
	Friend WithEvents mnuSites As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuSites As C1.Win.C1Command.C1Command
	Friend WithEvents mnuChartofAccount As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' The chart of accounts sits in the Accounting region and goes through ShowGLWindow, so unlike
	''' the setup lists it is gated by the GL module check.
	''' </summary>
	Friend WithEvents cmd_mnuChartofAccount As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem4 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem4 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents cmd_mnuRPTBankAccounts1014 As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem27 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem27 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem37 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem38 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem40 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem28 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem49 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem50 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem51 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents MenuItem67 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem67 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem70 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuRPTBankAccounts1014 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents MenuItem75 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents stbP3MDI As System.Windows.Forms.StatusBar
	Friend WithEvents mnuPostTrans As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuPostTrans is also run by the toolbar's "post" Tag. It opens frmPostTrans under the
	''' entity key "trans".
	''' </summary>
	Friend WithEvents cmd_mnuPostTrans As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem19 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuLeaseWiz As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuLeaseWiz is also run by the toolbar's "lease" Tag and opens frmLeaseWiz under
	''' "lease", the same key the lease-expiration report passes to PrintReport.
	''' </summary>
	Friend WithEvents cmd_mnuLeaseWiz As C1.Win.C1Command.C1Command
	Friend WithEvents mnuRR As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuRR opens frmRR under "rentroll". RefreshExplorerNode matches that same string against
	''' the explorer's rent-roll root, and reloads that root as well when a caller passes "rr".
	''' </summary>
	Friend WithEvents cmd_mnuRR As C1.Win.C1Command.C1Command
	Friend WithEvents mnuAppliances As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuAppliances As C1.Win.C1Command.C1Command
	Friend WithEvents mnuParkingGarages As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_MenuItem11's name has no four-digit suffix, so it is not in cmd_mnuRPT_Click's Handles
	''' list. It has its own handler, which prints P3Reports.Lease_Expiration with the "lease" key.
	''' </summary>
	Friend WithEvents cmd_MenuItem11 As C1.Win.C1Command.C1Command
	Friend WithEvents cmd_mnuParkingGarages As C1.Win.C1Command.C1Command
	Friend WithEvents mnuManProperties As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuManProperties and cmd_mnuManTenants are also run by the toolbar's "property" and
	''' "tenant" Tags. They open their lists under those same two keys.
	''' </summary>
	Friend WithEvents cmd_mnuManProperties As C1.Win.C1Command.C1Command
	Friend WithEvents mnuManTenants As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuManTenants As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem6 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents sub_MenuItem6 As C1.Win.C1Command.C1CommandMenu
	Friend WithEvents MenuItem17 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuChangeSite As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuChangeSite As C1.Win.C1Command.C1Command
	Friend WithEvents mnuVPNBackup As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuVPNBackup opens frmOffsiteGUARD through ViewEntityListManager with an empty entity
	''' key.
	''' </summary>
	Friend WithEvents cmd_mnuVPNBackup As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem11 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuTile As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuCascade As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuBankAccounts As C1.Win.C1Command.C1CommandLink
	Friend WithEvents cmd_mnuBankAccounts As C1.Win.C1Command.C1Command
	Friend WithEvents MenuItem7 As C1.Win.C1Command.C1CommandLink
	Friend WithEvents mnuSearch As C1.Win.C1Command.C1CommandLink
	''' <summary>
	''' cmd_mnuSearch is also run by the toolbar's "search" Tag and opens frmSearch with no entity
	''' key.
	''' </summary>
	Friend WithEvents cmd_mnuSearch As C1.Win.C1Command.C1Command
	''' <summary>
	''' StatusBarPanel text is only drawn when the StatusBar's ShowPanels is True. Otherwise the bar
	''' shows its own Text property, and writes to these panels are not visible.
	''' </summary>
	Friend WithEvents pnlStatus As System.Windows.Forms.StatusBarPanel
	''' <summary>
	''' Load writes the site name, user id and date into pnlSite, pnlUser and pnlDate once. pnlDate
	''' gets Today.ToShortDateString(), formatted by the current culture, and nothing here updates
	''' it, so a session running past midnight keeps the load date.
	''' </summary>
	Friend WithEvents pnlUser As System.Windows.Forms.StatusBarPanel
	Friend WithEvents pnlDate As System.Windows.Forms.StatusBarPanel
	Friend WithEvents pnlSite As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mnuManageRentCharges As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' This command's suffix "1031" is the report number the shared handler prints.
    ''' </summary>
    Friend WithEvents cmd_mnuRPTLineItems1031 As C1.Win.C1Command.C1Command
    Friend WithEvents cmd_mnuManageRentCharges As C1.Win.C1Command.C1Command
    ''' <summary>
    ''' Controls refer to ImageList entries by ImageIndex. Inserting, removing or reordering images
    ''' shifts every index after the change. Keep both lists in the same order if a control switches
    ''' between the 32x32 and 16x16 sizes.
    ''' </summary>
    Friend WithEvents P3Image32x32 As System.Windows.Forms.ImageList
    Friend WithEvents P3Image16x16 As System.Windows.Forms.ImageList
    Friend WithEvents mnuWorkOrders As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuWorkOrders is also run by the toolbar's "workorder" Tag. It opens jobList under the
    ''' key "job".
    ''' </summary>
    Friend WithEvents cmd_mnuWorkOrders As C1.Win.C1Command.C1Command
    Friend WithEvents MenuItem8 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents mnuImportData As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuImportData opens frmImportData through ViewEntityListManager with no entity key.
    ''' </summary>
    Friend WithEvents cmd_mnuImportData As C1.Win.C1Command.C1Command
    Friend WithEvents mnuSystemSettings As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuSystemSettings opens frmSystemPref under the key "m_company".
    ''' </summary>
    Friend WithEvents cmd_mnuSystemSettings As C1.Win.C1Command.C1Command
    Friend WithEvents mnuApplianceTypes As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuApplianceTypes As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTLineItems1031 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents mnuRPTTenantStatements As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuRPTTenantStatements has no number suffix, so it has its own handler. That handler
    ''' prints P3Reports.tenant_statement with the "tenant" key instead of the empty key
    ''' cmd_mnuRPT_Click passes.
    ''' </summary>
    Friend WithEvents cmd_mnuRPTTenantStatements As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTRReport As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuRPTRReport likewise has its own handler, which prints P3Reports.Rent_Roll under the
    ''' "rentroll" key.
    ''' </summary>
    Friend WithEvents cmd_mnuRPTRReport As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTDelinqRR1022 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTDelinqRR1022 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRTenantList1069 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' cmd_mnuRTenantList1069 lacks "RPT" in its name but is still in cmd_mnuRPT_Click's Handles
    ''' list. Only the last four characters count, so it prints report 1069.
    ''' </summary>
    Friend WithEvents cmd_mnuRTenantList1069 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTPropertyList1046 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTPropertyList1046 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTAmenityList1003 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTAmenityList1003 As C1.Win.C1Command.C1Command
    Friend WithEvents cmd_mnuRPTAmenityByproperty1004 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTApplianceList1005 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTApplianceList1005 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTChartOfAccounts1021 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTChartOfAccounts1021 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTransTypeList1076 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTransTypeList1076 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTJobType1025 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTJobType1025 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTReasonList1074 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTReasonList1074 As C1.Win.C1Command.C1Command
    Friend WithEvents sub_MenuItem9 As C1.Win.C1Command.C1CommandMenu
    Friend WithEvents mnuRPTTenantAudit1009 As C1.Win.C1Command.C1CommandLink
    ''' <summary>
    ''' The audit report commands here end in 1006 to 1010 and all print through the shared
    ''' numbered-report handler.
    ''' </summary>
    Friend WithEvents cmd_mnuRPTReversalsAudit1008 As C1.Win.C1Command.C1Command
    Friend WithEvents cmd_mnuRPTTenantAudit1009 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTPropertyAudit1007 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTPropertyAudit1007 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTTransactionAudit1010 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTTransactionAudit1010 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTUserLoginsAudit1006 As C1.Win.C1Command.C1CommandLink
    Friend WithEvents cmd_mnuRPTUserLoginsAudit1006 As C1.Win.C1Command.C1Command
    Friend WithEvents mnuRPTReversalsAudit1008 As C1.Win.C1Command.C1CommandLink

    ''' <summary>
    ''' These Protected fields can be reached and replaced by forms derived from this one. Unlike
    ''' the Friend controls above, they are not WithEvents, so no Handles clause can bind to them.
    ''' </summary>
    Protected _dockingManager As Crownwood.Magic.Docking.DockingManager
    Protected _internalImages As System.Windows.Forms.ImageList
    ''' <summary>
    ''' An Integer field starts at 0 until it is assigned. Code reading it before any assignment
    ''' gets the first index.
    ''' </summary>
    Protected _imageIndex As Integer
    ''' <summary>
    ''' Public Const values are copied into every assembly that reads them at build time. Callers
    ''' outside this project keep the old value until they are rebuilt. If this is passed to
    ''' Thread.Join, the unit is milliseconds, so 3000 means a wait of three seconds.
    ''' </summary>
    Public Const UPDATERTHREAD_JOIN_TIMEOUT As Integer = 3000
    ''' <summary>
    ''' A Thread is a foreground thread unless IsBackground is set before Start. A foreground thread
    ''' that is still running keeps the process alive after this form closes. Code on this thread
    ''' must not touch controls directly; it has to use Invoke or BeginInvoke.
    ''' </summary>
    Public myBackGroundTasksThread As System.Threading.Thread
    ''' <summary>
    ''' The same foreground and cross-thread rules apply to this thread. After a timed Join returns
    ''' False, the thread is still running and may still raise events against this form.
    ''' </summary>
    Public _updaterThread As System.Threading.Thread
    ''' <summary>
    ''' This field is Private, so derived forms cannot reach it, unlike the Protected fields above.
    ''' It is Nothing until assigned.
    ''' </summary>
    Private myBus As P3Logic.clsBusinessLogic
    ''' <summary>
    ''' Both flags are False until code sets them. They are plain public fields with no locking, so
    ''' a value written on one thread is not guaranteed to be seen at once by code running on
    ''' another.
    ''' </summary>
    Public bChangeSiteMode As Boolean
    ''' <summary>
    ''' Both flags are set just before Me.Close(), so they already hold their value while the
    ''' closing handlers run and after the form has closed. Nothing in this class sets either back
    ''' to False.
    ''' </summary>
    Public bLogOff As Boolean

    ''' <summary>
    ''' Hands the current ManagementTree to LoadManagementTree. Load calls it only after pointing
    ''' ManagementTree at the desktop's tree, and the reload-explorer command calls it again on
    ''' demand.
    ''' </summary>
    Public Sub ReloadWholeTree()
        LoadManagementTree(Me, ManagementTree)
    End Sub

    ' The detail forms call this after a save or delete: the entity's branch of the explorer
    ' tree is loaded again.
    Public Sub RefreshExplorerNode(ByVal sEntity As String)
        ' If Load has not assigned the tree, or failed before doing so, there is nothing to
        ' refresh and the call returns without doing anything.
        If ManagementTree Is Nothing Then Exit Sub
        ' Only root nodes are checked. The loop does not stop at the first match, so every root
        ' whose Tag matches is reloaded.
        For Each myNode As TreeNode In ManagementTree.Nodes
            ' Tag is an Object, and with Option Strict Off the = compares it to the string at run
            ' time. For example, RefreshExplorerNode("rr") skips a root tagged "tenant", reloads
            ' the one tagged "rentroll", and passes "rr" on to ManageTreeNodeLoad.
            ' RefreshExplorerNode("rentroll") reloads the same node but passes "rentroll".
            If myNode.Tag = sEntity OrElse (myNode.Tag = "rentroll" AndAlso sEntity = "rr") Then ManageTreeNodeLoad(myNode, ManagementTree, sEntity)
        Next
    End Sub

    Private Sub P3Mdi_Load(ByVal sender As Object, ByVal e As System.EventArgs) Handles MyBase.Load
        Try
            ' Builds the title from the existing text, site name and user id joined by " - ". For
            ' example, a title "P3" with site "Main" and user "admin" becomes "P3 - Main - admin".
            Me.Text = Me.Text & " - " & sSiteName & " - " & thisUser.user_id
            pnlSite.Text = sSiteName
            pnlUser.Text = thisUser.user_id
            pnlDate.Text = Today.ToShortDateString()
            ' The desktop panel docks left of the MDI area; its "P3 Data Explorer" tree is the
            ' explorer tree.
            myDesktop = New ctlP3Desktop
            myDesktop.Dock = DockStyle.Left
            Me.Controls.Add(myDesktop)
            ' Docked controls are laid out from the back of the z-order to the front. BringToFront
            ' therefore makes the panel dock after every control already docked on the form, and
            ' it takes the height left between them rather than the full client height.
            myDesktop.BringToFront()
            ' This must come before ReloadWholeTree, which loads whatever tree this field holds.
            ' Because the field is WithEvents, the same assignment attaches the DoubleClick
            ' handler to the desktop's tree.
            ManagementTree = myDesktop.lvwTree
            ReloadWholeTree()
            ' Reminders that are due open with the main window.
            If DueReminders() Then cmd_mnuReminder_Click(Me, Nothing)
            ' Enabling the timer is the last step, so no background run starts before the tree and
            ' reminders are set up. An exception in any earlier step jumps to the Catch and leaves
            ' the timer off.
            tmrBackGroundTasks.Enabled = True
        Catch ex As Exception
            UIErrorMessage(Me, ex, "P3Mdi_Load", "")
        End Try
    End Sub

    Private Sub P3Mdi_Closing(ByVal sender As Object, ByVal e As System.ComponentModel.CancelEventArgs) Handles MyBase.Closing
        ' Stops new background runs once closing starts. A run already going was started with
        ' IsBackground set, so it does not keep the process alive, but nothing here waits for it
        ' or stops it.
        tmrBackGroundTasks.Enabled = False
    End Sub

    ' BackgroundTasks touches no control, so it runs on its own thread; a run still going is not
    ' started again.
    Private Sub tmrBackGroundTasks_Tick(ByVal sender As Object, ByVal e As System.EventArgs) Handles tmrBackGroundTasks.Tick
        ' Tick runs on the UI thread, so two ticks never check this field at once. On the first
        ' tick the field is Nothing. After that, a new thread starts only once the previous one
        ' has finished, so a slow run makes later ticks do nothing rather than stack up threads.
        If myBackGroundTasksThread Is Nothing OrElse Not myBackGroundTasksThread.IsAlive Then
            myBackGroundTasksThread = New System.Threading.Thread(AddressOf BackgroundTasks)
            ' This has to be set before Start. Once it is set, the process can end while
            ' BackgroundTasks is still mid-run.
            myBackGroundTasksThread.IsBackground = True
            myBackGroundTasksThread.Start()
        End If
    End Sub

    ' A record node opens its record, the "< Add New >" node (empty Tag) a new one of the root
    ' node's entity; the root and folder nodes open nothing.
    Private Sub ManagementTree_DoubleClick(ByVal sender As Object, ByVal e As System.EventArgs) Handles ManagementTree.DoubleClick
        Dim myNode As TreeNode = ManagementTree.SelectedNode
        ' Exits when nothing is selected, when the node is a root (it has no Parent), or when its
        ' ImageIndex is P3Icons.iconFolderOpen.
        If myNode Is Nothing OrElse myNode.Parent Is Nothing OrElse myNode.ImageIndex = P3Icons.iconFolderOpen Then Exit Sub
        Dim myRoot As TreeNode = myNode.Parent
        ' Climbs to the top-level node, whose Tag is the entity key. A record two levels below a
        ' root tagged "tenant" still resolves to "tenant".
        Do While Not myRoot.Parent Is Nothing
            myRoot = myRoot.Parent
        Loop
        ' With Option Strict Off, a Tag of Nothing also equals "" here, so a node with no Tag is
        ' treated like the "< Add New >" node and opens a new record.
        If myNode.Tag = "" Then
            NewEntityScreen(Me, myRoot.Tag)
        Else
            ' For example, a node tagged "42" under the "tenant" root calls
            ' View_Entity_DetailsFromTreeView(Me, "tenant", Me, "42").
            View_Entity_DetailsFromTreeView(Me, myRoot.Tag, Me, myNode.Tag)
        End If
    End Sub

    Private Sub tlbrMain_ButtonClick(ByVal sender As Object, ByVal e As System.Windows.Forms.ToolBarButtonClickEventArgs) Handles tlbrMain.ButtonClick
        ' Select Case compares the button's Object Tag with each string at run time. A Tag that
        ' matches no case falls through and nothing happens.
        Select Case e.Button.Tag
            ' Each case passes the toolbar as sender and Nothing as the event arguments. None of
            ' the called handlers reads either, so each behaves exactly as its menu command does.
            Case "rentroll" : cmd_mnuRR_Click(sender, Nothing)
            Case "tenant" : cmd_mnuManTenants_Click(sender, Nothing)
            Case "property" : cmd_mnuManProperties_Click(sender, Nothing)
            Case "post" : cmd_mnuPostTrans_Click(sender, Nothing)
            Case "checkbook" : cmd_mnuWriteChecks_Click(sender, Nothing)
            Case "search" : cmd_mnuSearch_Click(sender, Nothing)
            Case "workorder" : cmd_mnuWorkOrders_Click(sender, Nothing)
            Case "lease" : cmd_mnuLeaseWiz_Click(sender, Nothing)
            Case "todo" : cmd_mnuReminder_Click(sender, Nothing)
        End Select
    End Sub

    ' The GL windows open only when GLModuleEnabled allows them; it closes a refused window.
    Private Sub ShowGLWindow(ByVal frm As Form)
        ' The caller has already created the window before this check, so its constructor runs
        ' even when the module check then refuses it. Every GL window opens with an empty entity
        ' key.
        If GLModuleEnabled(frm) Then ViewEntityListManager(Me, "", frm)
    End Sub

#Region "File"
    Private Sub cmd_mnuChangeSite_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuChangeSite.Click
        ' The flag is set before Close, so it is already True while the closing handlers run.
        bChangeSiteMode = True
        Me.Close()
    End Sub

    Private Sub cmd_mnuLogOff_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuLogOff.Click
        bLogOff = True
        Me.Close()
    End Sub

    Private Sub cmd_mnuChangePWD_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuChangePWD.Click
        ' The dialog is modal and blocks the main window until it closes. It is not placed in the
        ' MDI area.
        Dim frm As New frmChangePassword
        frm.ShowDialog()
    End Sub

    Private Sub cmd_mnuImportData_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuImportData.Click
        ' ViewEntityListManager receives this form, an entity key and a new window. The key is
        ' empty here, as it is for the other windows not tied to one explorer entity: shopping,
        ' backup, reminders, search, rent charges, mail merge and letters.
        ViewEntityListManager(Me, "", New frmImportData)
    End Sub

    ' Upgrade packs are ordered in the shopping window (the ordering screen that LoadImportDataToDB
    ' opens when the unit capacity is reached).
    Private Sub cmd_mnuShoppingCart_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuShoppingCart.Click, cmd_mnuUpgrageUnits.Click
        ' Two commands share this handler, cmd_mnuShoppingCart and cmd_mnuUpgrageUnits, and both
        ' open frmShopping.
        ViewEntityListManager(Me, "", New frmShopping)
    End Sub

    Private Sub cmd_mnuVPNBackup_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuVPNBackup.Click
        ViewEntityListManager(Me, "", New frmOffsiteGUARD)
    End Sub

    ' Main's loop ends the program once the window closes without a log-off or site change.
    Private Sub cmd_mnuExit_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuExit.Click
        ' Closing through here raises the Closing event, so P3Mdi_Closing switches off the
        ' background timer.
        Me.Close()
    End Sub
#End Region

#Region "Manage"
    Private Sub cmd_mnuReminder_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuReminder.Click
        ViewEntityListManager(Me, "", New frmReminder)
    End Sub

    Private Sub cmd_mnuSearch_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuSearch.Click
        ViewEntityListManager(Me, "", New frmSearch)
    End Sub

    Private Sub cmd_mnuManProperties_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuManProperties.Click
        ' The toolbar's "property" case reaches this same handler, so both paths open propertyList
        ' under "property".
        ViewEntityListManager(Me, "property", New propertyList)
    End Sub

    Private Sub cmd_mnuManTenants_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuManTenants.Click
        ViewEntityListManager(Me, "tenant", New tenantList)
    End Sub

    Private Sub cmd_mnuRR_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuRR.Click
        ViewEntityListManager(Me, "rentroll", New frmRR)
    End Sub

    Private Sub cmd_mnuWorkOrders_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuWorkOrders.Click
        ViewEntityListManager(Me, "job", New jobList)
    End Sub

    Private Sub cmd_mnuPostTrans_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPostTrans.Click
        ViewEntityListManager(Me, "trans", New frmPostTrans)
    End Sub

    Private Sub cmd_mnuManageRentCharges_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuManageRentCharges.Click
        ViewEntityListManager(Me, "", New frmRentLateMan)
    End Sub

    Private Sub cmd_mnuRecurChargManager_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuRecurChargManager.Click
        ViewEntityListManager(Me, "recurring_charge", New frmRecurManager)
    End Sub

    Private Sub cmdMailMerge_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmdMailMerge.Click
        ViewEntityListManager(Me, "", New frmMailMerge)
    End Sub

    Private Sub cmd_mnuLeaseWiz_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuLeaseWiz.Click
        ViewEntityListManager(Me, "lease", New frmLeaseWiz)
    End Sub
#End Region

#Region "Accounting"
    Private Sub cmd_mnuBankDeposits_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuBankDeposits.Click
        ' Each accounting command builds its window and hands it to ShowGLWindow. A new accounting
        ' window added here should do the same to get the module check.
        ShowGLWindow(New frmGDeposit)
    End Sub

    Private Sub cmd_mnuBankAccounts_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuBankAccounts.Click
        ShowGLWindow(New bank_accountList)
    End Sub

    Private Sub cmd_mnuWriteChecks_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuWriteChecks.Click
        ShowGLWindow(New frmCheckbook)
    End Sub

    Private Sub cmd_mnuCheckRegister_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuCheckRegister.Click
        ShowGLWindow(New frmRegister)
    End Sub

    Private Sub cmd_mnuPrintChecks_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPrintChecks.Click
        ShowGLWindow(New frmPrintChecks)
    End Sub

    Private Sub cmd_mnuBankReconcilliation_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuBankReconcilliation.Click
        ShowGLWindow(New frmBankRecon)
    End Sub

    Private Sub cmd_mnuEnterBills_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuEnterBills.Click
        ShowGLWindow(New frmEnterBills)
    End Sub

    Private Sub cmd_mnuPayBills_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPayBills.Click
        ShowGLWindow(New frmPayBills)
    End Sub

    Private Sub cmd_mnuChartofAccount_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuChartofAccount.Click
        ShowGLWindow(New accountList)
    End Sub

    Private Sub cmd_mnuPostToGL_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPostToGL.Click
        ShowGLWindow(New frmJournalEntry)
    End Sub

    Private Sub cmd_mnuGeneralLedger_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuGeneralLedger.Click
        ShowGLWindow(New frmGL)
    End Sub
#End Region

#Region "Setup"
    Private Sub cmd_mnuVendors_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuVendors.Click
        ' Setup windows go straight to ViewEntityListManager and are not gated by GLModuleEnabled.
        ' Each passes its entity key, such as "vendor" here or "co_user" for user logins.
        ViewEntityListManager(Me, "vendor", New VendorList)
    End Sub

    Private Sub cmd_mnuTransactionType_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTransactionType.Click
        ViewEntityListManager(Me, "trans_type", New trans_typeList)
    End Sub

    Private Sub cmd_mnuSites_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuSites.Click
        ' siteList opens under "site". Switching the active site is a separate command, which
        ' closes this form with bChangeSiteMode set.
        ViewEntityListManager(Me, "site", New siteList)
    End Sub

    Private Sub cmd_mnuSystemSettings_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuSystemSettings.Click
        ViewEntityListManager(Me, "m_company", New frmSystemPref)
    End Sub

    Private Sub cmd_SetupLetters_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_SetupLetters.Click
        ViewEntityListManager(Me, "", New frmManageLetters)
    End Sub

    Private Sub cmd_mnUserLogins_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnUserLogins.Click
        ViewEntityListManager(Me, "co_user", New co_userList)
    End Sub

    Private Sub cmd_mnuPaymentType_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPaymentType.Click
        ViewEntityListManager(Me, "payment_type", New payment_typeList)
    End Sub

    Private Sub cmd_mnuLeaseType_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuLeaseType.Click
        ViewEntityListManager(Me, "lease_type", New lease_typeList)
    End Sub

    Private Sub cmd_mnuPManagers_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuPManagers.Click
        ViewEntityListManager(Me, "p_manager", New p_managerList)
    End Sub

    Private Sub cmd_mnuOwner_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuOwner.Click
        ViewEntityListManager(Me, "owner", New ownerList)
    End Sub

    Private Sub cmd_mnuAmenities_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuAmenities.Click
        ViewEntityListManager(Me, "amenity", New amenityList)
    End Sub

    Private Sub cmd_mnuTenantTypes_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTenantTypes.Click
        ViewEntityListManager(Me, "tenant_type", New tenant_typeList)
    End Sub

    Private Sub cmd_mnuParkingGarages_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuParkingGarages.Click
        ViewEntityListManager(Me, "parking_garage", New parking_garageList)
    End Sub

    Private Sub cmd_mnuTenantReferralType_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTenantReferralType.Click
        ViewEntityListManager(Me, "referral_type", New referral_typeList)
    End Sub

    Private Sub cmd_mnuTechnicians_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTechnicians.Click
        ViewEntityListManager(Me, "technician", New technicianList)
    End Sub

    Private Sub cmd_mnuAppliances_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuAppliances.Click
        ViewEntityListManager(Me, "appliance", New applianceList)
    End Sub

    Private Sub cmd_mnuApplianceTypes_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuApplianceTypes.Click
        ViewEntityListManager(Me, "appliance_type", New appliance_typeList)
    End Sub

    Private Sub cmd_mnuApplianceBrand_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuApplianceBrand.Click
        ViewEntityListManager(Me, "brand", New brandList)
    End Sub

    Private Sub cmd_mnuTaskTypes_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTaskTypes.Click
        ViewEntityListManager(Me, "job_type", New job_typeList)
    End Sub
#End Region

#Region "Reports"
    ' Each of these report commands ends its name with its report's number, the P3Reports value.
    Private Sub cmd_mnuRPT_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles _
        cmd_mnuRPTAmenityByproperty1004.Click, cmd_mnuRPTAmenityList1003.Click, cmd_mnuRPTApplianceList1005.Click, _
        cmd_mnuRPTBankAccounts1014.Click, cmd_mnuRPTBankDeposits1013.Click, cmd_mnuRPTBrands1015.Click, _
        cmd_mnuRPTChartOfAccounts1021.Click, cmd_mnuRPTDelinqRR1022.Click, cmd_mnuRPTDepositTickets1023.Click, _
        cmd_mnuRPTJobType1025.Click, cmd_mnuRPTLeaseType1030.Click, cmd_mnuRPTLineItems1031.Click, _
        cmd_mnuRPTLocations1064.Click, cmd_mnuRPTMonthlyRentByProperty1032.Click, cmd_mnuRPTMonthlyRentByTenant1033.Click, _
        cmd_mnuRPTMoveinMoveout1034.Click, cmd_mnuRPTNotesByProperty1036.Click, cmd_mnuRPTNotesByTenant1037.Click, _
        cmd_mnuRPTNotesByVendor1038.Click, cmd_mnuRPTNotesByowner1035.Click, cmd_mnuRPTOccByTenant1070.Click, _
        cmd_mnuRPTOwnerListing1039.Click, cmd_mnuRPTPManagers1040.Click, cmd_mnuRPTParkingAssignment1041.Click, _
        cmd_mnuRPTPropertyAmenities1048.Click, cmd_mnuRPTPropertyAudit1007.Click, cmd_mnuRPTPropertyByowner1049.Click, _
        cmd_mnuRPTPropertyList1046.Click, cmd_mnuRPTPropertyTypes1050.Click, cmd_mnuRPTReasonList1074.Click, _
        cmd_mnuRPTRecurringChargeByProperty1054.Click, cmd_mnuRPTRecurringChargeByTenant1055.Click, _
        cmd_mnuRPTRecurringChargebyOwner1053.Click, cmd_mnuRPTRecurringChargebyVendor1056.Click, _
        cmd_mnuRPTRelationshipTypes1058.Click, cmd_mnuRPTRererralType1057.Click, cmd_mnuRPTReversalsAudit1008.Click, _
        cmd_mnuRPTSecurityDeposits1063.Click, cmd_mnuRPTTechnicianListing1066.Click, cmd_mnuRPTTenantAudit1009.Click, _
        cmd_mnuRPTTenantBirthdays1068.Click, cmd_mnuRPTTenantpetListing1067.Click, cmd_mnuRPTTransTypeList1076.Click, _
        cmd_mnuRPTTransactionAudit1010.Click, cmd_mnuRPTTransactionListings1077.Click, cmd_mnuRPTUserLogins1081.Click, _
        cmd_mnuRPTUserLoginsAudit1006.Click, cmd_mnuRPTVendorListing1083.Click, cmd_mnuRPTVendorType1084.Click, _
        cmd_mnuRPTWorkOrderByStatus1086.Click, cmd_mnuRPTWorkOrderByTechnician1087.Click, cmd_mnuRPTWorkOrderByTenant1088.Click, _
        cmd_mnuRPTWorkOrderByVendor1089.Click, cmd_mnuRPTWorkorderByProperty1085.Click, cmd_mnuRTenantList1069.Click
        ' sender.Name is resolved at run time because Option Strict is Off. Right takes the last
        ' four characters, CInt makes them a number and CType makes that a P3Reports value, so
        ' "cmd_mnuRPTVendorType1084" prints report 1084. A name ending in fewer than four digits,
        ' such as "List99", gives "st99", and CInt throws. CType does not check that the number is
        ' a defined P3Reports member. Every report printed here gets an empty entity key with the
        ' current CoID and SiteID.
        PrintReport(Me, CType(CInt(Microsoft.VisualBasic.Right(sender.Name, 4)), P3Reports), "", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuRPTTenantStatements_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuRPTTenantStatements.Click
        ' The tenant statement passes "tenant" as its entity key where the numbered reports pass
        ' "".
        PrintReport(Me, P3Reports.tenant_statement, "tenant", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuRPTRReport_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuRPTRReport.Click
        PrintReport(Me, P3Reports.Rent_Roll, "rentroll", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_MenuItem11_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_MenuItem11.Click
        PrintReport(Me, P3Reports.Lease_Expiration, "lease", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuBalanceSheet_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuBalanceSheet.Click
        ' The five statements from here down share the "account" key and differ only in the
        ' P3Reports value they pass.
        PrintReport(Me, P3Reports.Balance_Sheet, "account", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuIncomeStatement_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuIncomeStatement.Click
        PrintReport(Me, P3Reports.Income_Statement, "account", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuTrialBal_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuTrialBal.Click
        PrintReport(Me, P3Reports.Trial_Balance, "account", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuStmtOE_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuStmtOE.Click
        PrintReport(Me, P3Reports.Owner_Equity_Statement, "account", Nothing, "", CoID, SiteID, "")
    End Sub

    Private Sub cmd_mnuCashFlowStatement_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuCashFlowStatement.Click
        PrintReport(Me, P3Reports.Cash_Flow_Statement, "account", Nothing, "", CoID, SiteID, "")
    End Sub
#End Region

#Region "Window and Help"
    Private Sub cmnuTile_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmnuTile.Click
        ' LayoutMdi arranges only the open MDI child windows. The docked desktop panel is not one
        ' of them and stays where it is.
        Me.LayoutMdi(MdiLayout.TileHorizontal)
    End Sub

    Private Sub cmnuCascade_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmnuCascade.Click
        Me.LayoutMdi(MdiLayout.Cascade)
    End Sub

    Private Sub cmd_mnuReloadExplorer_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuReloadExplorer.Click
        ' Rebuilds the whole explorer, unlike RefreshExplorerNode, which reloads only the roots
        ' that match one entity key.
        ReloadWholeTree()
    End Sub

    ' No help file ships; help is the support site the program's messages name.
    Private Sub cmdHelpMenu_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmdHelpMenu.Click
        Help.ShowHelp(Me, "http://www.support.example")
    End Sub

    Private Sub cmnuWelcomeScreen_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmnuWelcomeScreen.Click
        ' Reuses the panel Load created and docked rather than making a new one.
        myDesktop.Show()
    End Sub

    Private Sub cmd_CheckForUpdates_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_CheckForUpdates.Click
        ManualCheckForNewVersion(True)
    End Sub

    Private Sub cmd_mnuAboutProperty3_Click(ByVal sender As Object, ByVal e As ClickEventArgs) Handles cmd_mnuAboutProperty3.Click
        ' Application.ProductName and ProductVersion come from the assembly's product and version
        ' attributes. The message adds sLicensedTo and UnitsUsedText() on separate lines and uses
        ' the command's own text as the box title.
        MsgBox(Application.ProductName & " " & Application.ProductVersion & vbCrLf & sLicensedTo & vbCrLf & UnitsUsedText(), MsgBoxStyle.Information, cmd_mnuAboutProperty3.Text)
    End Sub
#End Region
End Class
