/*
 * Tests purchasing (order, receipt, supplier bill, material stock) and the matching sales flow
 * (order, delivery, invoice, product stock). PurchaseLine, OrderLine and
 * DeliveredWithInvoiceInstruction build the chain of rows each test needs, passing IDs through
 * EVar from one call to the next. Some routines can refuse with a message box, so those calls run
 * through ClosingMessageBoxes to keep the test from waiting. One test uses a second SQL connection
 * to hold a conflicting invoice row while an invoice is added.
 */
using System;
using System.Data.SqlClient;
using System.Linq;
using System.Threading.Tasks;
using System.Windows.Forms;
using CalvaFen;
using Eagle2CSClass;
using Xunit;

namespace CSharpTests.Eagle2CSClass
{
    /// <summary>Purchasing (order, receive, bill, stock) and its sales mirror (order, delivery, invoice, stock).</summary>
    [Collection("Eagle2CSClass")]
    public class TradeTests
    {
        /// <summary>
        /// Runs before every test because xUnit creates a new instance for each one.
        /// </summary>
        public TradeTests() { Db.Open(); }

        private static int PurchaseLine(out int iSupplierID, out int iMaterialID)
        {
            iSupplierID = Db.NewSupplier();
            iMaterialID = Db.NewMaterial();
            int iCostID = Db.NewCost(iSupplierID, iMaterialID, Db.NewCurrency(), 2.5m);
            int iPurchaseInstID = Db.NewPurchaseOrder(iSupplierID);
            // The order line is 10 units at a cost of 2.5, with a charge of 0.1, due in seven
            // days. The line ID is returned from EVar.piPurchaseID.
            EPurchase.積採購訂單(iPurchaseInstID, iCostID, 10m, 2.5m, 0m, 0.1m, DateTime.Today.AddDays(7), "");
            return EVar.piPurchaseID;
        }

        private static int OrderLine(out int iCustomerID, out int iProductID)
        {
            iCustomerID = Db.NewCustomer();
            iProductID = Db.NewProduct();
            int iPriceID = Db.NewPrice(iCustomerID, iProductID, Db.NewCurrency(), 12m);
            int iOrderInstID = Db.NewCustomerOrder(iCustomerID);
            // The order line is 10 units at a price of 12, due in seven days. The line ID is
            // returned from EVar.piOrderID.
            ESale.積客戶訂單(iOrderInstID, iPriceID, 10m, 12m, 0m, 0m, DateTime.Today.AddDays(7), "", false);
            return EVar.piOrderID;
        }

        /// <summary>An order line of 10 delivered whole, and an invoice instruction for its customer; gives the instruction's ID.</summary>
        private static int DeliveredWithInvoiceInstruction(out int iDeliveryID)
        {
            int iCustomerID, iProductID;
            int iOrderID = OrderLine(out iCustomerID, out iProductID);
            ESale.新產品交貨指示(iCustomerID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("DN"), DateTime.Today, 0, "", "", "", "");
            // The delivery uses EVar.piDeliveryInstID straight after the instruction is created,
            // before another call can overwrite it.
            ESale.增產品交貨(EVar.piDeliveryInstID, iOrderID, 10m, "", false);
            iDeliveryID = EVar.piDeliveryID;
            ESale.新客戶發票指示(iCustomerID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("IV"), DateTime.Today, DateTime.Today.AddDays(30), 0, "", "", "", "");
            return EVar.piInvoiceInstID;
        }

        /// <summary>Runs a job that may refuse with a message box, and closes the box it shows.</summary>
        private static void ClosingMessageBoxes(Action job)
        {
            // A Windows Forms timer ticks only while this thread pumps messages, which happens
            // while a modal box is open, so Tick can close the box and let the job return.
            // Disposing the timer at the end of the using block stops it.
            using (var tmrClose = new Timer { Interval = 200 })
            {
                // The forms are copied with ToArray first, because closing a form changes
                // Application.OpenForms while it is being walked.
                tmrClose.Tick += (s, e) => { foreach (Form frm in Application.OpenForms.Cast<Form>().Where(f => f.GetType().Name == "MessageBoxForm").ToArray()) frm.Close(); };
                tmrClose.Start();
                job();
            }
        }

