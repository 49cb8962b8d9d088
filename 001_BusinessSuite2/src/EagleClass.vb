' Holds the settings one instance needs to reach a SQL Server database and to caption and format
' its output, and turns the connection settings into a SqlClient connection string. Callers push
' values in through write-only properties. ServerName and Database swap in defaults for an empty
' string, and the private function fxGetEagleString later reads the stored fields to choose
' between integrated and SQL login. Nothing can be read back through these properties, so the
' order of calls matters: server, database and credentials must be assigned before the connection
' string is built, or the fields are still Nothing. A long list of public fields acts as state
' that callers set and read directly, with no checks beyond each type's own default.
Option Strict Off
Option Explicit On

Imports Microsoft.VisualBasic
Imports System.Data
Imports System.Data.SqlClient
Imports System.Math

Partial Public Class EagleClass
    ''' <summary>
    ''' Assigned only by the Language setter, so it stays Nothing until a language is set.
    ''' </summary>
    Private sEagleClassString As String
    Private sMessageTitle As String
    Private sPopTitle As String
    Private sSubPop As String
    Private sTableName As String
    Private sStringName As String, sDecimalName As String, sIntegerName As String, sBooleanName As String, sProcessName As String, sFailString As String
    Private sTEMP As String, sqlSQL As String, sqlTOP As String, sqlLimit As String
    ''' <summary>
    ''' Created together with each instance, so it already exists, empty, before any member uses it.
    ''' </summary>
    Private dsDataset As New DataSet

    ''' <summary>
    ''' Backing fields for the write-only properties below. fxGetEagleString reads the server,
    ''' database, user and password fields, which is the only way these values leave the object in
    ''' the code shown.
    ''' </summary>
    Private _ServerName As String, _Database As String, _UserID As String, _Password As String, bUseXML As Boolean
    Private _PROGRAM_DIRECTORY As String, _APPLICATION_DATA_DIRECTORY As String, _Version As String, _VerValue As Integer
    ''' <summary>
    ''' _Translate keeps the reference the caller passed, because DataSet is a reference type. Later
    ''' changes the caller makes to that DataSet are therefore visible through this field.
    ''' </summary>
    Private _Language As eLanguage, _Translate As DataSet
    ''' <summary>
    ''' Stored exactly as given by the Number Format setters, with no range check, so zero or
    ''' negative counts are accepted here.
    ''' </summary>
    Private _CurrencyDecimal As Integer, _UnitCostDecimal As Integer, _UnitPriceDecimal As Integer

    ''' <summary>
    ''' Public fields from here on are plain shared state: callers write and read them directly, and
    ''' Integer fields start at 0 until something assigns them.
    ''' </summary>
    Public piEmployeeID As Integer, piSQLReturn As Integer, piMajor As Integer, piMinor As Integer, piBuild As Integer, psDBVersion As String, psMessage As String
    Public palPurchasing As Integer, palInvoicing As Integer, palInventory As Integer, palProductSale As Integer, palFinanceTool As Integer, palContact As Integer
    Public piAddressFormat As Integer

    Public piNumberID As Integer, piOptionID As Integer, piPageID As Integer, piMailServerID As Integer
    Public piSaluteID As Integer, piGenderID As Integer, piCountryID As Integer, piStateID As Integer, piCityID As Integer, piFieldID As Integer
    Public piCategoryID As Integer, piUnitID As Integer, piTitleID As Integer, piDepartmentID As Integer
    Public piReportID As Integer, piReportObjectID As Integer, piReportTypeID As Integer, piAccountTypeID As Integer, piBankID As Integer, piAccountID As Integer, piDocumentID As Integer
    Public piWebID As Integer, piSoftwareID As Integer, piCurrencyID As Integer, piShipID As Integer, piPaymentID As Integer, piPositionID As Integer
    Public piCommunicationID As Integer, piPersonID As Integer, piItemID As Integer, piInchargeID As Integer, piProductID As Integer, piMaterialID As Integer
    Public piSupplierID As Integer, piCustomerID As Integer, piProductContentID As Integer, piQuoteID As Integer, piCostID As Integer, piOfferID As Integer, piPriceID As Integer
    Public piOrderID As Integer, piPurchaseID As Integer, piReceiveID As Integer, piBuyID As Integer, piDeliveryID As Integer, piBillID As Integer, piInvoiceID As Integer, piSaleID As Integer, piVoucherID As Integer, piRemitID As Integer, piDepositID As Integer, piTransactID As Integer, piFromTransactID As Integer, piToTransactID As Integer, piRateID As Integer, piInstalmentID As Integer
    Public piProductPageID As Integer
    Public piOrderInstID As Integer, piPurchaseInstID As Integer, piReceiveInstID As Integer, piWarehouseID As Integer
    Public piBillInstID As Integer, piBuyInstID As Integer
    Public piDiscrepancyInstID As Integer, piReturnInstID As Integer, piDisposeInstID As Integer, piReplaceInstID As Integer, piDeliveryInstID As Integer
    Public piProductStoreID As Integer, piInvoiceInstID As Integer, piSaleInstID As Integer
    Public piPredictInstID As Integer, ForecastInstID As Integer, piVarianceInstID As Integer

    Public piPurchasePerID As Integer, piShipPerID As Integer, piBillPerID As Integer, piReceptionPerID As Integer
    Public piDiscrepancyPerID As Integer, piReturnPerID As Integer, piDebitPerID As Integer
    Public piOfferPerID As Integer, piOrderPerID As Integer, piDeliveryPerID As Integer, piInvoicePerID As Integer, piSalePerID As Integer, piSendPerID As Integer

    Public piCompanyID As Integer, piDeliveryCusID As Integer, piInvoiceCusID As Integer, piSendCusID As Integer
    Public piOrganizationID As Integer, piShipOrgID As Integer, piBillOrgID As Integer, piReceptionOrgID As Integer
    Public piDirectoryListID As Integer, piDirectoryAddID As Integer
    Public piSoftwareSiteID As Integer, piSoftwareAddID As Integer, piFormID As Integer, piDeviceID As Integer
    Public piPrefixLength As Integer, piDigitLength As Integer, piDataCount As Integer, piPaymentTerm As Integer, piCollectionTerm As Integer, piQuoteValid As Integer, piOfferValid As Integer
    Public piDotLeft As Integer, piDotTop As Integer, piDotWidth As Integer, piDotHeight As Integer, piPixelLogoWidth As Integer, piPixelLogoHeight As Integer
    Public piOrderCount As Integer, piLogoWidth As Integer, piLogoHeight As Integer
    Public piArtisticNameWidth As Integer, piArtisticNameHeight As Integer
    Public piAccreditorWidth As Integer, piAccreditorHeight As Integer
    Public piCertificationBodyWidth As Integer, piCertificationBodyHeight As Integer
    Public piTradeMarkWidth As Integer, piTradeMarkHeight As Integer
    ''' <summary>
    ''' Decimal fields start at 0 until assigned, so an unset amount and a real zero look the same
    ''' to any reader.
    ''' </summary>
    Public pdProductMOQ As Decimal, pdMaterialMOQ As Decimal, pmPrice As Decimal, pmCost As Decimal, pmPaymentFee As Decimal, pmShipFee As Decimal, pmPurchaseSurcharge As Decimal, pmOrderSurcharge As Decimal, pmDepositDebit As Decimal, pmDepositCredit As Decimal
    Public pmPurchaseInstAmount As Decimal, pmPurchaseInstDeposit As Decimal, pmBillInstAmount As Decimal, pmBillInstPaid As Decimal
    Public pmOrderInstAmount As Decimal, pmOrderInstDeposit As Decimal, pmInvoiceInstAmount As Decimal, pmInvoiceInstReceived As Decimal
    Public pmBuySurcharge As Decimal, pmBuyInstAmount As Decimal, pmBuyInstPaid As Decimal, pmSaleSurcharge As Decimal, pmSaleInstAmount As Decimal, pmSaleInstReceived As Decimal
    Public pmPurchaseCost As Decimal, pmPurchaseFee As Decimal, pmBillDiscountSum As Decimal, pmInvoiceDiscountSum As Decimal, pmBuyCost As Decimal, pmBuyFee As Decimal, pmOrderPrice As Decimal, pmOrderFee As Decimal, pmSalePrice As Decimal, pmSaleFee As Decimal
    Public pdExchangeRate As Decimal, pdPurchaseQuantity As Decimal, pdReceiveQuantity As Decimal
    Public pdOrderQuantity As Decimal, pdDeliveryQuantity As Decimal, pdBuyQuantity As Decimal, pdSaleQuantity As Decimal, pdClearQuantity As Decimal
    Public pcPaymentCharge As Decimal, pcShipCharge As Decimal
    Public pcQuoteTax As Decimal, pcQuoteGST As Decimal, pcOfferTax As Decimal, pcOfferGST As Decimal, pcBuyTax As Decimal, pcBuyGST As Decimal, pcSaleTax As Decimal, pcSaleGST As Decimal
    Public pcPurchaseDiscount As Decimal, pcPurchaseCharge As Decimal, pcOrderDiscount As Decimal, pcOrderCharge As Decimal, pcBuyDiscount As Decimal, pcSaleDiscount As Decimal, pcBuyCharge As Decimal, pcSaleCharge As Decimal

    ''' <summary>
    ''' pbKeyCorrect starts False and psEagleLicense starts as Nothing until a caller or another
    ''' member sets them.
    ''' </summary>
    Public pbKeyCorrect As Boolean, psEagleLicense As String
    Public piLeftOffset As Integer, piTopOffset As Integer, psSymbol As String, psCurrencyName As String, psSmallerUnit As String, psUnitSign As String
    Public psUnitName As String, psReportName As String, psDocumentName As String, psDivision As String, psDepartmentName As String, psTitleName As String
    Public psFullName As String, psGivenName As String, psSurname As String, psCompanyCode As String, psCompanyName As String, psCompanyBranch As String
    Public psAccountCode As String, psAccountName As String, psLoanAccountName As String, psInvoiceCustomerName As String
    Public psItemCode As String, psItemName As String, psItemNo As String, psItemBarCode As String, psFirstNo As String, psQuoteNo As String, psOfferNo As String, psAccountNo As String, psLoanAccountNo As String, psIdentityNo As String, psEmployeeNo As String
    Public psPurchaseNo As String, psReceiveNo As String, psBuyNo As String, psDiscrepancyNo As String, psReturnNo As String, psDebitNo As String, psBillNo As String, psInvoiceNo As String, psSaleNo As String, psPaymentNo As String, psCollectionNo As String, psVoucherNo As String
    Public psContactPerson As String, psOfferAttention As String, psShipTo As String, psPurchaseAttention As String, psShipAttention As String, psBillAttention As String
    Public psDiscrepancyAttention As String, psDiscrepancyTo As String, psReturnAttention As String, psReturnTo As String, psDebitAttention As String, psDebitTo As String
    Public psOrderAttention As String, psDeliveryAttention As String, psDeliveryTo As String, psInvoiceAttention As String, psInvoiceTo As String, psBillTo As String, psBuyFrom As String
    Public psSaleAttention As String, psSaleTo As String, psSendAttention As String, psSendTo As String, psReceptionAttention As String, psReceptionOrganization As String, psVoucherAttention As String
    Public psDefaultText As String, psUserText As String, psShortForm As String, psPaymentMode As String, psDocumentGroup As String, psRepay As String, psAccountType As String, psAccountHolder As String
    Public psRegistrationNo As String, psPostalCode As String, psPhoneNo As String, psFaxNo As String, psEmail As String, psHandphone As String, psWebSite As String, psEmergencyContact As String, psReportFile As String
    Public psShipMethod As String, psVoucherTo As String, psDepositReference As String, psDepositDescription As String
    ''' <summary>
    ''' String fields, including these multi-line text fields, start as Nothing. VB's = operator
    ''' treats Nothing as equal to "", but calling a String method on one raises a null reference
    ''' error.
    ''' </summary>
    Public ptPlace As String, ptReturnAddress As String, ptDebitAddress As String, ptDeliveryAddress As String, ptInvoiceAddress As String, ptShipAddress As String, ptBillAddress As String, ptLocationContact As String, ptMailAddress As String, ptSaleAddress As String, ptSendAddress As String, ptReceptionAddress As String, ptVoucherAddress As String
    Public ptQuoteRemark As String, ptOfferRemark As String, ptPurchaseRemark As String, ptReceiveRemark As String, ptDiscrepancyRemark As String, ptReturnRemark As String, ptDisposeRemark As String, ptReplaceRemark As String
    Public ptBillRemark As String, ptBuyRemark As String, ptOrderRemark As String, ptDeliveryRemark As String, ptInvoiceRemark As String, ptSaleRemark As String
    Public ptInchargeNote As String, ptPaymentNote As String, ptShipNote As String, ptPersonNote As String, ptCompanyNote As String, ptBankNote As String, ptRepayNote As String, _
            ptAccountNote As String, ptEmployeeNote As String, ptLoanAccountNote As String, ptOrganizationNote As String, ptSupplierNote As String, ptCustomerNote As String, ptJobDescription As String, _
            ptPurchaseNote As String, ptOrderNote As String, ptVoucherNote As String, ptDepositNote As String, ptItemFeature As String, ptItemSpecification As String, ptItemNote As String, _
            ptRemitNote As String, ptBuyNote As String, ptSaleNote As String

    Public psWebURL As String, psWebTitle As String, psWebCategory As String, psWebOwner As String, psWebEmail As String, psWebKeyword As String, ptWebDescription As String, psWebPassword As String
    Public psWebAddress As String, psWebCity As String, psWebState As String, psWebPostalCode As String, psWebPhoneNo As String
    Public psSoftwareName As String, psSoftwareVersion As String, piurlPADURL As String, psSoftwareUserID As String, psSoftwarePassword As String, psSoftwareCategory As String, piurlSoftwareBackLink As String
    Public psHelpTipTitle As String, psHelpTipNote As String, psPrinterName As String

    ''' <summary>
    ''' Date fields are value types and start at the Date type's minimum value, not Nothing. Code
    ''' that needs to know whether a date was ever set cannot rely on a Nothing check.
    ''' </summary>
    Public pyDateBirth As Date, pyDateJoin As Date, pyEffectiveDate As Date, pyPurchaseDate As Date, pyQuoteDate As Date, pyQuoteWETill As Date, pyOfferDate As Date, pyOfferWETill As Date, pyOrderDate As Date, pyDeliveryDate As Date, pyInvoiceDate As Date, pyCollectionDate As Date, pyPositionEffectiveDate As Date
    Public pyReceiveDate As Date, pyBuyDate As Date, pyDiscrepancyDate As Date, pyReturnDate As Date, pyDisposeDate As Date, pyReplaceDate As Date, pyBillDate As Date, pyPaymentDate As Date, pySaleDate As Date, pyVoucherDate As Date, pyDepositDate As Date, pyPurchaseETA As Date, pyOrderETA As Date
    Public pyInstallDate As Date, pyTrialDate As Date, pyLicenseDate As Date, pyFirstLogDate As Date, pyLastLogDate As Date, pyLicenseCheckDate As Date
    Public pyMinPurchaseDate As Date, pyMaxPurchaseDate As Date, pyMinOrderDate As Date, pyMaxOrderDate As Date, pyRateWEFrom As Date, pyRateWETill As Date, pyPositionWEFrom As Date, pyPositionWETill As Date

    ''' <summary>
    ''' Byte array fields are Nothing until assigned, so any reader must test for Nothing before
    ''' taking Length or indexing.
    ''' </summary>
    Public pgDocumentImageFront() As Byte, pgDocumentImageBack() As Byte, pgLogo() As Byte, pgArtisticName() As Byte, pgAccreditor() As Byte, pgCertificationBody() As Byte, pgTradeMark() As Byte, pgItemPhoto() As Byte, pgEmployeePhoto() As Byte, pgSignature() As Byte
    Public pbIsGlobal As Boolean, pbOldRate As Boolean, pbDisconItem As Boolean, pbDisconBank As Boolean, pbDisconDocument As Boolean, pbPortrait As Boolean, pbLandscape As Boolean
    Public pbIntangibleItem As Boolean, pbDisconPerson As Boolean, pbDisconCompany As Boolean, pbDiscon As Boolean, pbDisconOrganization As Boolean, pbOldPosition As Boolean, pbUseQuoteCost As Boolean, pbUseOfferPrice As Boolean, pbChequeBook As Boolean, pbDiscrepancyClear As Boolean, pbVarianceClear As Boolean, pbShipToStock As Boolean, pbShipFromStock As Boolean, pbPersonnelDept As Boolean, pbAllowRemote As Boolean, pbDisconDevice As Boolean
    Public pbBillAfterInstClear As Boolean, pbPurchaseInstPrint As Boolean, pbPurchaseInstClear As Boolean, pbDiscrepancyInstClear As Boolean, pbReturnInstPrint As Boolean, pbReplaceInstClear As Boolean, pbDebitInstPrint As Boolean
    Public pbInstBillDone As Boolean, pbBillPaymentDone As Boolean, pbInvoiceAfterInstClear As Boolean, pbOrderInstPrint As Boolean, pbOrderInstClear As Boolean, pbDeliveryInstPrint As Boolean
    Public pbInstInvoiceDone As Boolean, pbInvoiceInstPrint As Boolean, pbCollectionDone As Boolean, pbBuyPaymentDone As Boolean, pbSaleInstPrint As Boolean, pbSaleCollectionDone As Boolean, pbVoucherPrint As Boolean

    ''' <summary>
    ''' Boolean status fields start False. Any member that reports success through them must set
    ''' them explicitly on every path.
    ''' </summary>
    Public pbPurchaseClear As Boolean, pbBillDone As Boolean, pbOrderClear As Boolean, pbInvoiceDone As Boolean, pbSuccess As Boolean, pbDataRead As Boolean, pbFileWrite As Boolean, pbExist As Boolean

    ''' <summary>
    ''' Write-only, like every property in this class, so callers cannot read the server back.
    ''' </summary>
    Public WriteOnly Property ServerName() As String
        Set(ByVal value As String)
            _ServerName = value

            ' VB compares Nothing as equal to "", so both an empty and a Nothing value become
            ' "(local)", which SqlClient reads as the default instance on this machine. If the
            ' setter is never called, _ServerName stays Nothing and the connection string gets an
            ' empty server.
            If value = "" Then
                _ServerName = "(local)"
            End If
        End Set
    End Property

    ''' <summary>
    ''' Like ServerName, this setter stores the value first and then overwrites it only when it is
    ''' empty.
    ''' </summary>
    Public WriteOnly Property Database() As String
        Set(ByVal value As String)
            _Database = value

            ' An empty or Nothing database name falls back to this fixed name. Any other value,
            ' even whitespace, is kept unchanged.
            If value = "" Then
                _Database = "Eagle2"
            End If
        End Set
    End Property

    ''' <summary>
    ''' The user ID alone picks the login mode in fxGetEagleString. An empty or never-set value
    ''' means integrated Windows security, and any non-empty value switches to SQL login with
    ''' _Password.
    ''' </summary>
    Public WriteOnly Property UserID() As String
        Set(ByVal value As String)
            _UserID = value
        End Set
    End Property

    ''' <summary>
    ''' Stored as given and placed into the connection string only when _UserID is non-empty. Under
    ''' integrated security it is ignored.
    ''' </summary>
    Public WriteOnly Property Password() As String
        Set(ByVal value As String)
            _Password = value
        End Set
    End Property

    ''' <summary>
    ''' Stores the flag as given. Nothing in the setter depends on or validates it.
    ''' </summary>
    Public WriteOnly Property UseXML() As Boolean
        Set(ByVal value As Boolean)
            bUseXML = value
        End Set
    End Property

    ''' <summary>
    ''' Stored verbatim, with no check that the folder exists and no trailing separator added.
    ''' </summary>
    Public WriteOnly Property PROGRAM_DIRECTORY() As String
        Set(ByVal value As String)
            _PROGRAM_DIRECTORY = value
        End Set
    End Property

    ''' <summary>
    ''' Stored verbatim, like PROGRAM_DIRECTORY. Callers must supply the exact path form later code
    ''' expects.
    ''' </summary>
    Public WriteOnly Property APPLICATION_DATA_DIRECTORY() As String
        Set(ByVal value As String)
            _APPLICATION_DATA_DIRECTORY = value
        End Set
    End Property

    ''' <summary>
    ''' The text version and the integer VerValue are separate fields. Setting one never updates the
    ''' other, so callers must keep them consistent.
    ''' </summary>
    Public WriteOnly Property Version() As String
        Set(ByVal value As String)
            _Version = value
        End Set
    End Property

    Public WriteOnly Property VerValue() As Integer
        Set(ByVal value As Integer)
            _VerValue = value
        End Set
    End Property

