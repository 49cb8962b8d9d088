/*
 * Decides whether a record of a given kind is still in use by building an SQL condition of EXISTS
 * subqueries for the record's id and handing it to NSQL.查已經. The single method switches on the
 * table enum, writes a table label to EVar.sTableName and the assembled condition to
 * EVar.selQuery, then returns the result of that check. These shared static fields are overwritten
 * on each call, so they hold the values of the most recent call. A record counts as in use when a
 * dependent row is not discontinued, an instruction is not cleared or paid, a quotation or offer
 * is valid today, or a stock or money balance is nonzero. An enum value with no case shows a
 * message box and returns true.
 */
using System;
using System.Text;
using System.Windows.Forms;
using CalvaFen;
using Eagle2CSClass;
using Microsoft.VisualBasic;

namespace Eagle2CSClass
{
    public static partial class EShare
    {
        /// <summary>
        /// Returns the value of NSQL.查已經 for the built condition, or true when eTableName has no
        /// case. iLeadID is an int appended with ToString, so each subquery embeds it as a plain
        /// number: 42 gives OrganizationID=42.
        /// </summary>
        public static bool 查仍活躍(EEnum.Table eTableName, int iLeadID)
        {
            // Set to true on every call, whatever the table, and passed as the third argument to
            // NSQL.查已經.
            EVar.bErrorReturnValue = true;
            // Collects the condition as one string. The first fragment of each case starts with
            // EXISTS and the rest start with OR EXISTS, so the clauses form a single OR chain that
            // is true when any one subquery finds a row.
            StringBuilder sb = new StringBuilder();
            // Each case sets the label used in the check's description and appends its own
            // subqueries.
            switch (eTableName)
            {
                // An organization is checked against the widest set of tables: discontinued flags
                // on its masters, open purchase, receiving, billing, sales and invoice
                // instructions, current quotes and offers, stock on hand in both stores, and
                // unprinted vouchers.
                case (EEnum.Table.ORGANIZATION):
                    EVar.sTableName = "Organization";
                    sb.Append("EXISTS (SELECT * FROM Employee WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconEmployee =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Material WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconMaterial =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Product WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconProduct =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Bank WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconBank =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Supplier WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconSupplier =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Customer WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconCustomer =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Account WHERE OrganizationID=" + iLeadID.ToString() + " AND DisconAccount =0) ");
                    // QuoteDate <= today and QuoteWETill >= today selects quotations in force
                    // today. Both sides use DateAndTime.Today formatted as yyy-MM-dd, which prints
                    // a four-digit year in full, so the literal compares as a year-month-day date.
                    sb.Append("OR EXISTS(SELECT * FROM Quotation WHERE OrganizationID=" + iLeadID.ToString() + " AND QuoteDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND QuoteWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM Offer WHERE OrganizationID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND PurchaseInstClear =0) ");
                    // PurchaseOrderInstruction is checked three times, on OrganizationID,
                    // ShipOrgID and BillOrgID. An uncleared instruction that names the
                    // organization in any of these roles keeps it active.
                    sb.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE ShipOrgID=" + iLeadID.ToString() + " AND PurchaseInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE BillOrgID=" + iLeadID.ToString() + " AND PurchaseInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND InstBillDone =0) ");
                    // Grouping Warehouse by OrganizationID and filtering in HAVING sums all
                    // movements for this id. For example, 10 received and 7 issued gives 3, which
                    // is above zero and makes the organization active; 10 and 10 gives 0 and does
                    // not.
                    sb.Append("OR EXISTS(SELECT OrganizationID FROM Warehouse GROUP BY OrganizationID HAVING OrganizationID=" + iLeadID.ToString() + " AND SUM(MaterialIn - MaterialOut) >0) ");
                    sb.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND BillPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND BuyPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE ReceptionOrgID=" + iLeadID.ToString() + " AND BuyPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND OrderInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND InstInvoiceDone =0) ");
                    sb.Append("OR EXISTS(SELECT OrganizationID FROM ProductStore GROUP BY OrganizationID HAVING OrganizationID=" + iLeadID.ToString() + " AND SUM(ProductIn - ProductOut) >0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND CollectionDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND SaleCollectionDone =0) ");
                    // Vouchers count for as long as VoucherPrint is 0.
                    sb.Append("OR EXISTS(SELECT * FROM Voucher WHERE OrganizationID=" + iLeadID.ToString() + " AND VoucherPrint =0) ");
                    break;
                // A document stays active while any non-discontinued account references it.
                case (EEnum.Table.DOCUMENT):
                    EVar.sTableName = "Document";
                    sb.Append("EXISTS (SELECT * FROM Account WHERE DocumentID =" + iLeadID.ToString() + " AND DisconAccount =0) ");
                    break;
                // An employee is checked through the EmployeeID column of current quotes and
                // offers and of the same instruction tables used for an organization. Transact
                // rows whose credit minus debit is nonzero also count.
                case (EEnum.Table.EMPLOYEE):
                    EVar.sTableName = "Employee";
                    sb.Append("EXISTS (SELECT * FROM Quotation WHERE EmployeeID=" + iLeadID.ToString() + " AND QuoteDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND QuoteWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM Offer WHERE EmployeeID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND PurchaseInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND InstBillDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND BillPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND BuyPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND OrderInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND InstInvoiceDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND CollectionDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE EmployeeID=" + iLeadID.ToString() + " AND SaleCollectionDone =0) ");
                    // This tests each Transact row on its own, unlike the ACCOUNT case, which sums
                    // the rows first. A row with credit 100 and debit 0 matches here even if
                    // another row offsets it.
                    sb.Append("OR EXISTS(SELECT * FROM Transact WHERE EmployeeID=" + iLeadID.ToString() + " AND TransactCredit - TransactDebit <>0) ");
                    break;
                // An item is active while any material or product built on it is not discontinued.
                case (EEnum.Table.ITEM):
                    EVar.sTableName = "Item";
                    sb.Append("EXISTS (SELECT * FROM Material WHERE ItemID=" + iLeadID.ToString() + " AND DisconMaterial =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Product WHERE ItemID=" + iLeadID.ToString() + " AND DisconProduct =0) ");
                    break;
                case (EEnum.Table.MATERIAL):
                    EVar.sTableName = "Material";
                    // Materials are linked to quotations through UnitCost, so a material is active
                    // while it appears on a quotation valid today.
                    sb.Append("EXISTS (SELECT * FROM Quotation INNER JOIN UnitCost ON Quotation.QuoteID = UnitCost.QuoteID WHERE MaterialID=" + iLeadID.ToString() + " AND QuoteDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND QuoteWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    // This is the same net-stock test as for organizations, grouped by MaterialID
                    // instead.
                    sb.Append("OR EXISTS(SELECT MaterialID FROM Warehouse GROUP BY MaterialID HAVING MaterialID=" + iLeadID.ToString() + " AND SUM(MaterialIn - MaterialOut) >0) ");
                    break;
                // A person stays active while still a current employee or a current Incharge
                // entry.
                case (EEnum.Table.PERSON):
                    EVar.sTableName = "Person";
                    sb.Append("EXISTS (SELECT * FROM Employee WHERE PersonID=" + iLeadID.ToString() + " AND DisconEmployee =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Incharge WHERE PersonID=" + iLeadID.ToString() + " AND DisconIncharge =0) ");
                    break;
                // A product is active when it has positive net stock in ProductStore or a price
                // line in an offer valid today, reached through UnitPrice.
                case (EEnum.Table.PRODUCT):
                    EVar.sTableName = "Product";
                    sb.Append("EXISTS (SELECT ProductID FROM ProductStore GROUP BY ProductID HAVING ProductID=" + iLeadID.ToString() + " AND SUM(ProductIn - ProductOut) >0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Offer INNER JOIN UnitPrice ON Offer.OfferID = UnitPrice.OfferID WHERE ProductID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    break;
                case (EEnum.Table.SUPPLIER):
                    EVar.sTableName = "Supplier";
                    // Accounts are matched through the supplier's CompanyID, so a non-discontinued
                    // account of the company behind this supplier keeps the supplier active.
                    sb.Append("EXISTS (SELECT * FROM Account INNER JOIN Supplier ON Account.CompanyID = Supplier.CompanyID WHERE SupplierID=" + iLeadID.ToString() + " AND DisconAccount =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Quotation WHERE SupplierID=" + iLeadID.ToString() + " AND QuoteDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND QuoteWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM PurchaseOrderInstruction WHERE SupplierID=" + iLeadID.ToString() + " AND PurchaseInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialReceiveInstruction WHERE SupplierID=" + iLeadID.ToString() + " AND InstBillDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM SupplierBillInstruction WHERE SupplierID=" + iLeadID.ToString() + " AND BillPaymentDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM MaterialBuyInstruction WHERE SupplierID=" + iLeadID.ToString() + " AND BuyPaymentDone =0) ");
                    break;
                // TAX, DISCOUNT, FEE, CHARGE and GST compare iLeadID with the OrganizationID
                // column of the offer, order or sale tables. Each also tests that the relevant
                // tax, discount, fee, charge or GST amount is nonzero.
                case (EEnum.Table.TAX):
                    EVar.sTableName = "Tax";
                    sb.Append("EXISTS (SELECT * FROM Offer WHERE OrganizationID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "' AND OfferTax<>0) ");
                    break;
                // A company is active while it has any non-discontinued organization, bank,
                // supplier or customer.
                case (EEnum.Table.COMPANY):
                    EVar.sTableName = "Company";
                    sb.Append("EXISTS (SELECT * FROM Organization WHERE CompanyID=" + iLeadID.ToString() + " AND DisconOrganization =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Bank WHERE CompanyID=" + iLeadID.ToString() + " AND DisconBank =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Supplier WHERE CompanyID=" + iLeadID.ToString() + " AND DisconSupplier =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Customer WHERE CompanyID=" + iLeadID.ToString() + " AND DisconCustomer =0) ");
                    break;
                // As in the supplier case, the bank's accounts are found through the shared
                // CompanyID.
                case (EEnum.Table.BANK):
                    EVar.sTableName = "Bank";
                    sb.Append("EXISTS (SELECT * FROM Account INNER JOIN Bank ON Account.CompanyID = Bank.CompanyID WHERE BankID =" + iLeadID.ToString() + " AND DisconAccount =0) ");
                    break;
                // A customer can appear in orders as the ordering, delivery or invoice customer,
                // and in sales as the customer or send customer, so each role gets its own
                // subquery.
                case (EEnum.Table.CUSTOMER):
                    EVar.sTableName = "Customer";
                    sb.Append("EXISTS (SELECT * FROM Account INNER JOIN Customer ON Account.CompanyID = Customer.CompanyID WHERE CustomerID =" + iLeadID.ToString() + " AND DisconAccount =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM Offer WHERE CustomerID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "') ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE CustomerID=" + iLeadID.ToString() + " AND OrderInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE DeliveryCusID=" + iLeadID.ToString() + " AND OrderInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE InvoiceCusID=" + iLeadID.ToString() + " AND OrderInstClear =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM DeliveryOrderInstruction WHERE CustomerID=" + iLeadID.ToString() + " AND InstInvoiceDone =0)");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerInvoiceInstruction WHERE CustomerID=" + iLeadID.ToString() + " AND CollectionDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE CustomerID=" + iLeadID.ToString() + " AND SaleCollectionDone =0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSaleInstruction WHERE SendCusID=" + iLeadID.ToString() + " AND SaleCollectionDone =0) ");
                    break;
                // An account is active while its transactions do not net to zero.
                case (EEnum.Table.ACCOUNT):
                    EVar.sTableName = "Account";
                    // The sum runs over every Transact row of the account before the comparison.
                    // Credits of 500 and debits of 500 give 0, so that account is not held active
                    // by this clause.
                    sb.Append("EXISTS (SELECT AccountID FROM Transact GROUP BY AccountID HAVING AccountID =" + iLeadID.ToString() + " AND SUM(TransactCredit - TransactDebit) <>0) ");
                    break;
                // Only open sales and uncleared orders that carry a nonzero discount count.
                case (EEnum.Table.DISCOUNT):
                    EVar.sTableName = "Discount";
                    sb.Append("EXISTS (SELECT * FROM ProductSaleInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND SaleCollectionDone=0 AND SaleDiscount<>0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrderInstruction WHERE OrganizationID=" + iLeadID.ToString() + " AND OrderInstClear=0 AND OrderDiscount<>0) ");
                    break;
                case (EEnum.Table.FEE):
                    EVar.sTableName = "Fee";
                    sb.Append("EXISTS (SELECT * FROM Offer INNER JOIN UnitPrice ON Offer.OfferID = UnitPrice.OfferID WHERE OrganizationID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "' AND ProductFee<>0) ");
                    // Fee amounts sit on CustomerOrder and ProductSale rows, so each is joined to
                    // its instruction to reach OrganizationID. Orders count while OrderClear is 0,
                    // and sales count while SaleCollectionDone is 0.
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrder INNER JOIN CustomerOrderInstruction ON CustomerOrder.OrderInstID = CustomerOrderInstruction.OrderInstID WHERE OrganizationID=" + iLeadID.ToString() + " AND OrderClear=0 AND OrderFee<>0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSale INNER JOIN ProductSaleInstruction ON ProductSale.SaleInstID = ProductSaleInstruction.SaleInstID WHERE OrganizationID=" + iLeadID.ToString() + " AND SaleCollectionDone=0 AND SaleFee<>0) ");
                    break;
                // These are the same three subqueries as FEE, testing the charge amounts instead.
                case (EEnum.Table.CHARGE):
                    EVar.sTableName = "Charge";
                    sb.Append("EXISTS (SELECT * FROM Offer INNER JOIN UnitPrice ON Offer.OfferID = UnitPrice.OfferID WHERE OrganizationID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "' AND ProductCharge<>0) ");
                    sb.Append("OR EXISTS(SELECT * FROM CustomerOrder INNER JOIN CustomerOrderInstruction ON CustomerOrder.OrderInstID = CustomerOrderInstruction.OrderInstID WHERE OrganizationID=" + iLeadID.ToString() + " AND OrderClear=0 AND OrderCharge<>0) ");
                    sb.Append("OR EXISTS(SELECT * FROM ProductSale INNER JOIN ProductSaleInstruction ON ProductSale.SaleInstID = ProductSaleInstruction.SaleInstID WHERE OrganizationID=" + iLeadID.ToString() + " AND SaleCollectionDone=0 AND SaleCharge<>0) ");
                    break;
                // GST mirrors TAX but tests OfferGST.
                case (EEnum.Table.GST):
                    EVar.sTableName = "GST";
                    sb.Append("EXISTS (SELECT * FROM Offer WHERE OrganizationID=" + iLeadID.ToString() + " AND OfferDate <= '" + DateAndTime.Today.ToString("yyy-MM-dd") + "' AND OfferWETill >= '" + DateAndTime.Today.Date.ToString("yyy-MM-dd") + "' AND OfferGST<>0) ");
                    break;
                // An unhandled enum value leaves the builder empty and the label blank, which
                // sends control to the message box below.
                default:
                    EVar.sTableName = "";
                    break;
            }
            // The condition is stored in the shared EVar.selQuery, overwriting any earlier value,
            // before it is tested and used.
            EVar.selQuery = Convert.ToString(sb);
            // Only the default case leaves this empty, since every other case appends at least one
            // clause.
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
            {
                // The description passed along is built from the label, for example "Verify
                // CustomerID still active" for the customer case.
                return (NSQL.查已經(EVar.selQuery, "Verify " + EVar.sTableName + "ID still active", EVar.bErrorReturnValue));
            }
            else
            {
                // The title text goes through ESystem.譯句子. With the blank label, the text is
                // "Verify ID still active" before that call.
                MessageBox.Show("Table Not available", ESystem.譯句子("Verify " + EVar.sTableName + "ID still active"));
                // Returning true reports an unhandled table as still active rather than free.
                return (true);
            }
        }
    }
}
