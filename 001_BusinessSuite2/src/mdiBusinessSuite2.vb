' Declares the fields of the main MDI parent form: the menu items and status bar panels it wires
' to events, its private per-instance state, and a set of Public Shared settings that other code
' reads through the class name. The Imports at the top bring the Shared members of
' NebulaClassLibrary.clsConstant into scope, so they can be used unqualified anywhere in this
' class. Because the class is Partial, its other Partial declarations share all of these fields.
' Controls start as Nothing, and other fields start at their type defaults (0, False or Nothing)
' until something assigns them.
#Region "Imports statement"
Imports NebulaClassLibrary.clsConstant
Imports System.Resources
Imports System.IO
Imports System.IO.File
Imports Microsoft.VisualBasic
Imports System.Runtime.InteropServices
Imports System.Drawing

#End Region

''' -----------------------------------------------------------------------------
''' Project	 : BusinessSuite2
''' Class	 : mdiBusinessSuite2
''' 
''' -----------------------------------------------------------------------------
''' <summary>
''' Main Form Class for MDI Parent
''' </summary>
''' -----------------------------------------------------------------------------
Partial Public Class mdiBusinessSuite2
    Inherits System.Windows.Forms.Form


#Region " Windows Form Designer Generated Variables "

    'This declaration is required by the Windows Form Designer and can be modified using the Windows Form Designer.  
    'Do not modify it using the code editor.
    Private components As System.ComponentModel.IContainer

#End Region

#Region " Windows Form Designer Generated Controls "

    ''' <summary>
    ''' Each control is declared WithEvents, so any method with a Handles clause naming it, such as
    ''' Handles mitExit.Click, is hooked up when the field is assigned. Reassigning the field
    ''' unhooks the old object and hooks the new one. Friend lets other code in the same assembly
    ''' reach these controls directly.
    ''' </summary>
    Friend WithEvents mitExit As System.Windows.Forms.MenuItem
    Friend WithEvents mitAbout As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' mmnMenu uses the classic MainMenu API. A MenuItem declared here shows only after it is added
    ''' to this menu's MenuItems collection or to a parent item's collection.
    ''' </summary>
    Friend WithEvents mmnMenu As System.Windows.Forms.MainMenu
    ''' <summary>
    ''' A StatusBar shows its own Text unless ShowPanels is True, so the pnl fields display only
    ''' when they are in barStatus.Panels and panels are switched on.
    ''' </summary>
    Friend WithEvents barStatus As System.Windows.Forms.StatusBar
    Friend WithEvents mitOption As System.Windows.Forms.MenuItem
    Friend WithEvents mitInitialize As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductContent As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' Each pnl field is a separate StatusBarPanel, so its Text can be set on its own without
    ''' touching the others.
    ''' </summary>
    Friend WithEvents pnlUserName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlNetwork As System.Windows.Forms.StatusBarPanel
    Friend WithEvents pnlDomainName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mitReportConfiguration As System.Windows.Forms.MenuItem
    Friend WithEvents mitLogin As System.Windows.Forms.MenuItem
    Friend WithEvents mitBank As System.Windows.Forms.MenuItem
    Friend WithEvents pnlOrganizationName As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mitReprintPurchaseOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mitReprintCustomerOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mitReprintDeliveryOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mitReprintCustomerInvoice As System.Windows.Forms.MenuItem
    Friend WithEvents mitReprintProductSale As System.Windows.Forms.MenuItem
    Friend WithEvents mitReportImporter As System.Windows.Forms.MenuItem
    Friend WithEvents mitOrganizationInformation As System.Windows.Forms.MenuItem
    Friend WithEvents mitExchangeRate As System.Windows.Forms.MenuItem
    Friend WithEvents mitLogout As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' MenuItem14 is bound by this exact name, so renaming it means updating every Handles clause
    ''' and reference that uses it.
    ''' </summary>
    Friend WithEvents MenuItem14 As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The rmn fields have the same MenuItem type as the mit fields. Parent and child relationships
    ''' come only from MenuItems collections, not from the prefixes.
    ''' </summary>
    Friend WithEvents rmnFile As System.Windows.Forms.MenuItem
    Friend WithEvents rmnMasterData As System.Windows.Forms.MenuItem
    Friend WithEvents rmnProcessRecord As System.Windows.Forms.MenuItem
    Friend WithEvents rmnQuery As System.Windows.Forms.MenuItem
    Friend WithEvents rmnSheet As System.Windows.Forms.MenuItem
    Friend WithEvents rmnReprint As System.Windows.Forms.MenuItem
    Friend WithEvents rmnTool As System.Windows.Forms.MenuItem
    Friend WithEvents rmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents rmnPrint As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' pnlSQLServer is declared apart from the other panels, but its position on the bar follows
    ''' its order in the Panels collection, not this declaration order.
    ''' </summary>
    Friend WithEvents pnlSQLServer As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mitChangePassword As System.Windows.Forms.MenuItem
    Friend WithEvents mitDatabaseManagement As System.Windows.Forms.MenuItem
    Friend WithEvents mitSwitchOrganization As System.Windows.Forms.MenuItem
    Friend WithEvents mitReprintDiscrepancyDebitNote As System.Windows.Forms.MenuItem
    Friend WithEvents pnlDataPeriod As System.Windows.Forms.StatusBarPanel
    Friend WithEvents mitSignature As System.Windows.Forms.MenuItem
    Friend WithEvents mitEmployee As System.Windows.Forms.MenuItem
    Friend WithEvents mitUser As System.Windows.Forms.MenuItem
    Friend WithEvents mitDocument As System.Windows.Forms.MenuItem
    Friend WithEvents mitOrganization As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplier As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomer As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterial As System.Windows.Forms.MenuItem
    Friend WithEvents mitProduct As System.Windows.Forms.MenuItem
    Friend WithEvents mitPayment As System.Windows.Forms.MenuItem
    Friend WithEvents mitShip As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialQuote As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductOffer As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialReceive As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialWarehouse As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplierBill As System.Windows.Forms.MenuItem
    Friend WithEvents mitBillPayment As System.Windows.Forms.MenuItem
    Friend WithEvents mitDiscrepancyReturn As System.Windows.Forms.MenuItem
    Friend WithEvents mitDiscrepancyDispose As System.Windows.Forms.MenuItem
    Friend WithEvents mitDiscrepancyDebitNote As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerOrder As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductStore As System.Windows.Forms.MenuItem
    Friend WithEvents mitDeliveryClearance As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerInvoice As System.Windows.Forms.MenuItem
    Friend WithEvents mitInvoiceCollection As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductSale As System.Windows.Forms.MenuItem
    Friend WithEvents mitStockTransfer As System.Windows.Forms.MenuItem
    Friend WithEvents mitExchangeRateQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitBankQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitEmployeeQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplierQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductContentQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitPurchaseOrderQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialReceiveQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialWarehouseQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplierBillQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerOrderQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitDeliveryOrderQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductStoreQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerInvoiceQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductSaleQuery As System.Windows.Forms.MenuItem
    Friend WithEvents mitChequePrinter As System.Windows.Forms.MenuItem
    Friend WithEvents mitChequeBankIn As System.Windows.Forms.MenuItem
    Friend WithEvents mitEnvelopePrinter As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductOfferSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerOrderSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitPurchaseOrderSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitDeliveryOrderSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerInvoiceSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductSaleSheet As System.Windows.Forms.MenuItem
    Friend WithEvents mitOrganizationList As System.Windows.Forms.MenuItem
    Friend WithEvents mitEmployeeList As System.Windows.Forms.MenuItem
    Friend WithEvents mitBankList As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplierList As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerList As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialList As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductList As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductContentList As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialCostList As System.Windows.Forms.MenuItem
    Friend WithEvents mitPurchaseOrderList As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialReceiveList As System.Windows.Forms.MenuItem
    Friend WithEvents mitMaterialStockList As System.Windows.Forms.MenuItem
    Friend WithEvents mitSupplierBillList As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductPriceList As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerOrderList As System.Windows.Forms.MenuItem
    Friend WithEvents mitDeliveryOrderList As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductStockList As System.Windows.Forms.MenuItem
    Friend WithEvents mitCustomerInvoiceList As System.Windows.Forms.MenuItem
    Friend WithEvents mitProductSaleList As System.Windows.Forms.MenuItem
    Friend WithEvents mitCurrencyConverter As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' The order of these declarations has no effect on menu layout, which follows each item's
    ''' position (Index) in its parent's MenuItems collection.
    ''' </summary>
    Friend WithEvents mitPurchaseOrder As System.Windows.Forms.MenuItem

#End Region

#Region " Global Variable Declaration "

    ''' <summary>
    ''' These Private fields belong to each form instance, so a second instance of the form would
    ''' hold its own copies.
    ''' </summary>
    Private sKey As String
    Private sTemp As String
    ''' <summary>
    ''' A Boolean field starts as False, so bUseXML and the flags below read False until something
    ''' sets them.
    ''' </summary>
    Private bUseXML As Boolean
    ''' <summary>
    ''' The Integer fields start at 0.
    ''' </summary>
    Private iTotalModule As Integer
    Private iMainModule As Integer
    Private iSupportModule As Integer
    Private iAdminLevel As Integer
    ''' <summary>
    ''' The String fields start as Nothing. Concatenating them with &amp; treats Nothing as empty,
    ''' but calling an instance member such as Length on them throws NullReferenceException.
    ''' </summary>
    Private sComputerName As String
    Private sOrganizationName As String
    Private sProgramName As String
    Private sMainName As String
    Private sSupportName As String

    Private bLoggedOn As Boolean
    Private bProgramReady As Boolean
    Private bIsWindowsGuest As Boolean
    Private bSingleModule As Boolean

    ''' <summary>
    ''' These three MenuItem fields are not WithEvents, so a Handles clause cannot bind to them.
    ''' Their events need AddHandler, and the handler stays attached to the old object if the field
    ''' is reassigned.
    ''' </summary>
    Private mitRootMenu As System.Windows.Forms.MenuItem
    Private mitSubMenu As System.Windows.Forms.MenuItem
    Private cmiContextMenu As System.Windows.Forms.MenuItem
    ''' <summary>
    ''' A MsgBoxResult field starts at 0, which matches no member of the enum (Ok is 1), so
    ''' comparing it with a result before it is assigned never matches.
    ''' </summary>
    Private mbrYesNo As MsgBoxResult
    Private mbrOkCancel As MsgBoxResult

#End Region

#Region " Global Declarations for Declaration (Public Variable) "

    'Program Setting
    Public Shared ORGANIZATION_ID As Integer              'Organization ID
    ''' <summary>
    ''' Public Shared fields have one copy for the whole program, read and written as
    ''' mdiBusinessSuite2.CURRENCY_ID without any form instance. A write from any form is seen by
    ''' every later reader.
    ''' </summary>
    Public Shared CURRENCY_ID As Integer                  'Currency ID
    Public Shared LOGIN_PERSON_ID As Integer

    'Database Specific variable
    Public Shared SERVER_NAME As String                   'Server Name
    ''' <summary>
    ''' These Shared Strings stay Nothing until assigned, so code that builds a connection or path
    ''' from them has to run after they are set.
    ''' </summary>
    Public Shared DATABASE As String                      'Database Name
    Public Shared DATA_PERIOD As String                   'Data Period
    Public Shared INSTANCE_NAME As String                 'SQL Server Instance Name

    'PC Specific Variables
    Public Shared IS_ADMINISTRATOR As Boolean             'Check if the logon user is Administrator
    ''' <summary>
    ''' The path fields hold only text. Declaring them does not check that a file or folder exists.
    ''' </summary>
    Public Shared PARAMETER_PATH As String                'Parameter xml file path
    Public Shared CONFIG_PATH As String                   'Config xml file path
    Public Shared PROGRAM_DIRECTORY As String             'Program Directory
    Public Shared APPLICATION_DATA_DIRECTORY As String    'Application Data Directory
    Public Shared DOCUMENT_DIRECTORY As String            'User Document Path
    Public Shared SYSTEM_DIRECTORY As String              'SYSTEM32 Directory
    Public Shared EAGLE_PROGRAM_DIRECTORY As String       'Program Root Folder

    'Public DataSet for calling from anywhere
    Public Shared TRANSLATE_DATASET As DataSet            'Translate DataSet
    ''' <summary>
    ''' Both DataSets are Nothing until assigned, so code that reads their Tables must run after
    ''' they are created.
    ''' </summary>
    Public Shared HELPTIP_DATASET As DataSet              'Help Tip DataSet

    'Toggle The Program Help Tip for the Dropdown Box

    Public Shared SHOW_TOOL_TIP As Boolean                'Show Tool Tip

    'Database Shared variables 
    Public Shared DESIGN As Boolean                       'If the program is run in Design Mode
    ''' <summary>
    ''' These Shared flags start as False until code sets them.
    ''' </summary>
    Public Shared LOCAL_ADMIN As Boolean                  'He is Local Administrator 
    Public Shared EXCLUSIVE As Boolean                    'Exclusively Use Database
    Public Shared DATABASE_IN_USE As Boolean              'If the database is in use

    'Stock & Inventory Control
    Public Shared SHIP_TO_STOCK As Boolean
    ''' <summary>
    ''' The stock settings come in parallel sets for material and product (a ship flag, a lock flag
    ''' and a negative-stock flag for each), so code that handles one side has a matching field for
    ''' the other.
    ''' </summary>
    Public Shared LOCK_SHIP_TO_STOCK As Boolean
    Public Shared ALLOW_NEGATIVE_MATERIAL_STOCK As Boolean
    Public Shared SHIP_FROM_STOCK As Boolean
    Public Shared LOCK_SHIP_FROM_STOCK As Boolean
    Public Shared ALLOW_NEGATIVE_PRODUCT_STOCK As Boolean

    'Decimal point setting
    Public Shared DECIMAL_QUANTITY As Integer
    ''' <summary>
    ''' The decimal settings start at 0. A 0 passed as the digits argument of Math.Round rounds to a
    ''' whole number, so Math.Round(12.75, 0) gives 13.
    ''' </summary>
    Public Shared DECIMAL_MATERIAL_QUANTITY As Integer
    Public Shared DECIMAL_PRODUCT_QUANTITY As Integer
    Public Shared DECIMAL_CURRENCY As Integer
    Public Shared DECIMAL_SMALLER_UNIT As Integer
    Public Shared DECIMAL_UNIT_PRICE As Integer
    Public Shared DECIMAL_UNIT_COST As Integer
    Public Shared DECIMAL_PERCENT As Integer
    Public Shared DECIMAL_EXCHANGE_RATE As Integer

    'Program Right Variable
    Public Shared RIGHT_PURCHASING As Integer
    ''' <summary>
    ''' The rights are Integers that start at 0, so they can hold more values than the Boolean
    ''' rights below.
    ''' </summary>
    Public Shared RIGHT_INVOICING As Integer
    Public Shared RIGHT_INVENTORY As Integer
    Public Shared RIGHT_PRODUCT_SALE As Integer
    Public Shared RIGHT_FINANCE_TOOL As Integer
    Public Shared RIGHT_CONTACT As Integer

    'Processing System Side
    Public Shared RIGHT_GLOBAL As Boolean
    ''' <summary>
    ''' Unlike the Integer rights above, RIGHT_GLOBAL and RIGHT_PERSONNEL_DEPT are Boolean, so they
    ''' hold only on or off and start as False.
    ''' </summary>
    Public Shared RIGHT_PERSONNEL_DEPT As Boolean

#End Region

End Class