        [Fact]
        public void PurchaseOrder_SameCostLinesAddUp()
        {
            int iSupplierID, iMaterialID;
            int iPurchaseID = PurchaseLine(out iSupplierID, out iMaterialID);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            EPurchase.讀採購訂單(iPurchaseID);
            int iPurchaseInstID = EVar.piPurchaseInstID, iCostID = EVar.piCostID;

            // Adding the same cost again under the same instruction returns the existing line,
            // whose quantity grows to 10 + 5 = 15. Nothing has been received, so all 15 remain.
            EPurchase.積採購訂單(iPurchaseInstID, iCostID, 5m, 2.5m, 0m, 0.1m, DateTime.Today.AddDays(7), "");
            Assert.Equal(iPurchaseID, EVar.piPurchaseID);
            EPurchase.讀採購訂單(iPurchaseID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(15m, EVar.pdPurchaseQuantity);
            Assert.Equal(2.5m, EVar.pmPurchaseCost);
            Assert.Equal(0.1m, EVar.pcPurchaseCharge);
            Assert.Equal(15m, EPurchase.算採購訂單_餘數(iPurchaseID));
        }

        [Fact]
        public void MaterialReceive_CountsAgainstTheOrder()
        {
            int iSupplierID, iMaterialID;
            int iPurchaseID = PurchaseLine(out iSupplierID, out iMaterialID);
            EPurchase.新材料接收指示(iSupplierID, 0, NVar.ORGANIZATION_ID, Db.Unique("DO"), DateTime.Today, "", false);
            // Receives 4 of the 10 ordered units.
            EPurchase.增材料接收(EVar.piReceiveInstID, iPurchaseID, 4m, "", false);
            int iReceiveID = EVar.piReceiveID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EPurchase.讀材料接收(iReceiveID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(iPurchaseID, EVar.piPurchaseID);
            Assert.Equal(4m, EVar.pdReceiveQuantity);
            // The new receipt has not been billed yet.
            Assert.False(EVar.pbBillDone);
            Assert.Equal(4m, EPurchase.算採購訂單_總接收(iPurchaseID));
        }

        [Fact]
        public void SupplierBill_MarksTheReceiptBilled()
        {
            int iSupplierID, iMaterialID;
            int iPurchaseID = PurchaseLine(out iSupplierID, out iMaterialID);
            EPurchase.新材料接收指示(iSupplierID, 0, NVar.ORGANIZATION_ID, Db.Unique("DO"), DateTime.Today, "", false);
            EPurchase.增材料接收(EVar.piReceiveInstID, iPurchaseID, 10m, "", false);
            int iReceiveID = EVar.piReceiveID;

            EPurchase.新供應商帳單指示(iSupplierID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("BL"), DateTime.Today, DateTime.Today.AddDays(30), "");
            int iBillInstID = EVar.piBillInstID;
            // The amount 27.5 equals 10 × 2.5 × 1.1, the full receipt with its 0.1 charge.
            EPurchase.增供應商帳單_標材料接收_已帳單及處理(iBillInstID, iReceiveID, 27.5m, "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            EPurchase.讀供應商帳單(EVar.piBillID);
            Assert.Equal(iReceiveID, EVar.piReceiveID);
            Assert.Equal(27.5m, EVar.pmBillDiscountSum);
            EPurchase.讀材料接收(iReceiveID);
            // Adding the bill line marked the receipt as billed.
            Assert.True(EVar.pbBillDone);
            Assert.Equal(27.5m, EPurchase.算供應商帳單指示_稅後小總額(iBillInstID));
        }

        [Fact]
        public void MaterialStock_IsInLessOut()
        {
            int iMaterialID = Db.NewMaterial();
            EPurchase.增材料倉庫(iMaterialID, 0, NVar.ORGANIZATION_ID, DateTime.Today, 7m, 0m, "GRN-1", "");
            EPurchase.增材料倉庫(iMaterialID, 0, NVar.ORGANIZATION_ID, DateTime.Today, 0m, 2m, "ISS-1", "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // The stock is 7 received minus 2 issued = 5.
            Assert.Equal(5m, EPurchase.算材料庫存(iMaterialID));
        }

        [Fact]
        public void CustomerOrder_SamePriceLinesAddUp()
        {
            int iCustomerID, iProductID;
            int iOrderID = OrderLine(out iCustomerID, out iProductID);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            ESale.讀客戶訂單(iOrderID);
            int iOrderInstID = EVar.piOrderInstID, iPriceID = EVar.piPriceID;

            // Adding 3 at the same price returns the same line, whose quantity becomes 10 + 3 =
            // 13.
            ESale.積客戶訂單(iOrderInstID, iPriceID, 3m, 12m, 0m, 0m, DateTime.Today.AddDays(7), "", false);
            Assert.Equal(iOrderID, EVar.piOrderID);
            ESale.讀客戶訂單(iOrderID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(13m, EVar.pdOrderQuantity);
            Assert.Equal(12m, EVar.pmOrderPrice);
            Assert.Equal(13m, ESale.算客戶訂單_餘數(iOrderID));
        }

        [Fact]
        public void Delivery_CountsAgainstTheOrder()
        {
            int iCustomerID, iProductID;
            int iOrderID = OrderLine(out iCustomerID, out iProductID);
            ESale.新產品交貨指示(iCustomerID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("DN"), DateTime.Today, 0, "", "", "", "");
            // Delivers 6 of the 10 ordered units.
            ESale.增產品交貨(EVar.piDeliveryInstID, iOrderID, 6m, "", false);
            int iDeliveryID = EVar.piDeliveryID;
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            ESale.讀產品交貨(iDeliveryID);
            Assert.True(NVar.DATA_READ, NVar.ERROR_MESSAGE);
            Assert.Equal(iOrderID, EVar.piOrderID);
            Assert.Equal(6m, EVar.pdDeliveryQuantity);
            Assert.False(EVar.pbInvoiceDone);
            Assert.Equal(6m, ESale.算客戶訂單_總交貨(iOrderID));
        }

        [Fact]
        public void Invoice_MarksTheDeliveryInvoiced()
        {
            int iDeliveryID;
            int iInvoiceInstID = DeliveredWithInvoiceInstruction(out iDeliveryID);
            // The amount 120 equals 10 delivered × 12.
            ESale.增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, iDeliveryID, 120m, "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            ESale.讀客戶發票(EVar.piInvoiceID);
            Assert.Equal(iDeliveryID, EVar.piDeliveryID);
            Assert.Equal(120m, EVar.pmInvoiceDiscountSum);
            ESale.讀產品交貨(iDeliveryID);
            Assert.True(EVar.pbInvoiceDone);
            Assert.Equal(120m, ESale.算客戶發票指示_稅後小總額(iInvoiceInstID));
        }

        [Fact]
        public void Delivery_InvoicedItemKeepsItsQuantity()
        {
            int iCustomerID, iProductID;
            int iOrderID = OrderLine(out iCustomerID, out iProductID);
            ESale.新產品交貨指示(iCustomerID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("DN"), DateTime.Today, 0, "", "", "", "");
            int iDeliveryInstID = EVar.piDeliveryInstID;
            ESale.增產品交貨(iDeliveryInstID, iOrderID, 6m, "", false);
            int iDeliveryID = EVar.piDeliveryID;
            ESale.讀產品交貨指示(iDeliveryInstID);
            ESale.新客戶發票指示(iCustomerID, 0, 0, NVar.ORGANIZATION_ID, Db.Unique("IV"), DateTime.Today, DateTime.Today.AddDays(30), 0, "", "", "", "");
            // The amount 72 equals 6 delivered × 12.
            ESale.增客戶發票_標產品交貨_已發票及解決(EVar.piInvoiceInstID, iDeliveryID, 72m, "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            // Changing the invoiced delivery to 4 may bring up a refusal box. Afterwards the
            // quantity is still 6.
            ClosingMessageBoxes(() => ESale.改產品交貨(iDeliveryID, iOrderID, 4m, "", false));
            ESale.讀產品交貨(iDeliveryID);
            Assert.Equal(6m, EVar.pdDeliveryQuantity);
        }

        [Fact]
        public void Invoice_ItemOfAPrintedInvoiceIsKept()
        {
            int iDeliveryID;
            int iInvoiceInstID = DeliveredWithInvoiceInstruction(out iDeliveryID);
            ESale.讀客戶發票指示(iInvoiceInstID);
            ESale.增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, iDeliveryID, 120m, "");
            int iInvoiceID = EVar.piInvoiceID;
            // Once the invoice instruction is marked printed, the test expects the invoice line to
            // resist deletion.
            ESale.更客戶發票指示_已列印(iInvoiceInstID, true);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);

            ClosingMessageBoxes(() => ESale.刪客戶發票_標產品交貨_已發票及解決(iInvoiceID));
            // The invoice row still exists and the delivery stays invoiced.
            Assert.True(EShare.查存在(EEnum.Table.CUSTOMER_INVOICE, iInvoiceID));
            ESale.讀產品交貨(iDeliveryID);
            Assert.True(EVar.pbInvoiceDone);
        }

        [Fact]
        public void Invoice_FailedInsertLeavesTheDeliveryOpen()
        {
            int iDeliveryID;
            int iInvoiceInstID = DeliveredWithInvoiceInstruction(out iDeliveryID);

            // A second user takes the same next InvoiceID and commits it while this invoice is being added.
            using (var cnOther = new SqlConnection(NVar.CONNECTION_STRING))
            {
                cnOther.Open();
                // The other connection inserts a row with the same next InvoiceID that the add
                // will compute, and leaves it uncommitted inside an open transaction.
                new SqlCommand("BEGIN TRAN; INSERT INTO CustomerInvoice (InvoiceID) VALUES (" + EShare.取下證(EEnum.Table.CUSTOMER_INVOICE) + ")", cnOther).ExecuteNonQuery();
                // The commit runs 1.5 seconds later on a background task while the add below is in
                // progress.
                var tskCommit = Task.Run(() => { System.Threading.Thread.Sleep(1500); new SqlCommand("COMMIT TRAN", cnOther).ExecuteNonQuery(); });
                ESale.增客戶發票_標產品交貨_已發票及解決(iInvoiceInstID, iDeliveryID, 120m, "");
                // The commit has to finish before the using block disposes the other connection.
                tskCommit.Wait();
            }
            ESale.讀產品交貨(iDeliveryID);
            // Either result is accepted, as long as the delivery's invoiced flag matches whether
            // any invoice row refers to the delivery.
            Assert.Equal(EShare.取證(EEnum.Table.CUSTOMER_INVOICE, "", "", iDeliveryID) > 0, EVar.pbInvoiceDone);
        }

        [Fact]
        public void ProductStock_IsInLessOut()
        {
            int iProductID = Db.NewProduct();
            // A new product has no store rows.
            Assert.False(ESale.查產品貨倉有紀錄(iProductID));
            ESale.增產品貨倉(iProductID, 0, NVar.ORGANIZATION_ID, DateTime.Today, 9m, 0m, "MFG-1", "");
            ESale.增產品貨倉(iProductID, 0, NVar.ORGANIZATION_ID, DateTime.Today, 0m, 4m, "DO-1", "");
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            Assert.True(ESale.查產品貨倉有紀錄(iProductID));
            // The stock is 9 in minus 4 out = 5.
            Assert.Equal(5m, ESale.算產品存貨(iProductID));
        }

        [Fact]
        public void ProductStore_RowOfADeliveryAndASale_IsUpdated()
        {
            // The ID is set 500000 above the next store ID, so no existing row has it.
            int iID = EShare.取下證(EEnum.Table.PRODUCT_STORE) + 500000;
            ESale.維產品貨倉_依直接出倉(iID, iID, DateTime.Today, 0, 1, 0, 0m, 5m);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // The second call uses the same IDs with 7 in place of 5, and must also succeed on the
            // row the first call left.
            ESale.維產品貨倉_依直接出倉(iID, iID, DateTime.Today, 0, 1, 0, 0m, 7m);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
        }

        [Fact]
        public void Prices_AverageOverTheOffersOfTheDay()
        {
            int iCustomerID = Db.NewCustomer(), iProductID = Db.NewProduct(), iCurrencyID = Db.NewCurrency();
            Db.NewPrice(iCustomerID, iProductID, iCurrencyID, 10m);
            Db.NewPrice(iCustomerID, iProductID, iCurrencyID, 20m);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // Two offers for today, 10 and 20, average to 15. Yesterday has no offers, so the
            // result is 0.
            Assert.Equal(15m, ESubMaster.算平均價格(iProductID, iCurrencyID, NVar.ORGANIZATION_ID, DateTime.Today));
            Assert.Equal(0m, ESubMaster.算平均價格(iProductID, iCurrencyID, NVar.ORGANIZATION_ID, DateTime.Today.AddDays(-1)));
        }

        [Fact]
        public void Costs_AverageOverTheQuotationsOfTheDay()
        {
            int iSupplierID = Db.NewSupplier(), iMaterialID = Db.NewMaterial(), iCurrencyID = Db.NewCurrency();
            Db.NewCost(iSupplierID, iMaterialID, iCurrencyID, 3m);
            Db.NewCost(iSupplierID, iMaterialID, iCurrencyID, 5m);
            Assert.True(NVar.SUCCESS, NVar.ERROR_MESSAGE);
            // Two quotations for today, 3 and 5, average to 4.
            Assert.Equal(4m, ESubMaster.算平均成本(iMaterialID, iCurrencyID, DateTime.Today));
            Assert.False(ESubMaster.查材料報價_已使用(EVar.piQuoteID));   // no purchase order uses it yet
        }
    }
}
