' Sets the caption and visibility of one menu item on the main MDI form, chosen by the name of the
' screen that item opens. A caller passes a form-file name and the text to show, and a single
' Select Case routes them to the matching mit field. Most items are simply shown. Five are gated
' by shared rights flags and a configuration entry read at call time, so those values must be set
' before this runs. A name that matches no Case changes nothing.
Imports BusinessSuite2.MySharedFunctions
Imports BusinessSuite2.Constants
Imports BusinessSuite2.MyDatabaseConnection
Imports BusinessSuite2.MySharedDeclarations
Imports BusinessSuite2.CommonConstants
Partial Public Class mdiBusinessSuite2
	Inherits System.Windows.Forms.Form
	
	''' <summary>
	''' Matches sFormFile against string literals using the project's Option Compare setting, which
	''' is Binary, and so case-sensitive, by default: "frmCustomer" matches but "FRMCUSTOMER" falls
	''' through and the call has no effect. Each Case label is distinct, so their order does not
	''' change the result. sMenuText is assigned as given. An empty string still leaves an ungated
	''' item visible, just with no caption.
	''' </summary>
	Private Sub sbrManageMenuByName(ByVal sFormFile As String, ByVal sMenuText As String)
        ' Apart from the five flag-driven entries, every branch sets Visible to True. So this
        ' method never hides one of those other items. Any hiding they need has to happen
        ' elsewhere, and an item whose screen is never passed in keeps whatever visibility it
        ' already had.
        Select Case sFormFile
            ' Blank lines split the Cases into groups, and each group's menu items appear
            ' together. In every branch, Text is assigned before Visible, so an item hidden by a
            ' flag still carries the new caption if it is shown later.
            Case "frmChangePassword"
                mitChangePassword.Text = sMenuText
                mitChangePassword.Visible = True
            Case "frmLogin"
                mitLogin.Text = sMenuText
                mitLogin.Visible = True
            Case "frmSwitchOrganization"
                mitSwitchOrganization.Text = sMenuText
                mitSwitchOrganization.Visible = True
            Case "frmUserOption"
                mitUserOption.Text = sMenuText
                mitUserOption.Visible = True

            ' The field here is mitExchangeRate even though the screen is frmCurrencyForex, so
            ' searching for a field by form name will miss it. The other items in this group map
            ' one-to-one by name.
            Case "frmCurrencyForex"
                mitExchangeRate.Text = sMenuText
                mitExchangeRate.Visible = True
            Case "frmPayment"
                mitPayment.Text = sMenuText
                mitPayment.Visible = True
            Case "frmShip"
                mitShip.Text = sMenuText
                mitShip.Visible = True
            Case "frmBank"
                mitBank.Text = sMenuText
                mitBank.Visible = True
            Case "frmCompany"
                mitCompany.Text = sMenuText
                mitCompany.Visible = True
            Case "frmCustomer"
                mitCustomer.Text = sMenuText
                mitCustomer.Visible = True
            Case "frmDocument"
                mitDocument.Text = sMenuText
                mitDocument.Visible = True
            Case "frmEmployee"
                mitEmployee.Text = sMenuText
                ' RIGHT_PERSONNEL_DEPT is read only at the moment of this call. If it is False,
                ' the caption is updated but the item is hidden. If the flag later becomes True,
                ' the item stays hidden until this method runs again for "frmEmployee".
                mitEmployee.Visible = RIGHT_PERSONNEL_DEPT
            Case "frmItem"
                mitItem.Text = sMenuText
                mitItem.Visible = True
            Case "frmMaterial"
                mitMaterial.Text = sMenuText
                mitMaterial.Visible = True
            Case "frmPerson"
                mitPerson.Text = sMenuText
                mitPerson.Visible = True
            Case "frmProduct"
                mitProduct.Text = sMenuText
                mitProduct.Visible = True
            Case "frmSignature"
                mitSignature.Text = sMenuText
                mitSignature.Visible = True
            Case "frmSupplier"
                mitSupplier.Text = sMenuText
                mitSupplier.Visible = True

            ' This block and the one after it cover maintenance and transaction screens. Each is
            ' shown unconditionally once its name is passed in, so any rights filtering has to be
            ' done by the caller choosing which names to pass.
            Case "frmAccount"
                mitAccount.Text = sMenuText
                mitAccount.Visible = True
            Case "frmMaterialQuote"
                mitMaterialQuote.Text = sMenuText
                mitMaterialQuote.Visible = True
            Case "frmProductContent"
                mitProductContent.Text = sMenuText
                mitProductContent.Visible = True
            Case "frmProductOffer"
                mitProductOffer.Text = sMenuText
                mitProductOffer.Visible = True

            Case "frmBillPayment"
                mitBillPayment.Text = sMenuText
                mitBillPayment.Visible = True
            Case "frmCustomerInvoice"
                mitCustomerInvoice.Text = sMenuText
                mitCustomerInvoice.Visible = True
            Case "frmCustomerOrder"
                mitCustomerOrder.Text = sMenuText
                mitCustomerOrder.Visible = True
            Case "frmDeliveryOrder"
                mitDeliveryOrder.Text = sMenuText
                mitDeliveryOrder.Visible = True
            Case "frmDiscrepancyDebitNote"
                mitDiscrepancyDebitNote.Text = sMenuText
                mitDiscrepancyDebitNote.Visible = True
            Case "frmDiscrepancyDispose"
                mitDiscrepancyDispose.Text = sMenuText
                mitDiscrepancyDispose.Visible = True
            Case "frmDiscrepancyReplace"
                mitDiscrepancyReplace.Text = sMenuText
                mitDiscrepancyReplace.Visible = True
            Case "frmDiscrepancyReturn"
                mitDiscrepancyReturn.Text = sMenuText
                mitDiscrepancyReturn.Visible = True
            Case "frmInvoiceCollection"
                mitInvoiceCollection.Text = sMenuText
                mitInvoiceCollection.Visible = True
            Case "frmMaterialBuy"
                mitMaterialBuy.Text = sMenuText
                mitMaterialBuy.Visible = True
            Case "frmMaterialReceive"
                mitMaterialReceive.Text = sMenuText
                mitMaterialReceive.Visible = True
            Case "frmMaterialWarehouse"
                mitMaterialWarehouse.Text = sMenuText
                mitMaterialWarehouse.Visible = True
            Case "frmProductSale"
                mitProductSale.Text = sMenuText
                mitProductSale.Visible = True
            Case "frmProductStore"
                mitProductStore.Text = sMenuText
                mitProductStore.Visible = True
            Case "frmPurchaseOrder"
                mitPurchaseOrder.Text = sMenuText
                mitPurchaseOrder.Visible = True
            Case "frmReceivingDiscrepancy"
                mitReceivingDiscrepancy.Text = sMenuText
                mitReceivingDiscrepancy.Visible = True
            Case "frmRemittance"
                mitRemittance.Text = sMenuText
                mitRemittance.Visible = True
            Case "frmStockTransfer"
                mitStockTransfer.Text = sMenuText
                mitStockTransfer.Visible = True
            Case "frmSupplierBill"
                mitSupplierBill.Text = sMenuText
                mitSupplierBill.Visible = True
            Case "frmVoucher"
                mitVoucher.Text = sMenuText
                mitVoucher.Visible = True

            ' The query screens follow. frmEmployeeQuery is the only item in this block whose
            ' visibility depends on a flag rather than being forced to True.
            Case "frmAccountQuery"
                mitAccountQuery.Text = sMenuText
                mitAccountQuery.Visible = True
            Case "frmBankQuery"
                mitBankQuery.Text = sMenuText
                mitBankQuery.Visible = True
            Case "frmCompanyQuery"
                mitCompanyQuery.Text = sMenuText
                mitCompanyQuery.Visible = True
            Case "frmCurrencyConverter"
                mitCurrencyConverter.Text = sMenuText
                mitCurrencyConverter.Visible = True
            Case "frmCustomerInvoiceQuery"
                mitCustomerInvoiceQuery.Text = sMenuText
                mitCustomerInvoiceQuery.Visible = True
            Case "frmCustomerOrderQuery"
                mitCustomerOrderQuery.Text = sMenuText
                mitCustomerOrderQuery.Visible = True
            Case "frmCustomerQuery"
                mitCustomerQuery.Text = sMenuText
                mitCustomerQuery.Visible = True
            Case "frmDeliveryOrderQuery"
                mitDeliveryOrderQuery.Text = sMenuText
                mitDeliveryOrderQuery.Visible = True
            Case "frmEmployeeQuery"
                mitEmployeeQuery.Text = sMenuText
                ' This shares the personnel flag with mitEmployee and mitEmployeeList, so all
                ' three employee screens appear or stay hidden together, provided each name is
                ' passed in with the flag unchanged between calls.
                mitEmployeeQuery.Visible = RIGHT_PERSONNEL_DEPT
            Case "frmExchangeRateQuery"
                mitExchangeRateQuery.Text = sMenuText
                mitExchangeRateQuery.Visible = True
            Case "frmInstalmentQuery"
                mitInstalmentQuery.Text = sMenuText
                mitInstalmentQuery.Visible = True
            Case "frmMaterialBuyQuery"
                mitMaterialBuyQuery.Text = sMenuText
                mitMaterialBuyQuery.Visible = True
            Case "frmMaterialQuery"
                mitMaterialQuery.Text = sMenuText
                mitMaterialQuery.Visible = True
            Case "frmMaterialCostQuery"
                mitMaterialCostQuery.Text = sMenuText
                mitMaterialCostQuery.Visible = True
            Case "frmMaterialReceiveQuery"
                mitMaterialReceiveQuery.Text = sMenuText
                mitMaterialReceiveQuery.Visible = True
            Case "frmMaterialWarehouseQuery"
                mitMaterialWarehouseQuery.Text = sMenuText
                mitMaterialWarehouseQuery.Visible = True
            Case "frmPersonQuery"
                mitPersonQuery.Text = sMenuText
                mitPersonQuery.Visible = True
            Case "frmProductContentQuery"
                mitProductContentQuery.Text = sMenuText
                mitProductContentQuery.Visible = True
            Case "frmProductPriceQuery"
                mitProductPriceQuery.Text = sMenuText
                mitProductPriceQuery.Visible = True
            Case "frmProductQuery"
                mitProductQuery.Text = sMenuText
                mitProductQuery.Visible = True
            Case "frmProductSaleQuery"
                mitProductSaleQuery.Text = sMenuText
                mitProductSaleQuery.Visible = True
            Case "frmProductStoreQuery"
                mitProductStoreQuery.Text = sMenuText
                mitProductStoreQuery.Visible = True
            Case "frmPurchaseOrderQuery"
                mitPurchaseOrderQuery.Text = sMenuText
                mitPurchaseOrderQuery.Visible = True
            Case "frmReceivingDiscrepancyQuery"
                mitReceivingDiscrepancyQuery.Text = sMenuText
                mitReceivingDiscrepancyQuery.Visible = True
            Case "frmRemittanceQuery"
                mitRemittanceQuery.Text = sMenuText
                mitRemittanceQuery.Visible = True
            Case "frmSupplierBillQuery"
                mitSupplierBillQuery.Text = sMenuText
                mitSupplierBillQuery.Visible = True
            Case "frmSupplierQuery"
                mitSupplierQuery.Text = sMenuText
                mitSupplierQuery.Visible = True
            Case "frmVoucherQuery"
                mitVoucherQuery.Text = sMenuText
                mitVoucherQuery.Visible = True

            ' This block holds lists, printable sheets and printer utilities such as cheque and
            ' envelope printing. None of them is gated except mitEmployeeList.
            Case "frmAccountList"
                mitAccountList.Text = sMenuText
                mitAccountList.Visible = True
            Case "frmBankList"
                mitBankList.Text = sMenuText
                mitBankList.Visible = True
            Case "frmChequeBankIn"
                mitChequeBankIn.Text = sMenuText
                mitChequeBankIn.Visible = True
            Case "frmChequePrinter"
                mitChequePrinter.Text = sMenuText
                mitChequePrinter.Visible = True
            Case "frmCompanyList"
                mitCompanyList.Text = sMenuText
                mitCompanyList.Visible = True
            Case "frmCustomerInvoiceList"
                mitCustomerInvoiceList.Text = sMenuText
                mitCustomerInvoiceList.Visible = True
            Case "frmCustomerInvoiceSheet"
                mitCustomerInvoiceSheet.Text = sMenuText
                mitCustomerInvoiceSheet.Visible = True
            Case "frmCustomerList"
                mitCustomerList.Text = sMenuText
                mitCustomerList.Visible = True
            Case "frmCustomerOrderList"
                mitCustomerOrderList.Text = sMenuText
                mitCustomerOrderList.Visible = True
            Case "frmCustomerOrderSheet"
                mitCustomerOrderSheet.Text = sMenuText
                mitCustomerOrderSheet.Visible = True
            Case "frmDeliveryOrderList"
                mitDeliveryOrderList.Text = sMenuText
                mitDeliveryOrderList.Visible = True
            Case "frmDeliveryOrderSheet"
                mitDeliveryOrderSheet.Text = sMenuText
                mitDeliveryOrderSheet.Visible = True
            Case "frmEmployeeList"
                mitEmployeeList.Text = sMenuText
                ' This uses the same rule as mitEmployee. A user without the personnel flag sees
                ' neither the employee list nor the other employee screens, even though their
                ' captions are still updated.
                mitEmployeeList.Visible = RIGHT_PERSONNEL_DEPT
            Case "frmEnvelopePrinter"
                mitEnvelopePrinter.Text = sMenuText
                mitEnvelopePrinter.Visible = True
            Case "frmMaterialBuyList"
                mitMaterialBuyList.Text = sMenuText
                mitMaterialBuyList.Visible = True
            Case "frmMaterialCostList"
                mitMaterialCostList.Text = sMenuText
                mitMaterialCostList.Visible = True
            Case "frmMaterialList"
                mitMaterialList.Text = sMenuText
                mitMaterialList.Visible = True
            Case "frmMaterialReceiveList"
                mitMaterialReceiveList.Text = sMenuText
                mitMaterialReceiveList.Visible = True
            Case "frmMaterialStockList"
                mitMaterialStockList.Text = sMenuText
                mitMaterialStockList.Visible = True
            Case "frmOrganizationList"
                mitOrganizationList.Text = sMenuText
                mitOrganizationList.Visible = True
            Case "frmPersonList"
                mitPersonList.Text = sMenuText
                mitPersonList.Visible = True
            Case "frmProductContentList"
                mitProductContentList.Text = sMenuText
                mitProductContentList.Visible = True
            Case "frmProductList"
                mitProductList.Text = sMenuText
                mitProductList.Visible = True
            Case "frmProductOfferSheet"
                mitProductOfferSheet.Text = sMenuText
                mitProductOfferSheet.Visible = True
            Case "frmProductPriceList"
                mitProductPriceList.Text = sMenuText
                mitProductPriceList.Visible = True
            Case "frmProductSaleList"
                mitProductSaleList.Text = sMenuText
                mitProductSaleList.Visible = True
            Case "frmProductSaleSheet"
                mitProductSaleSheet.Text = sMenuText
                mitProductSaleSheet.Visible = True
            Case "frmProductStockList"
                mitProductStockList.Text = sMenuText
                mitProductStockList.Visible = True
            Case "frmPurchaseOrderList"
                mitPurchaseOrderList.Text = sMenuText
                mitPurchaseOrderList.Visible = True
            Case "frmPurchaseOrderSheet"
                mitPurchaseOrderSheet.Text = sMenuText
                mitPurchaseOrderSheet.Visible = True
            Case "frmReceivingDiscrepancySheet"
                mitReceivingDiscrepancySheet.Text = sMenuText
                mitReceivingDiscrepancySheet.Visible = True
            Case "frmSupplierBillList"
                mitSupplierBillList.Text = sMenuText
                mitSupplierBillList.Visible = True
            Case "frmSupplierList"
                mitSupplierList.Text = sMenuText
                mitSupplierList.Visible = True
            Case "frmTransactList"
                mitTransactList.Text = sMenuText
                mitTransactList.Visible = True

            ' These are reprint screens, all shown unconditionally. The original screens of the
            ' same documents are handled separately in the transaction block above.
            Case "frmReprintCustomerInvoice"
                mitReprintCustomerInvoice.Text = sMenuText
                mitReprintCustomerInvoice.Visible = True
            Case "frmReprintCustomerOrder"
                mitReprintCustomerOrder.Text = sMenuText
                mitReprintCustomerOrder.Visible = True
            Case "frmReprintDeliveryOrder"
                mitReprintDeliveryOrder.Text = sMenuText
                mitReprintDeliveryOrder.Visible = True
            Case "frmReprintDiscrepancyDebitNote"
                mitReprintDiscrepancyDebitNote.Text = sMenuText
                mitReprintDiscrepancyDebitNote.Visible = True
            Case "frmReprintDiscrepancyReturn"
                mitReprintDiscrepancyReturn.Text = sMenuText
                mitReprintDiscrepancyReturn.Visible = True
            Case "frmReprintProductSale"
                mitReprintProductSale.Text = sMenuText
                mitReprintProductSale.Visible = True
            Case "frmReprintPurchaseOrder"
                mitReprintPurchaseOrder.Text = sMenuText
                mitReprintPurchaseOrder.Visible = True
            Case "frmReprintVoucher"
                mitReprintVoucher.Text = sMenuText
                mitReprintVoucher.Visible = True

            ' The administration screens below are shown to anyone whose screen name is passed in,
            ' except "frmOrganization" and "frmUpdateUserLicense" (an administrator on a paid licence,
            ' as sbrLoginStandardMenu). Any rights check for the rest must happen before this call.
            Case "frmInitialize"
                mitInitialize.Text = sMenuText
                mitInitialize.Visible = True
            Case "frmMenu"
                mitMenu.Text = sMenuText
                mitMenu.Visible = True
            Case "frmOption"
                mitOption.Text = sMenuText
                mitOption.Visible = True
            Case "frmOrganization"
                mitOrganization.Text = sMenuText
                ' This shows the organisation screen only when LOCAL_ADMIN is True at the time of
                ' the call. For a non-administrator, the caption is updated but the item remains
                ' hidden.
                mitOrganization.Visible = LOCAL_ADMIN
            Case "frmUpdateUserLicense"
                mitUpdateUserLicense.Text = sMenuText
                ' Visible only when LOCAL_ADMIN is True and the "License" entry converts to
                ' exactly "Paid". For example, an administrator whose entry is "Paid" sees the
                ' item, while one whose entry is any other text, or a differently cased "paid"
                ' under binary comparison, does not. Because And, unlike AndAlso, evaluates both
                ' operands, the configuration lookup runs even for non-administrators. If the
                ' lookup yields Nothing, the comparison is False, since VB compares Nothing as an
                ' empty string.
                mitUpdateUserLicense.Visible = LOCAL_ADMIN And CStr(CONFIG_HASHTABLE.Item("License")) = "Paid"
            Case "frmUser"
                mitUser.Text = sMenuText
                mitUser.Visible = True

            ' The help and information screens close the method. All of them, including
            ' frmReportImporter, are shown unconditionally. Any name beyond this point falls out
            ' of the Select Case with no effect.
            Case "frmAbout"
                mitAbout.Text = sMenuText
                mitAbout.Visible = True
            Case "frmLicenseAgreement"
                mitLicenseAgreement.Text = sMenuText
                mitLicenseAgreement.Visible = True
            Case "frmSupport"
                mitSupport.Text = sMenuText
                mitSupport.Visible = True
            Case "frmWebBrowser"
                mitWebBrowser.Text = sMenuText
                mitWebBrowser.Visible = True
            Case "frmWebInfo"
                mitWebInfo.Text = sMenuText
                mitWebInfo.Visible = True
            Case "frmReportImporter"
                mitReportImporter.Text = sMenuText
                mitReportImporter.Visible = True
        End Select
    End Sub
End Class
