/*
 * Turns an EEnum.Table value into one scalar SQL query and runs it through CalvaFen.NSQL. For some
 * tables an EEnum.GetString or EEnum.GetInteger selector also picks the column. Each of the three
 * methods writes the query to the shared static EVar.selQuery, a table label to EVar.sTableName
 * and a caption to EVar.sPopSub, so each call overwrites what an earlier call left there, and the
 * values can still be read after it returns. The caption is built from the label after the switch,
 * and it goes with the query to the CalvaFen.NSQL call. When no query was built, because the table
 * or the table-and-selector pair has no case, the method shows a "Table Not available" message box
 * and returns a fixed fallback without touching the database.
 */
using System;
using System.Windows.Forms;

namespace Eagle2CSClass
{
    /// <summary>
    /// 共用模組
    /// </summary>
    public static partial class EShare
    {
        #region 'Function

        #region 'sql 語法 ------------------------------------------------------
        /// <summary>
        /// 取機構最後證
        /// </summary>
        public static int 取組織最後證(EEnum.Table eTableName)
        {
            // Builds a max() query over the ID column of the chosen table, limited to the current
            // organization in CalvaFen.NVar.ORGANIZATION_ID. The result is returned as an integer.
            // For example, OFFER with organization 5 gives "SELECT max(OfferID) FROM Offer WHERE
            // OrganizationID=5" and the caption "Get Last OfferID".
            switch (eTableName)
            {
                // The label set here ends up in EVar.sPopSub. Each case therefore sets the label
                // and the query together.
                case EEnum.Table.EMPLOYEE: EVar.sTableName = "Employee";
                    EVar.selQuery = "SELECT max(EmployeeID) FROM Employee WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.OFFER: EVar.sTableName = "Offer";
                    EVar.selQuery = "SELECT max(OfferID) FROM Offer WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.PURCHASE_ORDER_INSTRUCTION: EVar.sTableName = "PurchaseOrderInstruction";
                    EVar.selQuery = "SELECT max(PurchaseInstID) FROM PurchaseOrderInstruction WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION: EVar.sTableName = "ReceiveDiscrepancyInstruction";
                    EVar.selQuery = "SELECT max(DiscrepancyInstID) FROM ReceiveDiscrepancyInstruction WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.DELIVERY_ORDER_INSTRUCTION: EVar.sTableName = "DeliveryOrderInstruction";
                    EVar.selQuery = "SELECT max(DeliveryInstID) FROM DeliveryOrderInstruction WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION: EVar.sTableName = "CustomerInvoiceInstruction";
                    EVar.selQuery = "SELECT max(InvoiceInstID) FROM CustomerInvoiceInstruction WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                case EEnum.Table.PRODUCT_SALE_INSTRUCTION: EVar.sTableName = "ProductSaleInstruction";
                    EVar.selQuery = "SELECT max(SaleInstID) FROM ProductSaleInstruction WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString();
                    break;
                // Receipts and payment vouchers share the Voucher table and are told apart only by
                // the IsReceipt flag. Here it is 1, and in the VOUCHER case below it is 0. The
                // labels differ from the table name, so the captions read "Get Last ReceiptID" and
                // "Get Last PaymentVoucherID".
                case EEnum.Table.RECEIPT: EVar.sTableName = "Receipt";
                    EVar.selQuery = "SELECT max(VoucherID) FROM Voucher WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + " AND IsReceipt=1";
                    break;
                case EEnum.Table.VOUCHER: EVar.sTableName = "PaymentVoucher";
                    EVar.selQuery = "SELECT max(VoucherID) FROM Voucher WHERE OrganizationID=" + CalvaFen.NVar.ORGANIZATION_ID.ToString() + " AND IsReceipt=0";
                    break;
                // selQuery is not cleared before this switch. This branch clears it, so an
                // unsupported table cannot reuse a query left by an earlier call. The caption then
                // reads "Get Last ID".
                default:
                    EVar.sTableName = ""; EVar.selQuery = "";
                    break;
            }
            // Built after the switch because it depends on the label chosen there. It also serves
            // as the caption of the error box below.
            EVar.sPopSub = "Get Last " + EVar.sTableName + "ID";
            // An empty query is the only signal that the table has no case. Only in that case does
            // the code fall through to the message box.
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
                return CalvaFen.NSQL.取算整數(EVar.selQuery, EVar.sPopSub);
            // ESystem.譯句子 is applied to the caption before it becomes the message box title. The
            // body text "Table Not available" is passed unchanged.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            return -2;    // 系統錯誤
        }
        /// <summary>
        /// 取字串_依證
        /// </summary>
        public static string 取字串_依證(EEnum.Table eTableName, int iLeadID, EEnum.GetString eStringName = EEnum.GetString.KEY)
        {
            // The fallback text depends only on eStringName, not on the table. It is handed to
            // CalvaFen.NSQL.取字串 as its default and also returned directly when no query is built.
            string sDefaultValue;
            // Cleared first because several inner switches have no default. A table whose selector
            // is not listed leaves the query empty and reaches the message box, instead of running
            // whatever query a previous call stored.
            EVar.selQuery = "";

            // Looks up one text value of the row whose key equals iLeadID. Tables without an inner
            // switch ignore eStringName and always read their one name or number column. Tables
            // with an inner switch pick the column from eStringName, which defaults to KEY.
            switch (eTableName)
            {
                case EEnum.Table.AUTO_NUMBER: EVar.sTableName = "AutoNumber"; EVar.selQuery = "SELECT NumberName FROM AutoNumber WHERE NumberID =" + iLeadID.ToString(); break;
                case EEnum.Table.OPTIONAL: EVar.sTableName = "Optional"; EVar.selQuery = "SELECT OptionKey FROM Optional WHERE OptionID =" + iLeadID.ToString(); break;
                case EEnum.Table.REPORT_TYPE: EVar.sTableName = "ReportType"; EVar.selQuery = "SELECT ReportTypeName FROM ReportType WHERE ReportTypeID =" + iLeadID.ToString(); break;
                case EEnum.Table.MAIL_SERVER: EVar.sTableName = "MailServer"; EVar.selQuery = "SELECT MailServerName FROM MailServer WHERE MailServerID =" + iLeadID.ToString(); break;
                case EEnum.Table.SALUTE: EVar.sTableName = "Salute"; EVar.selQuery = "SELECT SaluteName FROM Salute WHERE SaluteID =" + iLeadID.ToString(); break;
                case EEnum.Table.GENDER: EVar.sTableName = "Gender"; EVar.selQuery = "SELECT GenderName FROM Gender WHERE GenderID =" + iLeadID.ToString(); break;
                case EEnum.Table.JOB_TITLE: EVar.sTableName = "JobTitle"; EVar.selQuery = "SELECT TitleName FROM JobTitle WHERE TitleID =" + iLeadID.ToString(); break;
                case EEnum.Table.DEPARTMENT: EVar.sTableName = "Department"; EVar.selQuery = "SELECT DepartmentName FROM Department WHERE DepartmentID =" + iLeadID.ToString(); break;
                case EEnum.Table.CATEGORY: EVar.sTableName = "Category"; EVar.selQuery = "SELECT CategoryName FROM Category WHERE CategoryID =" + iLeadID.ToString(); break;
                case EEnum.Table.FIELD: EVar.sTableName = "Field"; EVar.selQuery = "SELECT FieldName FROM Field WHERE FieldID =" + iLeadID.ToString(); break;
                case EEnum.Table.COUNTRY: EVar.sTableName = "Country"; EVar.selQuery = "SELECT CountryName FROM Country WHERE CountryID =" + iLeadID.ToString(); break;
                case EEnum.Table.STATE: EVar.sTableName = "State"; EVar.selQuery = "SELECT StateName FROM State WHERE StateID =" + iLeadID.ToString(); break;
                case EEnum.Table.CITY: EVar.sTableName = "City"; EVar.selQuery = "SELECT CityName FROM City WHERE CityID =" + iLeadID.ToString(); break;
                case EEnum.Table.ACCOUNT_TYPE: EVar.sTableName = "AccountType"; EVar.selQuery = "SELECT AccountTypeName FROM AccountType WHERE AccountTypeID =" + iLeadID.ToString(); break;
                case EEnum.Table.UNIT: EVar.sTableName = "Unit";
                    // From here on, only the listed selectors produce a query. For example, UNIT
                    // with COMPANY_NAME matches no inner case, so the query stays empty and the
                    // caller gets the message box and an empty string.
                    switch (eStringName)
                    {
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT UnitSign FROM Unit WHERE UnitID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.UNIT_NAME: EVar.selQuery = "SELECT UnitName FROM Unit WHERE UnitID =" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.CURRENCY: EVar.sTableName = "Currency";
                    switch (eStringName)
                    {
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT Symbol FROM Currency WHERE CurrencyID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.CURRENCY_NAME: EVar.selQuery = "SELECT CurrencyName FROM Currency WHERE CurrencyID =" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.PAYMENT: EVar.sTableName = "Payment"; EVar.selQuery = "SELECT PaymentMode FROM Payment WHERE PaymentID =" + iLeadID.ToString(); break;
                case EEnum.Table.SHIP: EVar.sTableName = "Ship"; EVar.selQuery = "SELECT ShipMethod FROM Ship WHERE ShipID =" + iLeadID.ToString(); break;
                case EEnum.Table.ORGANIZATION: EVar.sTableName = "Organization";
                    switch (eStringName)
                    {
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT CompanyID FROM Organization WHERE OrganizationID=" + iLeadID.ToString(); break;
                        // These selectors read from the join text in
                        // EVar.JOIN_ORGANIZATION_COMMUNICATION instead of a plain FROM clause, so
                        // the column comes from whatever that join supplies. The PERSON, COMPANY,
                        // SUPPLIER and CUSTOMER mail address cases below follow the same pattern
                        // with their own join constants.
                        case EEnum.GetString.COMPANY_NAME: EVar.selQuery = "SELECT CompanyName " + EVar.JOIN_ORGANIZATION_COMMUNICATION + " WHERE OrganizationID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.LOCATION_CONTACT: EVar.selQuery = "SELECT LocationContact " + EVar.JOIN_ORGANIZATION_COMMUNICATION + " WHERE OrganizationID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.MAIL_ADDRESS: EVar.selQuery = "SELECT MailAddress " + EVar.JOIN_ORGANIZATION_COMMUNICATION + " WHERE OrganizationID=" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.DOCUMENT: EVar.sTableName = "Document";
                    EVar.selQuery = "SELECT DocumentName FROM Document WHERE DocumentID =" + iLeadID.ToString(); break;
                case EEnum.Table.PERSON: EVar.sTableName = "Person";
                    switch (eStringName)
                    {
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT FullName FROM Person WHERE PersonID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.MAIL_ADDRESS: EVar.selQuery = "SELECT MailAddress " + EVar.JOIN_PERSON_COMMUNICATION + " WHERE PersonID=" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.EMPLOYEE: EVar.sTableName = "Employee"; EVar.selQuery = "SELECT EmployeeNo FROM Employee WHERE EmployeeID =" + iLeadID.ToString(); break;
                case EEnum.Table.ITEM: EVar.sTableName = "Item";
                    switch (eStringName)
                    {
                        // KEY joins two columns in SQL. An item named "Bolt" with number "M6"
                        // yields "Bolt M6".
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT ItemName + ' ' + ItemNo FROM Item WHERE ItemID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.BARCODE: EVar.selQuery = "SELECT Barcode FROM Item WHERE ItemID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.ITEM_NAME: EVar.selQuery = "SELECT ItemName FROM Item WHERE ItemID =" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.COMPANY: EVar.sTableName = "Company";
                    switch (eStringName)
                    {
                        // KEY formats the company as name followed by branch in parentheses. For
                        // example, "Acme" with branch "North" gives "Acme(North)".
                        case EEnum.GetString.KEY: EVar.selQuery = "SELECT CompanyName + '(' + CompanyBranch + ')' FROM Company WHERE CompanyID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.COMPANY_NAME: EVar.selQuery = "SELECT CompanyName FROM Company WHERE CompanyID =" + iLeadID.ToString(); break;
                        case EEnum.GetString.MAIL_ADDRESS: EVar.selQuery = "SELECT MailAddress " + EVar.JOIN_COMPANY_COMMUNICATION + " WHERE CompanyID=" + iLeadID.ToString(); break;
                    }
                    break;
                // SUPPLIER, CUSTOMER and ACCOUNT have no KEY case. With the default selector they
                // produce no query and return an empty string. CURRENCY_NAME and SYMBOL read
                // through an inner join to Currency on CurrencyID.
                case EEnum.Table.SUPPLIER: EVar.sTableName = "Supplier";
                    switch (eStringName)
                    {
                        case EEnum.GetString.CURRENCY_NAME: EVar.selQuery = "SELECT CurrencyName FROM Supplier INNER JOIN Currency ON Supplier.CurrencyID = Currency.CurrencyID WHERE SupplierID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.MAIL_ADDRESS: EVar.selQuery = "SELECT MailAddress " + EVar.JOIN_SUPPLIER_COMMUNICATION + " WHERE SupplierID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.SYMBOL: EVar.selQuery = "SELECT Symbol FROM Supplier INNER JOIN Currency ON Supplier.CurrencyID = Currency.CurrencyID WHERE SupplierID=" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.CUSTOMER: EVar.sTableName = "Customer";
                    switch (eStringName)
                    {
                        case EEnum.GetString.CURRENCY_NAME: EVar.selQuery = "SELECT CurrencyName FROM Customer INNER JOIN Currency ON Customer.CurrencyID = Currency.CurrencyID WHERE CustomerID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.MAIL_ADDRESS: EVar.selQuery = "SELECT MailAddress " + EVar.JOIN_CUSTOMER_COMMUNICATION + " WHERE CustomerID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.SYMBOL: EVar.selQuery = "SELECT Symbol FROM Customer INNER JOIN Currency ON Customer.CurrencyID = Currency.CurrencyID WHERE CustomerID=" + iLeadID.ToString(); break;
                    }
                    break;
                case EEnum.Table.ACCOUNT: EVar.sTableName = "Account";
                    switch (eStringName)
                    {
                        case EEnum.GetString.CURRENCY_NAME: EVar.selQuery = "SELECT CurrencyName FROM Account INNER JOIN Currency ON Account.CurrencyID = Currency.CurrencyID WHERE AccountID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.SYMBOL: EVar.selQuery = "SELECT Symbol FROM Account INNER JOIN Currency ON Account.CurrencyID = Currency.CurrencyID WHERE AccountID=" + iLeadID.ToString(); break;

                    }
                    break;
                case EEnum.Table.QUOTATION: EVar.sTableName = "Quotation"; EVar.selQuery = "SELECT QuoteNo FROM Quotation WHERE QuoteID =" + iLeadID.ToString(); break;
                case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION: EVar.sTableName = "MaterialReceiveInstruction"; EVar.selQuery = "SELECT ReceiveNo FROM MaterialReceiveInstruction WHERE ReceiveInstID =" + iLeadID.ToString(); break;
                case EEnum.Table.SUPPLIER_BILL_INSTRUCTION: EVar.sTableName = "SupplierBillInstruction"; EVar.selQuery = "SELECT BillNo FROM SupplierBillInstruction WHERE BillInstID =" + iLeadID.ToString(); break;
                case EEnum.Table.MATERIAL_BUY_INSTRUCTION: EVar.sTableName = "MaterialBuyInstruction"; EVar.selQuery = "SELECT BuyNo FROM MaterialBuyInstruction WHERE BuyInstID =" + iLeadID.ToString(); break;
                case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION: EVar.sTableName = "CustomerOrderInstruction"; EVar.selQuery = "SELECT OrderNo FROM CustomerOrderInstruction WHERE OrderInstID =" + iLeadID.ToString(); break;
                case EEnum.Table.FORM: EVar.sTableName = "Form";
                    switch (eStringName)
                    {
                        case EEnum.GetString.FORM_NAME: EVar.selQuery = "SELECT FormName FROM Form WHERE FormID=" + iLeadID.ToString(); break;
                        case EEnum.GetString.FORM_FILE: EVar.selQuery = "SELECT FormFile FROM Form WHERE FormID=" + iLeadID.ToString(); break;
                    }
                    break;
                // Unsupported tables also get an empty label, so the caption becomes "Get  Name /
                // No" with two spaces.
                default: EVar.sTableName = ""; EVar.selQuery = ""; break;
            }

            // Only the currency selectors have a non-empty fallback. A failed lookup of a
            // supplier's, customer's or account's currency name or symbol therefore still returns
            // "Dollar" or "$". All other selectors fall back to an empty string.
            switch (eStringName)
            {
                case EEnum.GetString.CURRENCY_NAME: sDefaultValue = "Dollar"; break;
                case EEnum.GetString.SYMBOL: sDefaultValue = "$"; break;
                default: sDefaultValue = ""; break;
            }

            // For example, CURRENCY gives "Get Currency Name / No". The same caption is used for
            // the query call and for the error box.
            EVar.sPopSub = "Get " + EVar.sTableName + " Name / No";
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
                return CalvaFen.NSQL.取字串(EVar.selQuery, EVar.sPopSub, sDefaultValue);
            // Returns the same fallback that CalvaFen.NSQL.取字串 was given as its default. The
            // currency selectors therefore yield "Dollar" or "$" here too.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            return sDefaultValue;    // 系統錯誤
        }
        /// <summary>
        /// 取證_依證
        /// </summary>
        public static int 取證_依證(EEnum.Table eTableName, int i1stID, int i2ndID, EEnum.GetInteger eIntegerName)
        {
            // Holds the column label used only to word the caption. It stays empty for tables
            // whose cases do not set it, and the caption then takes the shorter "ID" form.
            string sColTitle = "";
            // Cleared so that an unsupported table-and-selector pair leaves it empty and reaches
            // the -2 fallback instead of rerunning a stale query.
            EVar.selQuery = "";

            // Reads one integer column, with i1stID as the main key. i2ndID is used only by the
            // cases that add OrganizationID, PurchaseID or ToTransactID to the filter; the others
            // ignore it. Cases that filter by CompanyID or ItemID together with OrganizationID
            // find the organization-specific row from a shared company or item record.
            switch (eTableName)
            {
                case EEnum.Table.ACCOUNT: EVar.sTableName = "Account";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.COMPANY_ID: sColTitle = "CompanyID"; EVar.selQuery = "SELECT CompanyID FROM Account WHERE AccountID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.CURRENCY_ID: sColTitle = "CurrencyID"; EVar.selQuery = "SELECT CurrencyID FROM Account WHERE AccountID=" + i1stID.ToString(); break;
                    }
                    break;
                case EEnum.Table.BANK: EVar.sTableName = "Bank";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.COMPANY_ID: sColTitle = "CompanyID"; EVar.selQuery = "SELECT CompanyID FROM Bank WHERE BankID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.BANK_ID: sColTitle = "BankID"; EVar.selQuery = "SELECT BankID FROM Bank WHERE CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); break;
                    }
                    break;
                case EEnum.Table.COMMUNICATION: EVar.sTableName = "Communication";
                    switch (eIntegerName)
                    {
                        // The column list is preceded by CalvaFen.NVar.SQL_TOP, and SQL_LIMIT is
                        // appended after the WHERE clause. Whichever of these the database
                        // settings fill in shapes the row limit of the query.
                        case EEnum.GetInteger.ADDRESS_FORMAT: sColTitle = "AddressFormat"; if (CalvaFen.NVar.ENUM_DATABASE_TYPE == CalvaFen.NEnum.DB_TYPE.MSSQL)
                                EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " AddressFormat FROM Communication WHERE CountryID =" + i1stID.ToString() + CalvaFen.NVar.SQL_LIMIT;
                            else EVar.selQuery = "SELECT " + CalvaFen.NVar.SQL_TOP + " AddressFormat FROM Communication WHERE CountryID =" + i1stID.ToString() + CalvaFen.NVar.SQL_LIMIT; 
                            break;
                    }
                    break;
                case EEnum.Table.CUSTOMER: EVar.sTableName = "Customer";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.COMPANY_ID: sColTitle = "CompanyID"; EVar.selQuery = "SELECT CompanyID FROM Customer WHERE CustomerID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.CURRENCY_ID: sColTitle = "CurrencyID"; EVar.selQuery = "SELECT CurrencyID FROM Customer WHERE CustomerID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.CUSTOMER_ID: sColTitle = "CustomerID"; EVar.selQuery = "SELECT CustomerID FROM Customer WHERE CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); break;
                    }
                    break;
                case EEnum.Table.EMPLOYEE: EVar.sTableName = "Employee";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.EMPLOYEE_ID:
                            // Only rows with DisconEmployee = 0 are matched. A person whose
                            // employee record in that organization has a non-zero flag there
                            // returns whatever CalvaFen.NSQL.取算整數 gives for no row.
                            sColTitle = "EmployeeID"; EVar.selQuery = "SELECT EmployeeID FROM Employee WHERE DisconEmployee =0 AND PersonID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString();
                            break;
                        case EEnum.GetInteger.PERSON_ID: sColTitle = "PersonID"; EVar.selQuery = "SELECT PersonID FROM Employee WHERE EmployeeID =" + i1stID.ToString(); break;
                    }
                    break;
                case EEnum.Table.MATERIAL: EVar.sTableName = "Material";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.ITEM_ID: sColTitle = "ItemID"; EVar.selQuery = "SELECT ItemID FROM Material WHERE MaterialID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.MATERIAL_ID: sColTitle = "MaterialID"; EVar.selQuery = "SELECT MaterialID FROM Material WHERE ItemID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); break;
                    }
                    break;
                case EEnum.Table.MATERIAL_RECEIVE: EVar.sTableName = "MaterialReceive";
                    switch (eIntegerName)
                    {
                        // DiscrepancyInstID = 0 limits the query to ordinary receive rows.
                        // RECEIVE_DISCREPANCY below queries the same table with DiscrepancyInstID
                        // > 0, so the two cases split the rows of one purchase and receive
                        // instruction pair.
                        case EEnum.GetInteger.RECEIVE_ID: EVar.selQuery = "SELECT ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + i1stID.ToString() + " AND PurchaseID=" + i2ndID.ToString() + " AND DiscrepancyInstID =0"; break;
                    }
                    break;
                case EEnum.Table.ORGANIZATION: EVar.sTableName = "Organization";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.CURRENCY_ID: sColTitle = "CurrencyID"; EVar.selQuery = "SELECT CurrencyID FROM Organization WHERE OrganizationID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.COMPANY_ID: sColTitle = "CompanyID"; EVar.selQuery = "SELECT CompanyID FROM Organization WHERE OrganizationID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.ORGANIZATION_ID: sColTitle = "OrganizationID"; EVar.selQuery = "SELECT OrganizationID FROM Organization WHERE CompanyID=" + i1stID.ToString(); break;
                    }
                    break;
                case EEnum.Table.PRODUCT: EVar.sTableName = "Product";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.ITEM_ID: sColTitle = "ItemID"; EVar.selQuery = "SELECT ItemID FROM Product WHERE ProductID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.PRODUCT_ID: sColTitle = "ProductID"; EVar.selQuery = "SELECT ProductID FROM Product WHERE ItemID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); break;
                    }
                    break;
                case EEnum.Table.PRODUCT_CONTENT: EVar.sTableName = "ProductContent";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.PRODUCT_ID: EVar.selQuery = "SELECT ProductID FROM ProductContent WHERE MaterialID=" + i1stID.ToString(); break;
                    }
                    break;
                // This label is used only in the caption. The query still reads the
                // MaterialReceive table, so the caption becomes "Get MaterialReceive for
                // Discripancy ID".
                case EEnum.Table.RECEIVE_DISCREPANCY: EVar.sTableName = "MaterialReceive for Discripancy";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.RECEIVE_ID: EVar.selQuery = "SELECT ReceiveID FROM MaterialReceive WHERE ReceiveInstID=" + i1stID.ToString() + " AND PurchaseID=" + i2ndID.ToString() + " AND DiscrepancyInstID >0"; break;
                    }
                    break;
                case EEnum.Table.REMITTANCE: EVar.sTableName = "Remittance";
                    switch (eIntegerName)
                    {
                        // Matches either side of a transfer. i1stID is compared with
                        // FromTransactID and i2ndID with ToTransactID. The <> 0 guards stop stored
                        // zeros from matching. For example, passing (7, 0) finds only a remittance
                        // sent from transaction 7.
                        case EEnum.GetInteger.REMIT_ID: EVar.selQuery = "SELECT RemitID FROM Remittance WHERE (FromTransactID <>0 AND FromTransactID =" + i1stID.ToString() + ") OR (ToTransactID <>0 AND ToTransactID =" + i2ndID.ToString() + ")"; break;
                    }
                    break;
                case EEnum.Table.SUPPLIER: EVar.sTableName = "Supplier";
                    switch (eIntegerName)
                    {
                        case EEnum.GetInteger.COMPANY_ID: sColTitle = "CompanyID"; EVar.selQuery = "SELECT CompanyID FROM Supplier WHERE SupplierID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.CURRENCY_ID: sColTitle = "CurrencyID"; EVar.selQuery = "SELECT CurrencyID FROM Supplier WHERE SupplierID=" + i1stID.ToString(); break;
                        case EEnum.GetInteger.SUPPLIER_ID: sColTitle = "SupplierID"; EVar.selQuery = "SELECT SupplierID FROM Supplier WHERE CompanyID=" + i1stID.ToString() + " AND OrganizationID=" + i2ndID.ToString(); break;
                    }
                    break;
                // The empty label makes the caption "Get  ID" with two spaces.
                default: EVar.sTableName = ""; EVar.selQuery = ""; break;
            }

            // For example, CUSTOMER with CUSTOMER_ID gives "Get Customer's CustomerID".
            // MATERIAL_RECEIVE, PRODUCT_CONTENT, RECEIVE_DISCREPANCY and REMITTANCE set no column
            // label and get "Get MaterialReceive ID" and similar.
            if (String.IsNullOrWhiteSpace(sColTitle))
                EVar.sPopSub = "Get " + EVar.sTableName + " ID";
            else EVar.sPopSub = "Get " + EVar.sTableName + "'s " + sColTitle;

            // The same empty-query test as the other two methods. An unlisted selector for a known
            // table also lands on the message box, captioned with that table's label.
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
                return CalvaFen.NSQL.取算整數(EVar.selQuery, EVar.sPopSub);
            // The caption shown still names the table set in the switch. This lets the box show
            // which table had no matching selector.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            return -2;    // 系統錯誤
        }
        #endregion

        #endregion 'Function
    }
}
