Partial Public Class frmProductSale

    ' *********************************************************************************
    '   Form        :   frmProductSale      ( SaleInstruction() )
    '   Function    :   Management -> Sale Instruction
    '   Objective   :   Entry Sale Item and Record Tracking
    '
    '   Form Event  :   Initialize, Load, Click, LostFocus, GotFocus, ValueChanged
    '                   ItemChanged, ItemChecked
    '
    '   Class Calls :   ControlClass, DBaseClass(), TextFileClass(),
    '                   NumericClass(), SaleInstructionClass(), SaleItemClass()
    '
    '
    '   Table       :   product, productJoin
    '
    '   Create      :   15-Aug-2006
    '   Update      :   04-Sep-2006,    Selling Item
    '                   10-Oct-2006,    Form Modulization
    '                   01-Nov-2006,    Record Delete
    '                   15-Dec-2006,    Form Layout, LINQ
    '
    '   Modify      :   23-Dec-2006,    Data Bind
    '   Update      :   11-Jan-2007,    Transaction
    '   Pending     :   19-Mar-2007,    Form Update
    '                                   Confirm Update, Transaction
    '                   07-Aug-2007,
    '
    '   Final       :
    '
    '   Refer To    :   frmDataSource, frmCustomer, frmProduct
    ' *********************************************************************************

    Inherits System.Windows.Forms.Form

