/*
 * Looks up one decimal amount from the database, using an instruction table, an amount column and
 * a kind of integer key. Nested switches on the three enums pick a fixed SQL text and store it in
 * the static EVar.selQuery, with the table name in EVar.sTableName and a label in EVar.sPopSub.
 * The query and the label then go to NSQL.取算數目. Each call overwrites these static fields, so they
 * only ever hold the latest lookup.
 */
using System;
using System.Windows.Forms;

using CalvaFen;
using Eagle2CSClass;

namespace Eagle2CSClass
{
    public static partial class EShare
    {
        /// <summary>
        /// Returns the amount for key i1stID, or shows a message box and returns 0 when no query
        /// matches the enums. For example, SUPPLIER_BILL_INSTRUCTION, INST_PAID, BILL_INST_ID and
        /// 42 gives "SELECT BillInstPaid FROM SupplierBillInstruction WHERE BillInstID=42".
        /// </summary>
        public static decimal 取數值_依證(EEnum.Table eTableName, EEnum.GetDecimal eDecimalName, EEnum.ByInteger eByInt, int i1stID)
        {
            string sGetOn = "";
            // Clearing the shared query first means any combination that no inner case sets stays
            // blank, so it is refused below rather than rerunning the last call's query.
            EVar.selQuery = "";
            switch (eTableName)
            {
                case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
                    EVar.sTableName = "SupplierBillInstruction";
                    switch(eDecimalName)
                    {
                        case EEnum.GetDecimal.INST_PAID:
                            sGetOn = "BillInstPaid";
                            // Each key kind takes a different join path back to the same
                            // instruction row. A key kind not listed here leaves the query blank
                            // even though the table name is already set.
                            switch (eByInt)
                            {
                                case EEnum.ByInteger.BILL_INST_ID:
                            		EVar.selQuery = "SELECT BillInstPaid FROM SupplierBillInstruction WHERE BillInstID=" + i1stID.ToString();
                                    break;
                                case EEnum.ByInteger.BILL_ID:
                            		EVar.selQuery = "SELECT BillInstPaid FROM SupplierBillInstruction INNER JOIN SupplierBill ON SupplierBillInstruction.BillInstID = SupplierBill.BillInstID WHERE BillID=" + i1stID.ToString();
                                    break;
                                case EEnum.ByInteger.PURHASE_INST_ID:
		    	            		// Joins through bill, receive and order can match several
		    	            		// rows, so NVar.SQL_TOP goes before the column and
		    	            		// NVar.SQL_LIMIT after the filter.
		    	            		EVar.selQuery = "SELECT " + NVar.SQL_TOP + " BillInstPaid FROM SupplierBillInstruction INNER JOIN SupplierBill ON SupplierBillInstruction.BillInstID = SupplierBill.BillInstID INNER JOIN " +
											"MaterialReceive ON SupplierBill.ReceiveID = MaterialReceive.ReceiveID INNER JOIN PurchaseOrder ON MaterialReceive.PurchaseID = PurchaseOrder.PurchaseID WHERE PurchaseInstID=" + 
                                            i1stID.ToString() + NVar.SQL_LIMIT;
                                    break;
                                case EEnum.ByInteger.RECEIVE_INST_ID:
		    	            		EVar.selQuery = "SELECT " + NVar.SQL_TOP + " BillInstPaid FROM SupplierBillInstruction INNER JOIN SupplierBill ON SupplierBillInstruction.BillInstID = SupplierBill.BillInstID INNER JOIN " +
											"MaterialReceive ON SupplierBill.ReceiveID = MaterialReceive.ReceiveID WHERE ReceiveInstID=" + 
                                            i1stID.ToString() + NVar.SQL_LIMIT;
                                    break;
                            }
                            break;
                    }
                    break;
                case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
                    EVar.sTableName = "CustomerInvoiceInstruction";
                    switch(eDecimalName)
                    {
                        case EEnum.GetDecimal.INST_RECEIVED:
                            sGetOn = "InvoiceInstReceived";
                            switch (eByInt)
                            {
                                case EEnum.ByInteger.INVOICE_INST_ID:
                            		EVar.selQuery = "SELECT InvoiceInstReceived FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" + i1stID.ToString();
                                    break;
                                case EEnum.ByInteger.INVOICE_ID:
                                    EVar.selQuery = "SELECT InvoiceInstReceived FROM CustomerInvoice INNER JOIN CustomerInvoiceInstruction ON CustomerInvoice.InvoiceInstID = CustomerInvoiceInstruction.InvoiceInstID WHERE InvoiceID=" + i1stID.ToString();
                                    break;
                                case EEnum.ByInteger.ORDER_INST_ID:
		    	            		// The customer side follows the same pattern: order to
		    	            		// delivery to invoice to instruction, trimmed the same way.
		    	            		EVar.selQuery = "SELECT " + NVar.SQL_TOP + " InvoiceInstReceived FROM CustomerOrder INNER JOIN DeliveryOrder ON CustomerOrder.OrderID = DeliveryOrder.OrderID INNER JOIN " +
											"CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerInvoiceInstruction ON CustomerInvoice.InvoiceInstID = CustomerInvoiceInstruction.InvoiceInstID WHERE OrderInstID=" + 
                                            i1stID.ToString() + NVar.SQL_LIMIT;
                                    break;
                                case EEnum.ByInteger.DELIVERY_INST_ID:
		    	            		EVar.selQuery = "SELECT " + NVar.SQL_TOP + " InvoiceInstReceived FROM DeliveryOrder INNER JOIN " +
											"CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerInvoiceInstruction ON CustomerInvoice.InvoiceInstID = CustomerInvoiceInstruction.InvoiceInstID WHERE DeliveryInstID=" + 
                                            i1stID.ToString() + NVar.SQL_LIMIT;
                                    break;
                            }
                            break;
                    }
                    break;
                // Any other table blanks both shared fields, so the label becomes "Get 's ".
                default:
                    EVar.sTableName = "";
                    EVar.selQuery = "";
                    break;
            }

			// The label is built before the check because it is both the description passed with
			// the query and the translated caption of the error box. In the example it reads "Get
			// SupplierBillInstruction's BillInstPaid".
			EVar.sPopSub = "Get " + EVar.sTableName + "'s " + sGetOn;
            // A blank query means no table and kind matched, so nothing is sent to the database.
            if (!String.IsNullOrWhiteSpace(EVar.selQuery))
			    return NSQL.取算數目(EVar.selQuery, EVar.sPopSub);

            // This 0 looks the same as a stored amount of zero, so the return value alone does not
            // show that the combination had no query.
            MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
            return 0;
        }
    }
}
