/*
 * Looks up values for a fixed set of tables by building one SQL SELECT per table enum value and
 * running it through the NSQL helpers. One method reads the document number on the highest-ID row
 * of a numbering table and hands it, with the caller's length settings, to fxNextNumber. That read
 * is scoped to the current organization for every table except items. If there is no previous
 * number, the method returns the caller's first code instead. The other method finds a single
 * integer key by matching text and integer parameters: the text is quote-escaped and the integers
 * are concatenated into the query. Both methods overwrite EVar.sTableName, EVar.selQuery and
 * EVar.sPopSub on every call as shared scratch state, and both show a message box and return a
 * fallback when a table has no query.
 */
using System;
using System.Windows.Forms;
using CalvaFen;

namespace Eagle2CSClass
{
    public static partial class EShare
    {
        /// <summary>
        /// Picks the number-column query for eTableName, reads the current number, and derives the
        /// next one from it. iPrefixLen, iDigitLen and the organization flag pass untouched to
        /// fxNextNumber, so their meaning lives there. sFirstCodeNo is returned in two cases: when
        /// the read comes back as an empty string, and when eTableName has no case in this switch.
        /// In every other path the result comes from fxNextNumber.
        /// </summary>
        public static string 取下號碼(EEnum.Table eTableName, int iPrefixLen, int iDigitLen, string sFirstCodeNo)
        {
            // Only the ITEM case clears this flag. That matches its query, the only one in this
            // switch with no OrganizationID filter; every other case leaves the flag true.
            bool bByOrganization = true;

            // Each case writes both EVar fields. The inner SELECT max(...) finds the highest key
            // among rows of the current NVar.ORGANIZATION_ID, and the outer SELECT returns the
            // number column of that one row. The ">0" conditions keep zero or negative keys out of
            // the max.
            switch (eTableName)
            {
                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    // In this method sTableName only feeds the caption built after the switch.
                    // That is why some cases use a readable label such as "Debit No" instead of
                    // the real table name.
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    EVar.selQuery = "SELECT InvoiceNo FROM CustomerInvoiceInstruction WHERE InvoiceInstID=(SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction WHERE InvoiceInstID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.DEBIT_NO:
                    EVar.sTableName = "Debit No";
                    // Unlike its neighbours, this case filters on DebitNo<>'' instead of a
                    // positive key. Bill instructions with an empty debit number are skipped, so
                    // the max is taken only among rows that actually carry one.
                    EVar.selQuery = "SELECT DebitNo FROM SupplierBillInstruction WHERE BillInstID=(SELECT max(BillInstID) FROM SupplierBillInstruction WHERE DebitNo <>'' AND OrganizationID=" + NVar.ORGANIZATION_ID.ToString() + ")";
                    break;
                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                    EVar.sTableName = "DeliveryOrderInstruction";
                    EVar.selQuery = "SELECT DeliveryNo FROM DeliveryOrderInstruction WHERE DeliveryInstID=(SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction WHERE DeliveryInstID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.DISPOSE_NO:
                    EVar.sTableName = "Dispose No";
                    EVar.selQuery = "SELECT  DisposeNo FROM MaterialDisposeInstruction WHERE DisposeInstID=(SELECT max(DisposeInstID) FROM MaterialDisposeInstruction WHERE DisposeInstID>0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ")";
                    break;
                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    EVar.selQuery = "SELECT EmployeeNo FROM Employee WHERE EmployeeID=(SELECT max(EmployeeID) FROM Employee WHERE EmployeeID>0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.ITEM:
                    EVar.sTableName = "Item";
                    bByOrganization = false;
                    // Items are numbered across all organizations. Rows with an empty ItemCode are
                    // ignored, so the max lands on the highest ItemID that has a code to continue
                    // from.
                    EVar.selQuery = "SELECT ItemCode FROM Item WHERE ItemID=(SELECT max(ItemID) FROM Item WHERE ItemID >0 AND ItemCode<>'') ";
                    break;
                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    EVar.selQuery = "SELECT OfferNo FROM Offer WHERE OfferID=(SELECT max(OfferID) FROM Offer WHERE OfferID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                    EVar.sTableName = "PurchaseOrderInstruction";
                    EVar.selQuery = "SELECT PurchaseNo FROM PurchaseOrderInstruction WHERE PurchaseInstID=(SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction WHERE PurchaseInstID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                    EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    EVar.selQuery = "SELECT DiscrepancyNo FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID=(SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.RECEIPT:
                    EVar.sTableName = "Receipt";
                    // Receipts and vouchers share the Voucher table. IsReceipt =1 here and
                    // IsReceipt =0 in the VOUCHER case keep the two number sequences apart, even
                    // though both read the same VoucherNo column.
                    EVar.selQuery = "SELECT VoucherNo FROM Voucher WHERE VoucherID=(SELECT max(VoucherID) FROM Voucher WHERE VoucherID >0 AND IsReceipt =1 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.RETURN_NO:
                    EVar.sTableName = "Return No";
                    EVar.selQuery = "SELECT ReturnNo FROM MaterialReturnInstruction WHERE ReturnInstID=(SELECT max(ReturnInstID) FROM MaterialReturnInstruction WHERE ReturnInstID>0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ")";
                    break;
                case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                    EVar.sTableName = "ProductSaleInstruction";
                    EVar.selQuery = "SELECT SaleNo FROM ProductSaleInstruction WHERE SaleInstID=(SELECT max(SaleInstID) FROM ProductSaleInstruction WHERE SaleInstID >0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                case EEnum.Table.VOUCHER:
                    EVar.sTableName = "Voucher";
                    EVar.selQuery = "SELECT VoucherNo FROM Voucher WHERE VoucherID=(SELECT max(VoucherID) FROM Voucher WHERE VoucherID >0 AND IsReceipt =0 AND OrganizationID=" + NVar.ORGANIZATION_ID + ") ";
                    break;
                // Any enum value without a case leaves selQuery empty. The check after the switch
                // turns that into the message box path, which returns sFirstCodeNo.
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
            }

