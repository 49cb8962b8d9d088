/*
 * Checks whether a row of a lookup or master table, chosen by an EEnum.Table value and a key, is
 * still referenced from other tables. 查已使用 maps the table value to a table name and builds a SQL
 * condition from EXISTS subqueries joined by OR. That condition can leave out one referencing row.
 * It then hands the condition, a caption text built from the table name, and a default result to
 * NSQL.查已經, and returns that call's answer. The table name, the condition and the default result
 * are written to EVar fields first, so code reading those fields afterwards sees this call's
 * values. A table value with no case here shows a message box and returns true.
 */
using System;
using System.Windows.Forms;
using CalvaFen;

namespace Eagle2CSClass
{
    /// <summary>
    /// 共用的
    /// </summary>
    public static partial class EShare
    {
        #region 查已使用(EEnum.Table, int, int, int, EEnum.Table)
        /// <summary>
        /// 查是否被使用
        /// </summary>
        /// <param name="eTableName">表名</param>
        /// <param name="iLeadID">主編號。數量大於0</param>
        /// <param name="iExcl1ID">第一個跳過編號，預設0</param>
        /// <param name="iExcl2ID">第二個跳過編號，預設0</param>
        /// <param name="eExclInTable">跳過編號所在的表，預設ALL</param>
        /// <returns>false未被使用</returns>
        public static bool 查已使用(EEnum.Table eTableName, int iLeadID, int iExcl1ID = 0, int iExcl2ID = 0, EEnum.Table eExclInTable = EEnum.Table.ALL)
        {
            // Set before the switch so this field holds true for every call, whichever branch
            // runs. The same value is passed as the third argument to NSQL.查已經 below.
            EVar.bErrorReturnValue = true;//預設回應值

            // Collects the condition text. Every mapped case appends one or more clauses, and each
            // clause ends in a space, so successive appends join into one expression such as
            // "EXISTS (...) OR EXISTS (...) ". The int arguments are concatenated as decimal text,
            // so a negative key becomes, for example, "=-3".
            System.Text.StringBuilder sbTmp = new System.Text.StringBuilder();//查詢字串
            // Each case sets the table name used in the caption and builds the condition. Only the
            // first clause of a case starts with a bare EXISTS, and every later clause starts with
            // "OR ". When reordering or adding appends inside a case, keep a bare EXISTS first,
            // otherwise the condition would begin with OR.
            switch (eTableName)
            {
                // ReportType is checked only against Report, with no exclusion. iExcl1ID, iExcl2ID
                // and eExclInTable have no effect for this table value.
                case EEnum.Table.REPORT_TYPE:
                    EVar.sTableName = "ReportType";
                    sbTmp.Append("EXISTS (SELECT * FROM Report WHERE ReportTypeID =" + iLeadID + ") ");                    
                    break;
                // Here and in the other single-clause cases that add "AND ...ID <>", iExcl1ID is
                // applied whatever eExclInTable holds, so one referencing row can be left out of
                // the check. Example: iLeadID 5 and iExcl1ID 12 build "EXISTS (SELECT * FROM
                // Person WHERE SaluteID =5 AND PersonID <>12) ". With the default 0, only Person
                // rows keyed 0 are skipped.
                case EEnum.Table.SALUTE:
                    EVar.sTableName = "Salute";
                    sbTmp.Append("EXISTS (SELECT * FROM Person WHERE SaluteID =" + iLeadID + " AND PersonID <>" + iExcl1ID + ") ");
                    break;
                case EEnum.Table.GENDER:
                    EVar.sTableName = "Gender";
                    sbTmp.Append("EXISTS (SELECT * FROM Person WHERE GenderID =" + iLeadID + " AND PersonID <>" + iExcl1ID + ") ");
                    break;
                // JobTitle and Department references are both looked up in Incharge, by TitleID
                // and DepartmentID respectively. In both cases the excluded value is compared with
                // InchargeID.
                case EEnum.Table.JOB_TITLE:
                    EVar.sTableName = "JobTitle";
                    sbTmp.Append("EXISTS (SELECT * FROM Incharge WHERE TitleID =" + iLeadID + " AND InchargeID <>" + iExcl1ID + ") ");
                    break;
                case EEnum.Table.DEPARTMENT:
                    EVar.sTableName = "Department";
                    sbTmp.Append("EXISTS (SELECT * FROM Incharge WHERE DepartmentID =" + iLeadID + " AND InchargeID <>" + iExcl1ID + ") ");
                    break;
                // Category and Unit are both looked up in Item, and the excluded value is compared
                // with ItemID.
                case EEnum.Table.CATEGORY:
                    EVar.sTableName = "Category";
                    sbTmp.Append("EXISTS (SELECT * FROM Item WHERE CategoryID =" + iLeadID + " AND ItemID <>" + iExcl1ID + ") ");
                    break;
                // Field is looked up in Company, and iExcl1ID skips one CompanyID.
                case EEnum.Table.FIELD:
                    EVar.sTableName = "Field";
                    sbTmp.Append("EXISTS (SELECT * FROM Company WHERE FieldID =" + iLeadID + " AND CompanyID <>" + iExcl1ID + ") ");
                    break;
                // Country is the only case that reads iExcl2ID. iExcl1ID filters the Communication
                // clause and iExcl2ID filters the Currency clause, so one row in each can be
                // skipped in the same call. Example: iLeadID 4, iExcl1ID 10, iExcl2ID 0 checks
                // Communication rows other than CommunicationID 10, and Currency rows other than
                // any with CurrencyID 0.
                case EEnum.Table.COUNTRY:
                    EVar.sTableName = "Country";
                    sbTmp.Append("EXISTS (SELECT * FROM Communication WHERE CountryID =" + iLeadID + " AND CommunicationID <>" + iExcl1ID + ") ");
                    // This clause starts with OR because it is the second clause of the Country
                    // condition.
                    sbTmp.Append("OR EXISTS (SELECT * FROM Currency WHERE CountryID =" + iLeadID + " AND CurrencyID <>" + iExcl2ID + ") ");
                    break;
                // State and City are looked up only in Communication. Unlike Country, they have no
                // Currency clause.
                case EEnum.Table.STATE:
                    EVar.sTableName = "State";
                    sbTmp.Append("EXISTS (SELECT * FROM Communication WHERE StateID =" + iLeadID + " AND CommunicationID <>" + iExcl1ID + ") ");
                    break;
                case EEnum.Table.CITY:
                    EVar.sTableName = "City";
                    sbTmp.Append("EXISTS (SELECT * FROM Communication WHERE CityID =" + iLeadID + " AND CommunicationID <>" + iExcl1ID + ") ");
                    break;
                // AccountType is looked up in Account, and iExcl1ID skips one AccountID.
                case EEnum.Table.ACCOUNT_TYPE:
                    EVar.sTableName = "AccountType";
                    sbTmp.Append("EXISTS (SELECT * FROM Account WHERE AccountTypeID =" + iLeadID + " AND AccountID <>" + iExcl1ID + ") ");
                    break;
                case EEnum.Table.UNIT:
                    EVar.sTableName = "Unit";
                    sbTmp.Append("EXISTS (SELECT * FROM Item WHERE UnitID =" + iLeadID + " AND ItemID <>" + iExcl1ID + ") ");
                    break;
                // Currency is looked up in eight tables. Unlike the single-clause cases, the
                // exclusion goes to at most one clause: the one whose table equals eExclInTable.
                // Every other clause counts all rows, and with the default ALL no clause is
                // filtered.
                case EEnum.Table.CURRENCY:
                    EVar.sTableName = "Currency";
                    // Example: with eExclInTable CUSTOMER, iLeadID 3 and iExcl1ID 8, this Supplier
                    // clause stays unfiltered, while the Customer clause below gets "AND
                    // CustomerID <>8". iExcl2ID is not read in this case.
                    if (eExclInTable == EEnum.Table.SUPPLIER)//不包含
                        sbTmp.Append("EXISTS (SELECT * FROM Supplier WHERE CurrencyID =" + iLeadID + " AND SupplierID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("EXISTS (SELECT * FROM Supplier WHERE CurrencyID =" + iLeadID + ") ");

                    // Each branch of these if/else pairs appends the same table's clause, so the
                    // count and order of clauses never changes. Only the optional key filter
                    // differs.
                    if (eExclInTable == EEnum.Table.CUSTOMER)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE CurrencyID =" + iLeadID + " AND CustomerID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE CurrencyID =" + iLeadID + ") ");

                    // UnitCost rows are keyed by CostID and UnitPrice rows by PriceID, not by
                    // columns named after their tables. The exclusion compares against those
                    // columns.
                    if (eExclInTable == EEnum.Table.UNIT_COST)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM UnitCost WHERE CurrencyID =" + iLeadID + " AND CostID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM UnitCost WHERE CurrencyID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.UNIT_PRICE)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM UnitPrice WHERE CurrencyID =" + iLeadID + " AND PriceID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM UnitPrice WHERE CurrencyID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.ORGANIZATION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Organization WHERE CurrencyID =" + iLeadID + " AND OrganizationID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Organization WHERE CurrencyID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.ACCOUNT)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Account WHERE CurrencyID =" + iLeadID + " AND AccountID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Account WHERE CurrencyID =" + iLeadID + ") ");