#Region "Translate"

    ''' <summary>
    ''' Sets both the stored language and the caption prefix kept in sMessageTitle.
    ''' </summary>
    Public WriteOnly Property Language() As eLanguage
        Set(ByVal value As eLanguage)
            _Language = value

            ' English is handled before the Select. Reassigning _Language to English here leaves
            ' it unchanged, since value already equals English.
            If value = eLanguage.English Then
                _Language = eLanguage.English
                sMessageTitle = "Database - "
            Else
                ' Only the two Chinese values change the title in this branch. Any other enum
                ' value leaves sMessageTitle as it was: the prior language's title, or Nothing if
                ' no language was set before.
                Select Case _Language
                    Case eLanguage.English
                        sMessageTitle = "Database - "
                    Case eLanguage.TraditionalChinese
                        sMessageTitle = "老鷹星雲資料庫 - "
                    Case eLanguage.SimplifiedChinese
                        sMessageTitle = "老鹰星云资料库 - "
                End Select
            End If
        End Set
    End Property

    ''' <summary>
    ''' Stores the caller's DataSet reference without copying or validating it. A Nothing value is
    ''' accepted.
    ''' </summary>
    Public WriteOnly Property Translate() As DataSet
        Set(ByVal value As DataSet)
            _Translate = value
        End Set
    End Property

#End Region

#Region "Number Format"

    ''' <summary>
    ''' Decimal-place counts for currency, unit cost and unit price are kept separately, so each can
    ''' differ. None is bounded here.
    ''' </summary>
    Public WriteOnly Property CurrencyDecimal() As Integer
        Set(ByVal value As Integer)
            _CurrencyDecimal = value
        End Set
    End Property

    Public WriteOnly Property UnitCostDecimal() As Integer
        Set(ByVal value As Integer)
            _UnitCostDecimal = value
        End Set
    End Property

    Public WriteOnly Property UnitPriceDecimal() As Integer
        Set(ByVal value As Integer)
            _UnitPriceDecimal = value
        End Set
    End Property

#End Region

    ''' <summary>
    ''' Builds the connection string from the fields set through the properties above, so those
    ''' setters must run first. The choice depends only on whether _UserID is empty. Both forms end
    ''' with "; ", and string concatenation treats any Nothing field as empty text.
    ''' </summary>
    Private Function fxGetEagleString() As String
        ' the basic string connection, do not change.
        If _UserID = "" Then
            ' Integrated branch. For example, with ServerName set to "" and Database set to
            ' "Sales", the result is "Server=(local);DataBase =Sales;Integrated Security=SSPI;
            ' Trusted_Connection=yes; ", and no user ID or password is placed in the string.
            Return String.Concat("Server=", _ServerName, ";DataBase =", _Database, ";Integrated Security=SSPI; Trusted_Connection=yes; ")
        Else
            ' SQL login branch. For example, with server "(local)", database "Sales", user "u" and
            ' password "p", the result is "Server=(local); DataBase =Sales; User ID=u; Password=p;
            ' ". The password is placed into the string exactly as given.
            Return String.Concat("Server=", _ServerName, "; DataBase =", _Database, "; User ID=", _UserID, "; Password=", _Password, "; ")
        End If
    End Function

End Class