            // Builds the caption that is passed both to the query call and to the error box. For
            // example, OFFER gives "Get Next Offer Code/No", and the default case gives "Get Next
            // Code/No" with two spaces.
            EVar.sPopSub = "Get Next " + EVar.sTableName + " Code/No";
            // Every listed case sets a nonempty query, so only the default case fails this test.
            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
            {
                // The query yields one text value: the number stored on the highest-ID row
                // selected above.
                string sPresentNumber = NSQL.取字串(EVar.selQuery, EVar.sPopSub);

                // An empty result leaves nothing to count on from, so the caller's starting code
                // is returned unchanged and fxNextNumber is not called.
                if (sPresentNumber == "")
                    return sFirstCodeNo;

                // bByOrganization is true here for every table except ITEM. The two lengths come
                // straight from the caller.
                return fxNextNumber(iPrefixLen, iDigitLen, sPresentNumber, bByOrganization);
            }

            // Reached only through the default case; the caption from ESystem.譯句子 is built from
            // the "Get Next  Code/No" text.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            return sFirstCodeNo;
        }

        /// <summary>
        /// Returns the integer key of the row matched by keys whose meaning depends on eTableName.
        /// sKeyText and sSubText fill text columns, and i1stID to i4thID fill integer columns in
        /// the order each case lists. Parameters a case does not use are ignored, so most calls set
        /// only the first one or two. The result is -2 when the table has no query; otherwise it is
        /// whatever NSQL.取算整數 returns.
        /// </summary>
        public static int 取證(EEnum.Table eTableName, string sKeyText = "",
                                        string sSubText = "", int i1stID = 0, int i2ndID = 0, int i3rdID = 0, int i4thID = 0,
                                        DateTime yDate = new DateTime())
        {
            // Doubling each single quote keeps the text inside the SQL string literal that the
            // appended quote closes. For example, "a'b " becomes "a''b". Calling Replace on a null
            // argument throws, so callers must pass strings, not null.
            sKeyText = sKeyText.Replace("'", "''").Trim();
            // Same escaping for the second text key, which only some cases read.
            sSubText = sSubText.Replace("'", "''").Trim();

            // Text columns are written as NVar.SQL_N, then the escaped text, then a closing quote.
            // Integer keys are concatenated directly, because ints need no escaping.
            switch (eTableName)
            {
                case EEnum.Table.ACCOUNT:
                    EVar.sTableName = "Account";
                    // All four must match: AccountName from sKeyText, AccountNo from sSubText,
                    // CompanyID from i1stID and OrganizationID from i2ndID.
                    EVar.selQuery = "SELECT AccountID FROM Account WHERE AccountName=" + NVar.SQL_N + sKeyText +
                        "' AND AccountNo=" + NVar.SQL_N + sSubText + "' AND CompanyID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.ACCOUNT_TYPE:
                    EVar.sTableName = "AccountType";
                    EVar.selQuery = "SELECT AccountTypeID FROM AccountType WHERE AccountTypeName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.AUTO_NUMBER:
                    EVar.sTableName = "AutoNumber";
                    // In this case i1stID is compared with OrganizationID, not with CompanyID as
                    // in the ACCOUNT case. The meaning of each integer slot changes from case to
                    // case.
                    EVar.selQuery = "SELECT NumberID FROM AutoNumber WHERE NumberName= " + NVar.SQL_N + sKeyText + "' AND OrganizationID=" + i1stID;
                    break;
                case EEnum.Table.BANK:
                    EVar.sTableName = "Bank";
                    // Uses no text at all: CompanyID comes from i1stID and OrganizationID from
                    // i2ndID. CUSTOMER and SUPPLIER follow the same pattern.
                    EVar.selQuery = "SELECT BankID FROM Bank WHERE CompanyID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.CATEGORY:
                    EVar.sTableName = "Category";
                    EVar.selQuery = "SELECT CategoryID FROM Category WHERE CategoryName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.CITY:
                    EVar.sTableName = "City";
                    EVar.selQuery = "SELECT CityID FROM City WHERE CityName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.COUNTRY:
                    EVar.sTableName = "Country";
                    EVar.selQuery = "SELECT CountryID FROM Country WHERE CountryName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.CURRENCY:
                    EVar.sTableName = "Currency";
                    EVar.selQuery = "SELECT CurrencyID FROM Currency WHERE Symbol=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.CUSTOMER:
                    EVar.sTableName = "Customer";
                    EVar.selQuery = "SELECT CustomerID FROM Customer WHERE CompanyID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.CUSTOMER_INVOICE:
                    EVar.sTableName = "CustomerInvoice";
                    EVar.selQuery = "SELECT InvoiceID FROM CustomerInvoice WHERE DeliveryID=" + i1stID;
                    break;
                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    EVar.selQuery = "SELECT InvoiceInstID FROM CustomerInvoiceInstruction WHERE InvoiceNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.CUSTOMER_ORDER:
                    EVar.sTableName = "CustomerOrder";
                    // The order line is found by its instruction key and price key, and both must
                    // match.
                    EVar.selQuery = "SELECT OrderID FROM CustomerOrder WHERE OrderInstID=" + i1stID + " AND PriceID=" + i2ndID;
                    break;
                case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
                    EVar.sTableName = "CustomerOrderInstruction";
                    EVar.selQuery = "SELECT OrderInstID FROM CustomerOrderInstruction WHERE OrderNo=" + NVar.SQL_N + sKeyText + "' AND CustomerID=" + i1stID;
                    break;
                case EEnum.Table.DELIVERY_ORDER:
                    EVar.sTableName = "DeliveryOrder";
                    EVar.selQuery = "SELECT DeliveryID FROM DeliveryOrder WHERE DeliveryInstID=" + i1stID + " AND OrderID=" + i2ndID;
                    break;
                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
                    EVar.sTableName = "DeliveryOrderInstruction";
                    EVar.selQuery = "SELECT DeliveryInstID FROM DeliveryOrderInstruction WHERE DeliveryNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.DEPARTMENT:
                    EVar.sTableName = "Department";
                    EVar.selQuery = "SELECT DepartmentID FROM Department WHERE DepartmentName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.DEVICE:
                    EVar.sTableName = "Device";
                    // DEVICE has a caption but an empty query. It therefore takes the message box
                    // path and returns -2, like an unknown table.
                    EVar.selQuery = "";
                    break;
                case EEnum.Table.DOCUMENT:
                    EVar.sTableName = "Document";
                    EVar.selQuery = "SELECT DocumentID FROM Document WHERE DocumentName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    // Matches either by employee number or by person within an organization. The
                    // PersonID >0 guard means the default i1stID of 0 never matches the second
                    // branch, so with no person given only EmployeeNo decides.
                    EVar.selQuery = "SELECT EmployeeID FROM Employee WHERE EmployeeNo=" + NVar.SQL_N + sKeyText +
                        "' OR (PersonID >0 AND PersonID=" + i1stID + " AND OrganizationID=" + i2ndID + " )";
                    break;
                case EEnum.Table.FIELD:
                    EVar.sTableName = "Field";
                    EVar.selQuery = "SELECT FieldID FROM Field WHERE FieldName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.FORM:
                    EVar.sTableName = "Form";
                    // The same sKeyText is compared with both FormName and FormFile, so one value
                    // finds a form by either column.
                    EVar.selQuery = "SELECT FormID FROM Form WHERE FormName=" + NVar.SQL_N + sKeyText +
                        "' OR FormFile=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.FORM_TYPE:
                    EVar.sTableName = "FormType";
                    EVar.selQuery = "SELECT FormTypeID FROM FormType WHERE FormTypeName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.GENDER:
                    EVar.sTableName = "Gender";
                    EVar.selQuery = "SELECT GenderID FROM Gender WHERE GenderName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.INCHARGE:
                    EVar.sTableName = "Incharge";
                    // The only case that uses all four integer keys, in the order PersonID,
                    // CompanyID, DepartmentID, TitleID.
                    EVar.selQuery = "SELECT InchargeID FROM Incharge WHERE PersonID=" + i1stID + " AND CompanyID=" + i2ndID + " AND DepartmentID=" + i3rdID + " AND TitleID=" + i4thID;
                    break;
                case EEnum.Table.ITEM:
                    EVar.sTableName = "Item";
                    // Both ItemName from sKeyText and ItemNo from sSubText must match.
                    EVar.selQuery = "SELECT ItemID FROM Item WHERE ItemName=" + NVar.SQL_N + sKeyText + "' AND ItemNo=" + NVar.SQL_N + sSubText + "' ";
                    break;
                case EEnum.Table.JOB_POSITION:
                    EVar.sTableName = "JobPosition";
                    EVar.selQuery = "SELECT JobPositionID FROM JobPosition WHERE EmployeeID=" + i1stID + " AND DepartmentID=" + i2ndID + " AND TitleID=" + i3rdID;
                    break;
                case EEnum.Table.JOB_TITLE:
                    EVar.sTableName = "JobTitle";
                    EVar.selQuery = "SELECT TitleID FROM JobTitle WHERE TitleName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.MAIL_SERVER:
                    EVar.sTableName = "MailServer";
                    // A row matches on its name alone, or on both the port from i1stID and the URL
                    // from sSubText.
                    EVar.selQuery = "SELECT MailServerID FROM MailServer WHERE MailServerName=" + NVar.SQL_N + sKeyText +
                        "' OR (PortNo=" + i1stID + " AND MailServerURL=" + NVar.SQL_N + sSubText + "')";
                    break;
                case EEnum.Table.MATERIAL:
                    EVar.sTableName = "Material";
                    EVar.selQuery = "SELECT MaterialID FROM Material WHERE ItemID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
                    EVar.sTableName = "MaterialBuyInstruction";
                    EVar.selQuery = "SELECT BuyInstID FROM MaterialBuyInstruction WHERE BuyNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID;
                    break;
                case EEnum.Table.MATERIAL_RECEIVE:
                    EVar.sTableName = "MaterialReceive";
                    // MATERIAL_RECEIVE and RECEIVE_DISCREPANCY read the same MaterialReceive table
                    // with the same two keys. DiscrepancyInstID=0 here versus >0 there keeps plain
                    // receipts apart from discrepancy rows.
                    EVar.selQuery = "SELECT ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + i1stID + " AND PurchaseID=" + i2ndID + " AND DiscrepancyInstID=0";
                    break;
                case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
                    EVar.sTableName = "MaterialReceiveInstruction";
                    EVar.selQuery = "SELECT ReceiveInstID FROM MaterialReceiveInstruction WHERE ReceiveNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID;
                    break;
                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    EVar.selQuery = "SELECT OfferID FROM Offer WHERE OfferNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.OPTIONAL:
                    EVar.sTableName = "Optional";
                    // OptionKey is matched within the organization passed in i1stID. PAGE below
                    // works the same way with PageKey.
                    EVar.selQuery = "SELECT OptionID FROM Optional WHERE OptionKey=" + NVar.SQL_N + sKeyText + "' AND OrganizationID=" + i1stID;
                    break;
                case EEnum.Table.ORGANIZATION:
                    EVar.sTableName = "Organization";
                    EVar.selQuery = "SELECT OrganizationID FROM Organization WHERE CompanyID=" + i1stID;
                    break;
                case EEnum.Table.PAGE:
                    EVar.sTableName = "Page";
                    EVar.selQuery = "SELECT PageID FROM Page WHERE PageKey=" + NVar.SQL_N + sKeyText + "' AND OrganizationID=" + i1stID;
                    break;
                case EEnum.Table.PERSON:
                    EVar.sTableName = "Person";
                    // The IdentityNo <>'' guard stops an empty sSubText from matching every person
                    // who has no identity number. With sSubText left at its default, only FullName
                    // decides.
                    EVar.selQuery = "SELECT PersonID FROM Person WHERE FullName=" + NVar.SQL_N + sKeyText +
                        "' OR (IdentityNo <>'' AND IdentityNo=" + NVar.SQL_N + sSubText + "')";
                    break;
                case EEnum.Table.PRINT_SETTING:
                    EVar.sTableName = "PrintSetting";
                    // i1stID is ReportID, i2ndID is DocumentID and i3rdID is OrganizationID, and
                    // all four conditions must hold.
                    EVar.selQuery = "SELECT ReportObjectID FROM PrintSetting WHERE ReportObject=" + NVar.SQL_N + sKeyText +
                        "' AND ReportID=" + i1stID +
                        " AND DocumentID=" + i2ndID +
                        " AND OrganizationID=" + i3rdID;
                    break;
                case EEnum.Table.PRODUCT:
                    EVar.sTableName = "Product";
                    EVar.selQuery = "SELECT ProductID FROM Product WHERE ItemID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.COMPANY:
                    EVar.sTableName = "Company";
                    EVar.selQuery = "SELECT CompanyID FROM Company WHERE CompanyName=" + NVar.SQL_N + sKeyText + "' AND CompanyBranch =" + NVar.SQL_N + sSubText + "' ";
                    break;
                case EEnum.Table.PRODUCT_CONTENT:
                    EVar.sTableName = "ProductContent";
                    EVar.selQuery = "SELECT ProductContentID FROM ProductContent WHERE ProductID=" + i1stID + " AND MaterialID=" + i2ndID;
                    break;
                case EEnum.Table.PRODUCT_PAGE:
                    EVar.sTableName = "ProductPage";
                    EVar.selQuery = "SELECT ProductPageID FROM ProductPage WHERE ProductID=" + i1stID;
                    break;
                case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
                    EVar.sTableName = "ProductSaleInstruction";
                    EVar.selQuery = "SELECT SaleInstID FROM ProductSaleInstruction WHERE SaleNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.PRODUCT_STORE:
                    EVar.sTableName = "ProductStore";
                    EVar.selQuery = "SELECT ProductStoreID FROM ProductStore WHERE DeliveryID=" + i1stID + " AND SaleID=" + i2ndID;
                    break;
                case EEnum.Table.PURCHASE_ORDER:
                    EVar.sTableName = "PurchaseOrder";
                    EVar.selQuery = "SELECT PurchaseID FROM PurchaseOrder WHERE PurchaseInstID=" + i1stID + " AND CostID=" + i2ndID;
                    break;
                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
                    EVar.sTableName = "PurchaseOrderInstruction";
                    EVar.selQuery = "SELECT PurchaseInstID FROM PurchaseOrderInstruction WHERE PurchaseNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.PAYMENT:
                    EVar.sTableName = "Payment";
                    EVar.selQuery = "SELECT PaymentID FROM Payment WHERE PaymentMode=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.QUOTATION:
                    EVar.sTableName = "Quotation";
                    EVar.selQuery = "SELECT QuoteID FROM Quotation WHERE QuoteNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID;
                    break;
                case EEnum.Table.RECEIVE_DISCREPANCY:
                    // The caption label is MaterialReceive because that is the table queried, so
                    // the caption reads "Get MaterialReceiveID".
                    EVar.sTableName = "MaterialReceive";
                    EVar.selQuery = "SELECT ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + i1stID + " AND PurchaseID=" + i2ndID + " AND DiscrepancyInstID>0";
                    break;
                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
                    EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    EVar.selQuery = "SELECT DiscrepancyInstID FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.REMITTANCE:
                    EVar.sTableName = "Remittance";
                    EVar.selQuery = "SELECT RemitID FROM Remittance WHERE FromTransactID=" + i1stID + " AND ToTransactID=" + i2ndID;
                    break;
                case EEnum.Table.REPORT:
                    EVar.sTableName = "Report";
                    // sKeyText is matched against ReportName and sSubText against ReportFile, and
                    // either one is enough to match.
                    EVar.selQuery = "SELECT ReportID FROM Report WHERE ReportName=" + NVar.SQL_N + sKeyText +
                        "' OR ReportFile=" + NVar.SQL_N + sSubText + "' ";
                    break;
                case EEnum.Table.REPORT_TYPE:
                    EVar.sTableName = "ReportType";
                    EVar.selQuery = "SELECT ReportTypeID FROM ReportType WHERE ReportTypeName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.SALUTE:
                    EVar.sTableName = "Salute";
                    EVar.selQuery = "SELECT SaluteID FROM Salute WHERE SaluteName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.SHIP:
                    EVar.sTableName = "Ship";
                    EVar.selQuery = "SELECT ShipID FROM Ship WHERE ShipMethod=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.STATE:
                    EVar.sTableName = "State";
                    EVar.selQuery = "SELECT StateID FROM State WHERE StateName=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.SUPPLIER:
                    EVar.sTableName = "Supplier";
                    EVar.selQuery = "SELECT SupplierID FROM Supplier WHERE CompanyID=" + i1stID + " AND OrganizationID=" + i2ndID;
                    break;
                case EEnum.Table.SUPPLIER_BILL:
                    EVar.sTableName = "SupplierBill";
                    EVar.selQuery = "SELECT BillID FROM SupplierBill WHERE ReceiveID=" + i1stID;
                    break;
                case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
                    EVar.sTableName = "SupplierBillInstruction";
                    EVar.selQuery = "SELECT BillInstID FROM SupplierBillInstruction WHERE BillNo=" + NVar.SQL_N + sKeyText + "' AND SupplierID=" + i1stID;
                    break;
                case EEnum.Table.UNIT:
                    EVar.sTableName = "Unit";
                    EVar.selQuery = "SELECT UnitID FROM Unit WHERE UnitSign=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.UNIT_COST:
                    EVar.sTableName = "UnitCost";
                    EVar.selQuery = "SELECT CostID FROM UnitCost WHERE QuoteID=" + i1stID + " AND MaterialID=" + i2ndID;
                    break;
                case EEnum.Table.UNIT_PRICE:
                    EVar.sTableName = "UnitPrice";
                    EVar.selQuery = "SELECT PriceID FROM UnitPrice WHERE OfferID=" + i1stID + " AND ProductID=" + i2ndID;
                    break;
                case EEnum.Table.VOUCHER:
                    EVar.sTableName = "Voucher";
                    EVar.selQuery = "SELECT VoucherID FROM Voucher WHERE VoucherNo=" + NVar.SQL_N + sKeyText + "' ";
                    break;
                case EEnum.Table.WAREHOUSE:
                    EVar.sTableName = "Warehouse";
                    EVar.selQuery = "SELECT WarehouseID FROM Warehouse WHERE ReceiveID=" + i1stID + " AND BuyID=" + i2ndID;
                    break;
                // Unlisted enum values leave the query empty, which leads to the message box and
                // the -2 return.
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
            }

            // For example, ACCOUNT yields "Get AccountID"; an unknown table yields "Get ID".
            EVar.sPopSub = "Get " + EVar.sTableName + "ID";
            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
            {
                // The integer from NSQL.取算整數 is passed back as is, with no further check.
                return NSQL.取算整數(EVar.selQuery, EVar.sPopSub);
            }

            // Reached from the default case and from DEVICE, whose queries are both empty.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            // -2 signals that no query existed for eTableName, so no database read was made.
            return -2;
        }
    }
}
