/*
 * Answers yes-or-no questions about workflow records by building SQL for a chosen table and record
 * ID and handing it to NSQL helpers. It also copies rows by building an INSERT. The first three
 * checks build EXISTS predicates with a StringBuilder, store them in the shared EVar.selQuery, and
 * pass them to NSQL.查已經 with a caption naming the table. 查是否_依證 instead builds a one-column SELECT
 * for NSQL.取是否. The methods write shared EVar fields such as sTableName, so anything reading those
 * fields afterwards sees the last call's values. When a table and option pair has no case, no
 * query is sent and a "Table Not available" box is shown instead.
 */
using System;
using System.Text;
using System.Windows.Forms;
using CalvaFen;

namespace Eagle2CSClass
{
	public static partial class EShare
	{
		/// <summary>
		/// Returns whether later processing exists for record iLeadID of the given table. Each
		/// supported pair of table and eProcessName adds one EXISTS predicate over the downstream
		/// tables. For example, CUSTOMER with iLeadID 42 yields "EXISTS (SELECT * FROM Offer WHERE
		/// CustomerID=42) ". The answer is whatever NSQL.查已經 returns for that predicate.
		/// </summary>
		public static bool 查已開始(EEnum.Table eTableName, int iLeadID = 0, EEnum.Started eProcessName = EEnum.Started.STANDARD)
		{
			// Set before the query is built and passed to NSQL.查已經 as its third argument; the
			// fallback branch below also returns true.
			EVar.bErrorReturnValue = true;

			StringBuilder sb = new StringBuilder();

			switch(eTableName)
			{
				case EEnum.Table.ITEM:
					// The table name is set before the inner switch, so an unsupported
					// eProcessName still leaves it in EVar.sTableName and in the message-box
					// caption.
					EVar.sTableName = "Item";
				
					switch(eProcessName)
					{
						case EEnum.Started.STANDARD:
							// STANDARD ignores iLeadID and is true as soon as any Item row with a
							// positive ItemID exists.
							sb.Append("EXISTS (SELECT * FROM Item WHERE ItemID >0) ");
							break;
		
						case EEnum.Started.INVENTORY:
							// INVENTORY is true when the item shows up in either stock table,
							// Warehouse through Material or ProductStore through Product; the two
							// EXISTS are joined by OR.
							sb.Append("EXISTS (SELECT * FROM Warehouse INNER JOIN Material ON Warehouse.MaterialID = Material.MaterialID WHERE ItemID =" + iLeadID.ToString() + ") ");					
							sb.Append("OR EXISTS (SELECT * FROM ProductStore INNER JOIN Product ON ProductStore.ProductID = Product.ProductID WHERE ItemID =" + iLeadID.ToString() + ") ");
							break;
					}
					break;
						
				case EEnum.Table.CUSTOMER:
					EVar.sTableName = "Customer";
				
					// CUSTOMER ignores eProcessName; a single Offer row for the customer is
					// enough.
					sb.Append("EXISTS (SELECT * FROM Offer WHERE CustomerID=" + iLeadID.ToString() + ") ");
					break;

				case EEnum.Table.ACCOUNT:
					EVar.sTableName = "Account";
				
					// ACCOUNT also ignores eProcessName; any Transact row on the account counts.
					sb.Append("EXISTS (SELECT * FROM Transact WHERE AccountID=" + iLeadID.ToString() + ") ");
					break;

				case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
					EVar.sTableName = "MaterialReceiveInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.BILL:
							// Only receives already marked BillDone=1 count, so receives under the
							// instruction that are not yet billed leave this false.
							sb.Append("EXISTS (SELECT * FROM MaterialReceive WHERE BillDone=1 AND ReceiveInstID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;
				
				case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
					EVar.sTableName = "MaterialBuyInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.PAYMENT:
							// Started as soon as any payment is recorded; BuyInstPaid of 0 means
							// not started.
							sb.Append("EXISTS (SELECT * FROM MaterialBuyInstruction WHERE BuyInstID=" + iLeadID.ToString() + " AND BuyInstPaid >0) ");
							break;
					}
					break;
					
				case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
					EVar.sTableName = "CustomerOrderInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.DELIVERY:
							sb.Append("EXISTS (SELECT * FROM CustomerOrder INNER JOIN DeliveryOrder ON CustomerOrder.OrderID = DeliveryOrder.OrderID WHERE OrderInstID=" + iLeadID.ToString() + ") ");
							break;

						case EEnum.Started.INVOICE:
							// INVOICE needs the full chain order, delivery, invoice; a delivery
							// with no invoice row leaves this false.
							sb.Append("EXISTS (SELECT * FROM CustomerOrder INNER JOIN DeliveryOrder ON CustomerOrder.OrderID = DeliveryOrder.OrderID INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID WHERE CustomerOrder.OrderInstID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;

				case EEnum.Table.CUSTOMER_ORDER:
					EVar.sTableName = "CustomerOrder";
				
					switch(eProcessName)
					{
						case EEnum.Started.CLEAR:
							// CLEAR is true once any quantity has been cleared on the order row
							// itself.
							sb.Append("EXISTS (SELECT * FROM CustomerOrder WHERE OrderID=" + iLeadID.ToString() + " AND ClearQuantity >0) ");
							break;
						
						case EEnum.Started.INVOICE:
							sb.Append("EXISTS (SELECT * FROM DeliveryOrder INNER JOIN CustomerInvoice ON DeliveryOrder.DeliveryID = CustomerInvoice.DeliveryID INNER JOIN CustomerOrder ON DeliveryOrder.OrderID = CustomerOrder.OrderID WHERE CustomerOrder.OrderID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;

				case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
					EVar.sTableName = "DeliveryOrderInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.INVOICE:
							sb.Append("EXISTS (SELECT * FROM DeliveryOrder WHERE InvoiceDone=1 AND DeliveryInstID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;
					
				case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
					EVar.sTableName = "CustomerInvoiceInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.COLLECTION:
							sb.Append("EXISTS (SELECT * FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" + iLeadID.ToString() + " AND InvoiceInstReceived >0) ");
							break;
					}
					break;

				case EEnum.Table.SUPPLIER:
					EVar.sTableName = "Supplier";
				
					// SUPPLIER ignores eProcessName; any Quotation from the supplier counts.
					sb.Append("EXISTS (SELECT * FROM Quotation WHERE SupplierID=" + iLeadID.ToString() + ") ");
					break;

				case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
					EVar.sTableName = "PurchaseOrderInstruction";
				
					switch(eProcessName)
					{			
						case EEnum.Started.RECEIVE:
							// RECEIVE is true when any purchase order under the instruction has at
							// least one MaterialReceive row.
							sb.Append("EXISTS (SELECT * FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID WHERE PurchaseInstID=" + iLeadID.ToString() + ") ");
							break;

						case EEnum.Started.BILL:
							// Walks instruction, order, receive, bill; only a SupplierBill row at
							// the end of the chain makes it true.
							sb.Append("EXISTS (SELECT * FROM PurchaseOrderInstruction INNER JOIN PurchaseOrder ON PurchaseOrderInstruction.PurchaseInstID = PurchaseOrder.PurchaseInstID INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID WHERE PurchaseOrderInstruction.PurchaseInstID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;	

				case EEnum.Table.PURCHASE_ORDER:
					EVar.sTableName = "PurchaseOrder";
				
					switch(eProcessName)
					{
						case EEnum.Started.CLEAR:
							// Same ClearQuantity rule as the CustomerOrder CLEAR case, applied to
							// the purchase order row.
							sb.Append("EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseID=" + iLeadID.ToString() + " AND ClearQuantity >0) ");
							break;

						case EEnum.Started.BILL:
							sb.Append("EXISTS (SELECT * FROM PurchaseOrder INNER JOIN MaterialReceive ON PurchaseOrder.PurchaseID = MaterialReceive.PurchaseID INNER JOIN SupplierBill ON MaterialReceive.ReceiveID = SupplierBill.ReceiveID WHERE PurchaseOrder.PurchaseID=" + iLeadID.ToString() + ") ");
							break;
					}
					break;

				case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
					EVar.sTableName = "SupplierBillInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.PAYMENT:
							sb.Append("EXISTS (SELECT * FROM SupplierBillInstruction WHERE BillInstID=" + iLeadID.ToString() + " AND BillInstPaid >0) ");
							break;
					}
					break;	
					
				case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
					EVar.sTableName = "ProductSaleInstruction";
				
					switch(eProcessName)
					{
						case EEnum.Started.COLLECTION:
							// Started once any amount has been received against the sale
							// instruction.
							sb.Append("EXISTS (SELECT * FROM ProductSaleInstruction WHERE SaleInstID=" + iLeadID.ToString() + " AND SaleInstReceived >0) ");
							break;
					}
					break;	
				
				// Any other table leaves sb empty, which sends control to the message-box branch
				// below.
				default:
					EVar.sTableName = "";
					break;
			}

			// Kept in the shared EVar.selQuery, so the predicate stays readable after the call.
			EVar.selQuery = Convert.ToString(sb);

			// An empty builder means no case matched; then no SQL runs and true is returned, the
			// same value stored in EVar.bErrorReturnValue.
			if(!String.IsNullOrWhiteSpace(EVar.selQuery))
			{
				return NSQL.查已經(EVar.selQuery, "Verify " + EVar.sTableName + "'s related process started", EVar.bErrorReturnValue);
			}
			else
			{
				MessageBox.Show("Table Not available", ESystem.譯句子("Verify " + EVar.sTableName + "'s related process started"));
				return true;
			}
		}	

		/// <summary>
		/// Returns whether the child records of iLeadID have all reached a finished state. Most
		/// cases pair a NOT EXISTS for unfinished rows with an EXISTS for finished ones, so at
		/// least one child row is required. With three receives of which one still has BillDone=0,
		/// the NOT EXISTS part is false. With no receives at all, the EXISTS part is false.
		/// </summary>
		public static bool 查已完成(EEnum.Table eTableName, int iLeadID, EEnum.Done eCompleteName = EEnum.Done.STANDARD)
		{
			EVar.bErrorReturnValue = true;
	
			StringBuilder sb = new StringBuilder();

			switch(eTableName)
			{
				case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
					EVar.sTableName = "MaterialReceiveInstruction";
				
					if(eCompleteName == EEnum.Done.INST_BILL)
					{
						// ToDebit=0 appears in both halves, so receives with ToDebit set neither
						// block completion nor count toward it.
						sb.Append("NOT EXISTS (SELECT * FROM MaterialReceive WHERE ToDebit=0 AND ReceiveInstID=" + iLeadID.ToString() + " AND BillDone=0) ");
						sb.Append("AND EXISTS (SELECT * FROM MaterialReceive WHERE ToDebit=0 AND ReceiveInstID=" + iLeadID.ToString() + " AND BillDone=1) ");
					}
					break;
				
				case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
					EVar.sTableName = "MaterialBuyInstruction";
				
					if(eCompleteName == EEnum.Done.PAYMENT)
					{
						// Paid in full means BuyInstAmount equals BuyInstPaid and is not zero. An
						// amount of 500 with 500 paid gives true, 500 with 300 paid gives false,
						// and a zero amount never counts.
						sb.Append("EXISTS (SELECT * FROM MaterialBuyInstruction WHERE BuyInstID=" + iLeadID.ToString() + " AND BuyInstAmount <>0 AND (BuyInstAmount-BuyInstPaid) =0) ");
					}
					break;
					
				case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
					EVar.sTableName = "CustomerOrderInstruction";
				
					if(eCompleteName == EEnum.Done.INST_CLEAR)
					{
						// Every order under the instruction must have OrderClear=1, and at least
						// one order must exist.
						sb.Append("NOT EXISTS (SELECT * FROM CustomerOrder WHERE OrderInstID=" + iLeadID.ToString() + " AND OrderClear=0) ");
						sb.Append("AND EXISTS (SELECT * FROM CustomerOrder WHERE OrderInstID=" + iLeadID.ToString() + " AND OrderClear=1) ");
					}
					break;
					
				case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
					EVar.sTableName = "DeliveryOrderInstruction";
					
					// Only INST_INVOICED is handled; any other eCompleteName leaves sb empty and
					// reaches the message-box branch.
					switch(eCompleteName)
					{
						case EEnum.Done.INST_INVOICED:
							sb.Append("NOT EXISTS (SELECT * FROM DeliveryOrder WHERE DeliveryInstID=" + iLeadID.ToString() + " AND InvoiceDone=0) ");
							sb.Append("AND EXISTS (SELECT * FROM DeliveryOrder WHERE DeliveryInstID=" + iLeadID.ToString() + " AND InvoiceDone=1) ");
							break;				
					}
					break;
					
				case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
					EVar.sTableName = "ProductSaleInstruction";
				
					if(eCompleteName == EEnum.Done.COLLECTION)
					{
						// Same full-and-nonzero rule as the MaterialBuyInstruction payment case,
						// using SaleInstAmount and SaleInstReceived.
						sb.Append("EXISTS (SELECT * FROM ProductSaleInstruction WHERE SaleInstID=" + iLeadID.ToString() + " AND SaleInstAmount <>0 AND (SaleInstAmount-SaleInstReceived) =0) ");
					}
					break;

				case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
					EVar.sTableName = "PurchaseOrderInstruction";
				
					switch(eCompleteName)
					{
						case EEnum.Done.INST_CLEAR:
							sb.Append("NOT EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseInstID=" + iLeadID.ToString() + " AND PurchaseClear=0) ");
							sb.Append("AND EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseInstID=" + iLeadID.ToString() + " AND PurchaseClear=1) ");
							break;				
					}
					break;	
					
				case EEnum.Table.PURCHASE_ORDER:
					EVar.sTableName = "PurchaseOrder";
					
					switch(eCompleteName)
					{
						case EEnum.Done.DISCREPANCY_CLEAR:
							// Completion of a purchase order is read from the DiscrepancyClear
							// flags of its receives, not from the order row.
							sb.Append("NOT EXISTS (SELECT * FROM MaterialReceive WHERE PurchaseID=" + iLeadID.ToString() + " AND DiscrepancyClear=0) ");
							sb.Append("AND EXISTS (SELECT * FROM MaterialReceive WHERE PurchaseID=" + iLeadID.ToString() + " AND DiscrepancyClear=1) ");
							break;				
					}
					break;

				case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
					EVar.sTableName = "ReceiveDiscrepancyInstruction";
				
					switch(eCompleteName)
					{
						case EEnum.Done.DISCREPANCY_CLEAR:
							// Same pattern keyed by DiscrepancyInstID, so a discrepancy
							// instruction is clear only when all its receives are.
							sb.Append("NOT EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID=" + iLeadID.ToString() + " AND DiscrepancyClear=0) ");
							sb.Append("AND EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID=" + iLeadID.ToString() + " AND DiscrepancyClear=1) ");
							break;				
					}
					break;
					
				default:
					EVar.sTableName = "";
					break;
			}

			EVar.selQuery = Convert.ToString(sb);

			// As in 查已開始, no match means no query and a return of true.
			if(!String.IsNullOrWhiteSpace(EVar.selQuery))
			{
				return NSQL.查已經(EVar.selQuery, "Verify " + EVar.sTableName + " Completion", EVar.bErrorReturnValue);
			}
			else
			{
				MessageBox.Show("Table Not available", ESystem.譯句子("Verify " + EVar.sTableName + " Completion"));
				return true;
			}
		}

		/// <summary>
		/// Returns whether record iInstID has any child rows, with one EXISTS per table. The three
		/// page tables are filtered by OrganizationID, so there iInstID is matched as an
		/// organization ID. The other cases match the child table's key column for the instruction,
		/// quotation or offer.
		/// </summary>
		public static bool 查有內容(EEnum.Table eTableName, int iInstID)
		{
			EVar.bErrorReturnValue = true;
	
			StringBuilder sb = new StringBuilder();

			switch(eTableName)
			{
				case EEnum.Table.PAGE:
					EVar.sTableName = "Page";
				
					sb.Append("EXISTS (SELECT * FROM Page WHERE OrganizationID=" + iInstID.ToString() + ") ");
					break;
					
				case EEnum.Table.PRODUCT_PAGE:
					EVar.sTableName = "ProductPage";
				
					// ProductPage is joined to Product so the OrganizationID filter applies across
					// both; CustomerPage below uses the same shape with Customer.
					sb.Append("EXISTS (SELECT * FROM ProductPage INNER JOIN Product ON ProductPage.ProductID = Product.ProductID WHERE OrganizationID=" + iInstID.ToString() + ") ");
					break;
				
				case EEnum.Table.CUSTOMER_PAGE:
					EVar.sTableName = "CustomerPage";
				
					sb.Append("EXISTS (SELECT * FROM CustomerPage INNER JOIN Customer ON CustomerPage.CustomerID = Customer.CustomerID WHERE OrganizationID=" + iInstID.ToString() + ") ");
					break;
				
				case EEnum.Table.QUOTATION:
					EVar.sTableName = "Quotation";
				
					// A quotation has content once any UnitCost row points at it; OFFER below does
					// the same with UnitPrice.
					sb.Append("EXISTS (SELECT * FROM UnitCost WHERE QuoteID=" + iInstID.ToString() + ") ");
					break;

				case EEnum.Table.OFFER:
					EVar.sTableName = "Offer";
				
					sb.Append("EXISTS (SELECT * FROM UnitPrice WHERE OfferID=" + iInstID.ToString() + ") ");
					break;
				
				case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
					EVar.sTableName = "PurchaseOrderInstruction";
				
					// True once any purchase order was raised under the instruction, whatever its
					// state.
					sb.Append("EXISTS (SELECT * FROM PurchaseOrder WHERE PurchaseInstID=" + iInstID.ToString() + ") ");
					break;

				case EEnum.Table.MATERIAL_RECEIVE_INSTRUCTION:
					EVar.sTableName = "MaterialReceiveInstruction";
								
					sb.Append("EXISTS (SELECT * FROM MaterialReceive WHERE ReceiveInstID=" + iInstID.ToString() + ") ");			
					break;				

				case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
					EVar.sTableName = "SupplierBillInstruction";
					
					sb.Append("EXISTS (SELECT * FROM SupplierBill WHERE BillInstID=" + iInstID.ToString() + ") ");			
					break;
					

				case EEnum.Table.MATERIAL_BUY_INSTRUCTION:
					EVar.sTableName = "MaterialBuyInstruction";

					sb.Append("EXISTS (SELECT * FROM MaterialBuy WHERE BuyInstID=" + iInstID.ToString() + ") ");					
					break;
					

				case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
					EVar.sTableName = "ReceiveDiscrepancyInstruction";
					
					// Discrepancy instructions have no table of their own here; their items are
					// MaterialReceive rows carrying DiscrepancyInstID.
					sb.Append("EXISTS (SELECT * FROM MaterialReceive WHERE DiscrepancyInstID=" + iInstID.ToString() + ") ");
					break;
					
					
				case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
					EVar.sTableName = "CustomerOrderInstruction";

					sb.Append("EXISTS (SELECT * FROM CustomerOrder WHERE OrderInstID=" + iInstID.ToString() + ") ");
					break;
					
					
				case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
					EVar.sTableName = "DeliveryOrderInstruction";

					sb.Append("EXISTS (SELECT * FROM DeliveryOrder WHERE DeliveryInstID=" + iInstID.ToString() + ") ");
					break;
					

				case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
					EVar.sTableName = "CustomerInvoiceInstruction";
				
					sb.Append("EXISTS (SELECT * FROM CustomerInvoice WHERE InvoiceInstID=" + iInstID.ToString() + ") ");
					break;
					

				case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
					EVar.sTableName = "ProductSaleInstruction";
				
					sb.Append("EXISTS (SELECT * FROM ProductSale WHERE SaleInstID=" + iInstID.ToString() + ") ");
					break;
				
				default:
					EVar.sTableName = "";
					break;
			}

			EVar.selQuery = Convert.ToString(sb);

			// No match sends no query and returns true, as in the two checks above.
			if(!String.IsNullOrWhiteSpace(EVar.selQuery))
			{
				return NSQL.查已經(EVar.selQuery, "Verify " + EVar.sTableName + " contain items", EVar.bErrorReturnValue);
			}
			else
			{
				MessageBox.Show("Table Not available", ESystem.譯句子("Verify " + EVar.sTableName + " contain items"));
				return true;
			}
		}	

		/// <summary>
		/// Reads one boolean column for i1stID, chosen by table and eBooleanName, and returns the
		/// answer from NSQL.取是否. Unlike the three checks above, it builds a full SELECT, leaves
		/// EVar.bErrorReturnValue alone and returns false when no case matches.
		/// </summary>
		public static bool 查是否_依證(EEnum.Table eTableName, int i1stID, int i2ndID = 0, EEnum.GetBoolean eBooleanName = EEnum.GetBoolean.STANDARD)
		{
			string sMessageType="";
			// Reset because EVar.selQuery is shared and is only assigned inside matching cases;
			// without this, an unmatched pair would reuse the previous call's query.
			EVar.selQuery = "";

			switch(eTableName)
			{
				case EEnum.Table.VOUCHER:
					EVar.sTableName = "Voucher";

					if(eBooleanName == EEnum.GetBoolean.PRINTED)
					{
						sMessageType="Printed";

						// An i2ndID of 0 is the default and selects a single voucher. With i1stID
						// 7 and i2ndID 8, the filter becomes (TransactID=7 OR TransactID=8), which
						// can match two rows.
						if(i2ndID == 0)
						{
							EVar.selQuery = "SELECT VoucherPrint FROM Voucher WHERE TransactID=" + i1stID.ToString();
						}
						else
						{
							EVar.selQuery = "SELECT VoucherPrint FROM Voucher WHERE (TransactID=" + i1stID.ToString() + " OR TransactID=" + i2ndID.ToString() + ")";		
						}
					}				
					break;

				case EEnum.Table.ACCOUNT:
					EVar.sTableName = "Account";

					if(eBooleanName == EEnum.GetBoolean.CHEQUE_BOOK)
					{
						sMessageType="ChequeBook";
					
						// The cheque-book flag is read straight from the Account row keyed by
						// i1stID.
						EVar.selQuery = "SELECT ChequeBook FROM Account WHERE AccountID=" + i1stID.ToString();
					}				
					break;

				case EEnum.Table.SUPPLIER_BILL_INSTRUCTION:
					EVar.sTableName = "SupplierBillInstruction";
				
					if(eBooleanName == EEnum.GetBoolean.PAYMENT_DONE)
					{
						sMessageType="PaymentDone";
						
						EVar.selQuery = "SELECT BillPaymentDone FROM SupplierBillInstruction WHERE BillInstID=" + i1stID.ToString();
					}				
					break;

				case EEnum.Table.PURCHASE_ORDER_INSTRUCTION:
					EVar.sTableName = "PurchaseOrderInstruction";

					switch(eBooleanName)
					{
				
						case EEnum.GetBoolean.CLEARED:
							sMessageType="Cleared";
						
							EVar.selQuery = "SELECT PurchaseInstClear FROM PurchaseOrderInstruction WHERE PurchaseInstID=" + i1stID.ToString();
							break;
							
						case EEnum.GetBoolean.PRINTED:
							sMessageType="Printed";
					
							EVar.selQuery = "SELECT PurchaseInstPrint FROM PurchaseOrderInstruction WHERE PurchaseInstID=" + i1stID.ToString();
							break;
					}
					break;
					
				case EEnum.Table.PURCHASE_ORDER:
					EVar.sTableName = "PurchaseOrder";

					if(eBooleanName == EEnum.GetBoolean.BILL_AFTER_INST_CLEAR)
					{
						sMessageType="Bill After Inst Clear";
				
						// The flag lives on the parent instruction, so it is reached by joining
						// from PurchaseID; the CustomerOrder case below does the same from
						// OrderID.
						EVar.selQuery = "SELECT BillAfterInstClear FROM  PurchaseOrderInstruction INNER JOIN PurchaseOrder ON PurchaseOrderInstruction.PurchaseInstID = PurchaseOrder.PurchaseInstID WHERE PurchaseID=" + i1stID.ToString();
					}
					break;
					
				case EEnum.Table.MATERIAL_RECEIVE:
					EVar.sTableName = "MaterialReceive";
				
					switch(eBooleanName)
					{					
						case EEnum.GetBoolean.BILLED:
							sMessageType="BillDone";
					
							// BILLED and TO_DEBIT read two different flags from the same
							// MaterialReceive row.
							EVar.selQuery = "SELECT BillDone FROM MaterialReceive WHERE ReceiveID=" + i1stID.ToString();
							break;
						
						case EEnum.GetBoolean.TO_DEBIT:
							sMessageType="ToDebit";
					
							EVar.selQuery = "SELECT ToDebit FROM MaterialReceive WHERE ReceiveID=" + i1stID.ToString();
							break;
					}
					break;

				case EEnum.Table.RECEIVE_DISCREPANCY_INSTRUCTION:
					EVar.sTableName = "ReceiveDiscrepancyInstruction";
				
					if(eBooleanName == EEnum.GetBoolean.CLEARED)
					{
						sMessageType="Cleared";
					
						EVar.selQuery = "SELECT DiscrepancyInstClear FROM ReceiveDiscrepancyInstruction WHERE DiscrepancyInstID=" + i1stID.ToString();
					}
					break;
					
				case EEnum.Table.CUSTOMER_ORDER_INSTRUCTION:
					EVar.sTableName = "CustomerOrderInstruction";
				
					switch(eBooleanName)
					{
						case EEnum.GetBoolean.CLEARED:
							sMessageType="Cleared";
					
							EVar.selQuery = "SELECT OrderInstClear FROM CustomerOrderInstruction WHERE OrderInstID=" + i1stID.ToString();
							break;
					
						case EEnum.GetBoolean.PRINTED:
							sMessageType="Printed";
					
							EVar.selQuery = "SELECT OrderInstPrint FROM CustomerOrderInstruction WHERE OrderInstID=" + i1stID.ToString();
							break;
					}
					break;
					
				case EEnum.Table.CUSTOMER_ORDER:
					EVar.sTableName = "CustomerOrder";

					if(eBooleanName == EEnum.GetBoolean.INVOICE_AFTER_INST_CLEAR)
					{
						sMessageType="Invoice After Inst Clear";
				
						EVar.selQuery = "SELECT InvoiceAfterInstClear FROM  CustomerOrderInstruction INNER JOIN CustomerOrder ON CustomerOrderInstruction.OrderInstID = CustomerOrder.OrderInstID WHERE OrderID=" + i1stID.ToString();
					}				
					break;
					
				case EEnum.Table.DELIVERY_ORDER_INSTRUCTION:
					EVar.sTableName = "DeliveryOrderInstruction";

					switch(eBooleanName)
					{
						case EEnum.GetBoolean.INVOICED:
							sMessageType="Inst Invoiced";
					
							// INVOICED on the instruction reads InstInvoiceDone, while
							// DELIVERY_ORDER below reads InvoiceDone on the single delivery row.
							EVar.selQuery = "SELECT InstInvoiceDone FROM DeliveryOrderInstruction WHERE DeliveryInstID=" + i1stID.ToString();
							break;
					
						case EEnum.GetBoolean.PRINTED:
							sMessageType="Printed";
					
							EVar.selQuery = "SELECT DeliveryInstPrint FROM DeliveryOrderInstruction WHERE DeliveryInstID=" + i1stID.ToString();
							break;
					}
					break;
					
				case EEnum.Table.DELIVERY_ORDER:
					EVar.sTableName = "DeliveryOrder";

					switch(eBooleanName)
					{
						case EEnum.GetBoolean.INVOICED:
							sMessageType="Item Invoiced";
					
							EVar.selQuery = "SELECT InvoiceDone FROM DeliveryOrder WHERE DeliveryID=" + i1stID.ToString();
							break;
					
						case EEnum.GetBoolean.TO_CREDIT:
							sMessageType="ToCredit";
					
							EVar.selQuery = "SELECT ToCredit FROM DeliveryOrder WHERE DeliveryID=" + i1stID.ToString();
							break;
					}
					break;
					
				case EEnum.Table.CUSTOMER_INVOICE_INSTRUCTION:
					EVar.sTableName = "CustomerInvoiceInstruction";
				
					if(eBooleanName == EEnum.GetBoolean.COLLECTION_DONE)
					{
						sMessageType="CollectionDone";
					
						EVar.selQuery = "SELECT CollectionDone FROM CustomerInvoiceInstruction WHERE InvoiceInstID=" + i1stID.ToString();
					}
					break;
					
				case EEnum.Table.PRODUCT_SALE_INSTRUCTION:
					EVar.sTableName = "ProductSaleInstruction";

					if(eBooleanName == EEnum.GetBoolean.PRINTED)
					{
						sMessageType="Printed";
					
						EVar.selQuery = "SELECT SaleInstPrint FROM ProductSaleInstruction WHERE SaleInstID=" + i1stID.ToString();
					}
					break;
				
				default:
					EVar.sTableName = "";
					EVar.selQuery = "";
					break;
			}

			// Built after the switch; when no case matched, sMessageType is still empty, so the
			// caption carries only the table part.
			EVar.sPopSub = "Get " + EVar.sTableName + "'s " + sMessageType;

			if(!String.IsNullOrWhiteSpace(EVar.selQuery))
			{
				return NSQL.取是否(EVar.selQuery, EVar.sPopSub);
			}
			else
			{
				// Returns false here, whereas the EXISTS checks return true on the same fallback.
				MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopSub));
				return false;
			}
		}

		/// <summary>
		/// Returns whether initial setup has happened. A row with a positive ID in any one of
		/// Employee, AutoNumber or UserLevel is enough, because the three EXISTS are joined by OR.
		/// No third argument is passed to NSQL.查已經 and EVar.bErrorReturnValue is not set.
		/// </summary>
		public static bool 查已完成_初期設定()
		{
			StringBuilder sb = new StringBuilder();

			sb.Append(" EXISTS (SELECT EmployeeID FROM Employee WHERE EmployeeID >0) ");
			sb.Append("OR EXISTS (SELECT NumberID FROM AutoNumber WHERE NumberID >0) ");
			sb.Append("OR EXISTS (SELECT PersonID FROM UserLevel WHERE PersonID >0) ");

			return NSQL.查已經(Convert.ToString(sb), "Verify Initial Setup done");
		}
		
		public static bool 查登入許可()
		{
			// The text has no SELECT keyword and starts at the column list; it is passed unchanged
			// to NSQL.查有無. sysdatabases is the SQL Server catalog of databases, and master exists
			// on every instance.
			EVar.selQuery = " filename FROM sysdatabases WHERE name = N'master'";
			
			return NSQL.查有無(EVar.selQuery, "Server Login authentication.");
		}

		/// <summary>
		/// Inserts the rows in sValue into the table picked by eTableName. It is a plain copy when
		/// sDeleteID is empty, and a synchronize that puts EVar.sqlDelete in front of the INSERT
		/// otherwise. For example, sColumnList "(A,B)" and sValue "(1,2)" give "INSERT INTO " plus
		/// the table name plus "(A,B) VALUES (1,2)".
		/// </summary>
		public static void 同抄資料(EEnum.Table eTableName, string sColumnList, string sValue, string sDeleteID = "",  NEnum.POP ePopMessage = NEnum.POP.SUB_LINE)
		{
			// Runs first because the INSERT text and both titles below read the shared
			// EVar.psTableName and EVar.psTableCaption.
			讀數據庫表名(eTableName);
		    
			// sColumnList follows the table name with no space added, so the caller supplies the
			// parentheses and any spacing.
			EVar.sqlSQL = "INSERT INTO " + EVar.psTableName + sColumnList + " VALUES ";
			
			// Only whether sDeleteID is empty matters here; its text is not put into the SQL.
			if(sDeleteID == "")
			{
				EVar.sPopTitle = "Copy " + EVar.psTableCaption + " - " + NVar.DATABASE_ALIAS;
			}
			else
			{
				EVar.sPopTitle = "Synchronize " + EVar.psTableCaption + " - " + NVar.DATABASE_ALIAS;
			}

			// An empty sValue means nothing is written and the box is shown instead.
			if(EVar.sqlSQL != "" && sValue != "")
			{			
				EVar.sqlSQL += sValue;

				if(sDeleteID == "")
				{
					NSQL.寫(EVar.sqlSQL, EVar.sPopTitle);
				}
				else
				{
					// EVar.sqlDelete is concatenated directly in front of the INSERT with no
					// separator added. The caller therefore sets it before this call, including
					// whatever separator the two statements need.
					NSQL.寫(EVar.sqlDelete + EVar.sqlSQL, EVar.sPopTitle);
				}
			}
			else
			{
				MessageBox.Show("Table Not available", ESystem.譯句子(EVar.sPopTitle));
			}
		}
	}
}