#Region " Windows Form Designer generated code "

    ''' <summary>
    ''' MyBase.New must run before InitializeComponent, because the designer code sets properties on
    ''' the base Form; the field initializers below also run between these two calls, so they
    ''' already exist when InitializeComponent runs.
    ''' </summary>
    Public Sub New()
        MyBase.New()

        'This call is required by the Windows Form Designer.
        InitializeComponent()
    End Sub

    'Form overrides dispose to clean up the component list.
    Protected Overloads Overrides Sub Dispose(ByVal disposing As Boolean)
        ' disposing is True only when Dispose is called in code, not from the finalizer, so the
        ' component container is released only on that path.
        If disposing Then
            ' components stays Nothing when the designer created no components, so it is checked
            ' before calling Dispose.
            If Not (components Is Nothing) Then
                components.Dispose()
            End If
        End If
        ' The base Dispose runs whether disposing is True or False, so the form's handle and child
        ' controls are always released.
        MyBase.Dispose(disposing)
    End Sub

    'Required by the Windows Form Designer
    Private components As System.ComponentModel.IContainer

    ''' <summary>
    ''' WithEvents lets Handles clauses attach to these controls; assigning a new object to one of
    ''' these fields moves its handlers to the new object.
    ''' </summary>
    Friend WithEvents grdProductPrice As BusinessSuite2.ProductPriceGrid
    Friend WithEvents barInfo As System.Windows.Forms.StatusBar
    Friend WithEvents pnlProductNameNo As System.Windows.Forms.StatusBarPanel
    Friend WithEvents numSaleQuantity As RalleTro.NumberBox
    Friend WithEvents lblSaleQuantity As System.Windows.Forms.Label
    Friend WithEvents pnlUnit As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblSaleNo As System.Windows.Forms.Label
    Friend WithEvents lblSaleDate As System.Windows.Forms.Label
    Friend WithEvents dteSaleDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents btnNext As System.Windows.Forms.Button
    Friend WithEvents btnAdd As System.Windows.Forms.Button
    Friend WithEvents btnCorrect As System.Windows.Forms.Button
    Friend WithEvents btnDelete As System.Windows.Forms.Button
    Friend WithEvents btnExit As System.Windows.Forms.Button
    Friend WithEvents grdProductSale As BusinessSuite2.ProductSaleGrid
    Friend WithEvents gbxSale As System.Windows.Forms.GroupBox
    Friend WithEvents gbxSaleItem As System.Windows.Forms.GroupBox
    Friend WithEvents fcbShipMethod As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbPaymentMode As BusinessSuite2.FieldComboBox
    Friend WithEvents btnUpdate As System.Windows.Forms.Button
    Friend WithEvents btnNew As System.Windows.Forms.Button
    Friend WithEvents btnRemove As System.Windows.Forms.Button
    Friend WithEvents txtSaleRemark As System.Windows.Forms.TextBox
    Friend WithEvents lblPaymentMode As System.Windows.Forms.Label
    Friend WithEvents btnPrint As System.Windows.Forms.Button
    Friend WithEvents numSalePrice As RalleTro.NumberBox
    Friend WithEvents numSaleFee As RalleTro.NumberBox
    Friend WithEvents lblSaleFee As System.Windows.Forms.Label
    Friend WithEvents lblSalePrice As System.Windows.Forms.Label
    Friend WithEvents lblSaleRemark As System.Windows.Forms.Label
    Friend WithEvents lblDeliveryVia As System.Windows.Forms.Label
    Friend WithEvents lblSaleDiscount As System.Windows.Forms.Label
    Friend WithEvents numSaleSurcharge As RalleTro.NumberBox
    Friend WithEvents lblSaleAttention As System.Windows.Forms.Label
    Friend WithEvents lblSaleDiscountSum As System.Windows.Forms.Label
    Friend WithEvents numSaleDiscountSum As RalleTro.NumberBox
    Friend WithEvents fcbCategoryWithProduct As BusinessSuite2.FieldComboBox
    Friend WithEvents fcbFieldWithCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents numSaleInstAmount As RalleTro.NumberBox
    Friend WithEvents fcbSaleNo As BusinessSuite2.FieldComboBox
    Friend WithEvents FormContextMenu As System.Windows.Forms.ContextMenu
    Friend WithEvents cmnChangeLabel As System.Windows.Forms.MenuItem
    Friend WithEvents pnlCurrency As System.Windows.Forms.StatusBarPanel
    Friend WithEvents lblCategoryName As System.Windows.Forms.Label
    Friend WithEvents lblFieldName As System.Windows.Forms.Label
    Friend WithEvents lblSaleCharge As System.Windows.Forms.Label
    Friend WithEvents lblPercent As System.Windows.Forms.Label
    Friend WithEvents lblPercent01 As System.Windows.Forms.Label
    Friend WithEvents lblSaleInstReceive As System.Windows.Forms.Label
    Friend WithEvents lblSaleInstAmount As System.Windows.Forms.Label
    Friend WithEvents btnReceive As System.Windows.Forms.Button
    Friend WithEvents nudSaleCharge As RalleTro.NumberUpDown
    Friend WithEvents nudSaleDiscount As RalleTro.NumberUpDown
    Friend WithEvents numSaleInstReceived As RalleTro.NumberBox
    Friend WithEvents lblSaleExtended As System.Windows.Forms.Label
    Friend WithEvents numSaleExtended As RalleTro.NumberBox
    Friend WithEvents lblPercent03 As System.Windows.Forms.Label
    Friend WithEvents lblPercent02 As System.Windows.Forms.Label
    Friend WithEvents nudSaleGST As RalleTro.NumberUpDown
    Friend WithEvents nudSaleTax As RalleTro.NumberUpDown
    Friend WithEvents lblSaleGST As System.Windows.Forms.Label
    Friend WithEvents lblSaleTax As System.Windows.Forms.Label
    Friend WithEvents ToolTip1 As System.Windows.Forms.ToolTip
    Friend WithEvents cmnHelp As System.Windows.Forms.MenuItem
    Friend WithEvents chkShipFromStock As System.Windows.Forms.CheckBox
    Friend WithEvents fcbSaleAttention As BusinessSuite2.FieldComboBox
    Friend WithEvents lblSearchProductNameNo As System.Windows.Forms.Label
    Friend WithEvents txtSearchProductNameNo As System.Windows.Forms.TextBox
    Friend WithEvents lblSendAddress As System.Windows.Forms.Label
    Friend WithEvents txtSendAddress As System.Windows.Forms.TextBox
    Friend WithEvents fcbSendAttention As BusinessSuite2.FieldComboBox
    Friend WithEvents lblSendAttention As System.Windows.Forms.Label
    Friend WithEvents lblSaleAddress As System.Windows.Forms.Label
    Friend WithEvents txtSaleAddress As System.Windows.Forms.TextBox
    Friend WithEvents lblCollectionNo As System.Windows.Forms.Label
    Friend WithEvents txtCollectionNo As System.Windows.Forms.TextBox
    Friend WithEvents fcbSendCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents lblProductStoreDate As System.Windows.Forms.Label
    Friend WithEvents dteProductStoreDate As System.Windows.Forms.DateTimePicker
    Friend WithEvents chkShowCollectionDone As System.Windows.Forms.CheckBox
    Friend WithEvents tbcProductSale As System.Windows.Forms.TabControl
    Friend WithEvents tabParticular As System.Windows.Forms.TabPage
    Friend WithEvents tabAddress As System.Windows.Forms.TabPage
    Friend WithEvents txtSaleNote As System.Windows.Forms.TextBox
    Friend WithEvents lblSaleNote As System.Windows.Forms.Label
    Friend WithEvents chkCustomerOffer As System.Windows.Forms.CheckBox
    Friend WithEvents lblSendTo As System.Windows.Forms.Label
    Friend WithEvents lblSendCustomer As System.Windows.Forms.Label
    Friend WithEvents lblSaleCustomer As System.Windows.Forms.Label
    Friend WithEvents fcbCustomer As BusinessSuite2.FieldComboBox
    Friend WithEvents txtSendTo As System.Windows.Forms.TextBox
    Friend WithEvents btnSaleSettled As System.Windows.Forms.Button
    Friend WithEvents btnEditCompany As System.Windows.Forms.Button
    Friend WithEvents chkUseBarCode As System.Windows.Forms.CheckBox
    Friend WithEvents gbxBarcode As System.Windows.Forms.GroupBox
#End Region

    ''' <summary>
    ''' These helper objects are created once for each form instance, before InitializeComponent,
    ''' and are never shared between two open sale forms.
    ''' </summary>
    Private clsEagle As New EagleClass
    Private clsNebula As New NebulaClassLibrary.NebulaClass
    Private clsMDI As New clsMDIClass

    ' Instant Variable
    Private iSaleID, iSaleInstID As Integer
    ''' <summary>
    ''' Class-level Integers start at 0 until they are assigned.
    ''' </summary>
    Private iProductID, iPriceID As Integer
    ''' <summary>
    ''' Dim at class level is Private, the same as the declarations around it.
    ''' </summary>
    Dim iCountAdd As Integer

    ' General Variable
    Private iCustomerCurID As Integer               ' Integer     :   Customer Currency ID / Odd ID

    ''' <summary>
    ''' Class-level Strings start as Nothing, not as an empty string; VB's = treats Nothing as equal
    ''' to "", but calling .Length or .Trim on Nothing throws.
    ''' </summary>
    Private sProductNameNo As String                ' String      :   Product Name and Number
    Private sSaleNo, sSaleTo As String              ' String      :   Sale Number / Customer Name
    Private sCurrencySymbol As String               ' String      :   Currency Symbol
    Private sSaleAttention As String                ' String      :   Sale Attention
    Private sSendAttention As String                ' String      :   Send Attention

    ''' <summary>
    ''' In one Private statement, a single As Decimal applies to every name in the list, so mPrice,
    ''' cCharge and mFee are all Decimal; Decimal keeps money values free of binary rounding, so 0.1
    ''' + 0.2 equals 0.3 exactly.
    ''' </summary>
    Private mPrice, cCharge, mFee As Decimal        ' Decimal     :   Price and Fee
    ''' <summary>
    ''' Quantities are Decimal, so fractional units such as 2.5 are held exactly; all of them start
    ''' at 0.
    ''' </summary>
    Private dEnterSaleQuantity As Decimal           ' Decimal     :   Sale Quantity from Stock
    Private dSaleQuantity As Decimal                ' Decimal     :   Sale Quantity
    Private dQuantityOut As Decimal                 ' Decimal     :   Quantity Out
    Private dProductStock As Decimal                ' Decimal     :   Product Stock Quantity
    Private dProductMOQ As Decimal                  ' Decimal     :   Product Minimum Ordering Quantity
    Private cOfferTax, cOfferGST As Decimal         ' Decimal     :   Offer Tax and GST
    Private mPaymentFee, cPaymentCharge As Decimal  ' Decimal     :   Payment Fee and Charge
    Private mShipFee, cShipCharge As Decimal        ' Decimal     :   Shipping Fee and Charge
    Private dSaleSurcharge As Decimal               ' Decimal     :   Sale Extended Surcharge
    Private dSaleDiscount As Decimal                ' Decimal     :   Sale Discount Charge
    Private mSaleInstAmount As Decimal              ' Decimal     :   Sale Amount
    Private mSaleTaxedTotal As Decimal              ' Decimal     :   Total Sale Tax
    Private mSaleDiscountSum As Decimal             ' Decimal     :   Total Sale Discount
    Private mAdjustmentLimit As Decimal           ' Decimal     :   Adjustment Limit
    Private mAmountChanged As Decimal               ' Decimal     :   Sale Instruction and Sale Item Amount Changed

    ''' <summary>
    ''' Booleans start as False, so each of these states is off until the code sets it.
    ''' </summary>
    Private bSaleInstPrint As Boolean               ' Boolean (T/F):   Sale Instruction is Printed
    Private bProductInSale As Boolean               ' Boolean (T/F):   Product is in Sale
    Private bStockChanged As Boolean                ' Boolean (T/F):   Stock is Changed
    Private bIntangibleItem As Boolean              ' Boolean (T/F):   Show Intangible Item
    Private bShipFromStock As Boolean               ' Boolean (T/F):   Ship from Stock
    Private bTabSelect As Boolean                   ' Boolean (T/F):   Tab Selected
    Private bFinanceToolLic As Boolean              ' Boolean (T/F):   License of Finance Tools
    Private bAmountMoreThanCollected As Boolean     ' Boolean (T/F):   Amount Receive more than Collected

    Private bMouseUpProductPrice As Boolean         ' Boolean (T/F):   Mouse Up on Product Price
    Private bMouseUpProductSale As Boolean          ' Boolean (T/F):   Mouse Up on Product Sale

    Private iPrefixLen As Integer                                   ' Integer     :   Prefix Length
    Private iDigitLen As Integer                                    ' Integer     :   Digit Length
    Private iSaleNoLen As Integer                                   ' Integer     :   Sale Number Length
    Private sFirstSaleNo As String                                  ' String      :   First Sale Number
    ''' <summary>
    ''' Because this starts False, the entries are initialized unless the flag is set before the
    ''' initializing step.
    ''' </summary>
    Private bNotInitialize As Boolean                               ' Boolean (T/F):   Don't Initialize the Entries

    Private bFieldSelect As Boolean                                 ' Boolean (T/F):   Field Select
    Private bKeyUpEvent As Boolean                                  ' Boolean (T/F):   Event Fire when Key Up
    ''' <summary>
    ''' These flags start as False when the form is created.
    ''' </summary>
    Private bCellChange As Boolean                                  ' Boolean (T/F):   Cell Value Changed
    Private bReset As Boolean                                       ' Boolean (T/F):   Reset Grid
    Private bToTextSub As Boolean                                   ' Boolean (T/F):   Event Fire Entering Text in Grid
    Private bInstructionChanged As Boolean                          ' Boolean (T/F):   Sale Instruction Data Changed
    Private bItemChanged As Boolean                                 ' Boolean (T/F):   Sale Item Data Changed

    Private bReadInstruction As Boolean                             ' Boolean (T/F):   Sale Instruction Data Reading

    ''' <summary>
    ''' dsSaleDetail is Nothing until a DataSet is assigned, so members must not be read before that
    ''' happens.
    ''' </summary>
    Private dsSaleDetail As DataSet                                 ' DataSet     :   Sale Detail Information

    ''' <summary>
    ''' These DataRow references are Nothing until rows are assigned.
    ''' </summary>
    Private rwProductSale As DataRow                                ' DataRow     :   Data Row for Product Sale
    Private rwPrc As DataRow                                        ' DataRow     :   Data Row for Product Price
    Private rwSaleDetail As DataRow                                 ' Datarow     :   Read Data from Sale Detail DataSet

    ''' <summary>
    ''' All three are typed MsgBoxResult; their default value of 0 matches no MsgBoxResult member,
    ''' because Ok starts at 1.
    ''' </summary>
    Private mbrOkCancel, mbrYesNo, mbrYesNoCancel As MsgBoxResult   ' MsgBoxResult:   MessageBox Result
    ''' <summary>
    ''' Both are declared As Control and are Nothing until assigned.
    ''' </summary>
    Private ctlForm, ctlContainer As Control

    ''' <summary>
    ''' New builds a separate mdiBusinessSuite2 object for each frmProductSale, during field
    ''' initialization and before InitializeComponent.
    ''' </summary>
    Private MDI As New mdiBusinessSuite2                            ' MDI Form

End Class