                    // MaterialBuyInstruction and ProductSaleInstruction are keyed by BuyInstID and
                    // SaleInstID, which are the columns compared when these tables are chosen as
                    // eExclInTable.
                    if (eExclInTable == EEnum.Table.MATERIAL_BUY_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE CurrencyID =" + iLeadID + " AND BuyInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE CurrencyID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_SALE_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE CurrencyID =" + iLeadID + " AND SaleInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE CurrencyID =" + iLeadID + ") ");
                    // Ends the Currency condition after the ProductSaleInstruction clause; the
                    // next case starts a fresh condition.
                    break;
                // Payment uses the same one-table exclusion across nine referencing tables,
                // starting with Supplier. iExcl2ID is not read here.
                case EEnum.Table.PAYMENT:
                    EVar.sTableName = "Payment";

                    // The Supplier clause is filtered when eExclInTable is COMPANY, not SUPPLIER.
                    // The excluded value is compared with Supplier.CompanyID, so iExcl1ID must be
                    // a company key for this clause.
                    if (eExclInTable == EEnum.Table.COMPANY)//不包含
                        sbTmp.Append("EXISTS (SELECT * FROM Supplier WHERE PaymentID =" + iLeadID + " AND CompanyID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("EXISTS (SELECT * FROM Supplier WHERE PaymentID =" + iLeadID + ") ");

                    // Quotation is identified by QuoteID, and PurchaseOrderInstruction by
                    // PurchaseInstID, in the clauses that follow.
                    if (eExclInTable == EEnum.Table.QUOTATION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Quotation WHERE PaymentID =" + iLeadID + " AND QuoteID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Quotation WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PURCHASE_ORDER_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE PaymentID =" + iLeadID + " AND PurchaseInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.SUPPLIER_BILL_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE PaymentID =" + iLeadID + " AND BillInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.MATERIAL_BUY_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE PaymentID =" + iLeadID + " AND BuyInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE PaymentID =" + iLeadID + ") ");

                    // The Customer clause is chosen by CUSTOMER, but it also compares iExcl1ID
                    // with CompanyID. Here too the skipped value is matched against a company key
                    // rather than a customer key.
                    if (eExclInTable == EEnum.Table.CUSTOMER)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE PaymentID =" + iLeadID + " AND CompanyID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.OFFER)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE PaymentID =" + iLeadID + " AND OfferID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.CUSTOMER_ORDER_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE PaymentID =" + iLeadID + " AND OrderInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE PaymentID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE PaymentID =" + iLeadID + " AND InvoiceInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE PaymentID =" + iLeadID + ") ");

                    // ProductSaleInstruction is the last Payment clause. Passing an eExclInTable
                    // value that matches none of the nine tables leaves every clause unfiltered,
                    // the same as ALL.
                    if (eExclInTable == EEnum.Table.PRODUCT_SALE_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE PaymentID =" + iLeadID + " AND SaleInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE PaymentID =" + iLeadID + ") ");
                    break;
                // Ship is looked up in ten instruction and quotation tables with the one-table
                // exclusion pattern. The first clause is Quotation, so it carries no OR.
                case EEnum.Table.SHIP:
                    EVar.sTableName = "Ship";

                    // Example: with eExclInTable QUOTATION, iLeadID 2 and iExcl1ID 7, this clause
                    // becomes "EXISTS (SELECT * FROM Quotation WHERE ShipID =2 AND QuoteID <>7) ".
                    // All nine later clauses stay unfiltered.
                    if (eExclInTable == EEnum.Table.QUOTATION)//不包含
                        sbTmp.Append("EXISTS (SELECT * FROM Quotation WHERE ShipID =" + iLeadID + " AND QuoteID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("EXISTS (SELECT * FROM Quotation WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PURCHASE_ORDER_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipID =" + iLeadID + " AND PurchaseInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.MATERIAL_BUY_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE ShipID =" + iLeadID + " AND BuyInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.MATERIAL_RETURN_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ShipID =" + iLeadID + " AND ReturnInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialReturnInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.OFFER)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE ShipID =" + iLeadID + " AND OfferID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.CUSTOMER_ORDER_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE ShipID =" + iLeadID + " AND OrderInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE ShipID =" + iLeadID + ") ");

                    // DeliveryOrderInstruction, ProductResendInstruction and
                    // ProductWithdrawInstruction are keyed by DeliveryInstID, ResendInstID and
                    // WithdrawInstID for the exclusion.
                    if (eExclInTable == EEnum.Table.DELIVERY_ORDER_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE ShipID =" + iLeadID + " AND DeliveryInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_SALE_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE ShipID =" + iLeadID + " AND SaleInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_RESEND_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE ShipID =" + iLeadID + " AND ResendInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductResendInstruction WHERE ShipID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_WITHDRAW_INSTRUCTION)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE ShipID =" + iLeadID + " AND WithdrawInstID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductWithdrawInstruction WHERE ShipID =" + iLeadID + ") ");
                    break;
                // Organization ignores all skip arguments. The row counts as used if any of the
                // listed columns in any of these tables holds the key.
                case EEnum.Table.ORGANIZATION:
                    EVar.sTableName = "Organization";
                    // The first Organization clause has no OR; all following Organization clauses
                    // are OR-joined to it.
                    sbTmp.Append("EXISTS (SELECT * FROM AutoNumber WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Optional WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Employee WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Material WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Product WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Bank WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Supplier WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Account WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Quotation WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE OrganizationID =" + iLeadID + ") ");
                    // PurchaseOrderInstruction points to organizations through three columns:
                    // OrganizationID, ShipOrgID and BillOrgID. Each column gets its own clause, so
                    // a match in any one of them is enough.
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipOrgID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE BillOrgID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Warehouse WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    // MaterialBuyInstruction is checked both by OrganizationID and by
                    // ReceptionOrgID.
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE ReceptionOrgID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductStore WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE OrganizationID =" + iLeadID + ") ");
                    // UserLevel is the last Organization clause; every clause in this case is
                    // unfiltered.
                    sbTmp.Append("OR EXISTS (SELECT * FROM Voucher WHERE OrganizationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM UserLevel WHERE OrganizationID =" + iLeadID + ") ");
                    break;
                // Document is looked up only in Account, with no exclusion.
                case EEnum.Table.DOCUMENT:
                    EVar.sTableName = "Document";
                    sbTmp.Append("EXISTS (SELECT * FROM Account WHERE DocumentID =" + iLeadID + ") ");
                    break;
                // Communication counts as used when a Person or a Company row points to it.
                // Neither clause takes an exclusion.
                case EEnum.Table.COMMUNICATION:
                    EVar.sTableName = "Communication";
                    sbTmp.Append("EXISTS (SELECT * FROM Person WHERE CommunicationID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Company WHERE CommunicationID =" + iLeadID + ") ");
                    break;
                // Person is checked through the direct PersonID columns of Incharge, Employee,
                // UserLevel and Transact. It is also checked through role columns on instruction
                // tables, such as PurchasePerID, ShipPerID, BillPerID and SalePerID. All skip
                // arguments are ignored.
                case EEnum.Table.PERSON:
                    EVar.sTableName = "Person";
                    sbTmp.Append("EXISTS (SELECT * FROM Incharge WHERE PersonID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Employee WHERE PersonID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM UserLevel WHERE PersonID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Transact WHERE PersonID =" + iLeadID + ") ");
                    // These three PurchaseOrderInstruction clauses look up the same table through
                    // different person columns, so any one role reference marks the person as
                    // used.
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE PurchasePerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE ShipPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE BillPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE DebitPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE OfferPerID =" + iLeadID + ") ");
                    // CustomerOrderInstruction holds three person roles: OrderPerID, DeliveryPerID
                    // and InvoicePerID, each checked separately.
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE OrderPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE DeliveryPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE InvoicePerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE DeliveryPerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE InvoicePerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SalePerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SendPerID =" + iLeadID + ") ");
                    break;
                // Employee is looked up by EmployeeID across quotation, instruction, stock,
                // transaction and voucher tables, with no exclusion.
                case EEnum.Table.EMPLOYEE:
                    EVar.sTableName = "Employee";
                    sbTmp.Append("EXISTS (SELECT * FROM Quotation WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Warehouse WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductStore WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Transact WHERE EmployeeID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Voucher WHERE EmployeeID =" + iLeadID + ") ");
                    break;
                // Item counts as used when a Material or a Product row refers to it.
                case EEnum.Table.ITEM:
                    EVar.sTableName = "Item";
                    sbTmp.Append("EXISTS (SELECT * FROM Material WHERE ItemID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Product WHERE ItemID =" + iLeadID + ") ");
                    break;
                // Material uses the one-table exclusion over UnitCost, Warehouse and MaterialBuy.
                // eExclInTable picks which one, and iExcl1ID is compared with CostID, WarehouseID
                // or BuyID.
                case EEnum.Table.MATERIAL:
                    EVar.sTableName = "Material";
                    if (eExclInTable == EEnum.Table.UNIT_COST)//不包含
                        sbTmp.Append("EXISTS (SELECT * FROM UnitCost WHERE MaterialID =" + iLeadID + " AND CostID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("EXISTS (SELECT * FROM UnitCost WHERE MaterialID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.WAREHOUSE)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM Warehouse WHERE MaterialID =" + iLeadID + " AND WarehouseID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM Warehouse WHERE MaterialID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.MATERIAL_BUY)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuy WHERE MaterialID =" + iLeadID + " AND BuyID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuy WHERE MaterialID =" + iLeadID + ") ");
                    break;
                // Product uses the same pattern over UnitPrice, ProductStore and ProductSale. The
                // matching keys are PriceID, ProductStoreID and SaleID.
                case EEnum.Table.PRODUCT:
                    EVar.sTableName = "Product";
                    if (eExclInTable == EEnum.Table.UNIT_PRICE)//不包含
                        sbTmp.Append("EXISTS (SELECT * FROM UnitPrice WHERE ProductID =" + iLeadID + " AND PriceID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("EXISTS (SELECT * FROM UnitPrice WHERE ProductID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_STORE)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductStore WHERE ProductID =" + iLeadID + " AND ProductStoreID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductStore WHERE ProductID =" + iLeadID + ") ");

                    if (eExclInTable == EEnum.Table.PRODUCT_SALE)//不包含
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSale WHERE ProductID =" + iLeadID + " AND SaleID <>" + iExcl1ID + ") ");
                    else//全部
                        sbTmp.Append("OR EXISTS (SELECT * FROM ProductSale WHERE ProductID =" + iLeadID + ") ");
                    break;
                // Company is looked up by CompanyID in seven tables, with no exclusion.
                case EEnum.Table.COMPANY:
                    EVar.sTableName = "Company";
                    sbTmp.Append("EXISTS (SELECT * FROM Account WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Organization WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Incharge WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Bank WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Supplier WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Customer WHERE CompanyID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Transact WHERE CompanyID =" + iLeadID + ") ");
                    break;
                // Bank is not looked up through a BankID column in another table.
                case EEnum.Table.BANK:
                    EVar.sTableName = "Bank";
                    // The Account join goes through the bank row's CompanyID. Example: if bank 2
                    // has CompanyID 9, any Account with CompanyID 9 makes this clause true.
                    sbTmp.Append("EXISTS (SELECT * FROM Account INNER JOIN Bank ON Account.CompanyID = Bank.CompanyID WHERE BankID =" + iLeadID + ") ");
                    break;
                // Customer combines the same company-level Account join with direct CustomerID
                // checks and with the DeliveryCusID, InvoiceCusID and SendCusID role columns.
                case EEnum.Table.CUSTOMER:
                    EVar.sTableName = "Customer";
                    // An Account counts for this customer when it shares the customer row's
                    // CompanyID, so accounts of the same company match even without a customer
                    // column.
                    sbTmp.Append("EXISTS (SELECT * FROM Account INNER JOIN Customer ON Account.CompanyID = Customer.CompanyID WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Offer WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE DeliveryCusID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerOrderInstruction WHERE InvoiceCusID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM DeliveryOrderInstruction WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE CustomerID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM ProductSaleInstruction WHERE SendCusID =" + iLeadID + ") ");
                    break;
                // Supplier uses the same CompanyID join to Account as Customer, then looks for
                // SupplierID in quotation, purchase, receive, bill and buy instructions.
                case EEnum.Table.SUPPLIER:
                    EVar.sTableName = "Supplier";
                    sbTmp.Append("EXISTS (SELECT * FROM Account INNER JOIN Supplier ON Account.CompanyID = Supplier.CompanyID WHERE SupplierID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM Quotation WHERE SupplierID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM PurchaseOrderInstruction WHERE SupplierID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialReceiveInstruction WHERE SupplierID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBillInstruction WHERE SupplierID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM MaterialBuyInstruction WHERE SupplierID =" + iLeadID + ") ");
                    break;
                // Account is looked up only in Transact.
                case EEnum.Table.ACCOUNT:
                    EVar.sTableName = "Account";
                    // iExcl1ID skips one TransactID, so one transaction can be left out when
                    // checking whether other transactions use the account.
                    sbTmp.Append("EXISTS (SELECT * FROM Transact WHERE AccountID =" + iLeadID + " AND TransactID <>" + iExcl1ID + ") ");
                    break;
                // A Quotation is reached only through its unit costs.
                case EEnum.Table.QUOTATION:
                    EVar.sTableName = "Quotation";
                    // A PurchaseOrder counts when it joins a UnitCost row on CostID and the joined
                    // rows' QuoteID is positive and equals the key. Because of the QuoteID >0
                    // test, an iLeadID of 0 or below can never match.
                    sbTmp.Append("EXISTS (SELECT * FROM PurchaseOrder INNER JOIN UnitCost ON PurchaseOrder.CostID = UnitCost.CostID WHERE QuoteID >0 AND QuoteID =" + iLeadID + ") ");
                    break;
                // UnitCost counts as used when any PurchaseOrder row holds its CostID.
                case EEnum.Table.UNIT_COST:
                    EVar.sTableName = "UnitCost";
                    sbTmp.Append("EXISTS (SELECT * FROM PurchaseOrder WHERE CostID =" + iLeadID + ") ");
                    break;
                // An Offer is reached through its unit prices, mirroring the Quotation case.
                case EEnum.Table.OFFER:
                    EVar.sTableName = "Offer";
                    // A CustomerOrder counts when it joins a UnitPrice row on PriceID and the
                    // joined rows' OfferID is positive and equals the key. As above, an iLeadID of
                    // 0 or below never matches.
                    sbTmp.Append("EXISTS (SELECT * FROM CustomerOrder INNER JOIN UnitPrice ON CustomerOrder.PriceID = UnitPrice.PriceID WHERE OfferID >0 AND OfferID =" + iLeadID + ") ");
                    break;
                // UnitPrice counts as used when any CustomerOrder row holds its PriceID.
                case EEnum.Table.UNIT_PRICE:
                    EVar.sTableName = "UnitPrice";
                    sbTmp.Append("EXISTS (SELECT * FROM CustomerOrder WHERE PriceID =" + iLeadID + ") ");
                    break;
                // MaterialReceive counts as used when a Warehouse row or a SupplierBill row
                // carries its ReceiveID.
                case EEnum.Table.MATERIAL_RECEIVE:
                    EVar.sTableName = "MaterialReceive";
                    sbTmp.Append("EXISTS (SELECT * FROM Warehouse WHERE ReceiveID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM SupplierBill WHERE ReceiveID =" + iLeadID + ") ");
                    break;
                // MaterialBuy is checked only in Warehouse, by BuyID.
                case EEnum.Table.MATERIAL_BUY:
                    EVar.sTableName = "MaterialBuy";
                    sbTmp.Append("EXISTS (SELECT * FROM Warehouse WHERE BuyID =" + iLeadID + ") ");
                    break;
                // DeliveryOrder counts as used when a ProductStore or a CustomerInvoice row
                // carries its DeliveryID.
                case EEnum.Table.DELIVERY_ORDER:
                    EVar.sTableName = "DeliveryOrder";
                    sbTmp.Append("EXISTS (SELECT * FROM ProductStore WHERE DeliveryID =" + iLeadID + ") ");
                    sbTmp.Append("OR EXISTS (SELECT * FROM CustomerInvoice WHERE DeliveryID =" + iLeadID + ") ");
                    break;
                // ProductSale is checked in ProductStore by SaleID, and Transact in Voucher by
                // TransactID. Neither takes an exclusion.
                case EEnum.Table.PRODUCT_SALE:
                    EVar.sTableName = "ProductSale";
                    sbTmp.Append("EXISTS (SELECT * FROM ProductStore WHERE SaleID =" + iLeadID + ") ");
                    break;
                case EEnum.Table.TRANSACT:
                    EVar.sTableName = "Transact";
                    sbTmp.Append("EXISTS (SELECT * FROM Voucher WHERE TransactID =" + iLeadID + ") ");
                    break;
                // FormType is looked up in Form.
                case EEnum.Table.FORM_TYPE:
                    EVar.sTableName = "FormType";
                    // iExcl1ID skips one FormID, so one form can be left out of the check.
                    sbTmp.Append("EXISTS (SELECT * FROM Form WHERE FormTypeID =" + iLeadID + " AND FormID <>" + iExcl1ID + ") ");
                    break;
                // Any other table value leaves both the name and the condition empty. That sends
                // control to the message-box branch below instead of running a query.
                default:
                    EVar.sTableName = "";
                    break;
            }

            // The text is kept in a shared field before use, so it stays readable after the call.
            // Every mapped case appends at least one clause, so the string is empty only when the
            // default branch ran.
            EVar.selQuery = System.Convert.ToString(sbTmp);
            // The caption text embeds the table name; for example, the Currency case passes
            // "Verify CurrencyID is used by other". The result of NSQL.查已經 is returned unchanged,
            // and the default result set above goes with it.
            if (!string.IsNullOrWhiteSpace(EVar.selQuery))
                return NSQL.查已經(EVar.selQuery, "Verify " + EVar.sTableName + "ID is used by other", EVar.bErrorReturnValue);
            else
            {
                // Reached only for an unmapped table value. Since sTableName is then empty, the
                // text handed to ESystem.譯句子 is "Verify ID is used by other".
                MessageBox.Show("Table Not available", ESystem.譯句子("Verify " + EVar.sTableName + "ID is used by other"));
                // Returns true, the documented used value, so an unmapped table value is reported
                // as in use rather than free.
                return true;
            }
        }//查已使用(EEnum.Table, int, int, int, EEnum.Table)
        #endregion
    }
}
